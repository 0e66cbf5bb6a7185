/*
 * Loads, lists and saves product label checks through stored procedures, adding database access to
 * the portable Product_Label_Check, whose properties hold the values. Each constructor sets one
 * key, ID or Number, and calls LoadDetails. List returns the checks created in a date range, and
 * Save inserts or updates depending on whether ID is Guid.Empty and reads back the row's ID. Each
 * method opens its own connection from Database_Connection.ConnectionString and closes it in
 * finally.
 */
namespace DalviTra {
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;
    using System.Data;

    public class Product_Label_Check : DalviTra_Portable.Product_Label_Check {
        public Product_Label_Check() { }

        public Product_Label_Check(Guid _ID) {
            this.ID = _ID;
            LoadDetails();
        }

        public Product_Label_Check(int _Number) {
            this.Number = _Number;
            LoadDetails();
        }

        private void LoadDetails() {
            System.Data.SqlClient.SqlCommand cmd = null;
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            System.Data.SqlClient.SqlDataReader dr = null;

            try {
                cmd = new SqlCommand("rppsp_Product_Label_Check_Select", cn);
                if (this.ID != Guid.Empty)
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                if (this.Number != 0)
                    cmd.Parameters.AddWithValue("@Number", this.Number);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cn.Open();
                dr = cmd.ExecuteReader();

                if (dr.HasRows) {
                    while (dr.Read()) {
                        this.ID = (Guid)dr["ID"];
                        this.Number = (int)dr["Number"];
                        this.LabelTypes = Convert.ToString(dr["LabelTypes"]);
                        this.Created = Convert.ToDateTime(dr["Created"]);
                        this.CreatedBy = (Guid)dr["CreatedBy"];
                        this.LastModified = Convert.ToDateTime(dr["LastModified"]);
                        this.LastModifiedBy = (Guid)dr["LastModifiedBy"];
                        // Signature is cast directly to byte[], so a NULL in that column would
                        // fail the load.
                        this.Signature = (byte[])dr["Signature"];
                    }
                }
            } catch (Exception ex) {
                throw new Exception(ex.Message + Environment.NewLine + "Product_Label_Check.LoadDetails", ex);
            } finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }

        /// <summary>
        /// Builds a whole-day range. CreatedFrom is cut to midnight, and CreatedTo is moved to
        /// 23:59:59 of its own day, so any time on the last day counts. A null or DateTime.MinValue
        /// bound is sent as DBNull, and the key from Encryption.Key_Users is always sent.
        /// </summary>
        public static DataTable List(DateTime? CreatedFrom = null, DateTime? CreatedTo = null) {
            DataTable dt = new DataTable("dtProduct_Label_Checks");
            SqlDataAdapter da = null;

            try {
                da = new SqlDataAdapter("rppsp_Product_Label_Check_List", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                if (CreatedFrom != null && CreatedFrom != DateTime.MinValue) {
                    da.SelectCommand.Parameters.AddWithValue("@CreatedFrom", CreatedFrom.Value.Date);
                } else { da.SelectCommand.Parameters.AddWithValue("@CreatedFrom", DBNull.Value); }
                if (CreatedTo != null && CreatedTo != DateTime.MinValue) {
                    da.SelectCommand.Parameters.AddWithValue("@CreatedTo", CreatedTo.Value.Date.AddDays(1).AddSeconds(-1));
                } else { da.SelectCommand.Parameters.AddWithValue("@CreatedTo", DBNull.Value); }
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);
            } catch (Exception ex) {
                throw new Exception(ex.Message + Environment.NewLine + "Product_Label_Check.List", ex);
            }
            return dt;
        }

        public void Save() {
            System.Data.SqlClient.SqlCommand cmd = null;
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try {
                

                // The insert sends LabelTypes and CreatedBy, while the update sends only ID.
                // LastModifiedBy and Signature are sent in both cases, so LabelTypes and CreatedBy
                // are never changed by Save once the row exists.
                if (this.ID == Guid.Empty) {
                    cmd = new SqlCommand("rppsp_Product_Label_Check_Insert", cn);
                    cmd.Parameters.AddWithValue("@LabelTypes", LabelTypes);
                    cmd.Parameters.AddWithValue("@CreatedBy", CreatedBy);
                } else {
                    cmd = new SqlCommand("rppsp_Product_Label_Check_Update", cn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.Parameters.AddWithValue("@Signature", Signature);
                cn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Takes the ID from the rows the procedure returns, and the last row wins. If no
                // row comes back, ID keeps its previous value.
                System.Data.SqlClient.SqlDataReader dr = cmd.ExecuteReader();

                while (dr.Read()) {
                    ID = (Guid)dr["ID"];
                }
            } catch (Exception ex) {
                throw new Exception(ex.Message + Environment.NewLine + "Product_Label_Check.Save", ex);
            } finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }
    }
}
