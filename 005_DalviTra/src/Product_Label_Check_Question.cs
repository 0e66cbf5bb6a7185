/*
 * Loads, lists and saves label-check questions, and looks up duplicates, through stored
 * procedures, using the properties inherited from DalviTra_Portable.Product_Label_Check_Question.
 * The Guid constructor sets ID and calls LoadDetails. Save chooses insert or update by whether ID
 * is Guid.Empty, records CurrentUser as the modifier, and stores the ID the procedure returns.
 * DoesQuestionExist returns the ID of a question matching a LabelType, text and data type, or
 * null, which lets a caller reuse an existing question instead of inserting another. Each method
 * opens a fresh SqlConnection from Database_Connection.ConnectionString and wraps errors in an
 * Exception tagged with the class and method name.
 */
namespace DalviTra
{
    public class Product_Label_Check_Question : DalviTra_Portable.Product_Label_Check_Question
    {
        /// <summary>
        /// Create new class object
        /// </summary>
        public Product_Label_Check_Question()
        {
        }

        /// <summary>
        /// Create new class with detail load
        /// </summary>
        /// <param name="_ID"></param>
        public Product_Label_Check_Question(System.Guid _ID)
        {
            try
            {
                this.ID = _ID;
                // LoadDetails selects by the ID set here, so the assignment comes first. An
                // unmatched ID leaves the other properties at their defaults, and the catch
                // rethrows any failure unchanged.
                LoadDetails();
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// Loads the Product_Label_Check_Question details
        /// </summary>
        private void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection oConn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            System.Data.SqlClient.SqlDataReader oRS = null;

            try
            {
                System.Data.SqlClient.SqlCommand oCmd = new System.Data.SqlClient.SqlCommand("rppsp_Product_Label_Check_Question_Select", oConn);
                oCmd.Parameters.AddWithValue("@ID", ID);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;
                oConn.Open();
                oRS = oCmd.ExecuteReader();

                // Each row read overwrites the properties: with several rows the last one wins,
                // and with none nothing changes.
                if (oRS.HasRows == true)
                {
                    while (oRS.Read())
                    {

                        this.ID = ((System.Guid)(oRS["ID"]));
                        // A NULL LabelType leaves the property as it was, since casting DBNull to
                        // Guid would throw.
                        if (((!((oRS["LabelType"] == null))
                                    && (oRS["LabelType"] != System.DBNull.Value))))
                        {
                            this.LabelType = ((System.Guid)(oRS["LabelType"]));
                        }

                        // Convert.ToString turns a NULL Question or DataType into an empty string.
                        // DecimalPlaces, Enabled, LastModified and LastModifiedBy are converted or
                        // cast without a DBNull check, so a NULL in any of them fails the load.
                        this.Question = System.Convert.ToString(oRS["Question"]);
                        this.DataType = System.Convert.ToString(oRS["DataType"]);
                        this.DecimalPlaces = System.Convert.ToInt32(oRS["DecimalPlaces"]);
                        this.Enabled = System.Convert.ToBoolean(oRS["Enabled"]);
                        this.LastModified = System.Convert.ToDateTime(oRS["LastModified"]);
                        this.LastModifiedBy = ((System.Guid)(oRS["LastModifiedBy"]));
                    }
                }
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", oErr.Message, System.Environment.NewLine, "Product_Label_Check_Question.LoadDetails"), oErr);
            }
            finally
            {
                if ((oConn.State == System.Data.ConnectionState.Open))
                {
                    oConn.Close();
                }
            }

        }

        /// <summary>
        /// Retrieves a list of questions for the given enabled state and LabelType
        /// </summary>
        /// <returns></returns>
        public static System.Data.DataTable List(bool Enabled, System.Guid LabelType)
        {
            System.Data.DataTable oDT = new System.Data.DataTable("tblProduct_Label_Check_Question");
            System.Data.SqlClient.SqlDataAdapter oDA = null;

            try
            {
                oDA = new System.Data.SqlClient.SqlDataAdapter("rppsp_Product_Label_Check_Question_List", Database_Connection.ConnectionString);
                // @Enabled is sent on every call, whether true or false. @EncryptionKey carries
                // Encryption.Key_Users, a parameter that only this method in the class sends.
                oDA.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                oDA.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);

                // Guid.Empty is sent as DBNull, so the procedure receives NULL for @LabelType
                // rather than an empty Guid.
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

                // Fill opens and closes the adapter's own connection, so no finally block is
                // needed here.
                oDA.Fill(oDT);
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", oErr.Message, System.Environment.NewLine, "Product_Label_Check_Question.List"), oErr);
            }

            return oDT;
        }


