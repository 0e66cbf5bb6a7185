/*
 * Loads, saves and lists product specification headers through stored procedures on SQL Server.
 * The UID constructor sets ID and calls LoadDetail, which fills every field from the select. Save
 * chooses insert or update by whether ID is still Guid.Empty, and it writes the new ID and Number
 * back onto the object. Image and Attachment are held uncompressed in memory: Save passes them
 * through WELTERA_Functions.Compress and LoadDetail through Decompress, so the two calls must stay
 * a matching pair. Every method rethrows failures as a plain Exception whose message gets ' | '
 * and a method tag appended, and it keeps the original as the inner exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra {
    public class Product_Specification_Header {
        public Guid ID;
        public Int32 Number;
        public string Reference;
        public Guid ProductGroup;
        public Guid Customer;
        public DateTime ValidFrom;
        public DateTime ValidTo;
        public byte[] Image;
        public Guid LastModifiedBy;
        public DateTime LastModified;
        public bool Enabled;
        public bool HasAttachment;
        public bool AttachmentUpdated;
        /// <summary>
        /// LoadDetail fills this only when DownloadAttachment is true, so a header loaded without
        /// that flag keeps null here even when HasAttachment is true.
        /// </summary>
        public byte[] Attachment;
        public string AttachmentName;

        /// <summary>
        /// Initializes an new object
        /// </summary>
        public Product_Specification_Header() { }

        /// <summary>
        /// Returns a Product_Specification_Header
        /// </summary>
        public Product_Specification_Header(Guid UID, bool DownloadAttachment = false) {
            try {
                ID = UID;
                LoadDetail(DownloadAttachment);
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Product_Specification_Header.New"), ex);
            }

        }

        /// <summary>
        /// Loads the Product_Specification_Header details
        /// </summary>
        protected void LoadDetail(bool DownloadAttachment = false) {
            // The connection is built here from the connection string, so it starts closed; this
            // method opens it and closes it again in finally.
            SqlConnection SQLConnection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr;
            bool connectionWasOpen = false;

            try {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCT_SPECIFICATION_Header_Select", SQLConnection) { CommandTimeout = Database_Connection.GlobalTimeout, CommandType = CommandType.StoredProcedure };
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.Parameters.AddWithValue("@DownloadAttachment", DownloadAttachment);

                if (SQLConnection.State == ConnectionState.Open) {
                    connectionWasOpen = true;
                } else {
                    SQLConnection.Open();
                }

                dr = cmd.ExecuteReader();

                // Each row read overwrites the fields, so with several rows the last one wins.
                // With no rows the object keeps ID as given and every other field at its default.
                while (dr.Read()) {
                    ID = (Guid)dr["ID"];
                    Number = Convert.ToInt32(dr["Number"]);

                    // A NULL Customer leaves the field at Guid.Empty, and Save turns that back
                    // into NULL.
                    if (dr["Customer"] != DBNull.Value) { Customer = (Guid)dr["Customer"]; }

                    ProductGroup = (Guid)dr["ProductGroup"];

                    Reference = dr["Reference"].ToString();

                    ValidFrom = Convert.ToDateTime(dr["ValidFrom"]);
                    ValidTo = Convert.ToDateTime(dr["ValidTo"]);

                    LastModified = Convert.ToDateTime(dr["LastModified"]);
                    LastModifiedBy = (Guid)dr["LastModifiedBy"];

                    if (dr["Image"] != DBNull.Value) {
                        Image = WELTERA_Functions.Decompress((byte[])dr["Image"]);
                    }

                    Enabled = Convert.ToBoolean(dr["Enabled"]);

                    // This column name contains a space and must match the procedure's result
                    // exactly, or the reader's indexer throws IndexOutOfRangeException.
                    HasAttachment = Convert.ToBoolean(dr["Has Attachment"]);

                    if (dr["AttachmentName"] != DBNull.Value) { AttachmentName = dr["AttachmentName"].ToString(); }

                    // Attachment is decoded only when the row says it has one, the caller asked
                    // for it, and the column is not NULL. Using & on two bools evaluates both
                    // sides but gives the same result as &&.
                    if ((HasAttachment & DownloadAttachment) && dr["Attachment"] != DBNull.Value) {
                        Attachment = WELTERA_Functions.Decompress((byte[])dr["Attachment"]);
                    }
                }

                if (!dr.IsClosed) { dr.Close(); }

                return;

            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Product_Specification_Header.LoadDetails"), ex);
            } finally {
                // Closes only a connection this method opened, so a connection that was already
                // open stays open.
                if (SQLConnection.State == ConnectionState.Open & !connectionWasOpen) { SQLConnection.Close(); }
            }
        }

        /// <summary>
        /// Saves the Product_Specification_Header header details
        /// </summary>
        public void Save(Guid CurrentUser) {
            SqlCommand cmd;

            // The connection from Database_Connection.SQLConnection may already be open.
            // ConnectionWasOpen records that, so finally leaves such a connection open.
            SqlConnection SQLConnection = Database_Connection.SQLConnection;
            bool ConnectionWasOpen = false;

            try {
                // Guid.Empty marks a header that is not yet stored, and it goes to the insert
                // procedure. Only the update receives @ID and @SaveAttachment.
                if (ID == Guid.Empty) {
                    cmd = new SqlCommand("rppsp_PRODUCT_SPECIFICATION_Header_Insert", SQLConnection);
                } else {
                    cmd = new SqlCommand("rppsp_PRODUCT_SPECIFICATION_Header_Update", SQLConnection);
                    cmd.Parameters.AddWithValue("@ID", ID);
                    cmd.Parameters.AddWithValue("@SaveAttachment", AttachmentUpdated);
                }

                cmd.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                cmd.Parameters.AddWithValue("@Reference", Reference);
                cmd.Parameters.AddWithValue("@ValidFrom", ValidFrom);
                cmd.Parameters.AddWithValue("@ValidTo", ValidTo);
                cmd.Parameters.AddWithValue("@LastModifiedBy", CurrentUser);
                cmd.Parameters.AddWithValue("@Enabled", Enabled);

                // Guid.Empty for Customer means no customer and is sent as NULL, mirroring how
                // LoadDetail reads a NULL column.
                if (Customer == Guid.Empty) { cmd.Parameters.AddWithValue("@Customer", DBNull.Value); } else { cmd.Parameters.AddWithValue("@Customer", Customer); }

                if (Image == null) {
                    cmd.Parameters.AddWithValue("@Image", System.Data.SqlTypes.SqlBinary.Null);
                } else {
                    cmd.Parameters.AddWithValue("@Image", WELTERA_Functions.Compress(Image));
                }

                // A null Attachment sends NULL for both the data and its name. A header loaded
                // without DownloadAttachment reaches this branch even when its stored row has an
                // attachment.
                if (Attachment == null) {
                    cmd.Parameters.AddWithValue("@Attachment", System.Data.SqlTypes.SqlBinary.Null);
                    cmd.Parameters.AddWithValue("@AttachmentName", DBNull.Value);
                } else {
                    cmd.Parameters.AddWithValue("@Attachment", WELTERA_Functions.Compress(Attachment));
                    cmd.Parameters.AddWithValue("@AttachmentName", AttachmentName);
                }

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (SQLConnection.State == ConnectionState.Open) {
                    ConnectionWasOpen = true;
                } else {
                    SQLConnection.Open();
                }

                // The insert procedure returns a row with the generated ID and Number. The update
                // returns the ID as a single scalar that is cast straight to Guid, so a NULL
                // result makes the cast throw.
                if (ID == Guid.Empty) {
                    using (SqlDataReader dr = cmd.ExecuteReader()) {
                        while (dr.Read()) {
                            Number = Convert.ToInt32(dr["Number"]);
                            ID = (Guid)dr["ID"];
                        }
                    }
                } else {
                    ID = (Guid)cmd.ExecuteScalar();
                }

                return;
            } catch (SqlException ex) {
                // 2627 and 2601 are the SQL Server errors for a violated unique or primary key
                // constraint and for a duplicate key in a unique index. Both are reported with one
                // fixed message.
                if (ex.Number == 2627 | ex.Number == 2601) { // duplicate data
                    throw new Exception("This Product Specification already exists", ex);
                }
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Product_Specification_Header.Save"), ex);
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Product_Specification_Header.Save"), ex);
            } finally {
                if (SQLConnection.State == ConnectionState.Open & !ConnectionWasOpen) { SQLConnection.Close(); }
            }

        }

        /// <summary>
        /// Lists the Product_Specification_Headers
        /// </summary>
        public static DataTable List(bool EnabledOnly, Guid ProductGroup) {
            DataTable dtResult = new DataTable();

            try {
                // The adapter is given a connection string, so Fill opens and closes its own
                // connection. The returned table is empty when the procedure yields no rows.
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCT_SPECIFICATION_Header_List_Select", Database_Connection.ConnectionString) { SelectCommand = { CommandTimeout = Database_Connection.GlobalTimeout, CommandType = CommandType.StoredProcedure } };
                da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                da.SelectCommand.Parameters.AddWithValue("@EnabledOnly", EnabledOnly);

                da.Fill(dtResult);
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Product_Specification_Header.List"), ex);
            }

            return dtResult;
        }
    }
}
