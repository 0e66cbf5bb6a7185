/*
 * Loads, lists, saves and looks up sales order headers through stored procedures, and turns a
 * loaded order into despatch and production records. State lives in the inherited properties. The
 * Guid constructor sets ID and LoadDetails fills the rest. Save inserts when ID is empty and
 * otherwise updates; after an insert it reads the new ID, Number and Status back onto the same
 * object. Generate_Despatch and Generate_ProductionOrder fetch the order's lines with
 * Sales_Order_Detail.List(ID), so ID must be set first. Every database call opens its own
 * connection and closes it in a finally block.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;

namespace DalviTra
{
    public class Sales_Order : DalviTra_Portable.Sales_Order
    {
        #region Constructors
        /// <summary>
        /// The attachment bytes are only read when DownLoadAttachment is true. Any load failure is
        /// rethrown with a location tag and without the inner exception.
        /// </summary>
        public Sales_Order(Guid UID, bool DownLoadAttachment = false)
        {
            try
            {
                ID = UID;
                LoadDetails(DownLoadAttachment);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Header.New}");
            }
        }

        /// <summary>
        /// The parameterless form leaves ID empty, so a later Save takes the insert path.
        /// </summary>
        public Sales_Order() { }

        #endregion



        #region Protected Methods

        /// <summary>
        /// Copies the header row onto the properties. Required columns are cast or converted
        /// directly, so a NULL in, for example, Customer or Depot fails the cast. Optional columns
        /// are checked against DBNull first, and when NULL they keep their previous value.
        /// </summary>
        protected void LoadDetails(bool DownloadAttachment = false)
        {
            SqlConnection _Connection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader _DataReader = null;
            try
            {
                SqlCommand _Command = new SqlCommand("rppsp_SALES_ORDER_Header_Select", _Connection);
                _Command.Parameters.AddWithValue("@ID", ID);
                // The same flag is passed to the procedure and also checked below before the
                // attachment is decompressed.
                _Command.Parameters.AddWithValue("@DownloadAttachment", DownloadAttachment);
                _Command.CommandTimeout = Database_Connection.GlobalTimeout;
                _Command.CommandType = CommandType.StoredProcedure;
                _Connection.Open();
                _DataReader = _Command.ExecuteReader();
                if (_DataReader.HasRows)
                {
                    // If several rows come back, each overwrites the properties and the last one
                    // remains. With no rows, every property, including the ID passed in, keeps its
                    // current value.
                    while (_DataReader.Read())
                    {
                        ID = ((Guid)_DataReader["ID"]);
                        Number = ((int)_DataReader["Number"]);
                        Customer = ((Guid)_DataReader["Customer"]);
                        OrderDate = Convert.ToDateTime(_DataReader["OrderDate"]);
                        RequiredDate = Convert.ToDateTime(_DataReader["RequiredDate"]);
                        Status = ((Guid)_DataReader["Status"]);
                        EnteredBy = ((Guid)_DataReader["EnteredBy"]);
                        EnteredDate = Convert.ToDateTime(_DataReader["EnteredDate"]);
                        ModifiedBy = ((Guid)_DataReader["ModifiedBy"]);
                        ModifiedDate = Convert.ToDateTime(_DataReader["ModifiedDate"]);
                        Notes = Convert.ToString(_DataReader["Notes"]);
                        Depot = ((Guid)_DataReader["Depot"]);
                        CustomerRef = Convert.ToString(_DataReader["CustomerRef"]);
                        if (_DataReader["MarketingOrg"] != System.DBNull.Value)
                        { MarketingOrg = ((Guid)_DataReader["MarketingOrg"]); }
                        if (_DataReader["MarketingOrgPO"] != System.DBNull.Value)
                        { MarketingOrgPO = Convert.ToString(_DataReader["MarketingOrgPO"]); }
                        if (_DataReader["Manifest"] != System.DBNull.Value)
                        { HaulierManifest = ((Guid)_DataReader["Manifest"]); }
                        if (_DataReader["Comments"] != System.DBNull.Value)
                        { Comments = Convert.ToString(_DataReader["Comments"]); }
                        // The column name contains a space and must match the procedure's result
                        // set exactly.
                        HasAttachment = Convert.ToBoolean(_DataReader["Has Attachment"]);
                        if (_DataReader["AttachmentName"] != System.DBNull.Value) { AttachmentName = _DataReader["AttachmentName"].ToString(); }
                        // Decompression only happens when all three hold: the row flags an
                        // attachment, the caller asked for it, and bytes are present. Otherwise
                        // Attachment is left as it was, while AttachmentName may still have been
                        // set above.
                        if (HasAttachment && DownloadAttachment && _DataReader["Attachment"] != System.DBNull.Value)
                        {
                            Attachment = WELTERA_Functions.Decompress((Byte[])_DataReader["Attachment"]);
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Header.LoadDetails}");
            }
            finally
            {
                if (_Connection.State == System.Data.ConnectionState.Open)
                {
                    _Connection.Close();
                }
            }
        }

        #endregion
        #region Public Methods

        /// <summary>
        /// Every filter is optional. Dates are cut to their date part, so a value at 14:30 is sent
        /// as midnight of that day. A null date, a null or empty Status, and a null or empty Depot,
        /// Product or Manifest are each sent as DBNull. The result table is named tblOrders.
        /// </summary>
        public static DataTable List(DateTime? DateFrom = null, DateTime? DateTo = null, string Status = null, Guid? Customer = null, Guid? AlwaysInclude = null, Guid? Depot = null, Guid? Product = null, DateTime? DeliveryDateFrom = null, DateTime? DeliveryDateTo = null, Guid? Manifest = null)
        {
            SqlDataAdapter _Adapter = null;
            DataTable _Table = new DataTable("tblOrders");
            try
            {
                _Adapter = new SqlDataAdapter("rppsp_SALES_ORDER_Header_List_Select", Database_Connection.ConnectionString);
                if (DateFrom == null)
                { _Adapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DBNull.Value); }
                else
                { _Adapter.SelectCommand.Parameters.AddWithValue("@DateFrom", ((DateTime)DateFrom).Date); }
                if (DateTo == null)
                { _Adapter.SelectCommand.Parameters.AddWithValue("@DateTo", DBNull.Value); }
                else
                { _Adapter.SelectCommand.Parameters.AddWithValue("@DateTo", ((DateTime)DateTo).Date); }
                // A null Customer also passes this test, because a null Guid? never equals
                // Guid.Empty.
                if (Customer != System.Guid.Empty)
                {
                    _Adapter.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                }
                // AlwaysInclude is passed exactly as given, including null.
                _Adapter.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude);
                _Adapter.SelectCommand.Parameters.AddWithValue("@CustomerEncryptionKey", Encryption.Key_Customers);
                _Adapter.SelectCommand.Parameters.AddWithValue("@DepotEncryptionKey", Encryption.Key_Customers);
                if (Status == string.Empty || Status == null)
                { _Adapter.SelectCommand.Parameters.AddWithValue("@Status", DBNull.Value); }
                else
                { _Adapter.SelectCommand.Parameters.AddWithValue("@Status", Status); }
                if (Depot != null && Depot != System.Guid.Empty)
                {
                    _Adapter.SelectCommand.Parameters.AddWithValue("@Depot", Depot.Value);
                }
                else
                {
                    _Adapter.SelectCommand.Parameters.AddWithValue("@Depot", DBNull.Value);
                }
                if (Product != null && Product != System.Guid.Empty)
                {
                    _Adapter.SelectCommand.Parameters.AddWithValue("@Product", Product.Value);
                }
                else
                {
                    _Adapter.SelectCommand.Parameters.AddWithValue("@Product", DBNull.Value);
                }
                if (DeliveryDateFrom == null)
                { _Adapter.SelectCommand.Parameters.AddWithValue("@DeliveryDateFrom", DBNull.Value); }
                else
                { _Adapter.SelectCommand.Parameters.AddWithValue("@DeliveryDateFrom", ((DateTime)DeliveryDateFrom).Date); }
                if (DeliveryDateTo == null)
                { _Adapter.SelectCommand.Parameters.AddWithValue("@DeliveryDateTo", DBNull.Value); }
                else
                { _Adapter.SelectCommand.Parameters.AddWithValue("@DeliveryDateTo", ((DateTime)DeliveryDateTo).Date); }
                if (Manifest != null && Manifest != System.Guid.Empty)
                { _Adapter.SelectCommand.Parameters.AddWithValue("@Manifest", Manifest); }
                else
                { _Adapter.SelectCommand.Parameters.AddWithValue("@Manifest", DBNull.Value); }
                _Adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                _Adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                _Adapter.Fill(_Table);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order.List}");
            }
            return _Table;
        }
        /// <summary>
        /// Chooses insert or update by whether ID is empty. Only the insert sends Depot, Customer
        /// and the marketing org pair. Only the update sends ID, Status and the AttachmentUpdated
        /// flag. All other parameters are shared. SQL errors 2627 and 2601 become a plain
        /// already-exists message, and other failures keep the original as inner exception.
        /// </summary>
        public void Save()
        {
            SqlCommand _Command = null;
            SqlConnection _Connection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (ID == System.Guid.Empty)
                {
                    _Command = new SqlCommand("rppsp_SALES_ORDER_HEADER_Insert", _Connection);
                    _Command.Parameters.AddWithValue("@Depot", Depot);
                    _Command.Parameters.AddWithValue("@Customer", Customer);
                    // An empty MarketingOrg is stored as NULL rather than as the empty Guid.
                    if (MarketingOrg == System.Guid.Empty)
                    {
                        _Command.Parameters.AddWithValue("@MarketingOrg", DBNull.Value);
                    }
                    else
                    {
                        _Command.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                    }
                    _Command.Parameters.AddWithValue("@MarketingOrgPO", MarketingOrgPO);
                }

                else
                {
                    _Command = new SqlCommand("rppsp_SALES_ORDER_HEADER_Update", _Connection);
                    _Command.Parameters.AddWithValue("@ID", ID);
                    _Command.Parameters.AddWithValue("@Status", Status);
                    _Command.Parameters.AddWithValue("@SaveAttachment", AttachmentUpdated);
                }
                _Command.Parameters.AddWithValue("@OrderDate", OrderDate);
                _Command.Parameters.AddWithValue("@RequiredDate", RequiredDate);
                _Command.Parameters.AddWithValue("@ModifiedBy", ModifiedBy);
                _Command.Parameters.AddWithValue("@Notes", Notes);
                _Command.Parameters.AddWithValue("@CustomerRef", CustomerRef);
                _Command.Parameters.AddWithValue("@Comments", Comments);
                if (Attachment == null)
                {
                    // With no attachment, the parameter is declared as VarBinary with size -1
                    // (max), so the NULL goes out with a binary type instead of one inferred from
                    // DBNull. AttachmentName is sent as NULL along with it.
                    _Command.Parameters.Add("@Attachment", System.Data.SqlDbType.VarBinary, -1).Value = System.DBNull.Value;
                    _Command.Parameters.AddWithValue("@AttachmentName", DBNull.Value);
                }
                else
                {
                    // Bytes are compressed before storage, the counterpart of the Decompress call
                    // in LoadDetails.
                    _Command.Parameters.AddWithValue("@Attachment", WELTERA_Functions.Compress(Attachment));
                    _Command.Parameters.AddWithValue("@AttachmentName", AttachmentName);
                }
                // When the order has no manifest, the Haulier_Manifest_Default setting is tried.
                // If it doesn't parse, TryParse writes Guid.Empty into HaulierManifest and the
                // parameter is not sent at all. A parsed default is also kept on the object.
                if (HaulierManifest == System.Guid.Empty)
                { Guid.TryParse(Settings.Setting("Haulier_Manifest_Default", false), out HaulierManifest); }
                if (HaulierManifest != System.Guid.Empty)
                {
                    _Command.Parameters.AddWithValue("@HaulierManifest", HaulierManifest);
                }
                _Connection.Open();
                _Command.CommandTimeout = Database_Connection.GlobalTimeout;
                _Command.CommandType = CommandType.StoredProcedure;

                // The insert returns a row whose ID, Number and Status are copied back. After it,
                // the object refers to the new record and a second Save would update it. The
                // update path reads nothing back.
                if (ID == System.Guid.Empty)
                {
                    SqlDataReader _DataReader = null;
                    _DataReader = _Command.ExecuteReader();
                    while (_DataReader.Read())
                    {
                        ID = ((Guid)_DataReader["ID"]);
                        Number = Convert.ToInt32(_DataReader["Number"]);
                        Status = (Guid)_DataReader["Status"];

                    }
                }
                else
                {
                    _Command.ExecuteNonQuery();
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new System.Exception("This sales order already exists.", ex); // Unique Index already Exists
                }
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order.Save}", ex); // Non Unique Index Error
            }

            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "Sales_Order.Save", ex);
            }
            finally
            {
                if (_Connection.State == System.Data.ConnectionState.Open)
                {
                    _Connection.Close();
                }
            }
        }

        /// <summary>
        /// Looks up an order by marketing org and PO reference. Returns Guid.Empty when no row
        /// matches; if several match, the last row read wins.
        /// </summary>
        public static Guid FindID(Guid MarketingOrg, string MerketingOrderPO)
        {
            SqlConnection _Connection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader _DataReader = null;
            Guid Result = new Guid();
            try
            {
                SqlCommand _Command = new SqlCommand("rppsp_SALES_ORDER_Header_Search_ID_Select", _Connection);
                _Command.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                _Command.Parameters.AddWithValue("@MarketingOrgPO", MerketingOrderPO);
                _Command.CommandTimeout = Database_Connection.GlobalTimeout;
                _Command.CommandType = CommandType.StoredProcedure;
                _Connection.Open();
                _DataReader = _Command.ExecuteReader();
                if (_DataReader.HasRows)
                {
                    while (_DataReader.Read())
                    {
                        Result = ((Guid)_DataReader["ID"]);
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Header.FindID}");
            }
            finally
            {
                if (_Connection.State == System.Data.ConnectionState.Open)
                {
                    _Connection.Close();
                }
            }
            return Result;
        }
        /// <summary>
        /// Creates or refreshes the despatch for this order, then one despatch line per order line
        /// that isn't cancelled. new Despatch(this) performs the lookup, and an empty ID on it
        /// means no despatch exists yet. A new despatch is only created when this order itself has
        /// an ID. An existing one gets its header fields refreshed, and is cancelled when the
        /// order's status equals the CANCELLED sales order status.
        /// </summary>
        public void Generate_Despatch(User CurrentUser, Haulier_Manifest Despatch_Manifest, string Vehicle, string Trailer)
        {
            try
            {
                //Generate Despatch Header
                Despatch _Despatch = new Despatch(this);
                if (_Despatch.ID == System.Guid.Empty)
                {
                    if (ID != System.Guid.Empty)
                    {
                        _Despatch = new Despatch();
                        _Despatch.Status = new Status("NEW", "Despatch").ID;
                        _Despatch.Customer = Customer;
                        _Despatch.Depot = Depot;
                        _Despatch.SalesOrder = this.ID;
                        _Despatch.RequiredDate = this.RequiredDate;
                        // A fresh despatch starts with no despatch date and a zero haulage charge.
                        // The manifest argument supplies both the manifest ID and the haulier.
                        _Despatch.DespatchDate = null;
                        _Despatch.DespatchedBy = CurrentUser.ID;
                        _Despatch.HaulageCharge = 0;
                        _Despatch.LastModifiedBy = CurrentUser.ID;
                        _Despatch.Manifest = Despatch_Manifest.ID;
                        _Despatch.Haulier = Despatch_Manifest.Supplier;
                        _Despatch.VehicleReg = Vehicle;
                        _Despatch.Trailer = Trailer;
                        _Despatch.Save(CurrentUser.ID, false);
                    }
                }
                else
                {
                    _Despatch.Customer = Customer;
                    _Despatch.Depot = Depot;
                    _Despatch.RequiredDate = RequiredDate;
                    // On this path the manifest comes from the order's HaulierManifest. The
                    // Despatch_Manifest argument is only read when a new despatch is created.
                    _Despatch.Manifest = HaulierManifest;
                    // if order was cancelled, cancel despatch
                    if (Status == new Status("CANCELLED", "SalesOrder").ID)
                    {
                        _Despatch.Status = new Status("CANCELLED", "Despatch").ID;
                    }
                    _Despatch.Save(CurrentUser.ID, false);
                }

                // Each line is reloaded through the Sales_Order_Detail constructor so its full
                // property set, including Status, is available.
                DataTable _Table = Sales_Order_Detail.List(ID);
                //Generate Despatch Details
                foreach (DataRow _Row in _Table.Rows)
                {
                    Sales_Order_Detail _Detail = new Sales_Order_Detail((Guid)_Row["ID"]);
                    if (_Detail.Status != new Status("CANCELLED", "SalesOrder").ID)
                    {
                        Despatch_Detail _DespatchDetail = new Despatch_Detail(_Detail);
                        // new Despatch_Detail(_Detail) finds any existing line for this order
                        // line. Only a new one is linked to the sales line and despatch header.
                        // Product, tray, pallet and quantity are refreshed in both cases.
                        if (_DespatchDetail.ID == System.Guid.Empty)
                        {
                            _DespatchDetail.SalesLine = _Detail.ID;
                            _DespatchDetail.HeaderID = _Despatch.ID;
                        }
                        _DespatchDetail.Product = _Detail.Product;
                        _DespatchDetail.TrayType = _Detail.TrayType;
                        _DespatchDetail.PalletType = _Detail.PalletType;

                        // The setting check ignores case through ToUpper. When it isn't TRUE, the
                        // quantity is cast to int, which drops the fraction: a Qty of 2.75 becomes
                        // 2.
                        if (Settings.Setting("Despatch_Qty_IsDecimal", false).ToUpper() == "TRUE")
                        {
                            _DespatchDetail.QuantityRequired = Convert.ToDecimal(_Detail.Qty);
                        }
                        else
                        {
                            _DespatchDetail.QuantityRequired = (int)_Detail.Qty;
                        }
                        _DespatchDetail.Save();
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Header.Generate_Despatch}");
            }
        }

        /// <summary>
        /// Builds one production order per order line and saves them only after every line has been
        /// checked. A line whose Production_Order reports a _RecordCount above 1 gets an error
        /// built from the localised split-order message. Otherwise the order is filled from the
        /// line and its product is checked. Result is reassigned for each line, so the exception
        /// returned is the one from the last line, and null means that line passed. Lines with a
        /// non-null Result are not saved.
        /// </summary>
        public System.Exception Generate_ProductionOrder(User CurrentUser)
        {
            System.Exception Result = null;
            try
            {
                List<Production_Order> _ProductionOrders = new List<Production_Order>();
                DataTable _Table = Sales_Order_Detail.List(ID);
                foreach (DataRow _Row in _Table.Rows)
                {
                    Sales_Order_Detail _Detail = new Sales_Order_Detail((Guid)_Row["ID"]);
                    Production_Order _Production_Order = new Production_Order(_Detail);
                    Product _Product = new Product(_Detail.Product);

                    if (_Production_Order._RecordCount <= 1)
                    {
                        _Production_Order.Customer = Customer;
                        _Production_Order.SalesOrderDetail = _Detail.ID;
                        _Production_Order.RequiredQty = _Detail.Qty;
                        _Production_Order.Product = _Detail.Product;
                        _Production_Order.RequiredDate = RequiredDate;
                        _Production_Order.PalletType = _Detail.PalletType;
                        _Production_Order.TrayType = _Detail.TrayType;

                        Result = Production_Order.CheckProductForProductionOrderErrors(_Product);
                    }
                    else
                    {
                        Result = new Exception(string.Format(Localistaion.Strings.SplitProductionOrder_UpdateError, _Product.Name), new Exception(_Product.Name));
                    }
                    if (Result == null)
                    {
                        _ProductionOrders.Add(_Production_Order);
                    }
                }
                // Saving is deferred until the loop ends, so an exception thrown while building or
                // checking lines occurs before any production order from this call is written.
                foreach (Production_Order _Order in _ProductionOrders)
                {
                    _Order.Save(CurrentUser.ID);
                }
                return Result;
            }

            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Header.Generate_ProductionOrder}");
            }
        }
        #endregion
    }
}
