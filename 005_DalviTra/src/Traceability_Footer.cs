/*
 * Reads and writes traceability footer rows, each holding footer text, a DateFrom to DateTo range
 * and last-modified details, through stored procedures. The ID constructor loads the row at once.
 * Save inserts when ID is empty or updates otherwise, and keeps the ID the procedure returns so
 * later saves update. Delete removes by ID, and List returns a table for an optional date range.
 */
using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Traceability_Footer : PritaRia.Traceability_Footer
    {
        public Traceability_Footer()
        {
        }

        /// <summary>
        /// Sets ID before LoadDetails, which filters on it; there is no try block here, so loading
        /// errors surface as LoadDetails wraps them.
        /// </summary>
        public Traceability_Footer(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }

        /// <summary>
        /// Either date bound is left out when it has no value; on failure only the message is
        /// carried forward, not the original exception.
        /// </summary>
        public static DataTable List(DateTime? DateFrom, DateTime? DateTo)
        {
            DataTable dt = new DataTable("FillTraceabilityFooters");

            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_TRACEABILITY_FOOTER_List_Select", Database_Connection.ConnectionString);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                if (DateFrom.HasValue)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value);
                }
                if (DateTo.HasValue)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Value);
                }
                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Traceability_Footer.List"));
            }

            return dt;
        }

        #region Save

        public void Save()
        {
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand dcmd;
                if (this.ID == Guid.Empty)
                {
                    dcmd = new SqlCommand("rppsp_TRACEABILITY_FOOTER_Detail_Insert", dcon);
                }
                else
                {
                    dcmd = new SqlCommand("rppsp_TRACEABILITY_FOOTER_Detail_Update", dcon);
                    dcmd.Parameters.AddWithValue("@ID", this.ID);
                }
                dcmd.Parameters.AddWithValue("@Footer_Text", this.Footer_Text);
                dcmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                dcmd.Parameters.AddWithValue("@DateFrom", this.DateFrom);
                dcmd.Parameters.AddWithValue("@DateTo", this.DateTo);
                dcon.Open();
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                this.ID = new Guid(dcmd.ExecuteScalar().ToString());
            }
            catch (SqlException sqlex)
            {
                // Unique constraint or index violations (2627, 2601) mean a matching footer
                // already exists.
                if (sqlex.Number == 2627 || sqlex.Number == 2601)
                {
                    throw new Exception("This traceability footer already exists.", sqlex);
                }
                else
                {
                    throw new Exception($"{sqlex.Message}{Environment.NewLine}{"{Traceability_Footer.Save}"}", sqlex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Traceability_Footer.Save"), ex);
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

        #endregion Save

        #region Delete

        /// <summary>
        /// Deletes by ID, turning SQL Server's constraint conflict error 547 into a message that
        /// the row is still referenced elsewhere.
        /// </summary>
        public void Delete()
        {
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand dcmd = new SqlCommand("rppsp_TRACEABILITY_FOOTER_Delete", dcon);
                dcmd.Parameters.AddWithValue("@ID", this.ID);
                dcon.Open();
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                dcmd.ExecuteNonQuery();
            }
            catch (SqlException sqlex)
            {
                if (sqlex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlex);
                }
                else
                {
                    throw new Exception(String.Format("{0}{1}{2}", sqlex.Message, Environment.NewLine, "Traceability_Footer.Delete"), sqlex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Traceability_Footer.Delete"), ex);
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

        #endregion Delete

        /// <summary>
        /// Copies the detail row into the properties, overwriting ID with the stored value; with no
        /// rows nothing changes. Each column is cast directly, so a NULL in any of them throws, and
        /// the rethrown exception keeps only the message and method name.
        /// </summary>
        private void LoadDetails()
        {
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand dcmd = new SqlCommand("rppsp_TRACEABILITY_FOOTER_Details_Select", dcon);
                dcmd.Parameters.AddWithValue("@ID", this.ID);
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                dcon.Open();
                SqlDataReader dr = dcmd.ExecuteReader();
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        Footer_Text = (string)dr["Footer_Text"];
                        LastModified = (DateTime)dr["LastModified"];
                        DateFrom = (DateTime)dr["DateFrom"];
                        DateTo = (DateTime)dr["DateTo"];
                        ID = (Guid)dr["ID"];
                        LastModifiedBy = (Guid)dr["LastModifiedfBy"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Traceability_Footer.LoadDetails"}");
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }
    }
}
