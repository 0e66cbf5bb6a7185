/*
 * Holds one product label as public fields and moves it to and from the database through stored
 * procedures. The ID constructor loads a label, List returns labels filtered by enabled state,
 * product and customer, Save inserts or updates depending on whether ID is Guid.Empty, and Delete
 * removes the row by ID. Unlike the other classes, these methods take their connection from
 * Database_Connection.SQLConnection and open it only when its state is Closed. Failures are
 * rethrown as a plain Exception whose message ends in " | " and a method tag.
 */
namespace DalviTra {
    using System;
    using System.Collections.Generic;
    using System.Data;

    using System.Data.SqlClient;

    public class Product_Label {
        public Guid ID;
        public Guid LabelName;
        /// <summary>
        /// A value of Guid.Empty means the label has no customer. Save writes it as NULL, and
        /// LoadDetails maps a NULL back to Guid.Empty.
        /// </summary>
        public Guid Customer;
        public Guid Product;
        public Guid LabelType;
        public DateTime UseFrom;
        public DateTime UseTo;
        public string BarCode;
        public Byte[] Image;
        public DateTime LastModified;
        public Guid LastModifiedBy;
        public bool Enabled;
        public Guid ProductGroup;
        public int StandardPPlus;
        public int TempPPlus;
        public DateTime TempPPlusFrom;
        public DateTime TempPPlusTo;
        public bool PPlusRequired;

        public Product_Label() { }

        /// <summary>
        /// Wraps any load failure a second time, so the message ends with both the LoadDetails tag
        /// and the constructor tag.
        /// </summary>
        public Product_Label(Guid ID_) {
            try {
                this.ID = ID_;
                LoadDetails();
            } catch (Exception exc) {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra_Product_Label.New"), exc);
            }
        }

        /// <summary>
        /// Enabled is always sent, along with the key from Encryption.Key_Users. The Product and
        /// Customer filters are added only when they are neither null nor Guid.Empty, so leaving
        /// either one out sends no such parameter.
        /// </summary>
        public static DataTable List(bool Enabled, Guid? Product = null, Guid? Customer = null ) {
            DataTable dt = new DataTable("dtList");
            try {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCT_LABEL_LIST_Select", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                if (!(Product == null || Product == Guid.Empty)) { da.SelectCommand.Parameters.AddWithValue("@Product", Product); }
                if (!(Customer == null || Customer == Guid.Empty)) { da.SelectCommand.Parameters.AddWithValue("@Customer", Customer); }

                da.Fill(dt);
            } catch (Exception exc) {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra_Product_Label.List"), exc);
            } return dt;
        }