        /// <summary>
        /// Saves the Product_Label_Check_Question details to the database
        /// </summary>
        public void Save(User CurrentUser)
        {
            System.Data.SqlClient.SqlCommand oCmd = null;
            System.Data.SqlClient.SqlConnection oConn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Create/Update command
                if ((this.ID == System.Guid.Empty))
                {
                    oCmd = new System.Data.SqlClient.SqlCommand("rppsp_Product_Label_Check_Question_Insert", oConn);
                    // Only the insert sends LabelType, Question and DataType. The update sends ID
                    // plus the shared values below, so these three cannot be changed on an
                    // existing question through Save.
                    if ((this.LabelType != System.Guid.Empty))
                    {
                        oCmd.Parameters.AddWithValue("@LabelType", this.LabelType);
                    }
                    else
                    {
                        oCmd.Parameters.AddWithValue("@LabelType", System.DBNull.Value);
                    }

                    oCmd.Parameters.AddWithValue("@Question", this.Question);
                    oCmd.Parameters.AddWithValue("@DataType", this.DataType);
                }
                else
                {
                    oCmd = new System.Data.SqlClient.SqlCommand("rppsp_Product_Label_Check_Question_Update", oConn);
                    oCmd.Parameters.AddWithValue("@ID", this.ID);
                }

                oCmd.Parameters.AddWithValue("@DecimalPlaces", this.DecimalPlaces);
                // LastModifiedBy comes from CurrentUser, not from the object's own LastModifiedBy
                // property. A null CurrentUser therefore throws here and surfaces as the wrapped
                // Save exception.
                oCmd.Parameters.AddWithValue("@LastModifiedBy", CurrentUser.ID);
                oCmd.Parameters.AddWithValue("@Enabled", this.Enabled);


                oConn.Open();
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;
                // Reading the ID back gives a newly inserted question its key, so the next Save
                // takes the update branch. If no row is returned, ID keeps its value.
                System.Data.SqlClient.SqlDataReader oRS = oCmd.ExecuteReader();
                while (oRS.Read())
                {
                    this.ID = ((System.Guid)(oRS["ID"]));
                }

            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", oErr.Message, System.Environment.NewLine, "Product_Label_Check_Question.Save"), oErr);
            }
            finally
            {
                if ((oConn.State == System.Data.ConnectionState.Open))
                {
                    oConn.Close();
                }
            }
        }


        /// <summary>
        /// Checks if a question already exists with a given LabelType
        /// </summary>
        /// <returns></returns>
        public static System.Guid? DoesQuestionExist(
            System.Guid LabelType,
            string Question,
            string DataType)
        {
            // Stays null unless the exists procedure returns a row, so callers test HasValue
            // rather than comparing with Guid.Empty.
            System.Guid? _ID = null;
            System.Data.SqlClient.SqlCommand oCmd = null;
            System.Data.SqlClient.SqlConnection oConn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            System.Data.SqlClient.SqlDataReader oRS = null;

            try
            {
                oCmd = new System.Data.SqlClient.SqlCommand("rppsp_Product_Label_Check_Question_Exists", oConn);
                // Unlike List and Save, an empty LabelType leaves @LabelType out entirely instead
                // of sending DBNull. The procedure then uses its declared default for that
                // parameter, and SQL Server raises an error if it declares none.
                if ((LabelType != System.Guid.Empty))
                {
                    oCmd.Parameters.AddWithValue("@LabelType", LabelType);
                }

                oCmd.Parameters.AddWithValue("@Question", Question);
                oCmd.Parameters.AddWithValue("@DataType", DataType);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;
                oConn.Open();
                oRS = oCmd.ExecuteReader();

                if (oRS.HasRows == true)
                {
                    while (oRS.Read())
                    {
                        // If several rows match, the loop keeps the ID from the last one.
                        _ID = (System.Guid)oRS["ID"];
                    }
                }
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", oErr.Message, System.Environment.NewLine, "Product_Label_Check_Question.DoesQuestionExist"), oErr);
            }
            finally
            {
                if ((oConn.State == System.Data.ConnectionState.Open))
                {
                    oConn.Close();
                }
            }

            return _ID;
        }
    }
}
