/*
 * Loads, lists and saves the answer details of a product label check through stored procedures,
 * adding database access to the portable Product_Label_Check_Answer_Detail. The ID constructor
 * fills the object through LoadDetails, List returns every detail row for one answer header, and
 * Save inserts or updates depending on whether ID is Guid.Empty. Each method opens its own
 * connection from Database_Connection.ConnectionString and closes it in finally.
 */
namespace DalviTra {
    using System;
    using System.Collections.Generic;

    using System.Data.SqlClient;
    using System.Data;

    public class Product_Label_Check_Answer_Detail : DalviTra_Portable.Product_Label_Check_Answer_Detail {
        public Product_Label_Check_Answer_Detail() { 
        }

        /// <summary>
        /// The catch rethrows the exception unchanged, so the message carries only the tag that
        /// LoadDetails adds.
        /// </summary>
        public Product_Label_Check_Answer_Detail(Guid _ID) {
            try {
                this.ID = _ID;
                LoadDetails();
            } catch { throw; }
        }

        /// <summary>
        /// Looks up the detail by ID, and each row read overwrites the properties, so the last row
        /// wins. When no row matches, the properties keep their current values.
        /// </summary>
        private void LoadDetails() {
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            System.Data.SqlClient.SqlDataReader dr = null;

            try {                
                SqlCommand cmd = new SqlCommand("rppsp_Product_Label_Check_Answer_Detail_Select", cn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cn.Open();
                dr = cmd.ExecuteReader();

                if (dr.HasRows) {
                    while (dr.Read()) {
                        this.ID = (Guid)dr["ID"];
                        this.Question = (Guid)dr["Question"];
                        this.AnswerHeader = (Guid)dr["AnswerHeader"];
                        this.Answer = Convert.ToString(dr["Answer"]);
                    }                   
                } 
            } catch (Exception ex) {
                throw new Exception(ex.Message + Environment.NewLine + "Product_Label_Check_Answer_Detail.LoadDetails", ex);
            } finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }

        /// <summary>
        /// Returns every detail row for the given answer header in a table named
        /// tblProduct_Label_Answer_Detail; Fill opens and closes the adapter's connection itself.
        /// </summary>
        public static DataTable List(Guid AnswerHeader) {
            DataTable dt = new DataTable("tblProduct_Label_Answer_Detail");
            try {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_Product_Label_Check_Answer_Detail_List", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@AnswerHeader", AnswerHeader);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);
            } catch (Exception ex) {
                throw new Exception(ex.Message + Environment.NewLine + "Product_Label_Answer_Detail.List", ex);
            }
            return dt;
        }

        public void Save() {
            System.Data.SqlClient.SqlCommand cmd = null;
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try {
                // The insert sends AnswerHeader and Question, while the update sends only ID, so a
                // saved detail keeps its header and question. Answer is sent in both cases.
                if (ID == Guid.Empty) {
                    cmd = new SqlCommand("rppsp_Product_Label_Check_Answer_Detail_Insert", cn);
                    cmd.Parameters.AddWithValue("@AnswerHeader", AnswerHeader);
                    cmd.Parameters.AddWithValue("@Question", Question);
                } else {
                    cmd = new SqlCommand("rppsp_Product_Label_Check_Answer_Detail_Update", cn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }

                cmd.Parameters.AddWithValue("@Answer", Answer);
                cn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Reads the ID back from the returned rows, and the last row wins. If no row comes
                // back, ID keeps its previous value.
                System.Data.SqlClient.SqlDataReader dr = cmd.ExecuteReader();

                while (dr.Read()) {
                    this.ID = (Guid)dr["ID"];
                }
            } catch (Exception ex) {
                throw new Exception(ex.Message + Environment.NewLine + "Product_Label_Answer_Detail.Save", ex);
            }finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }
    }
}
