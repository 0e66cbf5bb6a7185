/*
 * Reads and writes one label-check answer header row through stored procedures, using the
 * properties inherited from DalviTra_Portable.Product_Label_Check_Answer_Header. The Guid
 * constructor sets ID and loads the row. List returns the rows matching a CheckHeader and
 * LabelType as a DataTable. Save inserts when ID is Guid.Empty and updates otherwise, then stores
 * the ID the procedure returns, so a new object learns its key only after Save. Each method opens
 * its own SqlConnection from Database_Connection.ConnectionString and uses
 * Database_Connection.GlobalTimeout. Any failure is rethrown as a new Exception whose message ends
 * with the class and method name, with the original kept as InnerException.
 */
namespace DalviTra
{
    public class Product_Label_Check_Answer_Header : DalviTra_Portable.Product_Label_Check_Answer_Header
    {
        public Product_Label_Check_Answer_Header()
        {
        }

        public Product_Label_Check_Answer_Header(System.Guid _ID)
        {
            try
            {
                this.ID = _ID;
                // LoadDetails selects by the ID assigned just before it, so this order matters.
                // When no row matches, the object keeps this ID and every other property stays at
                // its default; the catch passes any failure on unchanged.
                LoadDetails();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Loads the Product_Label_Check_Answer_Header details
        /// </summary>
        private void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection oConn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            System.Data.SqlClient.SqlDataReader oRS = null;

            try
            {
                System.Data.SqlClient.SqlCommand oCmd = new System.Data.SqlClient.SqlCommand("rppsp_Product_Label_Check_Answer_Header_Select", oConn);
                oCmd.Parameters.AddWithValue("@ID", ID);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;
                oConn.Open();
                oRS = oCmd.ExecuteReader();
                // Each row read overwrites the properties, so if several rows come back the last
                // one wins, and with no rows nothing changes.
                if (oRS.HasRows == true)
                {
                    while (oRS.Read())
                    {

                        this.ID = ((System.Guid)(oRS["ID"]));
                        this.CheckHeader = ((System.Guid)(oRS["CheckHeader"]));
                        // LabelType and Image may be NULL in the result. The check skips them in
                        // that case and leaves the current value, because casting DBNull to Guid
                        // or byte[] would throw. ID and CheckHeader have no such check, so a NULL
                        // in either fails the load.
                        if (((!((oRS["LabelType"] == null))
                                    && (oRS["LabelType"] != System.DBNull.Value))))
                        {
                            this.LabelType = ((System.Guid)(oRS["LabelType"]));
                        }

                        if (((!((oRS["Image"] == null))
                                    && (oRS["Image"] != System.DBNull.Value))))
                        {
                            this.Image = ((byte[])(oRS["Image"]));
                        }
                    }
                }
            }
            catch (System.Exception oErr)
            {
                // The new message is the original text, a newline, then the method tag, and the
                // original exception is kept as InnerException for the caller.
                throw new System.Exception(string.Format("{0}{1}{2}", oErr.Message, System.Environment.NewLine, "Product_Label_Check_Answer_Header.LoadDetails"), oErr);
            }
            finally
            {
                // The finally block runs on success and on failure, so the connection opened above
                // is closed even when ExecuteReader or a cast throws.
                if ((oConn.State == System.Data.ConnectionState.Open))
                {
                    oConn.Close();
                }
            }

        }

        /// <summary>
        /// Retrieves a list of answer headers for a given CheckHeader and LabelType
        /// </summary>
        /// <returns></returns>
        public static System.Data.DataTable List(
            System.Guid CheckHeader,
            System.Guid LabelType)
        {
            System.Data.DataTable oDT = new System.Data.DataTable("tblProduct_Label_Check_Answer_Header");
            System.Data.SqlClient.SqlDataAdapter oDA = null;

            try
            {
                oDA = new System.Data.SqlClient.SqlDataAdapter("rppsp_Product_Label_Check_Answer_Header_List", Database_Connection.ConnectionString);

                // A Guid.Empty filter is sent as DBNull, so the procedure receives NULL for
                // @CheckHeader rather than an empty Guid. @LabelType below follows the same rule.
                if ((CheckHeader != System.Guid.Empty))
                {
                    oDA.SelectCommand.Parameters.AddWithValue("@CheckHeader", CheckHeader);
                }
                else
                {
                    oDA.SelectCommand.Parameters.AddWithValue("@CheckHeader", System.DBNull.Value);
                }

                if ((LabelType != System.Guid.Empty))
                {
                    oDA.SelectCommand.Parameters.AddWithValue("@LabelType", LabelType);
                }
                else
                {
                    oDA.SelectCommand.Parameters.AddWithValue("@LabelType", System.DBNull.Value);
                }

                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;

                // Fill opens the adapter's connection and closes it again, so this method needs no
                // finally block of its own.
                oDA.Fill(oDT);
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", oErr.Message, System.Environment.NewLine, "Product_Label_Check_Answer_Header.List"), oErr);
            }

            return oDT;
        }

        /// <summary>
        /// Save Product_Label_Check_Answer_Header details
        /// </summary>
        public void Save()
        {
            System.Data.SqlClient.SqlCommand oCmd = null;
            System.Data.SqlClient.SqlConnection oConn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // An ID of Guid.Empty marks an unsaved object and selects the insert procedure,
                // which takes LabelType and CheckHeader. The update procedure gets only ID and
                // Image, so Save cannot change CheckHeader or LabelType on an existing row.
                if ((this.ID == System.Guid.Empty))
                {
                    oCmd = new System.Data.SqlClient.SqlCommand("rppsp_Product_Label_Check_Answer_Header_Insert", oConn);
                    if ((this.LabelType != System.Guid.Empty))
                    {
                        oCmd.Parameters.AddWithValue("@LabelType", this.LabelType);
                    }
                    else
                    {
                        oCmd.Parameters.AddWithValue("@LabelType", System.DBNull.Value);
                    }

                    oCmd.Parameters.AddWithValue("@CheckHeader", this.CheckHeader);
                }
                else
                {
                    oCmd = new System.Data.SqlClient.SqlCommand("rppsp_Product_Label_Check_Answer_Header_Update", oConn);
                    oCmd.Parameters.AddWithValue("@ID", this.ID);
                }

                // A null Image is sent as SqlBinary.Null, which writes NULL to the column on both
                // insert and update.
                if ((this.Image != null))
                {
                    oCmd.Parameters.AddWithValue("@Image", this.Image);
                }
                else
                {
                    oCmd.Parameters.AddWithValue("@Image", System.Data.SqlTypes.SqlBinary.Null);
                }


                oConn.Open();
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;
                // Reading the ID back gives a newly inserted object its key, so a second Save on
                // the same object takes the update branch. If no row is returned, ID keeps its
                // previous value.
                System.Data.SqlClient.SqlDataReader oRS = oCmd.ExecuteReader();
                while (oRS.Read())
                {
                    this.ID = ((System.Guid)(oRS["ID"]));
                }
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", oErr.Message, System.Environment.NewLine, "Product_Label_Check_Answer_Header.Save"), oErr);
            }
            finally
            {
                if ((oConn.State == System.Data.ConnectionState.Open))
                {
                    oConn.Close();
                }
            }
        }
    }
}
