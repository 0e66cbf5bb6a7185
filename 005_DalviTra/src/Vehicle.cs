/*
 * Lists, loads, saves and deletes vehicle records through SQL Server stored procedures, working on
 * the properties of DalviTra_Portable.Vehicle. The Guid constructor sets ID and loads the details
 * at once. Save inserts while ID is Guid.Empty and updates afterwards, because it stores the ID
 * the procedure returns. Each call opens its own connection with a 600-second timeout. Errors are
 * rethrown as an Exception whose message gets a newline and a method tag, with the original kept
 * as the inner exception.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Vehicle : DalviTra_Portable.Vehicle
    {
        public Vehicle()
        {

        }

        /// <summary>
        /// ID has to be set before LoadDetails, which sends it as the only select parameter.
        /// </summary>
        public Vehicle(Guid _ID)
        {
            ID = _ID;
            LoadDetails();
        }

        /// <summary>
        /// Populates the vehicle table or a dropdown
        /// </summary>
        /// <returns>Vehicle data table</returns>
        public static DataTable List(bool Enabled)
        {
            // Enabled is passed straight through as the filter, and the rows land in a table named
            // FillVehicles. Fill opens and closes the adapter's connection itself.
            DataTable result = new DataTable("FillVehicles");
            try
            {
                using (SqlDataAdapter adapter = new SqlDataAdapter("rppsp_VEHICLE_List_Select", Database_Connection.ConnectionString))
                {
                    adapter.SelectCommand.CommandTimeout = 10 * 60;
                    adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                    adapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                    adapter.Fill(result);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Vehicle.List"), ex);
            }

            return result;
        }

        /// <summary>
        /// Fills Registration, Description, Enabled and LastModifiedBy from the selected row; ID
        /// itself is not read back. If several rows come back the last one wins, and with none the
        /// properties stay unchanged.
        /// </summary>
        protected void LoadDetails()
        {
            using (SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                try
                {
                    SqlCommand command = new SqlCommand("rppsp_VEHICLE_Detail_Select", connection);
                    command.Parameters.AddWithValue("@ID", ID);
                    command.CommandTimeout = 10 * 60;
                    command.CommandType = CommandType.StoredProcedure;

                    connection.Open();
                    SqlDataReader reader = command.ExecuteReader();

                    if (reader.HasRows)
                    {
                        while (reader.Read())
                        {
                            Registration = reader["Registration"].ToString();
                            Description = reader["Description"].ToString();
                            Enabled = Convert.ToBoolean(reader["Enabled"]);
                            // The stored value goes through text into new Guid. A database null
                            // therefore becomes an empty string and throws a FormatException,
                            // which the catch rewraps with the Vehicle.LoadDetails tag.
                            LastModifiedBy = new Guid(reader["LastModifiedBy"].ToString());
                        }
                    }
                }
                catch (Exception ex)
                {
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Vehicle.LoadDetails"), ex);
                }
                finally
                {
                    if (connection.State == ConnectionState.Open)
                        connection.Close();
                }
            }
        }
        /// <summary>
        /// Deletes the row keyed by ID. Error 547 becomes the message about the record being linked
        /// to another record, and other errors get the Vehicle.Delete tag.
        /// </summary>
        public void Delete()
        {
            using (SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                try
                {
                    SqlCommand command = new SqlCommand("rppsp_VEHICLE_Detail_Delete", connection);

                    command.Parameters.AddWithValue("@ID", ID);

                    connection.Open();
                    command.CommandTimeout = 10 * 60;
                    command.CommandType = CommandType.StoredProcedure;
                    command.ExecuteNonQuery();
                }
                catch (SqlException ex)
                {
                    if (ex.Number == 547)
                    {
                        throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);

                    }
                    else
                    {
                        throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Vehicle.Delete"), ex);
                    }
                }
                catch (Exception ex)
                {
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Vehicle.Delete"), ex);
                }
                finally
                {
                    if (connection.State == ConnectionState.Open)
                        connection.Close();
                }
            }

        }

        public void Save()
        {
            using (SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                try
                {
                    SqlCommand command;

                    if (ID == Guid.Empty)
                    {
                        command = new SqlCommand("rppsp_VEHICLE_Detail_Insert", connection);
                    }
                    else
                    {
                        command = new SqlCommand("rppsp_VEHICLE_Detail_Update", connection);
                        command.Parameters.AddWithValue("@ID", ID);
                    }

                    command.Parameters.AddWithValue("@Registration", Registration);
                    command.Parameters.AddWithValue("@Description", Description);
                    command.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                    command.Parameters.AddWithValue("@Enabled", Enabled);

                    connection.Open();
                    command.CommandTimeout = 10 * 60;
                    command.CommandType = CommandType.StoredProcedure;
                    // The scalar result is parsed into ID. After an insert the instance therefore
                    // refers to the new row, and a second Save updates it instead of inserting
                    // again.
                    ID = new Guid(command.ExecuteScalar().ToString());
                }
                catch (SqlException ex)
                {
                    // Errors 2627 and 2601 are both reported as an existing vehicle, with the
                    // message directing the user to the inactive vehicle list.
                    if (ex.Number == 2627 || ex.Number == 2601)
                    {
                        throw new Exception("This vehicle already exists, please check the inactive vehicle list.", ex);
                    }
                    else
                    {
                        throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"{Vehicle.Save}"), ex);
                    }

                }
                catch (Exception ex)
                {
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Vehicle.Save"), ex);
                }
                finally
                {
                    // Closes the connection if it is open; the using block then disposes it.
                    if (connection.State == ConnectionState.Open)
                        connection.Close();
                }
            }
        }
    }
}
