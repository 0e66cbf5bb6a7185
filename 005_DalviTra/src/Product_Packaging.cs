/*
 * Moves packaging product records between the database and the properties inherited from
 * DalviTra_Portable.Product_Packaging, through stored procedures for list, load, save and delete.
 * The connection comes from Database_Connection.SQLConnection and may already be open, so
 * LoadDetails, Save and Delete open it only when it is Closed and close it in finally whenever it
 * is Open. Save picks insert or update by whether ID is Guid.Empty and takes the resulting ID from
 * ExecuteScalar. Save and Delete turn SQL duplicate-key and reference-constraint errors into
 * readable messages. Other errors are rethrown with the method name appended, keeping the original
 * as InnerException.
 */
namespace DalviTra
{
    public class Product_Packaging : DalviTra_Portable.Product_Packaging
    {
        public Product_Packaging()
        {
        }

        public Product_Packaging(System.Guid UID)
        {
            try
            {
                // ID is set before LoadDetails because the details procedure selects by it. Any
                // failure is wrapped a second time here, so the message carries both tags, e.g.
                // "<error> | DalviTra_Product_Packaging.LoadDetails |
                // DalviTra.Product_Packaging.New".
                ID = UID;
                LoadDetails();
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                         oErr.Message,
                                                         "DalviTra.Product_Packaging.New"),
                                           oErr);
            }
        }

        /// <summary>
        /// Enabled and Label are sent on every call. Label defaults to false and DiscreteProductID
        /// to the empty Guid when callers leave them out.
        /// </summary>
        public static System.Data.DataTable List(bool Enabled, bool Label = false, System.Guid DiscreteProductID = new System.Guid())
        {
            System.Data.DataTable oDT = new System.Data.DataTable("dtProduct_Packaging");

            try
            {
                // The adapter runs on the connection from Database_Connection.SQLConnection. Fill
                // opens it if it is closed and returns it to the state it found it in, so no
                // finally block is needed.
                System.Data.SqlClient.SqlDataAdapter oDA = new System.Data.SqlClient.SqlDataAdapter("rppsp_PRODUCTS_PACKAGING_List_Select", Database_Connection.SQLConnection);
                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                oDA.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                oDA.SelectCommand.Parameters.AddWithValue("@Label", Label);
                // new System.Guid() and Guid.Empty are the same value, so @DiscreteProductID is
                // sent only for a real product ID. Otherwise the parameter is left out and the
                // procedure's default applies.
                if (DiscreteProductID != System.Guid.Empty && DiscreteProductID != new System.Guid())
                    oDA.SelectCommand.Parameters.AddWithValue("@DiscreteProductID", DiscreteProductID);
                oDA.Fill(oDT);
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra.Product_Packaging.List"),
                                                          oErr);
            }

            return oDT;
        }

        /// <summary>
        /// A call such as List(true, groupId) binds to this overload, because a Guid argument
        /// cannot match the bool Label parameter of the other one. ProductGroup is sent as given,
        /// Guid.Empty included, and the result table gets its own name.
        /// </summary>
        public static System.Data.DataTable List(bool Enabled, System.Guid ProductGroup)
        {
            System.Data.DataTable oDT = new System.Data.DataTable("dtProduct_Packaging2");

            try
            {
                System.Data.SqlClient.SqlDataAdapter oDA = new System.Data.SqlClient.SqlDataAdapter("rppsp_PRODUCTS_PACKAGING_BYGROUP_List_Select", Database_Connection.SQLConnection);
                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                oDA.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                oDA.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                oDA.Fill(oDT);
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra.Product_Packaging.List"),
                                                          oErr);
            }

            return oDT;
        }

        public void Save()
        {
            System.Data.SqlClient.SqlCommand oCmd;
            System.Data.SqlClient.SqlConnection oConn = null;

            try
            {
                // The connection may already be open when Save starts, so it is opened below only
                // if Closed. The finally block closes it whenever it is Open afterwards, including
                // one that was open on entry.
                oConn = Database_Connection.SQLConnection;
                // An ID of Guid.Empty selects the insert procedure, and the update additionally
                // gets @ID. Every field sent below goes to both procedures, so an update rewrites
                // all of them.
                if (ID == System.Guid.Empty)
                {
                    oCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCTS_PACKAGING_Detail_Insert", oConn);
                }
                else
                {
                    oCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCTS_PACKAGING_Detail_Update", oConn);
                    oCmd.Parameters.AddWithValue("@ID", ID);
                }

                oCmd.Parameters.AddWithValue("@ProductCode", ProductCode);
                oCmd.Parameters.AddWithValue("@Name", Name);
                oCmd.Parameters.AddWithValue("@Group", Group);
                oCmd.Parameters.AddWithValue("@Units", Units);
                oCmd.Parameters.AddWithValue("@LeadTimeDays", LeadTimeDays);
                oCmd.Parameters.AddWithValue("@AmberWarningLevel", AmberWarningLevel);
                oCmd.Parameters.AddWithValue("@RedWarningLevel", RedWarningLevel);

                // An empty UnitOfMeasure is written as NULL; LoadDetails turns that NULL back into
                // Guid.Empty, so a load-then-save round trip keeps the column NULL.
                if (UnitOfMeasure == System.Guid.Empty)
                {
                    oCmd.Parameters.AddWithValue("@UnitOfMeasure", System.DBNull.Value);
                }
                else
                {
                    oCmd.Parameters.AddWithValue("@UnitOfMeasure", UnitOfMeasure);
                }

                oCmd.Parameters.AddWithValue("@Enabled", Enabled);
                // LastModifiedBy is taken from the object's own property, so it must be set before
                // Save.
                oCmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                oCmd.Parameters.AddWithValue("@UnitPriceExVat", UnitPriceExVat);
                oCmd.Parameters.AddWithValue("@DefaultVatCode", DefaultVatCode);

                // Each QA template is sent as NULL when it is null or Guid.Empty and as its value
                // otherwise. The receipt template travels under the plain @QACheckTemplate name,
                // matching the QACheckTemplate column LoadDetails reads.
                if (QACheckTemplate_Receipt == null || QACheckTemplate_Receipt == System.Guid.Empty)
                {
                    oCmd.Parameters.AddWithValue("@QACheckTemplate", System.DBNull.Value);
                }
                else
                {
                    oCmd.Parameters.AddWithValue("@QACheckTemplate", QACheckTemplate_Receipt);
                }

                if (QACheckTemplate_Usage == null || QACheckTemplate_Usage == System.Guid.Empty)
                {
                    oCmd.Parameters.AddWithValue("@QACheckTemplate_Usage", System.DBNull.Value);
                }
                else
                {
                    oCmd.Parameters.AddWithValue("@QACheckTemplate_Usage", QACheckTemplate_Usage);
                }

                if (QACheckTemplate_Allocation == null || QACheckTemplate_Allocation == System.Guid.Empty)
                {
                    oCmd.Parameters.AddWithValue("@QACheckTemplate_Allocation", System.DBNull.Value);
                }
                else
                {
                    oCmd.Parameters.AddWithValue("@QACheckTemplate_Allocation", QACheckTemplate_Allocation);
                }

                // An empty Type leaves @Type out rather than sending NULL, so the procedure's
                // default for it applies.
                if (Type != System.Guid.Empty)
                    oCmd.Parameters.AddWithValue("@Type", Type);
                oCmd.Parameters.AddWithValue("@DefaultWastePercentage", DefaultWastePercentage);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;

                if (oConn.State == System.Data.ConnectionState.Closed)
                {
                    oConn.Open();
                }

                // ExecuteScalar returns the first column of the first row, so both procedures must
                // return the ID there. A null or non-Guid result makes the cast throw, and the
                // error is reported through the Save catch blocks.
                ID = (System.Guid)oCmd.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException sqlErr)
            {
                // 2627 and 2601 are the SQL Server errors for a duplicate key under a unique
                // constraint or a unique index. Both become one readable message, with the
                // SqlException kept as InnerException.
                if (sqlErr.Number == 2627 || sqlErr.Number == 2601)
                {
                    throw new System.Exception("This Product Packaging already exists", sqlErr);
                }
                else
                {
                    throw new System.Exception(string.Format("{0} | {1}",
                                                           sqlErr.Message,
                                                           "DalviTra.Product_Packaging.Save"),
                                                           sqlErr);
                }
            }
            catch (System.Exception oErr)
            {
                // SqlExceptions are handled only by the catch above. Exceptions thrown from that
                // catch are not caught again here, since catch clauses of one try do not cover
                // each other.
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra.Product_Packaging.Save"),
                                                          oErr);
            }
            finally
            {
                if (oConn.State == System.Data.ConnectionState.Open)
                {
                    oConn.Close();
                }
            }
        }

        protected void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection oConn= null;
            System.Data.SqlClient.SqlDataReader oRS = null;

            try
            {
                oConn = Database_Connection.SQLConnection;
                System.Data.SqlClient.SqlCommand oCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCTS_PACKAGING_Details_Select", oConn);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;
                // The details procedure selects by the ID already on the object, as set by the
                // constructor.
                oCmd.Parameters.AddWithValue("@ID", ID);
                if (oConn.State == System.Data.ConnectionState.Closed)
                {
                    oConn.Open();
                }

                oRS = oCmd.ExecuteReader();

                while (oRS.Read())
                {
                    // Each row read overwrites every property. Group, LastModifiedBy and
                    // DefaultVatCode are cast straight to Guid and the numeric columns go through
                    // Convert, so a NULL in any of them fails the load.
                    ID = (System.Guid)oRS["ID"];
                    ProductCode = System.Convert.ToString(oRS["ProductCode"]);
                    Name = System.Convert.ToString(oRS["Name"]);
                    Group = (System.Guid)oRS["Group"];
                    Units = System.Convert.ToDecimal(oRS["Units"]);
                    LastModifiedBy = (System.Guid)oRS["LastModifiedBy"];
                    UnitPriceExVat = System.Convert.ToDecimal(oRS["UnitPriceExVat"]);
                    Enabled = System.Convert.ToBoolean(oRS["Enabled"]);
                    DefaultVatCode = (System.Guid)oRS["DefaultVatCode"];
                    LeadTimeDays = System.Convert.ToInt32(oRS["LeadTimeDays"]);
                    AmberWarningLevel = System.Convert.ToInt32(oRS["AmberWarningLevel"]);
                    RedWarningLevel = System.Convert.ToInt32(oRS["RedWarningLevel"]);
                    DefaultWastePercentage = System.Convert.ToInt32(oRS["DefaultWastePercentage"]);
                    // A NULL template or unit of measure becomes Guid.Empty, which Save turns back
                    // into NULL.
                    if (oRS["QACheckTemplate"] == System.DBNull.Value)
                    {
                        QACheckTemplate_Receipt = System.Guid.Empty;
                    }
                    else
                    {
                        QACheckTemplate_Receipt = (System.Guid)oRS["QACheckTemplate"];
                    }

                    if (oRS["QACheckTemplate_Usage"] == System.DBNull.Value)
                    {
                        QACheckTemplate_Usage = System.Guid.Empty;
                    }
                    else
                    {
                        QACheckTemplate_Usage = (System.Guid)oRS["QACheckTemplate_Usage"];
                    }

                    if (oRS["QACheckTemplate_Allocation"] == System.DBNull.Value)
                    {
                        QACheckTemplate_Allocation = System.Guid.Empty;
                    }
                    else
                    {
                        QACheckTemplate_Allocation = (System.Guid)oRS["QACheckTemplate_Allocation"];
                    }

                    if (oRS["UnitOfMeasure"] == System.DBNull.Value)
                    {
                        UnitOfMeasure = System.Guid.Empty;
                    }
                    else
                    {
                        UnitOfMeasure = (System.Guid)oRS["UnitOfMeasure"];
                    }

                    // A NULL Type leaves the property as it was, matching Save, which omits @Type
                    // for Guid.Empty.
                    if (oRS["Type"] != System.DBNull.Value)
                        Type = (System.Guid)oRS["Type"];
                }
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra_Product_Packaging.LoadDetails"),
                                                          oErr);
            }
            finally
            {
                if (oConn.State == System.Data.ConnectionState.Open)
                {
                    oConn.Close();
                }
            }
        }

        public void Delete()
        {
            System.Data.SqlClient.SqlConnection oConn = null;

            try
            {
                oConn = Database_Connection.SQLConnection;
                // Deletes by ID only; the object's properties stay set afterwards and are not
                // cleared.
                System.Data.SqlClient.SqlCommand oCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCTS_PACKAGING_Delete", oConn);
                oCmd.Parameters.AddWithValue("@ID", ID);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;

                if (oConn.State == System.Data.ConnectionState.Closed)
                {
                    oConn.Open();
                }

                oCmd.ExecuteNonQuery();
            }
            catch (System.Data.SqlClient.SqlException sqlErr)
            {
                // 547 is the SQL Server constraint-conflict error, raised here when other rows
                // still reference this one. Other SQL errors put a newline before the tag rather
                // than the " | " separator used elsewhere in the class.
                if (sqlErr.Number == 547)
                {
                    throw new System.Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlErr);
                }
                else
                {
                    throw new System.Exception(string.Format("{0}{1}{2}",
                                                              sqlErr.Message,
                                                              System.Environment.NewLine,
                                                              "DalviTra_Product_Packaging.Delete"),
                                                            sqlErr);
                }
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra.Product_Packaging.Delete"),
                                                          oErr);
            }
            finally
            {
                if (oConn.State == System.Data.ConnectionState.Open)
                {
                    oConn.Close();
                }
            }
        }
    }
}
