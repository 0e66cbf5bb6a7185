/*
 * Stores and retrieves consignment lines, each tied to a header through HeaderID, by calling
 * stored procedures on top of PritaRia.Consignment_Detail. Save handles both insert and update,
 * choosing between them by whether ID is Guid.Empty, and in both cases takes the line's ID from
 * the procedure's scalar result. Many optional reference Guids are sent as SQL NULL when they are
 * empty. LoadDetails reverses that mapping: it fills properties from the row and leaves most of
 * them untouched when an optional column is NULL. The static List and ListBulkPallets return
 * DataTables, Delete removes a line by ID, and each call builds its own connection and applies
 * Database_Connection.GlobalTimeout.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// Adds database access to the inherited consignment line; the properties it uses all come from
    /// the base class.
    /// </summary>
    public class Consignment_Detail : PritaRia.Consignment_Detail
    {
        #region Constructors

        public Consignment_Detail() : base()
        {
        }

        /// <summary>
        /// Loads the line immediately. If no row matches, the object keeps this ID and its base
        /// values.
        /// </summary>
        public Consignment_Detail(Guid ID) : base()
        {
            this.ID = ID;
            this.LoadDetails();
        }

        #endregion Constructors

        #region Public Methods

        /// <summary>
        /// Saves the line with one ExecuteScalar for both insert and update and stores the returned
        /// Guid as ID, so both procedures must return the line ID as their first value. Only the
        /// update path sends ID and Status.
        /// </summary>
        public void Save()
        {
            SqlCommand cmd = null;
            SqlConnection sconn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (this.ID == Guid.Empty)
                {
                    cmd = new SqlCommand(@"rppsp_CONSIGNMENT_DETAIL_Detail_Insert", sconn);
                }
                else
                {
                    cmd = new SqlCommand(@"rppsp_CONSIGNMENT_DETAIL_Detail_Update", sconn);
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                    cmd.Parameters.AddWithValue("@Status", this.Status);
                }
                // These values are sent without any empty check. The pallet date properties go to
                // @MinimumDepotDate and @MaximumDepotDate, the same names as the columns
                // LoadDetails reads back.
                cmd.Parameters.AddWithValue("@ProductID", this.ProductID);
                cmd.Parameters.AddWithValue("@HeaderID", this.HeaderID);
                cmd.Parameters.AddWithValue("@Quantity", this.Quantity);
                cmd.Parameters.AddWithValue("@UnitPrice", this.UnitPrice);
                cmd.Parameters.AddWithValue("@CreatedBy", this.CreatedBy);
                cmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                cmd.Parameters.AddWithValue("@ProductGroupID", this.ProductGroupID);
                cmd.Parameters.AddWithValue("@TraysPerPallet", this.TraysPerPallet);
                cmd.Parameters.AddWithValue("@Vat", this.Vat);
                cmd.Parameters.AddWithValue("@LineValue", this.LineValue);
                cmd.Parameters.AddWithValue("@TotalValue", this.TotalValue);
                cmd.Parameters.AddWithValue("@Despatchable", this.Despatchable);
                cmd.Parameters.AddWithValue("@Comments", this.Comments);
                cmd.Parameters.AddWithValue("@DepotDate", this.DepotDate);
                cmd.Parameters.AddWithValue("@MinimumDepotDate", this.PalletMinimumDate);
                cmd.Parameters.AddWithValue("@MaximumDepotDate", this.PalletMaximumDate);

                // Each optional reference from here on follows one rule: Guid.Empty is sent as
                // NULL and any other value is sent as itself. For example, a line with no field
                // and no plot sends both @FieldID and @PlotID as NULL.
                if (FieldID == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@FieldID", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@FieldID", FieldID);
                }

                if (PlotID == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@PlotID", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@PlotID", PlotID);
                }

                if (PlotRefID == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@PlotRefID", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@PlotRefID", PlotRefID);
                }

                if (PreferredCustomer == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@PreferredCustomer", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@PreferredCustomer", PreferredCustomer);
                }

                // The Customer property is sent under the name @CustomerID, matching the
                // CustomerID column that LoadDetails reads.
                if (this.Customer == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@CustomerID", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@CustomerID", this.Customer);
                }

                if (this.Variety == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Variety", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Variety", this.Variety);
                }

                if (this.Country == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Country", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Country", this.Country);
                }

                if (this.Region == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Region", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Region", this.Region);
                }

                if (this.TrayType == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@TrayType", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@TrayType", this.TrayType);
                }

                if (this.PalletType == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@PalletType", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@PalletType", this.PalletType);
                }

                // Parameters are all attached before the connection opens; the command type and
                // timeout only need to be set before execution.
                sconn.Open();
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                // A NULL or absent scalar result makes this cast throw, and the general catch
                // below wraps that failure.
                this.ID = (Guid)cmd.ExecuteScalar();
            }
            catch (SqlException sex)
            {
                // Duplicate-key errors (2627, 2601) and constraint conflicts (547) get user-facing
                // messages; other SQL errors keep the server text plus the method tag.
                if (sex.Number == 2627 || sex.Number == 2601)
                {
                    throw new Exception("This consignment line already exists", sex);
                }
                else if (sex.Number == 547)
                {
                    throw new Exception("There has been a foreign key error.", sex);
                }
                else
                {
                    throw new Exception(sex.Message + System.Environment.NewLine + "{Consignment_Detail.Save}", sex);
                }
            }
            catch (Exception ex)
            {
                // This clause does not see exceptions thrown by the SqlException handler, so it
                // wraps only non-SQL failures.
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment_Detail.Save", ex);
            }
            finally
            {
                if (sconn.State == ConnectionState.Open)
                {
                    sconn.Close();
                }
            }
        }

        /// <summary>
        /// Lists every line of one header in a DataTable named FillConsignmentDetails, sending
        /// Encryption.Key_Customers along with the header ID. Failures are rethrown with the
        /// message only, without InnerException.
        /// </summary>
        public static DataTable List(Guid HeaderID)
        {
            DataTable ConsignmentDetails = new DataTable("FillConsignmentDetails");
            try
            {
                SqlDataAdapter da = new SqlDataAdapter(@"rppsp_CONSIGNMENT_DETAILS_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@HeaderID", HeaderID);
                da.SelectCommand.Parameters.AddWithValue("@CustomerEncryptionKey", Encryption.Key_Customers);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(ConsignmentDetails);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment_Details.List");
            }
            return ConsignmentDetails;
        }

        /// <summary>
        /// Returns bulk pallet rows for the given ID in a table that shares the
        /// FillConsignmentDetails name with List. Like List, it keeps only the message of a
        /// failure.
        /// </summary>
        public static DataTable ListBulkPallets(Guid ID)
        {
            DataTable ConsignmentDetails = new DataTable("FillConsignmentDetails");
            try
            {
                SqlDataAdapter da = new SqlDataAdapter(@"rppsp_CONSIGNMENT_BULK_PALLET_List", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@ID", ID);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(ConsignmentDetails);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment_Details.ListBulkPallets");
            }
            return ConsignmentDetails;
        }

        /// <summary>
        /// Deletes the line with this ID; error 547, a row still referencing it, is reported with a
        /// user-facing message.
        /// </summary>
        public void Delete()
        {
            SqlConnection sconn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand(@"rppsp_CONSIGNMENT_Detail_Delete", sconn);
                cmd.Parameters.AddWithValue("@ID", this.ID);

                sconn.Open();
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.ExecuteNonQuery();
            }
            catch (SqlException sex)
            {
                if (sex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", sex);
                }
                else
                {
                    throw new Exception(sex.Message + System.Environment.NewLine + "Consignment_Detail.Delete", sex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment_Detail.Delete", ex);
            }
            finally
            {
                if (sconn.State == ConnectionState.Open)
                {
                    sconn.Close();
                }
            }
        }

        #endregion Public Methods

        #region Protected Methods

        /// <summary>
        /// Loads the line by ID, sending the customer key as List does. Required columns are read
        /// with direct casts or Convert calls, so a NULL in any of them throws and fails the load
        /// as a whole; the optional columns further down are checked for DBNull first.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection sconn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr = null;

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_CONSIGNMENT_DETAIL_Detail_Select", sconn);
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.Parameters.AddWithValue("@CustomerEncryptionKey", Encryption.Key_Customers);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                sconn.Open();
                dr = cmd.ExecuteReader();
                // When no row matches, the loop never runs and every property, including ID, stays
                // as it was.
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        Quantity = Convert.ToDecimal(dr["Quantity"]);
                        UnitPrice = Convert.ToDecimal(dr["UnitPrice"]);
                        this.ProductID = (Guid)dr["ProductID"];
                        this.ProductGroupID = (Guid)dr["ProductGroupID"];
                        this.HeaderID = (Guid)dr["HeaderID"];
                        this.ProductName = Convert.ToString(dr["ProductName"]);
                        this.Status = (Guid)dr["Status"];
                        // Several column names contain spaces ("Trays Per Pallet", "Order Line
                        // Value", "Total Value", "Country Name", "Region Name") and must match the
                        // procedure's result names exactly.
                        this.TraysPerPallet = Convert.ToInt32(dr["Trays Per Pallet"]);
                        this.Vat = Convert.ToDecimal(dr["Vat"]);
                        this.LineValue = Convert.ToDecimal(dr["Order Line Value"]);
                        this.TotalValue = Convert.ToDecimal(dr["Total Value"]);
                        this.Despatchable = Convert.ToBoolean(dr["Despatchable"]);
                        this.Comments = Convert.ToString(dr["Comments"]);
                        this.CreatedBy = (Guid)dr["CreatedBy"];
                        this.LastModifiedBy = (Guid)dr["LastModifiedBy"];

                        // The two quantity counts are the only optional columns reset to 0 on
                        // NULL; every other optional column below leaves the property's previous
                        // value in place. For example, a NULL QuantityReceived yields 0, but a
                        // NULL PlotName keeps whatever PlotName already held.
                        if (dr["TotalOriginalQuantity"] != DBNull.Value)
                        {
                            this.TotalOriginalQuantity = Convert.ToInt32(dr["TotalOriginalQuantity"]);
                        }
                        else
                        {
                            this.TotalOriginalQuantity = 0;
                        }

                        if (dr["QuantityReceived"] != DBNull.Value)
                        {
                            QuantityReceived = Convert.ToInt32(dr["QuantityReceived"]);
                        }
                        else
                        {
                            QuantityReceived = 0;
                        }

                        if (dr["CustomerName"] != DBNull.Value)
                        {
                            CustomerName = Convert.ToString(dr["CustomerName"]);
                        }

                        // Customer and PreferredCustomer come from separate columns, and Save
                        // writes them back as separate parameters.
                        if (dr["CustomerID"] != DBNull.Value)
                        {
                            this.Customer = (Guid)dr["CustomerID"];
                        }

                        if (dr["FieldID"] != DBNull.Value)
                        {
                            FieldID = (Guid)dr["FieldID"];
                        }

                        if (dr["PlotID"] != DBNull.Value)
                        {
                            PlotID = (Guid)dr["PlotID"];
                        }

                        if (dr["PlotReferenceID"] != DBNull.Value)
                        {
                            PlotRefID = (Guid)dr["PlotReferenceID"];
                        }

                        if (dr["PlotName"] != DBNull.Value)
                        {
                            this.PlotName = Convert.ToString(dr["PlotName"]);
                        }

                        if (dr["PlotReferenceName"] != DBNull.Value)
                        {
                            this.PlotReferenceName = Convert.ToString(dr["PlotReferenceName"]);
                        }

                        if (dr["Country"] != DBNull.Value)
                        {
                            this.Country = (Guid)dr["Country"];
                        }

                        if (dr["Country Name"] != DBNull.Value)
                        {
                            this.CountryName = Convert.ToString(dr["Country Name"]);
                        }

                        if (dr["Region"] != DBNull.Value)
                        {
                            this.Region = (Guid)dr["Region"];
                        }

                        if (dr["Region Name"] != DBNull.Value)
                        {
                            this.RegionName = Convert.ToString(dr["Region Name"]);
                        }

                        if (dr["PreferredCustomer"] != DBNull.Value)
                        {
                            this.PreferredCustomer = (Guid)dr["PreferredCustomer"];
                        }

                        if (dr["Variety"] != DBNull.Value)
                        {
                            this.Variety = (Guid)dr["Variety"];
                        }

                        if (dr["SupplierAccreditationsValid"] != DBNull.Value)
                        {
                            this.SupplierAccreditationsValid = Convert.ToBoolean(dr["SupplierAccreditationsValid"]);
                        }

                        // TrayType and PalletType are parsed through ToString and new Guid, so the
                        // column may hold either a uniqueidentifier or its text form; text that is
                        // not a valid GUID throws FormatException.
                        if (dr["TrayType"] != DBNull.Value)
                        {
                            this.TrayType = new Guid(dr["TrayType"].ToString());
                        }

                        if (dr["PalletType"] != DBNull.Value)
                        {
                            this.PalletType = new Guid(dr["PalletType"].ToString());
                        }

                        // The three dates are optional on load, yet Save sends them on every call.
                        if (dr["DepotDate"] != DBNull.Value)
                        {
                            this.DepotDate = Convert.ToDateTime(dr["DepotDate"]);
                        }

                        if (dr["MinimumDepotDate"] != DBNull.Value)
                        {
                            this.PalletMinimumDate = Convert.ToDateTime(dr["MinimumDepotDate"]);
                        }

                        if (dr["MaximumDepotDate"] != DBNull.Value)
                        {
                            this.PalletMaximumDate = Convert.ToDateTime(dr["MaximumDepotDate"]);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Only the message is carried forward, with the method name on a new line.
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment_Detail.LoadDetails");
            }
            finally
            {
                if (sconn.State == ConnectionState.Open)
                {
                    sconn.Close();
                }
            }
        }

        #endregion Protected Methods
    }
}
