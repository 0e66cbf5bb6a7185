/*
 * Reads and writes one QA facility answer header row through stored procedures, and lists the
 * headers for a check type as a DataTable. An instance is loaded either by its own ID or by the
 * haulier manifest it belongs to. Each of those constructors sets just that key and then calls
 * LoadDetails, which passes only the non-empty keys to the select procedure. Save chooses insert
 * or update from whether ID is still empty, and on insert takes the new ID and check number back
 * from the procedure. Each method wraps failures in a new Exception whose message ends with a
 * location tag and keeps the original as the inner exception.
 */
namespace DalviTra
{
    #region Namespaces
    using System;
    using System.Data;
    using System.Data.SqlClient;
    #endregion

    public class QA_Facility_Answer_Header
    {
        #region Members

        /// <summary>
        /// Guid.Empty means the header has not been stored yet; Save then inserts and fills this
        /// from the NewID column.
        /// </summary>
        public Guid ID;
        public Guid CheckType;
        public DateTime EnteredDate;
        public Guid EnteredBy;
        /// <summary>
        /// Set by the database: read back on insert and on load, never sent by Save.
        /// </summary>
        public int CheckNumber;
        /// <summary>
        /// Passed through as raw bytes; Save sends it only on the update path, and LoadDetails
        /// leaves the field unchanged when the column is null.
        /// </summary>
        public byte[] Signature;
        public byte[] SupervisorSignature;
        public byte[] ImageCheckResult;
        
        /// <summary>
        /// Only LoadDetails fills this; Save never sends it.
        /// </summary>
        public String Footer;
        /// <summary>
        /// Guid.Empty means no manifest, and the key is then left out of both the select and the
        /// save parameters.
        /// </summary>
        public Guid Manifest;
        #endregion

        #region Constructors

        /// <summary>
        /// Leaves every field at its default, so ID is empty and a later Save inserts.
        /// </summary>
        public QA_Facility_Answer_Header()
        {
        }

        public QA_Facility_Answer_Header (Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Answer_Header.New"), ex);
            }
        }
        public QA_Facility_Answer_Header(Haulier_Manifest Manifest)
        {
            try
            {
                this.Manifest = Manifest.ID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Answer_Header.New"), ex);
            }
        }

        #endregion

        #region Methods

        public void Save()
        {
            SqlCommand cmd;
            SqlConnection Conn = null;

            try
            {
                Conn = Database_Connection.SQLConnection;
                if(ID == Guid.Empty)
                {
                    // Only CheckType and EnteredBy go with an insert; the signatures can be stored
                    // only by a later update, once ID is set.
                    cmd = new SqlCommand("rppsp_QA_FACILITY_ANSWER_HEADER_Insert", Conn);
                    cmd.Parameters.AddWithValue("@CheckType", CheckType);
                    cmd.Parameters.AddWithValue("@EnteredBy", EnteredBy);
                }
                else
                {
                    cmd = new SqlCommand("rppsp_QA_FACILITY_ANSWER_HEADER_Update", Conn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                    cmd.Parameters.AddWithValue("@Signature", Signature);
                    // A null SupervisorSignature adds no parameter at all.
                    if (SupervisorSignature != null)
                    {
                        cmd.Parameters.AddWithValue("@SupervisorSignature", SupervisorSignature);
                    }
                }
                // Added on both paths, but only when set, so an empty Manifest or a null image
                // adds no parameter.
                if (ImageCheckResult != null)
                {
                    cmd.Parameters.AddWithValue("@ImageCheckResult", ImageCheckResult);
                }
                if (Manifest != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Manifest", Manifest);
                }
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Opened only when closed, so a connection that is already open is used as it is.
                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                }
                var dR = cmd.ExecuteReader();
                // Only the insert path reads the result. For example, a returned row with NewID G
                // and CheckNumber 12 leaves ID = G and CheckNumber = 12; with several rows, the
                // last row's values are kept.
                if (ID == Guid.Empty)
                {
                    while (dR.Read())
                    {
                        ID = (Guid)dR["NewID"];
                        CheckNumber = Convert.ToInt32(dR["CheckNumber"]);
                    }
                }
                dR.Close();
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique-constraint and unique-index violation
                // numbers and become a readable duplicate message; other SQL errors get the
                // location tag instead.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This QA Facility Answer already exists", ex);
                }
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Save"), ex); ;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Facility_Answer_Header.Save"), ex);
            }
        }

        /// <summary>
        /// Fill opens the connection when it is closed and closes it again afterwards, leaving an
        /// already open connection open.
        /// </summary>
        public static DataTable List(Guid CheckType)
        {
            DataTable dt = new DataTable("dtList");

            try
            {
                SqlDataAdapter oDA = new SqlDataAdapter("rppsp_QA_FACILITY_ANSWER_HEADER_List_Select", Database_Connection.SQLConnection);
                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = CommandType.StoredProcedure;
                // The value from Encryption.Key_Users is handed to the procedure unchanged.
                oDA.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                oDA.SelectCommand.Parameters.AddWithValue("@CheckType", CheckType);
                oDA.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Answer_Header.List"), ex);
            }

            return dt;
        }

        protected void LoadDetails()
        {
            SqlCommand cmd;
            SqlConnection Conn = null;
            SqlDataReader dr = null;

            try
            {
                Conn = Database_Connection.SQLConnection;
                cmd = new SqlCommand("rppsp_QA_FACILITY_ANSWER_HEADER_Select", Conn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Each key is sent only when set, so one procedure serves both lookups: by ID from
                // one constructor, by Manifest from the other.
                if (ID != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                if (Manifest != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Manifest", Manifest);
                }
                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                }
                dr = cmd.ExecuteReader();
                // With no matching row the fields keep their earlier values; with several rows the
                // last one wins.
                while (dr.Read())
                {
                    ID = (Guid)dr["ID"];
                    CheckType = (Guid)dr["CheckType"];
                    EnteredBy = (Guid)dr["EnteredBy"];
                    // ToString turns a null Footer into an empty string, whereas the casts and
                    // conversions on the other unchecked columns require non-null values.
                    Footer = dr["Footer"].ToString();
                    EnteredDate = Convert.ToDateTime(dr["DateEntered"]);
                    CheckNumber = Convert.ToInt32(dr["CheckNumber"]);
                    // The nullable columns overwrite a field only when they hold a value;
                    // otherwise the field keeps what it had.
                    if (dr["Signature"] != DBNull.Value)
                    {
                        Signature = (byte[])dr["Signature"];
                    }
                    if (dr["SupervisorSignature"] != DBNull.Value)
                    {
                        SupervisorSignature = (byte[])dr["SupervisorSignature"];
                    }
                    if (dr["ImageCheckResult"] != DBNull.Value)
                    {
                        ImageCheckResult = (byte[])dr["ImageCheckResult"];
                    }
                    if (dr["Manifest"] != DBNull.Value)
                    {
                        Manifest = (Guid)dr["Manifest"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Answer_Header.LoadDetails"), ex);
            }
            finally
            {
                // Closes the connection after every load, whether the read succeeded or threw.
                if (Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }

        #endregion
    }
}
