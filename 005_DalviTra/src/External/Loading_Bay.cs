/*
 * Reads, lists and saves loading bay records through stored procedures. It fills and sends the
 * fields inherited from PritaRia.External.Loading_Bay (ID, Name, BayNo, Active, LastModifiedBy,
 * LastModified). Constructing with an ID loads that row at once. Save inserts when ID is
 * Guid.Empty and updates otherwise, then keeps the ID the procedure returns. Each method rethrows
 * errors with its own label appended to the message.
 */
using System;
using System.Data;

namespace DalviTra.External
{
    public class Loading_Bay : PritaRia.External.Loading_Bay
    {
        public Loading_Bay() { }
        /// <summary>
        /// ID must be set before LoadDetails because the select procedure looks the row up by it;
        /// an ID with no matching row leaves every other field at its default.
        /// </summary>
        public Loading_Bay(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            { throw new Exception(ex.Message + " | " + "DalviTra.Person.New", ex); }
        }

        /// <summary>
        /// The adapter opens and closes the shared connection itself around Fill, so the caller
        /// gets a filled table with nothing left open.
        /// </summary>
        public static DataTable List(bool Enabled)
        {
            try
            {
                DataTable dt = new DataTable("dtLOadingBay");
                System.Data.SqlClient.SqlDataAdapter da = new System.Data.SqlClient.SqlDataAdapter("rppsp_EXTERNAL_LOADING_BAYS_List", Database_Connection.SQLConnection);
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);

                da.Fill(dt);
                return dt;
            }
            catch (Exception ex)
            { throw new Exception(ex.Message + " | " + "DalviTra.Loading_Bay.List", ex); }
        }

        public void Save()
        {
            System.Data.SqlClient.SqlCommand cm;
            System.Data.SqlClient.SqlConnection cn = null;
            try
            {
                cn = Database_Connection.SQLConnection;

                // Guid.Empty marks a bay that has not been stored yet, so the insert procedure
                // gets no @ID while the update procedure needs it.
                if (ID == Guid.Empty)
                    cm = new System.Data.SqlClient.SqlCommand("rppsp_EXTERNAL_LOADING_BAY_Detail_Insert", cn);
                else
                {
                    cm = new System.Data.SqlClient.SqlCommand("rppsp_EXTERNAL_LOADING_BAY_Detail_Update", cn);
                    cm.Parameters.AddWithValue("@ID", ID);
                }
                cm.Parameters.AddWithValue("@Name", Name);
                cm.Parameters.AddWithValue("@BayNo", BayNo);
                cm.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cm.Parameters.AddWithValue("@Active", Active);

                cm.CommandType = System.Data.CommandType.StoredProcedure;

                // The shared connection may already be open, so Open is only called when it is
                // closed, which avoids an exception from opening it twice.
                if (cn.State == System.Data.ConnectionState.Closed)
                    cn.Open();

                // Both procedures must return the row's ID as the first column; the unboxing cast
                // fails if they return nothing or a value that is not a Guid.
                ID = (Guid)cm.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // SQL Server errors 2627 and 2601 are unique-constraint and unique-index
                // violations, and both are reported as a readable duplicate-bay message.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This loading bay already exists", ex);
                }
                throw new Exception(ex.Message + " | " + "DalviTra.Loading_Bay.Save", ex);
            }
            catch (Exception ex)
            { throw new Exception(ex.Message + " | " + "DalviTra.Loading_Bay.Save", ex); }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }
            }
        }

        /// <summary>
        /// This method opens its own new connection instead of the shared one. It reads every
        /// returned row, so the last row wins, and no rows leave the fields untouched.
        /// </summary>
        protected void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                System.Data.SqlClient.SqlCommand cm = new System.Data.SqlClient.SqlCommand("rppsp_EXTERNAL_LOADING_BAY_Detail_Select", cn);
                cm.Parameters.AddWithValue("@ID", ID);

                cm.CommandType = System.Data.CommandType.StoredProcedure;

                cn.Open();
                System.Data.SqlClient.SqlDataReader dr = cm.ExecuteReader();

                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        BayNo = (int)dr["BayNo"];

                        Name = (string)dr["Name"];
                        Active = (bool)dr["Active"];

                        // ID and LastModifiedBy are rebuilt from the column's text form, which
                        // also accepts a uniqueidentifier column.
                        ID = new Guid(dr["ID"].ToString());
                        LastModifiedBy = new Guid(dr["LastModifiedBy"].ToString());
                        LastModified = (DateTime)dr["LastModified"];
                    }
                }
                    
            }
            catch (Exception ex)
            {
                // Only the message and label are kept here; the original exception is not passed
                // on as the inner exception.
                throw new Exception(ex.Message + Environment.NewLine + "DalviTra.Loading_Bay.LoadDetails");
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }
            }
        }
    }
}
