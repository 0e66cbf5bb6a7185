/*
 * Stores and retrieves the rejection reasons that a POD can refer to, through SQL Server stored
 * procedures, on top of the portable Despatch_POD_Rejection_Reason base class. The Guid
 * constructor loads one reason through LoadDetails, and List returns all reasons as a DataTable.
 * Save inserts or updates according to whether ID is empty, then takes back the Guid the procedure
 * returns. Delete turns a constraint conflict into a message saying the reason is still in use.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Despatch_POD_Rejection_Reason : DalviTra_Portable.Despatch_POD_Rejection_Reason
    {

        #region Constructor

        public Despatch_POD_Rejection_Reason()
        {

        }

        /// <summary>
        /// ID is set first because LoadDetails selects by it; an ID with no matching row leaves the
        /// other fields unchanged.
        /// </summary>
        public Despatch_POD_Rejection_Reason(Guid ID)
        {
            this.ID = ID;
            
            LoadDetails();
        }
        #endregion


        #region Database Actions
        /// <summary>
        /// Returns every rejection reason in a table named "tblReasons"; no filter parameters are
        /// sent.
        /// </summary>
        public static DataTable List()
        {
            DataTable tblReasons = new DataTable("tblReasons");
            try
            {
                SqlDataAdapter adapt = new SqlDataAdapter("rppsp_DESPATCH_POD_REJECTION_REASON_List_Select", Database_Connection.ConnectionString);
                adapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                adapt.Fill(tblReasons);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Despatch_POD_Rejection_Reason.List");
            }
            return tblReasons;
        }

        /// <summary>
        /// Deletes the reason with the current ID; this object's fields are left as they were after
        /// the delete.
        /// </summary>
        public void Delete()
        {
            SqlConnection SQLConn = null;

            try
            {
                SQLConn = Database_Connection.SQLConnection;

                SqlCommand SQLSavCmd = new SqlCommand("rppsp_DESPATCH_POD_REJECTION_REASON_Delete", SQLConn);
                SQLSavCmd.Parameters.AddWithValue("@ID", this.ID);

                SQLSavCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLSavCmd.CommandType = CommandType.StoredProcedure;
                if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
                SQLSavCmd.ExecuteNonQuery();
                return;
            }
            catch (SqlException ex)
            {
                // Error 547 is SQL Server's constraint conflict, raised here when a POD still
                // refers to this reason, so the row is kept and the user gets a plain explanation.
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(ex.Message + System.Environment.NewLine + "Despatch_POD_Rejection_Reason.Delete", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD_Rejection_Reason.Delete", ex);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        /// <summary>
        /// Insert when ID is empty, otherwise update; code, description and user are sent in both
        /// cases.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlComm;
            SqlConnection SQLConn = null;

            try
            {
                SQLConn = Database_Connection.SQLConnection;

                if (this.ID == System.Guid.Empty)
                {
                    sqlComm = new SqlCommand("rppsp_DESPATCH_POD_REJECTION_REASON_Detail_Insert", SQLConn);
                }
                else
                {
                    sqlComm = new SqlCommand("rppsp_DESPATCH_POD_REJECTION_REASON_Detail_Update", SQLConn);
                    sqlComm.Parameters.AddWithValue("@ID", this.ID);
                }

                sqlComm.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                sqlComm.Parameters.AddWithValue("@RejectionCode", this.RejectionCode);
                sqlComm.Parameters.AddWithValue("@Description", this.Description);

                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlComm.CommandType = CommandType.StoredProcedure;
                if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();

                // The returned Guid becomes ID, so a newly inserted reason can be updated or
                // deleted through the same object afterwards.
                this.ID = (Guid)sqlComm.ExecuteScalar();
                return;
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are unique key and unique index violations, reported as a
                // duplicate rejection code.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This code already exists", ex);
                }
                else
                {
                    throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD_Rejection_Reason.Save", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD_Rejection_Reason.Save", ex);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// Fills the fields from the detail procedure for the current ID; the last row read wins if
        /// more than one is returned.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand SQLComm = new SqlCommand("rppsp_DESPATCH_POD_REJECTION_REASON_Detail_Select", SQLConn);
                SQLComm.Parameters.AddWithValue("@ID", this.ID);
                SQLComm.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLComm.CommandType = CommandType.StoredProcedure;
                SQLConn.Open();
                SqlDataReader SQLReader = SQLComm.ExecuteReader();
                if (SQLReader.HasRows)
                {
                    while (SQLReader.Read())
                    {   this.ID= new System.Guid(SQLReader["ID"].ToString());
                        this.RejectionCode= SQLReader["RejectionCode"].ToString();
                        this.Description=SQLReader["Description"].ToString();
                        // A direct cast, so a NULL LastModified throws and is rethrown with this
                        // method's name.
                        this.LastModified = (DateTime)SQLReader["LastModified"];
                        this.LastModifiedBy = new System.Guid(SQLReader["LastModifiedBy"].ToString());

                    }
                }
            }
            catch (Exception ex)
            {
                // The rebuilt message keeps the original text and adds the method name, but the
                // original exception is not attached.
                throw new Exception(ex.Message + System.Environment.NewLine + "{DalviTra.Despatch_POD_Rejection_Reason.LoadDetails}");
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }
        #endregion
    }
}
