/*
 * Maps a customer's EDI product code to a product, loading, listing, saving and deleting rows
 * through stored procedures on the connection from Database_Connection.SQLConnection. An object is
 * loaded either by its ID or by customer plus EDI code, and LoadDetails picks the lookup by
 * whether ID is Guid.Empty. Save inserts or updates depending on ID and keeps the ID the procedure
 * returns. Delete resets ID, so a later Save on the same object inserts again.
 */
using DalviTra.Localistaion;
using System;

namespace DalviTra
{
    public class Product_EDI : DalviTra_Portable.Product_EDI
    {
        

        //Methods
        public Product_EDI()
        {
        }

        public Product_EDI(Guid UID)
        {            
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "New(Guid)");
            }
        }

        /// <summary>
        /// ID is still Guid.Empty when LoadDetails runs, which makes it search by customer and EDI
        /// code. If no row matches, ID stays Guid.Empty, and callers can test that to detect a
        /// missing mapping.
        /// </summary>
        public Product_EDI(Guid Customer_, string EDICode_)
        {            
            try
            {
                Customer = Customer_;
                EDICode = EDICode_;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "New(Guid)");
            }
        }


        protected void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection sqlCon = Database_Connection.SQLConnection;

            try
            {                
                System.Data.SqlClient.SqlCommand sqlCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCTS_EDI_Select", sqlCon);
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                // Without an ID, the search uses Customer and EDICode and sends @ID explicitly as
                // NULL. With an ID, only @ID is sent.
                if (this.ID == Guid.Empty)
                {
                    sqlCmd.Parameters.AddWithValue("@Customer", Customer);
                    sqlCmd.Parameters.AddWithValue("@EDICode", EDICode);
                    sqlCmd.Parameters.AddWithValue("@ID", DBNull.Value);
                }
                else
                {
                    sqlCmd.Parameters.AddWithValue("@ID", ID);
                }
                
                if (sqlCon.State == System.Data.ConnectionState.Closed) { sqlCon.Open(); }
                System.Data.SqlClient.SqlDataReader reader = sqlCmd.ExecuteReader();
                // Each row read overwrites all the properties, so if several rows come back the
                // last one wins. The direct casts require every selected column to be non-null.
                while (reader.Read())
                {
                    ID = (Guid)reader["ID"];
                    EDICode = (string)reader["EDICode"];
                    Customer = (Guid)reader["Customer"];
                    Product = (Guid)reader["Product"];
                    Enabled = (bool)reader["Enabled"];
                    LastModified = (DateTime)reader["LastModified"];
                    LastModifiedBy = (Guid)reader["LastModifiedBy"];                    
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Product_EDI.LoadDetails", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }

        

        /// <summary>
        /// Returns the mappings filtered by the Enabled flag. Fill opens the connection if it is
        /// closed and closes it again afterwards.
        /// </summary>
        public static System.Data.DataTable List(bool Enabled)
        {
            System.Data.DataTable dt = new System.Data.DataTable("dtProduct_EDI");
            try
            {
                System.Data.SqlClient.SqlDataAdapter ada = new System.Data.SqlClient.SqlDataAdapter("rppsp_PRODUCTS_EDI_List_Select", Database_Connection.SQLConnection);
                ada.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                ada.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                ada.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                ada.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Product_EDI.List", ex);
            }
            return dt;
        }

        /// <summary>
        /// CurrentUser.ID is sent as the modifier. LastModified and LastModifiedBy are set locally
        /// before the command runs, so they hold the new values even if the save then fails. The
        /// returned scalar is unboxed to Guid and becomes ID.
        /// </summary>
        public void Save(User CurrentUser)
        {
            System.Data.SqlClient.SqlConnection sqlCon = Database_Connection.SQLConnection;

            try
            {
                System.Data.SqlClient.SqlCommand sqlCmd;
                if (this.ID == Guid.Empty)
                {
                    sqlCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCTS_EDI_Insert", sqlCon);
                }
                else
                {
                    sqlCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCTS_EDI_Update", sqlCon);
                    sqlCmd.Parameters.AddWithValue("@ID", ID);
                }

                sqlCmd.Parameters.AddWithValue("@Customer", Customer);
                sqlCmd.Parameters.AddWithValue("@EDICode", EDICode);
                sqlCmd.Parameters.AddWithValue("@Product", Product);
                sqlCmd.Parameters.AddWithValue("@Enabled", Enabled);
                sqlCmd.Parameters.AddWithValue("@LastModifiedBy", CurrentUser.ID);
                this.LastModified = DateTime.Now;
                this.LastModifiedBy = CurrentUser.ID;

                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                if (sqlCon.State == System.Data.ConnectionState.Closed) { sqlCon.Open(); }
                ID = (Guid)sqlCmd.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // Unique constraint (2627) and unique index (2601) violations are reported with
                // the text in Strings.DuplicateKeyEnteded instead of the SQL message.
                if (ex.Number == 2627 || ex.Number == 2601)//Duplicate key error?!
                    throw new Exception(Strings.DuplicateKeyEnteded, ex);
                else
                    throw new Exception(ex.Message + " | " + "DalviTra.Product_EDI.Save", ex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Product_EDI.Save", ex);
            }
        }

        public void Delete(User CurrentUser)
        {
            System.Data.SqlClient.SqlConnection sqlCon = Database_Connection.SQLConnection;
            try
            {
                System.Data.SqlClient.SqlCommand sqlCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCTS_EDI_Delete", sqlCon);
                sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                if (sqlCon.State == System.Data.ConnectionState.Closed) { sqlCon.Open(); }
                sqlCmd.ExecuteNonQuery();
                // ID is cleared only after a successful delete, which makes the object count as
                // new again.
                ID = Guid.Empty;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Product_EDI.Delete", ex);
            }
        }

    }
}
