/*
 * Loads, lists and creates packaging QA check headers, and writes a packaging stock log entry
 * whenever a new check is created. LoadDetails fetches one header by ID or, when ID is Guid.Empty,
 * by the Packaging key, and fills every field from the result. Save only inserts: it runs only
 * when ID is empty, stores the returned ID, Number and template name, sets Created and CreatedBy,
 * and then calls LogQACheck, which reads those values. Failures are rethrown as a plain Exception
 * carrying the message and a method tag.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra {
    public class QA_Checks_Packaging {
        public Guid ID;
        public Int64 Number;

        public Guid Packaging;
        public string TemplateName;
        public Guid Template;

        public Guid CreatedBy;
        public DateTime Created;
        /// <summary>
        /// A status key; LogQACheck turns it into readable text through Status(...).Display for the
        /// log event.
        /// </summary>
        public Guid Status;
        public byte[] Signature;
        public int MaxComputedCount;
        public int QualityScore;
        public byte[] SecondSignature;

        #region Constructors
        /// <summary>
        /// Creates a New object
        /// </summary>
        public QA_Checks_Packaging() { }

        public QA_Checks_Packaging(Guid UID) {
            try {
                ID = UID;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging.New"));
            }
        }

        public QA_Checks_Packaging(Packaging_Stock Packaging_) {
            try {

                // Only records the packaging key and loads nothing. A null Packaging_ throws
                // NullReferenceException, which is rethrown with the constructor tag.
                Packaging = Packaging_.ID;

            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging.New"));
            }
        }
        #endregion

        protected void LoadDetails() {
            SqlCommand cmd;
            SqlConnection cnn = Database_Connection.SQLConnection;
            SqlDataReader dr;
            bool ConnectionWasOpen = false;

            try {
                cmd = new SqlCommand("rppsp_QA_PACKAGING_CHECK_HEADER_Select", cnn);

                // Exactly one lookup key is sent and the other goes as NULL: the query is by
                // Packaging for an object without an ID, and by ID otherwise.
                if (ID == Guid.Empty) {
                    cmd.Parameters.AddWithValue("@ID", DBNull.Value);
                    cmd.Parameters.AddWithValue("@Packaging", Packaging);
                } else {
                    cmd.Parameters.AddWithValue("@ID", ID);
                    cmd.Parameters.AddWithValue("@Packaging", DBNull.Value);
                }

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // A connection found in any state other than Closed is treated as already open and
                // is left for its owner to close.
                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                } else {
                    ConnectionWasOpen = true;
                }

                dr = cmd.ExecuteReader();

                // Guid fields are parsed from their text, so a NULL in those columns becomes an
                // empty string and new Guid throws FormatException. When several rows come back,
                // the last one read wins.
                while (dr.Read()) {
                    ID = new Guid(dr["ID"].ToString());
                    Number = Convert.ToInt64(dr["Number"]);
                    Packaging = new Guid(dr["Packaging"].ToString());
                    Created = Convert.ToDateTime(dr["Created"]);
                    CreatedBy = new Guid(dr["CreatedBy"].ToString());
                    Status = new Guid(dr["Status"].ToString());
                    Template = new Guid(dr["Template"].ToString());
                    TemplateName = dr["TemplateName"].ToString();
                    // The direct Int32 casts need int columns, so a NULL or a wider type throws
                    // InvalidCastException.
                    MaxComputedCount = (Int32)dr["MaxComputedCount"];
                    QualityScore = (Int32)dr["QualityScore"];

                    // Both signatures are optional and stay null when their columns are NULL.
                    if (dr["Signature"] != DBNull.Value) { Signature = (byte[])dr["Signature"]; }
                    if (dr["SecondSignature"] != DBNull.Value) { SecondSignature = (byte[])dr["SecondSignature"]; }
                }

                dr.Close();

                return;
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging.LoadDetails"));
            } finally {
                if ((!ConnectionWasOpen) & (cnn.State == ConnectionState.Open)) { cnn.Close(); }
            }
        }

        /// <summary>
        /// Builds the log entry from Packaging, CreatedBy, Status and Number, so these must be set
        /// first. Quantity comes from loading the packaging stock record, and EventType from the
        /// Control_Data entry for the QA log event type; each is a separate lookup made before the
        /// entry is saved.
        /// </summary>
        protected void LogQACheck() {
            try {
                //log the change
                Logs_PackagingStock Log = new Logs_PackagingStock() {
                    BatchID = this.Packaging,
                    EnteredBy = this.CreatedBy,
                    EnteredDate = DateTime.Now,
                    Event = DalviTra.Localistaion.Strings.Log_PackagingStock_QAReport_Event.Replace("{0}", new Status(this.Status).Display),
                    Notes = DalviTra.Localistaion.Strings.Log_PackagingStock_QAReport_Notes.Replace("{0}", Number.ToString()),
                    Quantity = new Packaging_Stock(this.Packaging).Quantity,
                    EventType = new Control_Data("Packaging_Stock_Log_Event_Type", "QA").ID,
                    TransactionValue = 0M
                };

                // Any failure in the lookups or in this save propagates up, so a log failure makes
                // Save throw even though the check row was already inserted.
                Log.Save();

            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging.LogQACheck"));
            }
        }

        /// <summary>
        /// Filters are optional. Dates are sent only when given, and PackagingStock only when it is
        /// given and not Guid.Empty, while Invalid and Encryption.Key_Users are always sent.
        /// </summary>
        public static DataTable List(DateTime? DateFrom, DateTime? DateTo, bool Invalid = false, Guid? PackagingStock = null) {
            DataTable dtResult = new DataTable("dtPackagingList");
            SqlDataAdapter da = null;

            try {
                da = new SqlDataAdapter("rppsp_QA_CHECK_PACKAGING_List", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                if (DateFrom.HasValue) {
                    da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                }

                if (DateTo.HasValue) {
                    da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                }

                da.SelectCommand.Parameters.AddWithValue("@Invalid", Invalid);

                if (PackagingStock.HasValue) {
                    if (PackagingStock != Guid.Empty) {
                        da.SelectCommand.Parameters.AddWithValue("@PackagingStock", PackagingStock);
                    }
                }

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                // Fill opens and closes its own connection from the connection string, and it
                // loads the rows into the table named dtPackagingList.
                da.Fill(dtResult);
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging.List(DateTime,DateTime,Boolean,Guid)"));
            }

            return dtResult;
        }

        public void Save(User CurrentUser) {
            SqlCommand cmd;
            SqlDataReader dr;
            SqlConnection cnn = Database_Connection.SQLConnection;
            bool ConnectionWasOpen = false;

            try {
                // An object that already has an ID is left as it is: no command runs and no log
                // entry is written.
                if (ID == Guid.Empty) {
                    cmd = new SqlCommand("rppsp_QA_PACKAGING_CHECK_HEADER_Insert", cnn);
                    cmd.Parameters.AddWithValue("@Packaging", Packaging);
                    cmd.Parameters.AddWithValue("@Template", this.Template);
                    cmd.Parameters.AddWithValue("@CreatedBy", CurrentUser.ID);
                    cmd.Parameters.AddWithValue("@Status", Status);
                    cmd.Parameters.AddWithValue("@Signature", Signature);
                    cmd.Parameters.AddWithValue("@MaxComputedCount", MaxComputedCount);
                    cmd.Parameters.AddWithValue("@SecondSignature", SecondSignature);
                    cmd.Parameters.AddWithValue("@QualityScore", QualityScore);

                    cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                    cmd.CommandType = CommandType.StoredProcedure;

                    if (cnn.State == ConnectionState.Closed) {
                        cnn.Open();
                    } else {
                        ConnectionWasOpen = true;
                    }

                    dr = cmd.ExecuteReader();

                    // The insert returns the new ID, Number and template name. The name is read
                    // from 'Template Name', unlike the 'TemplateName' column in LoadDetails,
                    // because each read must match its own procedure.
                    while (dr.Read()) {
                        ID = new Guid(dr["ID"].ToString());
                        Number = Convert.ToInt64(dr["Number"]);
                        TemplateName = dr["Template Name"].ToString();
                    }

                    dr.Close();

                    // Created comes from this machine's clock, not from the database row. It and
                    // CreatedBy are set before LogQACheck because the log entry uses them.
                    Created = DateTime.Now;
                    CreatedBy = CurrentUser.ID;

                    LogQACheck();
                }

                return;
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging.Save"));
            } finally {
                if ((!ConnectionWasOpen) & (cnn.State == ConnectionState.Open)) { cnn.Close(); }
            }
        }
    }
}
