/*
 * Moves one costing row per person and pallet between SQL Server stored procedures and the
 * properties inherited from the portable base class. The Guid constructor stores the ID and then
 * calls LoadDetails, which copies the selected row into those properties. Save always inserts,
 * List returns one day's rows as a DataTable, and the two Delete overloads remove rows by ID or by
 * date. Each method opens its own connection, applies the shared GlobalTimeout and closes the
 * connection in finally, and failures are rethrown with the method name added to the message.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using PritaRia;

namespace DalviTra
{
    public class Costings_By_Person : DalviTra_Portable.Costings_By_Person
    {
        #region "Constructors"

        public Costings_By_Person()
        {

        }

        /// <summary>
        /// ID has to be assigned before LoadDetails runs, because the select procedure is keyed on
        /// this.ID. If no row comes back, the object keeps this ID and its default values for
        /// everything else.
        /// </summary>
        public Costings_By_Person(Guid _ID)
        {
            try
            {
                this.ID = _ID;

                LoadDetails();
            }
            catch (Exception ex)
            {
                // The new message ends with a new line and the constructor name, and the original
                // exception is kept as InnerException.
                throw new Exception(ex.Message + Environment.NewLine + "Costings_By_Person.Costings_By_Person", ex);
            }
        }

        #endregion

        #region "Methods"

        private void LoadDetails()
        {            
            var conn = new SqlConnection(Database_Connection.ConnectionString);

            SqlDataReader dr = null;
                                  
            try
            {
                var sqlCommand = new SqlCommand("rppsp_Costings_By_Person_Select", conn);                

                sqlCommand.Parameters.AddWithValue("@ID", this.ID);
                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                conn.Open();

                dr = sqlCommand.ExecuteReader();

                // Each row read overwrites the same properties, so with several rows the last one
                // wins, and with none the properties are left as they were.
                while (dr.Read())
                {
                    // Guid columns are parsed from their string form. A NULL in any of these
                    // columns makes its conversion throw, and the catch below rewraps that with
                    // LoadDetails in the message.
                    ID = new Guid(dr["ID"].ToString());
                    Pallet = new Guid(dr["Pallet"].ToString());
                    DirectLabour = Convert.ToDecimal(dr["DirectLabour"]);
                    Person = new Guid(dr["Person"].ToString());
                    CostingsDate = Convert.ToDateTime(dr["CostingsDate"].ToString());
                    QuantityPacked = Convert.ToDecimal(dr["QuantityPacked"]);
                    Weight = Convert.ToDecimal(dr["Weight"]);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Costings_By_Person.LoadDetails", ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }            
        }

        /// <summary>
        /// Always calls the insert procedure with the current properties. ID is neither sent nor
        /// read back, so it holds the same value after the call as before.
        /// </summary>
        public void Save()
        {
            var conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var sqlCommand = new SqlCommand("rppsp_Costings_By_Person_Insert", conn);

                sqlCommand.Parameters.AddWithValue("@Person", this.Person);
                sqlCommand.Parameters.AddWithValue("@DirectLabour", this.DirectLabour);
                sqlCommand.Parameters.AddWithValue("@Pallet", this.Pallet);
                // Only the date part is sent, as in List, which also uses CostingsDate.Date. A
                // value of 14:30 on some day goes out as midnight of that day.
                sqlCommand.Parameters.AddWithValue("@CostingsDate", this.CostingsDate.Date);
                sqlCommand.Parameters.AddWithValue("@QuantityPacked", this.QuantityPacked);
                sqlCommand.Parameters.AddWithValue("@Weight", this.Weight);

                conn.Open();

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlCommand.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Costings_By_Person.Save", ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        public static DataTable List(DateTime CostingsDate, Guid? Pallet = null, Guid? Gang = null)
        {
            var dt = new DataTable("dtCostings_By_Person");

            SqlDataAdapter da = null;

            try
            {
                da = new SqlDataAdapter("rppsp_Costings_By_Person_List", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;                
                da.SelectCommand.Parameters.AddWithValue("@CostingsDate", CostingsDate.Date);

                // A null filter and Guid.Empty are handled alike: in both cases the parameter is
                // left out. For example, List(day, Guid.Empty, gangId) sends only @CostingsDate
                // and @Gang.
                if(Pallet != null && Pallet.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Pallet", Pallet.Value);
                }

                if (Gang != null && Gang.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Gang", Gang.Value);
                }

                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Costings_By_Person.List");
            }

            return dt;
        }

        /// <summary>
        /// Deletes the row whose ID is in this.ID, so ID must already be set, for example by the
        /// Guid constructor.
        /// </summary>
        public void Delete()
        {
            var conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var sqlCommand = new SqlCommand("rppsp_Costings_By_Person_Delete", conn);

                sqlCommand.Parameters.AddWithValue("@ID", this.ID);

                conn.Open();

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlCommand.ExecuteNonQuery();
            }
            catch (SqlException SQLex)
            {
                // SQL Server error 547 is a constraint conflict, raised when other rows still
                // reference this one, and it becomes a readable message. Any other SqlException
                // keeps its own message with the method name added.
                if (SQLex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQLex);
                }
                else
                {
                    throw new Exception(SQLex.Message + Environment.NewLine + "Costings_By_Person.Delete", SQLex);
                }
            }
            catch (Exception ex)
            {
                // Reached only for failures that are not SqlException, because the more specific
                // catch above handles SQL errors first.
                throw new Exception(ex.Message + Environment.NewLine + "Costings_By_Person.Delete", ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        public static void Delete(DateTime CostingsDate)
        {
            var conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var sqlCommand = new SqlCommand("rppsp_Costings_By_Person_Delete", conn);

                sqlCommand.Parameters.AddWithValue("@CostingsDate", CostingsDate);

                conn.Open();

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlCommand.ExecuteNonQuery();
            }
            catch (SqlException SQLex)
            {
                // The 547 mapping matches the instance Delete, so callers get the same message
                // whichever overload they use.
                if (SQLex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQLex);
                }
                else
                {
                    throw new Exception(SQLex.Message + Environment.NewLine + "Costings_By_Person.Delete", SQLex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Costings_By_Person.Delete", ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        #endregion
    }
}
