/*
 * Loads and creates the detail lines of a packaging QA check, one for each header and template
 * pair, holding the recorded value, a pass flag, a comment and optional binary data. LoadDetails
 * looks a line up by ID or, when ID is Guid.Empty, by the Header and Template pair. That lets the
 * two-key constructor find the existing line for a check item. Save only inserts a line that has
 * no ID and takes the new ID from the procedure's scalar result. Both methods open the connection
 * from Database_Connection.SQLConnection only when it is closed, and close it in finally only in
 * that case.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra {
    public class QA_Checks_Packaging_Detail {
        public Guid ID;
        public Guid Header;
        public Guid Template;

        /// <summary>
        /// Value is held as text for every check, and DataType is stored and reloaded alongside it.
        /// </summary>
        public string Value;
        public bool PassedCheck;
        public string Comments;

        public string DataType;
        public byte[] BinaryData;

        public string ComponentValue1;
        public string ComponentValue2;

        #region Constructors
        /// <summary>
        /// Creates a New object
        /// </summary>
        public QA_Checks_Packaging_Detail() { }

        public QA_Checks_Packaging_Detail(Guid UID) {
            try {
                ID = UID;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging_Detail.New"));
            }
        }

        /// <summary>
        /// Looks up the existing line for this header and template. If there is none, ID stays
        /// Guid.Empty and a later Save inserts the line.
        /// </summary>
        public QA_Checks_Packaging_Detail(Guid Header_, Guid Template_) {
            try {

                Header = Header_;
                Template = Template_;
                LoadDetails();

            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging_Detail.New"));
            }
        }
        #endregion

        protected void LoadDetails() {
            SqlCommand cmd;
            SqlConnection cnn = Database_Connection.SQLConnection;
            SqlDataReader dr;
            bool ConnectionWasOpen = false;

            try {
                cmd = new SqlCommand("rppsp_QA_PACKAGING_CHECK_DETAIL_Select", cnn);

                // Without an ID the lookup is by Header and Template and no @ID is sent; with an
                // ID, only @ID is sent.
                if (ID == Guid.Empty) {
                    cmd.Parameters.AddWithValue("@Header", Header);
                    cmd.Parameters.AddWithValue("@Template", Template);
                } else {
                    cmd.Parameters.AddWithValue("@ID", ID);
                }

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // Any state other than Closed counts as already open, and finally then leaves the
                // connection for its owner to close.
                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                } else {
                    ConnectionWasOpen = true;
                }

                dr = cmd.ExecuteReader();

                // Text columns go through ToString, so a NULL Comment, Value or component value
                // loads as an empty string. Guid columns parsed from text throw FormatException on
                // NULL, and with several rows the last one wins.
                while (dr.Read()) {
                    ID = new Guid(dr["ID"].ToString());
                    Header = new Guid(dr["Header"].ToString());
                    Template = new Guid(dr["Template"].ToString());
                    Comments = (dr["Comment"].ToString());
                    DataType = dr["DataType"].ToString();
                    Value = dr["Value"].ToString();

                    PassedCheck = Convert.ToBoolean(dr["PassedCheck"]);
                    ComponentValue1 = dr["ComponentValue1"].ToString();
                    ComponentValue2 = dr["ComponentValue2"].ToString();

                    // BinaryData stays null when the column is NULL, and Save sends it back as a
                    // SQL NULL.
                    if (dr["BinaryData"] != DBNull.Value) { BinaryData = (byte[])dr["BinaryData"]; }
                }

                dr.Close();

                return;
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging_Detail.LoadDetails"));
            } finally {
                if ((!ConnectionWasOpen) & (cnn.State == ConnectionState.Open)) { cnn.Close(); }
            }
        }

        public void Save(User CurrentUser) {
            SqlCommand cmd;
            SqlConnection cnn = Database_Connection.SQLConnection;
            bool ConnectionWasOpen = false;

            try {
                // An existing line is never updated: with ID set, Save returns without touching
                // the database.
                if (ID == Guid.Empty) {

                    cmd = new SqlCommand("rppsp_QA_PACKAGING_CHECK_DETAIL_Insert", cnn);
                    cmd.Parameters.AddWithValue("@Header", Header);
                    cmd.Parameters.AddWithValue("@Template", Template);
                    cmd.Parameters.AddWithValue("@PassedCheck", PassedCheck);
                    cmd.Parameters.AddWithValue("@Value", Value);
                    cmd.Parameters.AddWithValue("@Comment", Comments);
                    cmd.Parameters.AddWithValue("@DataType", DataType);

                    // Null component values are sent as empty strings, which also matches what
                    // LoadDetails yields for NULL columns.
                    if (ComponentValue1 == null) {
                        cmd.Parameters.AddWithValue("@ComponentValue1", string.Empty);
                    } else {
                        cmd.Parameters.AddWithValue("@ComponentValue1", ComponentValue1);
                    }

                    if (ComponentValue2 == null) {
                        cmd.Parameters.AddWithValue("@ComponentValue2", string.Empty);
                    } else {
                        cmd.Parameters.AddWithValue("@ComponentValue2", ComponentValue2);
                    }

                    // Missing binary data is sent as SqlBinary.Null, a typed SQL NULL, rather than
                    // a C# null.
                    if (BinaryData == null) {
                        cmd.Parameters.AddWithValue("@BinaryData", System.Data.SqlTypes.SqlBinary.Null);
                    } else {
                        cmd.Parameters.AddWithValue("@BinaryData", BinaryData);
                    }

                    cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                    cmd.CommandType = CommandType.StoredProcedure;

                    if (cnn.State == ConnectionState.Closed) {
                        cnn.Open();
                    } else {
                        ConnectionWasOpen = true;
                    }

                    // The scalar is parsed through ToString, so it may come back as a
                    // uniqueidentifier or its text form. A NULL result makes ToString throw, and
                    // the exception is wrapped.
                    ID = new Guid(cmd.ExecuteScalar().ToString());

                }

                return;
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Checks_Packaging_Detail.Save"));
            } finally {
                if ((!ConnectionWasOpen) & (cnn.State == ConnectionState.Open)) { cnn.Close(); }
            }
        }

    }
}
