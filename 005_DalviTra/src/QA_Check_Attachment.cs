/*
 * Loads and stores one compressed attachment linked to either a packaging check or a product
 * check. Each constructor that takes a check copies its ID, when the check is not null, into
 * PackagingCheck or ProductCheck. It then calls LoadData, which looks the attachment up by ID and
 * both check keys. Save compresses Attachment with Common_Tasks.Compression and inserts it under
 * whichever check keys are set, matching the Decompress call in LoadData.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra {
    public class QA_Check_Attachment : DalviTra_Portable.QA_Check_Attachment {

        public QA_Check_Attachment() { }

        public QA_Check_Attachment(QA_Checks_Packaging Check) {
            // A null check leaves the key at Guid.Empty, but LoadData still runs the lookup.
            if (Check != null) { PackagingCheck = Check.ID; }
            LoadData();
        }

        public QA_Check_Attachment(QA_Product_Check Check) {
            if (Check != null) { ProductCheck = Check.ID; }
            LoadData();
        }

        protected void LoadData() {
            SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);
            SqlCommand cmd = new SqlCommand("rppsp_QA_Check_Attachments_Select", cnn);
            SqlDataReader dr = null;

            // Edited is set before the query and cleared for each row read, so it is still true
            // after loading only when no stored attachment was found.
            Edited = true;

            try {
                
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.Parameters.AddWithValue("@PackagingCheck", PackagingCheck);
                cmd.Parameters.AddWithValue("@ProductCheck", ProductCheck);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cnn.Open();

                dr = cmd.ExecuteReader();

                while (dr.Read()) {
                    ID = (Guid)dr["ID"];
                    if (dr["PackagingCheck"] != DBNull.Value ) { PackagingCheck = (Guid)dr["PackagingCheck"];}
                    if (dr["ProductCheck"] != DBNull.Value) { ProductCheck = (Guid)dr["ProductCheck"]; }
                    AddedDate = (DateTime)dr["AddedDate"];
                    // The Attachment column is cast without a NULL check, so any stored row must
                    // carry data.
                    byte[] compressed = (byte[])dr["Attachment"];
                    Attachment = Common_Tasks.Compression.Decompress(compressed);

                    Edited = false;
                }
                
            } catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine ,"QA_Check_Attachment.LoadDetails"));
            } finally {
                if (cnn.State == ConnectionState.Open) { cnn.Close(); }
            }
        }

        public void Save() {
            SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);
            SqlCommand cmd = new SqlCommand("rppsp_QA_Check_Attachments_Insert", cnn);

            try {
                // With no attachment, Save returns before opening a connection, and finally then
                // finds it closed and does nothing.
                if (Attachment == null) { return; }
                //does compression
                byte[] compressed = Common_Tasks.Compression.Compress(Attachment);

                // Only non-empty keys become parameters, so an attachment tied to one check sends
                // just that key.
                if (PackagingCheck != Guid.Empty ) { cmd.Parameters.AddWithValue("@PackagingCheck", PackagingCheck); }
                if (ProductCheck != Guid.Empty) { cmd.Parameters.AddWithValue("@ProductCheck", ProductCheck); }
                cmd.Parameters.AddWithValue("@Attachment", compressed);
                cnn.Open();

                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.ExecuteNonQuery();

            } catch (SqlException ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "{QA_Check_Attachment.Save}"), ex);
            } catch (Exception ex) {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "QA_Check_Attachment.Save"), ex);
            } finally {
                if (cnn.State == ConnectionState.Open) { cnn.Close(); }
            }
        }
    }
}
