/*
 * Persists regions belonging to a country through stored procedures, extending PritaRia.Region
 * with load, save, delete and list operations. Each instance method builds, opens and closes its
 * own SqlConnection from Database_Connection.ConnectionString. The Guid constructor loads at once,
 * and Save picks insert or update by whether ID is Guid.Empty. List returns the regions of one
 * country filtered by Enabled.
 */
using System;

using System.Collections.Generic;
using System.Windows.Forms;
using System.Data.SqlClient;

using System.Data;
using PritaRia;

namespace DalviTra
{
    /// <summary>
    /// ID, Name, Country and Enabled come from PritaRia.Region. Name is stored in and read from the
    /// Region column.
    /// </summary>
    public class Region : PritaRia.Region
    {

        #region constructors
        public Region()
        {
        }

        /// <summary>
        /// No wrapping happens here; failures come out of LoadDetails already tagged
        /// "Region.LoadDetails".
        /// </summary>
        public Region(Guid ID)
        {
            this.ID = ID;
            this.LoadDetails();
        }
        #endregion

        #region methods
        public static DataTable List(Guid Country, bool Enabled)
        {
            DataTable dt = new DataTable("FillRegion");

            try
            {

                #region command
                // The adapter is given a connection string, so it creates its own connection,
                // which Fill opens and closes for this one call.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_REGION_List_Select", Database_Connection.ConnectionString);



                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                sda.SelectCommand.CommandType = CommandType.StoredProcedure;

                sda.SelectCommand.Parameters.AddWithValue("@Country", Country);

                sda.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);

                #endregion

                sda.Fill(dt);



            }
            catch (Exception ex)
            {

                throw new Exception(ex.Message + Environment.NewLine + "Region.List");


            }




            return dt;
        }

        /// <summary>
        /// Inserts when ID is Guid.Empty and updates otherwise; both paths send Country, Enabled
        /// and Name.
        /// </summary>
        public void Save()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {

                #region command
                SqlCommand cmd;

                if (this.ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_REGION_Detail_Insert", sqlConnection);

                }
                else
                {
                    cmd = new SqlCommand("rppsp_REGION_Detail_Update", sqlConnection);

                    cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                cmd.Parameters.AddWithValue("@Country", this.Country);

                cmd.Parameters.AddWithValue("@Enabled", this.Enabled);

                cmd.Parameters.AddWithValue("@Region", this.Name);

                #endregion
                // The connection is opened before CommandTimeout and CommandType are set. Only
                // their being set before ExecuteScalar matters.
                sqlConnection.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;
                // The scalar is turned into text and parsed, so a Guid or a string in Guid format
                // both work. A null result throws NullReferenceException, and that is wrapped by
                // the general catch.
                this.ID = new Guid(cmd.ExecuteScalar().ToString());

            }
            catch (SqlException ex)
            {
                // Violation of uniqueness constraint
                if (ex.Number == (2627) || ex.Number == (2601))
                {
                    throw new Exception("This region already exists, please check the inactive region list.", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{Region.Save}", ex);
                }


            }
            catch (Exception ex)
            {

                throw new Exception(ex.Message + Environment.NewLine + "Region.Save", ex);
            }
            finally
            {
                if (sqlConnection.State == System.Data.ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        /// <summary>
        /// Deletes by ID. Unlike the other Delete methods, no SQL error number gets special text,
        /// and every failure becomes the original message plus "Region.Delete".
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {

                #region command
                SqlCommand cmd = new SqlCommand("rppsp_REGION_Detail_Delete", sqlConnection);

                cmd.Parameters.AddWithValue("@ID", this.ID);
                #endregion
                sqlConnection.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;

                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {

                throw new Exception(ex.Message + Environment.NewLine + "Region.Delete");


            }
            finally
            {
                if (sqlConnection.State == System.Data.ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        /// <summary>
        /// Reads one region by ID into the inherited fields on a private connection.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                #region command
                SqlCommand cmd =
                  new SqlCommand("rppsp_REGION_Detail_Select", sqlConnection);

                cmd.Parameters.AddWithValue("@ID", this.ID);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;
                #endregion
                sqlConnection.Open();
                SqlDataReader myDataReader = cmd.ExecuteReader();
                // With no rows nothing is copied, so the constructor leaves every field except ID
                // at its default. With several rows the last one wins.
                if (myDataReader.HasRows)
                {
                    while (myDataReader.Read())
                    {
                        // Convert.ToString turns a DBNull region name into an empty string, while
                        // the Guid casts below throw on NULL.
                        this.Name = Convert.ToString(myDataReader["Region"]);

                        this.Enabled = Convert.ToBoolean(myDataReader["Enabled"]);

                        this.ID = (Guid)myDataReader["ID"];

                        this.Country = (Guid)myDataReader["Country"];

                    }

                }
            }
            catch (Exception ex)
            {

                throw new Exception(ex.Message + Environment.NewLine + "Region.LoadDetails");
            }
            finally
            {
                if (sqlConnection.State == System.Data.ConnectionState.Open)
                    sqlConnection.Close();
            }
        }
        #endregion
    }
}
