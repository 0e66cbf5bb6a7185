/*
 * Holds one key-check result line of a positive release, saves it, and lists all lines for a
 * header, through stored procedures on Database_Connection.SQLConnection. The fields map one to
 * one onto the procedure parameters. Nothing is ever loaded into an instance, so the caller fills
 * the fields before calling Save.
 */
namespace DalviTra
{
    #region Namespaces
    using System;
    using System.Data;
    using System.Data.SqlClient;
    #endregion

    public class QA_Positive_Release_Detail_Keycheck
    {
        #region Members

        /// <summary>
        /// Empty until Save inserts; then set from the NewID column.
        /// </summary>
        public Guid ID;
        /// <summary>
        /// The header that List groups lines by.
        /// </summary>
        public Guid HeaderID;
        public Guid KeyCheck;
        public Boolean Result;
        public String Comment;
        #endregion

        #region Constructors

        public QA_Positive_Release_Detail_Keycheck()
        {
        }

        /// <summary>
        /// Only stores the given ID; no row is read.
        /// </summary>
        public QA_Positive_Release_Detail_Keycheck(Guid UID)
        {
            try
            {
                ID = UID;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Detail_Keycheck.New"), ex);
            }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Fill opens the connection when it is closed and closes it again afterwards; the result
        /// holds every key-check line for the header.
        /// </summary>
        public static DataTable List(Guid HeaderID)
        {
            DataTable dt = new DataTable("dtKeyCheckDetails");

            try
            {
                SqlDataAdapter oDA = new SqlDataAdapter("[rppsp_QA_POSITIVE_RELEASE_DETAIL_KEYCHECKS_Select]", Database_Connection.SQLConnection);
                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = CommandType.StoredProcedure;
                oDA.SelectCommand.Parameters.AddWithValue("@HeaderID", HeaderID);
                oDA.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Detail_Keycheck.New"), ex);
            }

            return dt;
        }

        /// <summary>
        /// Insert when ID is empty; the new key is read from the NewID column. The shared
        /// connection is closed afterwards.
        /// </summary>
        public void Save()
        {
            SqlCommand cmd;
            SqlConnection Conn = null;

            try
            {
                Conn = Database_Connection.SQLConnection;
                if (ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_DETAIL_KEYCHECKS_Insert", Conn);
                }
                else
                {
                    cmd = new SqlCommand("",Conn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }   
                // The same four values are sent whichever procedure runs.
                cmd.Parameters.AddWithValue("@HeaderID", HeaderID);
                cmd.Parameters.AddWithValue("@KeyCheck", KeyCheck);
                cmd.Parameters.AddWithValue("@Result", Result);
                cmd.Parameters.AddWithValue("@Comment", Comment);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Opened only when closed, so a connection that is already open is used as it is.
                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                }
                var dR = cmd.ExecuteReader();
                // Each returned row's NewID overwrites ID, so the last row wins; with no rows ID
                // is unchanged.
                while (dR.Read())
                {
                    ID = (Guid)dR["NewID"];
                }
                dR.Close();
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique-constraint and unique-index violation
                // numbers.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("Key Checks already exist", ex);
                }
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Detail_Keychecks.Save"), ex); ;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Detail_Keychecks.Save"), ex);
            }
            finally
            {
                // Conn is null only when getting the connection itself threw, so the null test
                // guards the close.
                if (Conn != null && Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }
        #endregion
    }
}
