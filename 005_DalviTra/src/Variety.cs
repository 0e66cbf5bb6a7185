/*
 * Reads, lists, saves and deletes product varieties through SQL Server stored procedures. The
 * constructors set either ID or ExternalCode and then call LoadDetails, which looks the variety up
 * by ID when one is set and by external code otherwise. Save inserts when ID is empty and updates
 * otherwise, and always takes the ID the procedure returns. Delete turns a reference constraint
 * error into a readable message.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace DalviTra
{
    public class  Variety : DalviTra_Portable.Variety
    {
        public Variety()
        {
        }
        
        /// <summary>
        /// Loads by ID; if no row matches, the other fields keep their defaults and no exception is
        /// raised.
        /// </summary>
        public Variety(Guid ID)
        {
            this.ID = ID;

            LoadDetails();
        }

        /// <summary>
        /// Loads by external code because ID is still empty; a match also fills in ID.
        /// </summary>
        public Variety(string strExternalCode)
        {
            this.ExternalCode = strExternalCode;

            LoadDetails();
        }

        #region "Fill Functions"

        /// <summary>
        /// Fills a table of enabled or disabled varieties; a null ProductGroup is passed through as
        /// the group filter value.
        /// </summary>
        public static DataTable List(bool Enabled, Guid? ProductGroup = null)
        {
            DataTable table = new DataTable("FillVarieties");

            try
            {
                SqlDataAdapter adapter = new SqlDataAdapter("rppsp_VARIETY_List_Select", Database_Connection.ConnectionString);
                adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapter.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                adapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                adapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);

                adapter.Fill(table);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Variety.List"}");
            }
            return table;
        }

        #endregion

        #region "Record Delete"

        public void Delete()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand command = new SqlCommand("rppsp_VARIETY_Delete", SQLConn);
                command.Parameters.AddWithValue("@ID", ID);

                SQLConn.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;
                command.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // Error 547 is a reference constraint conflict, meaning other records still point
                // at this variety.
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception($"{ex.Message}{Environment.NewLine}{"Variety.Delete"}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Variety.Delete"}", ex);
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open)
                    SQLConn.Close();
            }
        }

        #endregion

        #region "Record Update or Create as appropriate"

        public void Save()
        {
            SqlCommand command;
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Guid.Empty marks a record not yet stored, so it chooses insert; a set ID chooses
                // update and is passed as @ID.
                if (this.ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_VARIETY_Detail_Insert", SQLConn);
                }
                else
                {
                    command = new SqlCommand("rppsp_VARIETY_Detail_Update", SQLConn);
                    command.Parameters.AddWithValue("@ID", ID);
                }

                command.Parameters.AddWithValue("@Code", Code);
                command.Parameters.AddWithValue("@Name", Name);
                command.Parameters.AddWithValue("@Enabled", Enabled);
                command.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                command.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                command.Parameters.AddWithValue("@ExternalCode", ExternalCode);

                SQLConn.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;
                // The returned value is parsed from its text form, so a GUID or its string both
                // work; a null result would throw and be rethrown with the Save tag.
                this.ID = new Guid(command.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // Errors 2627 and 2601 are unique key violations, reported as a duplicate that may
                // be inactive.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This varietyalready exists, please check the inactive variety list.", ex);
                }
                else
                {
                    throw new Exception($"{ex.Message}{Environment.NewLine}{"{Variety.Save}"}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Variety.Save"}", ex);
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open)
                    SQLConn.Close();
            }

        }

        #endregion

        #region "Record Lookup"

        private void LoadDetails()
        {
            SqlCommand command;
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                command = new SqlCommand("rppsp_VARIETY_Details_Select", SQLConn);

                // ID takes priority: the external code is only sent when no ID is set.
                if (ID == Guid.Empty)
                {
                    command.Parameters.AddWithValue("@ExternalCode", ExternalCode);
                }
                else
                {
                    command.Parameters.AddWithValue("@ID", ID);
                }

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;

                SQLConn.Open();

                SqlDataReader reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // Code, Name, Enabled, ID and ProductGroup are cast directly, so a DBNull
                        // in any of them throws; ExternalCode uses ToString and becomes an empty
                        // string instead.
                        Code = (string)reader["Code"];
                        Name = (string)reader["Name"];
                        Enabled = (bool)reader["Enabled"];
                        // ID is refreshed from the row, which fills it in after a lookup by
                        // external code.
                        ID = (Guid)reader["ID"];
                        ProductGroup = (Guid)reader["ProductGroup"];
                        ExternalCode = reader["ExternalCode"].ToString();
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Variety.LoadDetails"}");
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open)
                    SQLConn.Close();
            }
        }

        #endregion
    }
}
