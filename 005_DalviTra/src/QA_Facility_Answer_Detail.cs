/*
 * Stores one facility answer: the result and values recorded against a single check detail under
 * an answer header. Unlike the check classes, it has no base class, exposes public fields, and
 * gets its connection from Database_Connection.SQLConnection instead of building one from a
 * connection string. An answer can be loaded by its own ID or by the pair of header and check
 * detail. Save inserts or updates depending on whether ID is Guid.Empty, and List returns the
 * answers for a header. Errors are rewrapped as the message, " | ", and a qualified method name,
 * with the original as the inner exception.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class QA_Facility_Answer_Detail
    {
        /// <summary>
        /// Guid.Empty until a row is loaded or saved. Both Save and LoadDetails branch on it.
        /// </summary>
        public Guid ID;
        public Guid Header;
        public Guid CheckDetail;
        public bool Passed;
        public Guid LoggedBy;
        public string Comments;
        public DateTime LastModified;
        /// <summary>
        /// Value to Value6 hold free-text answer values. LoadDetails turns NULL into empty strings,
        /// while Save passes them as they are, so a null field reaches SqlClient as a C# null,
        /// which SqlClient treats as an unsupplied parameter.
        /// </summary>
        public string Value;
        public string Value2;
        public string Value3;
        public string Value4;
        public string Value5;
        public string Value6;

        public QA_Facility_Answer_Detail()
        {
        }

        public QA_Facility_Answer_Detail(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Answer_Detail.New"), ex);
            }
        }
        /// <summary>
        /// Finds the answer for one header and check detail pair. ID is left as Guid.Empty so that
        /// LoadDetails searches by the pair. When a row exists, LoadDetails copies its ID into this
        /// object. When none exists, ID stays empty and a later Save inserts a new answer.
        /// </summary>
        public QA_Facility_Answer_Detail(Guid Header_, Guid CheckItem)
        {
            try
            {
                Header = Header_;
                CheckDetail = CheckItem;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Answer_Detail.New"), ex);
            }
        }

        /// <summary>
        /// Header, CheckDetail and LoggedBy are only sent on insert. An update therefore changes
        /// Passed, Comments and the six values, and cannot move an answer to another header or
        /// detail.
        /// </summary>
        public void Save()
        {
            SqlCommand cmd;
            SqlConnection sqlConnection = null;
            try
            {
                sqlConnection = Database_Connection.SQLConnection;
                if (ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_QA_FACILITY_ANSWER_DETAIL_Insert", sqlConnection);
                    cmd.Parameters.AddWithValue("@Header", Header);
                    cmd.Parameters.AddWithValue("@CheckDetail", CheckDetail);
                    cmd.Parameters.AddWithValue("@LoggedBy", LoggedBy);
                }
                else
                {
                    cmd = new SqlCommand("rppsp_QA_FACILITY_ANSWER_DETAIL_Update", sqlConnection);
                    cmd.Parameters.AddWithValue("@ID", ID);
                } 
                cmd.Parameters.AddWithValue("@Passed", Passed);
                cmd.Parameters.AddWithValue("@Comments", Comments);
                cmd.Parameters.AddWithValue("@Value", Value);
                cmd.Parameters.AddWithValue("@Value2", Value2);
                cmd.Parameters.AddWithValue("@Value3", Value3);
                cmd.Parameters.AddWithValue("@Value4", Value4);
                cmd.Parameters.AddWithValue("@Value5", Value5);
                cmd.Parameters.AddWithValue("@Value6", Value6);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // Open throws InvalidOperationException on a connection that is not closed, so it
                // is called only when the state is Closed.
                if (sqlConnection.State == ConnectionState.Closed)
                {
                    sqlConnection.Open();
                }
                // The scalar is cast straight to Guid, so the procedure must return a
                // uniqueidentifier value. Text or a null result fails the cast and is caught by
                // the general catch.
                ID = (Guid)cmd.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique constraint and unique index violations,
                // reported here as an already existing answer.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    //existing record - show error and prevent data entry
                    throw new Exception("This QA Facility Answer Detail already exists", ex);
                }
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Facility_Answer_Detail.Save"), ex);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Facility_Answer_Detail.Save"), ex);
            }
        }

        protected void LoadDetails()
        {
            SqlCommand cmd;
            SqlConnection sqlConnection = null;
            SqlDataReader dr = null;
            try
            {
                sqlConnection = Database_Connection.SQLConnection;
                cmd = new SqlCommand("rppsp_QA_FACILITY_ANSWER_DETAIL_Select", sqlConnection);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                if (ID == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Header", Header);
                    cmd.Parameters.AddWithValue("@CheckDetail", CheckDetail);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                if (sqlConnection.State == ConnectionState.Closed)
                {
                    sqlConnection.Open();
                }

                dr = cmd.ExecuteReader();
                // ID, Header, CheckDetail, Passed, LastModified, LoggedBy, Comments and Value to
                // Value6 are read. Convert.ToString turns a DBNull into an empty string.
                while (dr.Read())
                {
                    // Overwriting ID from the row is how the pair constructor learns the key of an
                    // existing answer, so that a later Save updates that answer instead of
                    // inserting a duplicate.
                    ID = (Guid)dr["ID"];
                    Header = (Guid)dr["Header"];
                    CheckDetail = (Guid)dr["CheckDetail"];
                    // Convert.ToBoolean and Convert.ToDateTime throw on DBNull, so Passed and
                    // LastModified must be non-NULL in the returned row.
                    Passed = System.Convert.ToBoolean(dr["Passed"]);
                    LastModified = System.Convert.ToDateTime(dr["LastModified"]);
                    LoggedBy = (Guid)dr["LoggedBy"];
                    Comments = System.Convert.ToString(dr["Comments"]);
                    Value = System.Convert.ToString(dr["Value"]);
                    Value2 = System.Convert.ToString(dr["Value2"]);
                    Value3 = System.Convert.ToString(dr["Value3"]);
                    Value4 = System.Convert.ToString(dr["Value4"]);
                    Value5 = System.Convert.ToString(dr["Value5"]);
                    Value6 = System.Convert.ToString(dr["Value6"]);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Answer_Detail.LoadDetails"), ex);
            }
            finally
            {
                // Closes the connection once reading is done, so the next call through
                // Database_Connection.SQLConnection goes through the Closed check and opens it
                // again.
                if (sqlConnection.State == ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }

        public static DataTable List(Guid Header, Guid CheckItem)
        {
            DataTable dtList = new DataTable("dtList");
            try
            {
                SqlDataAdapter adap = new SqlDataAdapter("rppsp_QA_FACILITY_ANSWER_DETAIL_LIST_Select", Database_Connection.SQLConnection);
                adap.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adap.SelectCommand.CommandType = CommandType.StoredProcedure;
                adap.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                adap.SelectCommand.Parameters.AddWithValue("@HeaderID", Header);
                if (CheckItem != Guid.Empty)
                {
                    adap.SelectCommand.Parameters.AddWithValue("@CheckItem", CheckItem);
                }

                adap.Fill(dtList);
            }
            catch (Exception ex)
            {
                // Any failure, including one in Fill, is rethrown with " | " and the qualified
                // method name, keeping the original as the inner exception.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Answer_Detail.List"), ex);
            }
            return dtList;
        }
    }
}
