/*
 * Holds a marketing organisation's settings as public fields: name, XML root, despatch flag,
 * notification address, and inbound and outbound FTP details. It loads, saves, lists and deletes
 * them through stored procedures. Connections come from Database_Connection.SQLConnection, and
 * each method opens the connection only when it is closed and closes it in finally. LoadDetails
 * and Save also send Encryption.Key_MarketingOrg. Save and Delete turn duplicate-key and
 * referenced-row SQL errors into plain messages.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Marketing_Org
    {
        /// <summary>
        /// Guid.Empty marks an organisation that has not been saved yet; Save uses it to choose
        /// between insert and update.
        /// </summary>
        public Guid ID;

        public string Name;
        public string XMLRoot;
        public bool DespatchXML;
        public string InternalEmailAddressNotification;
        
        public string FTPServerAddressInbound;
        public string FTPUserNameInbound;
        public string FTPPasswordInbound;
        public string FTPDirectoryDownloadOrdersInbound;

        public string FTPServerAddressOutbound;
        public string FTPUserNameOutbound;
        public string FTPPasswordOutbound;
        public string FTPDirectoryUploadDespatchOutbound;

        public Marketing_Org() { }

        /// <summary>
        /// Sets ID before LoadDetails because it is the lookup key. Failures are wrapped with the
        /// original kept as InnerException.
        /// </summary>
        public Marketing_Org(Guid UID)
        {
            try
            {
                this.ID = UID;
                this.LoadDetails();
            }
            catch (Exception ex) { throw new Exception($"{ex.Message} | {"DalviTra.Marketing_Org.New"}", ex); }
        }

        /// <summary>
        /// Takes no filter. Fill opens the supplied connection if it is closed and returns it to
        /// the state it found it in.
        /// </summary>
        public static DataTable List()
        {
            DataTable dt = new DataTable("dtMarketing_Org");

            try
            {
                SqlDataAdapter sqlda = new SqlDataAdapter("rppsp_MARKETING_ORG_List_Select", Database_Connection.SQLConnection);
                sqlda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sqlda.Fill(dt);
            }
            catch (Exception ex) { throw new Exception($"{ex.Message} | {"DalviTra.Marketing_Org.New"}", ex); }

            return dt;
        }

        /// <summary>
        /// Inserts when ID is empty and updates otherwise, then takes the new or existing ID from
        /// the scalar result.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlcmd;
            SqlConnection sqlconn = null;

            try
            {
                sqlconn = Database_Connection.SQLConnection;

                if (this.ID == Guid.Empty) { sqlcmd = new SqlCommand("rppsp_MARKETING_ORG_Detail_Insert", sqlconn); }
                else { sqlcmd = new SqlCommand("rppsp_MARKETING_ORG_Detail_Update", sqlconn); sqlcmd.Parameters.AddWithValue("@ID", ID); }

                sqlcmd.Parameters.AddWithValue("@Name", Name);
                sqlcmd.Parameters.AddWithValue("@XMLRoot", XMLRoot);
                sqlcmd.Parameters.AddWithValue("@DespatchXML", DespatchXML);
                sqlcmd.Parameters.AddWithValue("@InternalEmailAddressNotification", InternalEmailAddressNotification);
                sqlcmd.Parameters.AddWithValue("@FTPServerAddressInbound", FTPServerAddressInbound);
                sqlcmd.Parameters.AddWithValue("@FTPUserNameInbound",FTPUserNameInbound);
                sqlcmd.Parameters.AddWithValue("@FTPPasswordInbound", FTPPasswordInbound);
                sqlcmd.Parameters.AddWithValue("@FTPDirectoryDownloadOrdersInbound", FTPDirectoryDownloadOrdersInbound);
                sqlcmd.Parameters.AddWithValue("@FTPServerAddressOutbound", FTPServerAddressOutbound);
                sqlcmd.Parameters.AddWithValue("@FTPUserNameOutbound", FTPUserNameOutbound);
                sqlcmd.Parameters.AddWithValue("@FTPPasswordOutbound", FTPPasswordOutbound);
                sqlcmd.Parameters.AddWithValue("@FTPDirectoryUploadDespatchOutbound", FTPDirectoryUploadDespatchOutbound);
                sqlcmd.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_MarketingOrg);
                sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlcmd.CommandType = CommandType.StoredProcedure;
                // Opens only when closed; the finally block closes the connection whichever way
                // the method exits.
                if (sqlconn.State == ConnectionState.Closed) { sqlconn.Open(); }
                // The scalar is cast straight to Guid, so the procedure must return a non-null
                // uniqueidentifier first, or the cast fails and is wrapped below.
                ID = (Guid)sqlcmd.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's duplicate-key errors for a unique constraint and
                // a unique index. Either one becomes the "already exists" message, with the
                // SqlException kept as InnerException.
                if (ex.Number == 2627 || ex.Number == 2601) { throw new Exception("This marketing organisation already exists", ex); }
                throw new Exception($"{ex.Message} | {"DalviTra.Marketing_Org.Save"}", ex);
            }
            catch (Exception ex) { throw new Exception($"{ex.Message} | {"DalviTra.Marketing_Org.Save"}", ex); }
            finally
            {
                if (sqlconn.State == ConnectionState.Open) sqlconn.Close();
            }
        }

        /// <summary>
        /// Deletes the row with the current ID. The fields, ID included, are left unchanged
        /// afterwards.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlconn = null;

            try
            {
                sqlconn = Database_Connection.SQLConnection;

                SqlCommand sqlcmd = new SqlCommand("rppsp_MARKETING_ORG_Detail_Delete", sqlconn);
                sqlcmd.Parameters.AddWithValue("@ID", ID);
                sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlcmd.CommandType = CommandType.StoredProcedure;
                if (sqlconn.State == ConnectionState.Closed) { sqlconn.Open(); }
                sqlcmd.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // 547 is SQL Server's constraint-conflict error, raised here when other rows still
                // reference this one, and it is reported with a plain explanation.
                if (ex.Number == 547) { throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex); }
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Field.Delete"}", ex);
            }
            catch (Exception ex) { throw new Exception($"{ex.Message} | {"DalviTra.Marketing_Org.Delete"}", ex); }
            finally
            {
                if (sqlconn.State == ConnectionState.Open) sqlconn.Close();
            }
        }

        /// <summary>
        /// Copies each returned row onto the fields, so with no matching row every field keeps its
        /// value.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection sqlconn = null;
            SqlDataReader sqldr = null;

            try
            {
                sqlconn = Database_Connection.SQLConnection;

                SqlCommand sqlcmd = new SqlCommand("rppsp_MARKETING_ORG_Details_Select", sqlconn);
                sqlcmd.Parameters.AddWithValue("@ID", ID);
                sqlcmd.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_MarketingOrg);
                sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlcmd.CommandType = CommandType.StoredProcedure;
                if (sqlconn.State == ConnectionState.Closed) { sqlconn.Open(); }
                sqldr = sqlcmd.ExecuteReader();

                while (sqldr.Read())
                {
                    // ID is cast directly and needs a non-null uniqueidentifier. ToString on a
                    // NULL text column yields an empty string rather than null.
                    ID = (Guid)sqldr["ID"];
                    Name = sqldr["Name"].ToString();
                    XMLRoot = sqldr["XMLRoot"].ToString();
                    DespatchXML = Convert.ToBoolean(sqldr["DespatchXML"]);
                    InternalEmailAddressNotification = sqldr["InternalEmailAddressNotification"].ToString();
                    FTPServerAddressInbound = sqldr["FTPServerAddressInbound"].ToString();
                    FTPUserNameInbound = sqldr["FTPUserNameInbound"].ToString();
                    FTPPasswordInbound = sqldr["FTPPasswordInbound"].ToString();
                    // The directory columns are named FTPDirectoryDownloadOrders and
                    // FTPDirectoryUploadDespatch in the result, without the Inbound/Outbound
                    // suffix the fields carry.
                    FTPDirectoryDownloadOrdersInbound = sqldr["FTPDirectoryDownloadOrders"].ToString();
                    FTPServerAddressOutbound = sqldr["FTPServerAddressOutbound"].ToString();
                    FTPUserNameOutbound = sqldr["FTPUserNameOutbound"].ToString();
                    FTPPasswordOutbound = sqldr["FTPPasswordOutbound"].ToString();
                    FTPDirectoryUploadDespatchOutbound = sqldr["FTPDirectoryUploadDespatch"].ToString();
                }

            }
            catch (Exception ex) { throw new Exception($"{ex.Message} | {"DalviTra_Marketing_Org.LoadDetails"}", ex); }
            finally
            {
                if (sqlconn.State == ConnectionState.Open) sqlconn.Close();
            }
        }
    }
}
