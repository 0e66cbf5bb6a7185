/*
 * Reads and updates country records through stored procedures. The Guid constructor stores the ID
 * and calls LoadDetails, which fills the ISO codes, name and enabled flag from the detail row.
 * List returns countries filtered by the Enabled flag. Save sends only the ID and the Enabled
 * flag, then stores the ID that the procedure returns as a scalar.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Country : DalviTra_Portable.Country
    {
        #region Constructors

        public Country()
            : base()
        {
        }

        /// <summary>
        /// ID is set before LoadDetails because the detail procedure is looked up by this.ID.
        /// </summary>
        public Country(Guid ID):base()
        {
            this.ID = ID;
            this.LoadDetails();
        }

        #endregion

        #region Methods

        public static DataTable List(bool Enabled)
        {
            var dt = new DataTable("FillCountry");

            try
            {
            var da = new SqlDataAdapter("rppsp_COUNTRY_List_Select", Database_Connection.ConnectionString);
            da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
            da.SelectCommand.CommandType = CommandType.StoredProcedure;
            da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
            da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Country.List");
            }

            return dt;
        }

        protected void LoadDetails()
        {
            var conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var sqlCommand = new SqlCommand("rppsp_COUNTRY_Detail_Select", conn);

                sqlCommand.Parameters.AddWithValue("@ID", this.ID);
                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                conn.Open();
                SqlDataReader dr = sqlCommand.ExecuteReader();

                // With no rows, the properties keep their earlier values; with several rows, the
                // last one read wins. The Country column is stored in Name, and ID is cast
                // directly, so a NULL there throws.
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        ISO2 =  Convert.ToString(dr["ISO2"]);
                        ISO3 = Convert.ToString(dr["ISO3"]);
                        Enabled = Convert.ToBoolean(dr["Enabled"]);
                        ID = (Guid)dr["ID"];
                        Name = Convert.ToString(dr["Country"]);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Country.LoadDetails");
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
        /// Only ID and Enabled reach the update procedure, so changes made on this object to Name
        /// or the ISO codes are not sent by this call.
        /// </summary>
        public void Save()
        {
            var conn = new SqlConnection(Database_Connection.ConnectionString);

            SqlCommand sqlCommand;
            try
            {
                sqlCommand = new SqlCommand("rppsp_COUNTRY_Detail_Update", conn);
                sqlCommand.Parameters.AddWithValue("@ID", this.ID);
                sqlCommand.Parameters.AddWithValue("@Enabled", Enabled);      

                conn.Open();

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                // The scalar result is parsed as a Guid from its string form and replaces ID.
                ID = new Guid(sqlCommand.ExecuteScalar().ToString());
            }
            catch (SqlException SQLex)
            {
                // 2627 and 2601 are SQL Server's duplicate-key errors, for unique constraints and
                // unique indexes. Both become the same readable message.
                if (SQLex.Number == 2627 || SQLex.Number == 2601)
                {
                    throw new Exception("This country combination already exists, please check the inactive country list.");
                }
                else
                {
                    throw new Exception(SQLex.Message + Environment.NewLine + "{Country.Save}");
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Country.Save");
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
