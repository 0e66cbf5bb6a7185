/*
 * Reads, saves and deletes VAT records through SQL Server stored procedures, copying columns into
 * and out of properties inherited from VAT. Building with an ID loads that record at once. A
 * parameterless instance starts with an empty ID, so its first Save inserts, and the ID that Save
 * gets back lets later Saves update the same row. Every method opens its own connection from
 * Database_Connection.ConnectionString and uses a 600-second command timeout. Failures are
 * rethrown as a plain Exception whose message ends with a newline and a tag naming the method.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Vat : VAT
    {
        public Vat()
        {

        }

        /// <summary>
        /// ID is assigned before LoadDetails because the select sends ID as its only parameter. If
        /// no row comes back, the other properties keep their defaults and ID keeps the value
        /// given.
        /// </summary>
        public Vat(Guid ID_)
        {
            ID = ID_;
            LoadDetails();
        }

 
        /// <summary>
        /// Returns the rows of the list procedure, filtered by the Enabled flag, in a table named
        /// FillVat. The adapter opens and closes its own connection during Fill. Any failure
        /// becomes an Exception holding the original text, a newline and VAT.List, with no inner
        /// exception attached.
        /// </summary>
        public static DataTable List(bool Enabled)
        {
            DataTable result = new DataTable("FillVat");
            try
            {
                using (SqlDataAdapter adapter = new SqlDataAdapter("rppsp_VAT_List_Select", Database_Connection.ConnectionString))
                {
                    adapter.SelectCommand.CommandTimeout = 10 * 60;
                    adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                    adapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                    adapter.Fill(result);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"VAT.List"));
            }

            return result;
        }

        /// <summary>
        /// Deletes the row keyed by ID. SQL error 547 is turned into the message about the record
        /// being linked to another record. Any other error gets the VAT.Delete tag appended. Every
        /// branch keeps the original exception as the inner exception.
        /// </summary>
        public void Delete()
        {
            using (SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                try
                {
                    SqlCommand command = new SqlCommand("rppsp_VAT_Delete", connection);

                    command.Parameters.AddWithValue("@ID", ID);

                    connection.Open();
                    // Setting the timeout after Open still takes effect, because it is only used
                    // when the command executes.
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
                        throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"VAT.Delete"), ex);
                    }
                }
                catch (Exception ex)
                {
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"VAT.Delete"), ex);
                }
                finally
                {
                    // Closes the connection explicitly when it is open; the using block then
                    // disposes it either way.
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
                        command = new SqlCommand("rppsp_VAT_Detail_Insert", connection);
                    }
                    else
                    {
                        command = new SqlCommand("rppsp_VAT_Detail_Update", connection);
                        command.Parameters.AddWithValue("@ID", ID);
                    }

                    command.Parameters.AddWithValue("Code", Code);
                    command.Parameters.AddWithValue("@Description", Description);
                    command.Parameters.AddWithValue("@Enabled", Enabled);
                    command.Parameters.AddWithValue("@Rate", Rate);
                    command.Parameters.AddWithValue("@ExternalAccountingCode", ExternalAccountingCode);

                    connection.Open();
                    command.CommandTimeout = 10 * 60;
                    command.CommandType = CommandType.StoredProcedure;
                    // The first column of the first row is turned into text and parsed as a Guid.
                    // A null result or text that is not a Guid throws, and the general catch below
                    // rewraps it with the Vat.Save tag.
                    ID = new Guid(command.ExecuteScalar().ToString());
                }
                catch (SqlException ex)
                {
                    // Errors 2627 and 2601 are both reported as a code that already exists, with
                    // the message pointing the user at the inactive code list.
                    if (ex.Number == 2627 || ex.Number == 2601)
                    {
                        throw new Exception("This code already exists, please check the inactive code list.", ex);
                    }
                    else
                    {
                        throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"{Vat.Save}"), ex);
                    }
                    
                }
                catch (Exception ex)
                {
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Vat.Save"), ex);
                }
                finally
                {
                    if (connection.State == ConnectionState.Open)
                        connection.Close();
                }
            }
        }

        /// <summary>
        /// Copies the selected row into the properties, ID included. If several rows come back the
        /// last one wins; with no rows nothing changes.
        /// </summary>
        protected void LoadDetails()
        {

            using (SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                try
                {
                    SqlCommand command = new SqlCommand("rppsp_VAT_Detail_Select", connection);
                    command.Parameters.AddWithValue("@ID", ID);

                    command.CommandTimeout = 10 * 60;
                    command.CommandType = CommandType.StoredProcedure;

                    connection.Open();
                    SqlDataReader reader = command.ExecuteReader();

                    if (reader.HasRows)
                    {
                        while (reader.Read())
                        {
                            Code = Convert.ToString(reader["Code"]);
                            Description = Convert.ToString(reader["Description"]);
                            ID = (Guid)reader["ID"];
                            Enabled = Convert.ToBoolean(reader["Enabled"]);
                            Rate = Convert.ToDecimal(reader["Rate"]);

                            // A database null in ExternalAccountingCode is stored as an empty
                            // string, so the property is never left holding a null from the
                            // reader.
                            if (reader["ExternalAccountingCode"] == DBNull.Value)
                            {
                                ExternalAccountingCode = string.Empty;
                            }
                            else
                            {
                                ExternalAccountingCode = Convert.ToString(reader["ExternalAccountingCode"]);
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Vat.LoadDetails"));
                }
                finally
                {
                    if (connection.State == ConnectionState.Open)
                        connection.Close();
                }
            }
        }

    }
}
