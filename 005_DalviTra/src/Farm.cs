/*
 * Extends the portable Farm type, whose properties it reads and writes, with SQL Server access
 * through stored procedures: listing farms, loading one farm by ID and saving inserts or updates.
 * Creating a Farm with an ID queries the database at once. Save writes the ID returned by the
 * procedure back into the object, so a new farm has its key after its first Save.
 */
using Eldadex.Field.Labour.Common.Data.API;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Farm : DalviTra_Portable.Farm
    {
        public Farm() { }

        /// <summary>
        /// Instantiate a farm
        /// </summary>
        /// <param name="_ID"></param>
        public Farm(Guid _ID)
        {
            ID = _ID;
            // Loads during construction, so a database failure throws from the constructor. An ID
            // with no matching row leaves the other properties at their defaults.
            LoadDetails();
        }

        #region " Methods "

        /// <summary>
        /// Lists Farms.
        /// </summary>
        /// <returns></returns>
        public static DataTable List(Guid? Supplier = null)
        {
            DataTable dtFarms = new DataTable("FillFarms");

            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_FARM_List_Select", Database_Connection.ConnectionString);

                // The supplier filter is added only for a non-empty GUID. Null and Guid.Empty both
                // list farms without that parameter.
                if ( Supplier.HasValue && Supplier.Value != Guid.Empty )
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier.Value);
                }

                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.Fill(dtFarms);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, System.Environment.NewLine, "Farm.List"), ex);
            }
            return dtFarms;
        } // List()

        /// <summary>
        /// Saves a farm
        /// </summary>
        public void Save()
        {
            SqlCommand cmdSQL;
            SqlConnection sqlConn = null;
            try
            {
                sqlConn = Database_Connection.SQLConnection;

                //If there is no ID it should be an insert function.
                if (ID == Guid.Empty)  //add new header record 
                {
                    cmdSQL = new SqlCommand("rppsp_FARM_Insert", sqlConn);
                }
                else
                {
                    //Create an Update functipn.
                    cmdSQL = new SqlCommand("rppsp_FARM_Update", sqlConn);
                    cmdSQL.Parameters.AddWithValue("@ID", ID);
                }

                cmdSQL.Parameters.AddWithValue("@Farm", this.Farm_Name);
                cmdSQL.Parameters.AddWithValue("@Name", this.Name);
                cmdSQL.Parameters.AddWithValue("@Enabled", this.Enabled);

                // An empty supplier is not sent, so the procedure gets no @Supplier value.
                if (this.Supplier != Guid.Empty)
                {
                    cmdSQL.Parameters.AddWithValue("@Supplier", this.Supplier);
                }

                cmdSQL.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdSQL.CommandType = CommandType.StoredProcedure;

                if (sqlConn.State == ConnectionState.Closed) { sqlConn.Open(); }

                // Both procedures must return the row's ID as a single GUID value. A null or
                // non-GUID result makes the cast throw, and the failure is wrapped below.
                ID = (Guid)cmdSQL.ExecuteScalar();
            }
            catch (SqlException sqlex)
            {
                // SQL Server raises 2627 for a unique constraint violation and 2601 for a
                // duplicate unique index key. Both map to a fixed message.
                if (sqlex.Number == 2627 || sqlex.Number == 2601)  // Cannot insert duplicate key row in object error
                {
                    throw new Exception("This farm already exists", sqlex);
                }

                throw new Exception(string.Format("{0}{1}{2}", sqlex.Message, System.Environment.NewLine, "Farm.Save"), sqlex);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, System.Environment.NewLine, "Farm.Save"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open) { sqlConn.Close(); }
            }
        } // Save()

        /// <summary>
        /// Loads details of Farms into class.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection sqlConn = null;
            SqlDataReader drdSQL = null;
            try
            {
                sqlConn = Database_Connection.SQLConnection;

                SqlCommand cmdSQL = new SqlCommand("rppsp_FARM_Select", sqlConn);
                cmdSQL.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdSQL.CommandType = CommandType.StoredProcedure;

                cmdSQL.Parameters.AddWithValue("@ID", ID);

                if (sqlConn.State == ConnectionState.Closed) { sqlConn.Open(); }

                drdSQL = cmdSQL.ExecuteReader();

                // Every returned row overwrites the fields, so the last row wins. With no rows
                // nothing changes.
                while (drdSQL.Read())
                {
                    ID = (Guid)drdSQL["ID"];

                    this.Farm_Name = (string)drdSQL["Farm"];
                    this.Name = (string)drdSQL["Name"];
                    this.Enabled = (Boolean)drdSQL["Enabled"];

                    // A NULL supplier leaves the previous Supplier value in place instead of
                    // clearing it.
                    if (drdSQL["Supplier"] != null && drdSQL["Supplier"] != DBNull.Value)
                    {
                        this.Supplier = (Guid)drdSQL["Supplier"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, System.Environment.NewLine, "Farm.LoadDetails"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open) { sqlConn.Close(); }
            }
        } // LoadDetails


        #endregion
    } // Farm
}
