/*
 * Adds database access to the product transform type inherited from DalviTra_Portable, using
 * stored procedures to load one record by ID, list the transforms for a product, delete a record
 * and insert a new one. The ID constructor sets ID and calls LoadDetails, and Delete and Save act
 * on the fields the object already holds. LoadDetails, Delete and Save each open the connection
 * from Database_Connection.SQLConnection only if it was closed, and close it in finally only in
 * that case. Errors are rethrown with the message, two line breaks and a method tag, with the
 * original kept as the inner exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra {
    public class Product_Transform : DalviTra_Portable.Product_Transform {
        public Product_Transform() { }

        public Product_Transform(Guid ID_) {
            try {
                ID = ID_;
                LoadDetails();
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{1}DalviTra.Product_Transform", ex.Message, Environment.NewLine), ex);
            }
        }




        protected void LoadDetails() {
            SqlConnection cnn = Database_Connection.SQLConnection;
            // The state is captured before the try, so finally can tell whether this method opened
            // the connection and must close it.
            bool ConnectionWasOpen = cnn.State == ConnectionState.Open;

            try {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCT_TRANSFORM_Detail_Select", cnn);

                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (!ConnectionWasOpen) { cnn.Open(); }

                using (SqlDataReader dr = cmd.ExecuteReader()) {
                    // Each row overwrites the fields, so the last row wins, and with no rows every
                    // field keeps its previous value. AddedDate is cast directly, so a NULL there
                    // throws InvalidCastException.
                    while (dr.Read()) {
                        ID = (Guid)dr["ID"];
                        Product = (Guid)dr["Product"];
                        NewProduct = (Guid)dr["NewProduct"];
                        AddedBy = (Guid)dr["AddedBy"];
                        AddedDate = (DateTime)dr["AddedDate"];
                    }
                }

                return;
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{1}DalviTra.Product_Transform.LoadDetails", ex.Message, Environment.NewLine), ex);
            }
            finally {
                if ((!ConnectionWasOpen) & (cnn.State == ConnectionState.Open)) { cnn.Close(); }
            }
        }

        public static DataTable List(Product Product) {
            DataTable Result = new DataTable();

            try {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCT_TRANSFORM_List", Database_Connection.ConnectionString);
                // Product.ID is read here, so a null Product surfaces as a wrapped
                // NullReferenceException.
                da.SelectCommand.Parameters.AddWithValue("@Product", Product.ID);
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.Fill(Result);
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{1}DalviTra.Product_Transform.List", ex.Message, Environment.NewLine), ex);
            }

            return Result;
        }

        public void Delete() {
            SqlConnection cnn = Database_Connection.SQLConnection;
            bool ConnectionWasOpen = cnn.State == ConnectionState.Open;

            try {
               SqlCommand cmd = new SqlCommand("rppsp_PRODUCT_TRANSFORM_Detail_Delete", cnn);
               // Deletes by the ID the object holds; the in-memory fields are left as they were.
               cmd.Parameters.AddWithValue("@ID", ID);
               cmd.CommandTimeout = Database_Connection.GlobalTimeout;
               cmd.CommandType = CommandType.StoredProcedure;

               if (!ConnectionWasOpen) { cnn.Open(); }

               cmd.ExecuteNonQuery();

                return;
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{1}DalviTra.Product_Transform.Delete", ex.Message, Environment.NewLine), ex);
            }
            finally {
                if ((!ConnectionWasOpen) & (cnn.State == ConnectionState.Open)) { cnn.Close(); }
            }
        }

        public void Save(User CurrentUser) {
            SqlConnection cnn = Database_Connection.SQLConnection;
            bool ConnectionWasOpen = cnn.State == ConnectionState.Open;

            try {
                // Always calls the insert procedure whatever ID holds, then replaces ID with the
                // one the procedure returns.
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCT_TRANSFORM_Detail_Insert", cnn);
                cmd.Parameters.AddWithValue("@Product", Product);
                cmd.Parameters.AddWithValue("@NewProduct", NewProduct);
                cmd.Parameters.AddWithValue("@AddedBy", CurrentUser.ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (!ConnectionWasOpen) { cnn.Open(); }

                // The scalar goes through ToString before parsing, so this works whether the
                // procedure returns a uniqueidentifier or its text form.
                ID = new Guid(cmd.ExecuteScalar().ToString());

                AddedBy = CurrentUser.ID;
                // AddedBy and AddedDate are set locally after the insert. The date comes from this
                // machine's clock rather than being read back from the database.
                AddedDate = DateTime.Now;

                return;
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{1}DalviTra.Product_Transform.Save", ex.Message, Environment.NewLine), ex);
            }
            finally {
                if ((!ConnectionWasOpen) & (cnn.State == ConnectionState.Open)) { cnn.Close(); }
            }
        }


    }
}