        public void Save() {
            System.Data.SqlClient.SqlCommand cmd;
            System.Data.SqlClient.SqlConnection cn = null;

            try {
                cn = Database_Connection.SQLConnection;
                
                if (this.ID == Guid.Empty) {
                    cmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_LABEL_Insert", cn);
                } else {
                    cmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_LABEL_Update", cn);
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                cmd.Parameters.AddWithValue("@LabelType", this.LabelType);
                cmd.Parameters.AddWithValue("@LabelName", this.LabelName);
                cmd.Parameters.AddWithValue("@Product", this.Product);
                cmd.Parameters.AddWithValue("@UseFrom", this.UseFrom);
                cmd.Parameters.AddWithValue("@UseTo", this.UseTo);
                cmd.Parameters.AddWithValue("@BarCode", this.BarCode);
                cmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                cmd.Parameters.AddWithValue("@Enabled", this.Enabled);
                cmd.Parameters.AddWithValue("@ProductGroup", this.ProductGroup);
                cmd.Parameters.AddWithValue("@StandardPPlus", this.StandardPPlus);
                cmd.Parameters.AddWithValue("TempPPlus", this.TempPPlus);
                cmd.Parameters.AddWithValue("TempPPlusFrom", this.TempPPlusFrom);
                cmd.Parameters.AddWithValue("TempPPlusTo", this.TempPPlusTo);
                cmd.Parameters.AddWithValue("PPlusRequired", this.PPlusRequired);

                // @Image is omitted entirely when Image is null, instead of being sent as DBNull.
                if (this.Image != null)
                    cmd.Parameters.AddWithValue("@Image", this.Image);

                // Turns Guid.Empty into NULL so that a label without a customer is stored without
                // a customer key.
                if (this.Customer == Guid.Empty) {
                    cmd.Parameters.AddWithValue("@Customer", DBNull.Value);
                } else {
                    cmd.Parameters.AddWithValue("@Customer", this.Customer);
                }

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                if (cn.State == ConnectionState.Closed) { cn.Open(); }
                // Casts the scalar result straight to Guid, so the procedure has to return a
                // uniqueidentifier in the first column. The object keeps the returned ID, which
                // makes a later Save run the update procedure.
                this.ID = (System.Guid)cmd.ExecuteScalar();
            } catch (SqlException sqlex) {
                // SQL Server reports 2627 and 2601 for duplicate keys, and both become the message
                // that the label already exists.
                if (sqlex.Number == 2627 || sqlex.Number == 2601) {
                    throw new Exception("This label already exists", sqlex);
                } else { throw new Exception(string.Format("{0} | {1}", sqlex.Message, "DalviTra_Product_Label.Save"), sqlex); } 
            } catch (Exception exc) {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra_Product_Label.Save"), exc);
            }
        }

        /// <summary>
        /// Reads the row for the current ID, and if several rows come back the last one wins. GUID
        /// columns are cast directly, so they must not be NULL. BarCode, Image and Customer are
        /// mapped from NULL to an empty string, null and Guid.Empty, which matches how Save writes
        /// those fields.
        /// </summary>
        protected void LoadDetails() {
            System.Data.SqlClient.SqlConnection cn = null;
            System.Data.SqlClient.SqlDataReader dr = null;

            try {
                cn = Database_Connection.SQLConnection;
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCT_LABEL_Details_Select", cn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.AddWithValue("@ID", this.ID);
                if (cn.State == ConnectionState.Closed) { cn.Open(); }
                dr = cmd.ExecuteReader();

                while (dr.Read()) {
                    this.ID = (Guid)dr["ID"];
                    // The column names differ from the field names: Label fills LabelName and Type
                    // fills LabelType.
                    this.LabelName = (Guid)dr["Label"];
                    this.Product = (Guid)dr["Product"];
                    this.LabelType = (Guid)dr["Type"];
                    this.UseFrom = Convert.ToDateTime(dr["UseFrom"]);
                    this.UseTo = Convert.ToDateTime(dr["UseTo"]);
                    this.Enabled = Convert.ToBoolean(dr["Enabled"]);
                    this.ProductGroup = (Guid)dr["ProductGroup"];
                    this.StandardPPlus = Convert.ToInt32(dr["StandardPPlus"]);
                    this.TempPPlus = Convert.ToInt32(dr["TempPPlus"]);
                    this.TempPPlusFrom = Convert.ToDateTime(dr["TempPPlusFrom"]);
                    this.TempPPlusTo = Convert.ToDateTime(dr["TempPPlusTo"]);
                    this.PPlusRequired = Convert.ToBoolean(dr["PPlusRequired"]);

                    if (dr["BarCode"] == DBNull.Value) { this.BarCode = string.Empty; } else { this.BarCode = dr["BarCode"].ToString(); }
                    if (dr["Image"] == DBNull.Value) { this.Image = null; } else { this.Image = (byte[])dr["Image"]; }
                    if (dr["Customer"] == DBNull.Value) { this.Customer = Guid.Empty; } else { this.Customer = (Guid)dr["Customer"]; }
                }
            } catch (Exception exc) {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra_Product_Label.LoadDetails"), exc);
            } finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }


        #region  ' Delete
        /// <summary>
        /// Deletes the row for the current ID on the shared connection and closes that connection
        /// in the finally block if it is open.
        /// </summary>
        public void Delete() {
            System.Data.SqlClient.SqlConnection cn = null;

            try {
                cn = Database_Connection.SQLConnection;
                System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_LABEL_Delete", cn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                
                if (cn.State == ConnectionState.Closed) { cn.Open(); }
                cmd.ExecuteNonQuery();
            } catch (SqlException sqlex) {
                // Error 547 is SQL Server's constraint conflict, so it is reported as the label
                // still being linked to other records.
                if (sqlex.Number == 547) {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlex);
                } else {
                    throw new Exception(sqlex.Message + System.Environment.NewLine + "Product_Label.Delete", sqlex);
                }
            } catch (Exception exc) {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Product_Label.Delete"), exc);
            }finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }
        #endregion
    }
}
