/*
 * Loads, saves, lists, exports, logs and deletes despatch headers through SQL Server stored
 * procedures, opening a fresh connection from Database_Connection.ConnectionString for each call.
 * The constructors set one key (ID, Number or sales order) and fill the inherited fields through
 * LoadDetails. Save writes them back through an insert or update procedure, chosen by whether ID
 * is empty. After an update, Save compares each linked sales order line's quantity with its
 * despatched total and sets line and order statuses to COMPLETE or PROGRESS.
 * CheckPalletsPassedPositiveRelease walks despatch lines down to pallets to find those without a
 * passed QA release.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Configuration;
using System.Runtime.CompilerServices;
namespace DalviTra
{
    public class Despatch:DalviTra_Portable.Despatch
    {
        /// <summary>
        /// Leaves ID empty, so a later Save inserts a new despatch.
        /// </summary>
        public Despatch()
        {
        }
        /// <summary>
        /// Loads by primary key. If no row comes back, the object keeps the given ID and every
        /// other field stays at its default.
        /// </summary>
        public Despatch(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }
        public Despatch(int Number_)
        {
            Number = Number_;
            LoadDetails();
        }
        /// <summary>
        /// Looks the despatch up by the sales order's ID alone. If several rows match, LoadDetails
        /// keeps the last one read.
        /// </summary>
        public Despatch(Sales_Order Sales_Order)
        {
            SalesOrder = Sales_Order.ID;
            LoadDetails();
        }


        /// <summary>
        /// Returns despatch headers from the list procedure in a table named tblDespatches. Only
        /// DateFrom is cut to its date; DateTo, AlwaysInclude and Manifest are passed exactly as
        /// given.
        /// </summary>
        public static DataTable List(DateTime? DateFrom, DateTime? DateTo = null, string Status = null, Guid? AlwaysInclude = null, Guid? Manifest = null, Guid? Customer = null, Guid? SalesOrder = null)
        {
            SqlDataAdapter da = null;
            DataTable dt = new DataTable("tblDespatches");
            try
            {
                da = new SqlDataAdapter("rppsp_DESPATCH_HEADER_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                da.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude);
                da.SelectCommand.Parameters.AddWithValue("@CustomerEncryptionKey", Encryption.Key_Customers);
                da.SelectCommand.Parameters.AddWithValue("@DepotEncryptionKey", Encryption.Key_Customers);
                da.SelectCommand.Parameters.AddWithValue("@Manifest", Manifest);
                // An empty Status string is sent as DBNull; any other value is sent unchanged.
                if (Status == string.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", Status);
                }
                // A missing DateFrom becomes DBNull, and Customer and SalesOrder below follow the
                // same rule of null to DBNull.
                if (!DateFrom.HasValue)
                {
                    da.SelectCommand.Parameters.AddWithValue("@DateFrom", DBNull.Value);
                }
                else
                {
                    // The time part is dropped, so 14:30 on a day is sent as midnight of that same
                    // day.
                    da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value.Date);
                }
                if (!Customer.HasValue)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Customer", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Customer", Customer.Value);
                }
                if (!SalesOrder.HasValue)
                {
                    da.SelectCommand.Parameters.AddWithValue("@SalesOrder", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@SalesOrder", SalesOrder.Value);
                }
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Fill opens and closes the adapter's connection itself, so no explicit Open or
                // Close is needed here.
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch.List}");
            }
            return dt;
        }

        /// <summary>
        /// Inserts when ID is empty and updates otherwise, then stores the ID returned by the
        /// procedure in ID. DespatchAudit decides whether TimeLoaded is written. On update, the
        /// linked sales order's line and header statuses are also recalculated and saved.
        /// </summary>
        public void Save(Guid CurrentUser, bool DespatchAudit)
        {
            bool NewDespatch = false;
            SqlCommand sqlcmd = null;
            // Each call uses its own connection rather than the shared static SQLConnection.
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (ID == Guid.Empty)
                {
                    NewDespatch = true;
                    sqlcmd = new SqlCommand("rppsp_DESPATCH_HEADER_Detail_Insert", conn);
                }
                else
                {
                    NewDespatch = false;
                    // Status is sent only on update, together with the ID of the row to change.
                    sqlcmd = new SqlCommand("rppsp_DESPATCH_HEADER_Detail_Update", conn);
                    sqlcmd.Parameters.AddWithValue("@ID", ID);
                    sqlcmd.Parameters.AddWithValue("@Status", Status);
                }
                sqlcmd.Parameters.AddWithValue("@Customer", Customer);
                sqlcmd.Parameters.AddWithValue("@Depot", Depot);
                sqlcmd.Parameters.AddWithValue("@RequiredDate", RequiredDate);
                sqlcmd.Parameters.AddWithValue("@SalesOrder", SalesOrder);
                sqlcmd.Parameters.AddWithValue("@Haulier", Haulier);
                // Status holds a status ID, so it is compared with the ID of the CANCELLED
                // despatch status. A cancelled despatch stores an empty vehicle registration in
                // place of the current value.
                if (Status == new Status("CANCELLED", "Despatch").ID)
                {
                    sqlcmd.Parameters.AddWithValue("@VehicleReg", string.Empty);
                }
                else
                {
                    sqlcmd.Parameters.AddWithValue("@VehicleReg", VehicleReg);
                }
                sqlcmd.Parameters.AddWithValue("@Trailer", Trailer);
                sqlcmd.Parameters.AddWithValue("@HaulageCharge", HaulageCharge);
                sqlcmd.Parameters.AddWithValue("@KeysOnHook", KeysOnHook);
                sqlcmd.Parameters.AddWithValue("@UnitPresent", UnitPresent);
                sqlcmd.Parameters.AddWithValue("@TrailerClean", TrailerClean);
                sqlcmd.Parameters.AddWithValue("@TrailerTemperatureFront", TrailerTemperatureFront);
                sqlcmd.Parameters.AddWithValue("@TrailerTemperatureMiddle", TrailerTemperatureMiddle);
                sqlcmd.Parameters.AddWithValue("@TrailerTemperatureBack", TrailerTemperatureBack);
                sqlcmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                sqlcmd.Parameters.AddWithValue("@TrailerTemperatureSet", TrailerTemperatureSet);
                sqlcmd.Parameters.AddWithValue("@TrailerTemperature", TrailerTemperature);
                sqlcmd.Parameters.AddWithValue("@Comments", Comments);
                // An empty Guid means no manifest and is stored as NULL; DespatchedBy below
                // follows the same rule.
                if (Manifest != Guid.Empty)
                {
                    sqlcmd.Parameters.AddWithValue("@Manifest", Manifest);
                }
                else
                {
                    sqlcmd.Parameters.AddWithValue("@Manifest", DBNull.Value);
                }
                if (DespatchedBy == Guid.Empty)
                {
                    sqlcmd.Parameters.AddWithValue("@DespatchedBy", DBNull.Value);
                }
                else
                {
                    sqlcmd.Parameters.AddWithValue("@DespatchedBy", DespatchedBy);
                }
                // TimeLoaded is written only when the caller asks for the audit and a time has
                // been set. DateTime.MinValue counts as unset, so in every other case NULL is
                // sent.
                if (DespatchAudit && TimeLoaded != DateTime.MinValue)
                {
                    sqlcmd.Parameters.AddWithValue("@TimeLoaded", TimeLoaded);
                }
                else
                {
                    sqlcmd.Parameters.AddWithValue("@TimeLoaded", DBNull.Value);
                }

                if (!DespatchDate.HasValue)
                {
                    sqlcmd.Parameters.AddWithValue("@DespatchedDate", DBNull.Value);
                }
                else
                {
                    sqlcmd.Parameters.AddWithValue("@DespatchedDate", DespatchDate);
                }

                conn.Open();
                sqlcmd.CommandType = System.Data.CommandType.StoredProcedure;
                sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                // Both procedures return the row's ID, and this is how a newly inserted key
                // reaches the object. If the procedure returns no value, the unboxing cast to Guid
                // throws.
                ID = (Guid)sqlcmd.ExecuteScalar();

                // The roll-up to the sales order runs only after updating an existing despatch,
                // never after an insert.
                if (!NewDespatch)
                {
                    bool CompleteSalesOrder = true;
                    // The despatch's own status is loaded so its Code can be read in the fallback
                    // branch at the end.
                    Status DespatchStatus = new Status(Status);
                    Status SalesOrderComplete = new Status("COMPLETE", "SalesOrder");
                    Status SalesOrderProgress = new Status("PROGRESS", "SalesOrder");
                    // These are the lines of this despatch; their Already Despatched values are
                    // summed per SalesLineID below.
                    DataTable DespDetails = Despatch_Detail.List(ID, Guid.Empty);
                    // Only Status is changed on this object before it is saved at the end.
                    Sales_Order SalesOrderObj = new Sales_Order(SalesOrder, false);
                    // When this setting reads TRUE in any letter case, a fully despatched line
                    // becomes COMPLETE even while the despatch itself is not COMPLETE. The default
                    // is false.
                    bool AllowCompleteNonDespatched = Settings.Setting("CompleteNonDespatchedSalesOrders", false).ToUpper() == "TRUE";
                    Status DespatchStatusComplete = new Status("COMPLETE", "Despatch");
                    foreach (DataRow SORow in Sales_Order_Detail.List(SalesOrder).Rows)
                    {
                        // Compute returns DBNull when no despatch row refers to this sales line.
                        // The line's status is then left untouched, and the order is prevented
                        // from completing through its lines.
                        if (DespDetails.Compute("SUM([Already Despatched])", string.Format("SalesLineID = '{0}'", SORow["ID"])) == DBNull.Value)
                        {
                            //no despatch lines for this sales line
                            CompleteSalesOrder = false;
                            continue;
                        }
                        if (Status == DespatchStatusComplete.ID || AllowCompleteNonDespatched)
                        {
                            //complete despatch or all sales lines can be completed so despatch complete status
                            if (Convert.ToDecimal(SORow["Quantity"]) == Convert.ToDecimal(DespDetails.Compute("SUM([Already Despatched])", string.Format("SalesLineID = '{0}'", SORow["ID"]))))
                            {
                                // Reached only when the ordered quantity equals the despatched
                                // total, for example Quantity 10 against a summed 10. The line is
                                // saved as COMPLETE and skips the progress check below. With 4 of
                                // 10 despatched, it falls through and becomes PROGRESS.
                                Sales_Order_Detail OperationLine = new Sales_Order_Detail((Guid)SORow["ID"]);
                                {
                                    OperationLine.Status = SalesOrderComplete.ID;
                                    OperationLine.Save();
                                }
                                continue;
                            }
                        }
                        // A total above zero marks the line PROGRESS. A zero or negative total
                        // leaves the line's status as it is. Either way, the order can no longer
                        // complete through its lines.
                        if (Convert.ToDecimal(DespDetails.Compute("SUM([Already Despatched])", string.Format("SalesLineID = '{0}'", SORow["ID"]))) > 0m)
                        {
                            Sales_Order_Detail OperationLine = new Sales_Order_Detail((Guid)SORow["ID"]);
                            {
                                OperationLine.Status = SalesOrderProgress.ID;
                                CompleteSalesOrder = false;
                                //update sales order line here
                                OperationLine.Save();
                            }
                        }
                        else
                        {
                            CompleteSalesOrder = false;
                        }
                    }
                    // A COMPLETE despatch completes the whole sales order even if some lines were
                    // only partly despatched or not despatched at all.
                    if (Status == DespatchStatusComplete.ID)
                    {
                        CompleteSalesOrder = true;
                    }
                    // Example: a PROGRESS despatch whose two lines are both fully despatched gives
                    // PROGRESS lines and a PROGRESS order when the setting is off. With the
                    // setting on, it gives COMPLETE lines and a COMPLETE order.
                    if (CompleteSalesOrder)
                    {
                        SalesOrderObj.Status = SalesOrderComplete.ID;
                    }
                    else if ((DespatchStatus.Code.ToUpper() == "COMPLETE" | DespatchStatus.Code.ToUpper() == "PROGRESS"))
                    {
                        SalesOrderObj.Status = SalesOrderProgress.ID;
                    }
                    else { return; }//do not save sales order if no despatch lines or cancelled despatch
                    // Reached only when one of the two branches above has set the order's status.
                    SalesOrderObj.Save();
                }
            }
            catch (SqlException sqlEx)
            {
                // 2627 and 2601 are SQL Server's duplicate-key errors for a unique constraint and
                // a unique index. Both are reported to the caller as an existing despatch.
                if (sqlEx.Number == 2627 || sqlEx.Number == 2601)
                {
                    throw new Exception("This despatch already exists.", sqlEx);
                }
                throw new Exception(sqlEx.Message + Environment.NewLine + "{Despatch.Save}", sqlEx);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch.Save}", ex);
            }
            finally
            {
                // The connection is opened only just before execution, so it can still be closed
                // here if building the parameters failed.
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        /// <summary>
        /// Sends whichever of Number, ID and SalesOrder are set, so a lookup works by any of them.
        /// Each row read overwrites the fields, so the last row wins. When no row comes back, the
        /// fields are left unchanged.
        /// </summary>
        protected void LoadDetails()
        {
            SqlCommand sqlcmdLoadDetails = null;
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader rdr = null;
            try
            {
                sqlcmdLoadDetails = new SqlCommand("rppsp_DESPATCH_HEADER_Detail_Select", conn);
                if (Number > 0)
                {
                    sqlcmdLoadDetails.Parameters.AddWithValue("@Number", Number);
                }
                if (ID != Guid.Empty)
                {
                    sqlcmdLoadDetails.Parameters.AddWithValue("@ID", ID);
                }
                if (SalesOrder != Guid.Empty)
                {
                    sqlcmdLoadDetails.Parameters.AddWithValue("@SalesOrder", SalesOrder);
                }
                sqlcmdLoadDetails.CommandType = System.Data.CommandType.StoredProcedure;
                sqlcmdLoadDetails.CommandTimeout = Database_Connection.GlobalTimeout;
                conn.Open();
                rdr = sqlcmdLoadDetails.ExecuteReader();
                if (rdr.HasRows)
                {
                    while (rdr.Read())
                    {
                        // These columns are read without a null check and must hold values; a
                        // DBNull in any of them throws, and the catch below rethrows it.
                        ID = (Guid)rdr["ID"];
                        Number = Convert.ToInt32(rdr["Number"]);
                        Manifest = (Guid)rdr["Manifest"];
                        Customer = (Guid)rdr["Customer"];
                        Depot = (Guid)rdr["Depot"];
                        SalesOrder = (Guid)rdr["SalesOrder"];
                        RequiredDate = Convert.ToDateTime(rdr["Required Date"]);
                        Status = (Guid)rdr["Status"];
                        DespatchedBy = (Guid)rdr["DespatchedBy"];
                        Haulier = (Guid)rdr["Haulier"];
                        VehicleReg = Convert.ToString(rdr["Vehicle Reg"]);
                        Trailer = Convert.ToString(rdr["Trailer"]);
                        HaulageCharge = Convert.ToDecimal(rdr["Haulage Charge"]);
                        LastModified = Convert.ToDateTime(rdr["LastModified"]);
                        LastModifiedBy = (Guid)rdr["LastModifiedBy"];
                        // Nullable columns keep the field's earlier value when they are NULL. The
                        // one exception is PalletCount, which is reset to 0.
                        if (rdr["Comments"] != DBNull.Value)
                        {
                            Comments = Convert.ToString(rdr["Comments"]);
                        }
                        if (rdr["Keys On Hook"] != DBNull.Value)
                        {
                            KeysOnHook = Convert.ToBoolean(rdr["Keys On Hook"]);
                        }
                        if (rdr["Unit Present"] != DBNull.Value)
                        {
                            UnitPresent = Convert.ToBoolean(rdr["Unit Present"]);
                        }
                        if (rdr["Trailer Clean"] != DBNull.Value)
                        {
                            TrailerClean = Convert.ToBoolean(rdr["Trailer Clean"]);
                        }
                        if (rdr["Trailer Temperature Front"] != DBNull.Value)
                        {
                            TrailerTemperatureFront = Convert.ToDecimal(rdr["Trailer Temperature Front"]);
                        }
                        if (rdr["Trailer Temperature Middle"] != DBNull.Value)
                        {
                            TrailerTemperatureMiddle = Convert.ToDecimal(rdr["Trailer Temperature Middle"]);
                        }
                        if (rdr["Trailer Temperature Back"] != DBNull.Value)
                        {
                            TrailerTemperatureBack = Convert.ToDecimal(rdr["Trailer Temperature Back"]);
                        }
                        if (rdr["Trailer Temperature Set"] != DBNull.Value)
                        {
                            TrailerTemperatureSet = Convert.ToBoolean(rdr["Trailer Temperature Set"]);
                        }
                        if (rdr["Trailer Temperature Set To"] != DBNull.Value)
                        {
                            TrailerTemperature = Convert.ToDecimal(rdr["Trailer Temperature Set To"]);
                        }
                        if (rdr["Time Loaded"] != DBNull.Value)
                        {
                            TimeLoaded = (DateTime)rdr["Time Loaded"];
                        }
                        if (rdr["Despatched Date"] != DBNull.Value)
                        {
                            DespatchDate = Convert.ToDateTime(rdr["Despatched Date"]);
                        }
                        if (rdr["PalletCount"] != DBNull.Value)
                        {
                            PalletCount = Convert.ToInt32(rdr["PalletCount"]);
                        }
                        else
                        {
                            PalletCount = 0;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Despatch.LoadDetails");
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        /// <summary>
        /// Writes the XMLExported flag for a saved despatch. With an empty ID, nothing is sent and
        /// no connection is opened.
        /// </summary>
        public void Export()
        {
            SqlCommand sqlcmd = null;
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (!(ID == Guid.Empty))
                {
                    sqlcmd = new SqlCommand("rppsp_DESPATCH_HEADER_XMLEXPORT_Update", conn);
                    sqlcmd.Parameters.AddWithValue("@ID", ID);
                    sqlcmd.Parameters.AddWithValue("@XMLExported", XMLExported);
                    conn.Open();
                    sqlcmd.CommandType = System.Data.CommandType.StoredProcedure;
                    sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                    // ID is replaced by the value the export procedure returns.
                    ID = (Guid)sqlcmd.ExecuteScalar();
                }
            }
            catch (SqlException sqlEx)
            {
                if (sqlEx.Number == 2627 || sqlEx.Number == 2601)
                {
                    throw new Exception("This despatch already exists.", sqlEx);
                }
                throw new Exception(sqlEx.Message + Environment.NewLine + "{Despatch.Export}", sqlEx);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch.Export}", ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        /// <summary>
        /// Runs the export-data procedure for a saved despatch. Unlike Export, it sends only the ID
        /// and reads no result.
        /// </summary>
        public void ExportToMarketingOrg()
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (!(ID == Guid.Empty))
                {
                    SqlCommand sqlcmd = new SqlCommand("rppsp_DESPATCH_HEADER_XMLEXPORTDATA_Update", conn);
                    sqlcmd.Parameters.AddWithValue("@ID", ID);
                    conn.Open();
                    sqlcmd.CommandType = System.Data.CommandType.StoredProcedure;
                    sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlcmd.ExecuteNonQuery();
                }
            }
            catch (SqlException sqlEx)
            {
                if (sqlEx.Number == 2627 || sqlEx.Number == 2601)
                {
                    throw new Exception("This despatch already exists.", sqlEx);
                }
                throw new Exception(sqlEx.Message + Environment.NewLine + "{Despatch.Export}", sqlEx);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch.Export}", ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        /// <summary>
        /// Lists, for one marketing org, the despatch headers the procedure reports as not yet
        /// exported, in a table named tblDespatches.
        /// </summary>
        public static DataTable UnExported(Guid MarketingOrg)
        {
            DataTable dt = new DataTable("tblDespatches");
            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_DESPATCH_Header_NotExported_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch.UnExported}");
            }
            return dt;
        }
        /// <summary>
        /// Adds a log row stamped with the local DateTime.Now, not UTC. The despatch ID is sent as
        /// it stands, even when it is empty.
        /// </summary>
        public void Log(string Message, Guid User)
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_Despatch_Log_Insert", conn);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.Parameters.AddWithValue("@Despatch", ID);
                cmd.Parameters.AddWithValue("@Message", Message);
                cmd.Parameters.AddWithValue("@LastModifiedBy", User);
                cmd.Parameters.AddWithValue("@LogDate", DateTime.Now);
                conn.Open();
                cmd.ExecuteScalar();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch.Log}");
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        /// <summary>
        /// Deletes by ID only; the object's fields are left as they were.
        /// </summary>
        public void Delete()
        {

            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_DESPATCH_HEADER_Detail_Delete", conn);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.Parameters.AddWithValue("@ID", ID);
                conn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch.Delete}");
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Returns each pallet on this despatch that lacks a passed QA positive release, so an
        /// empty list means every pallet passed. The release is looked up first by the pallet, then
        /// by its despatch pallet record. A match whose header is not passed, or no match at all,
        /// adds the pallet to the list.
        /// </summary>
        public List<Pallet> CheckPalletsPassedPositiveRelease()
        {
            List<Pallet> NonMatchPositiveRelease = new List<Pallet>();
            try
            {
                DataTable DespatchDetailTable = Despatch_Detail.List(ID, Guid.Empty);
                foreach (DataRow DespatchDetailRow in DespatchDetailTable.Rows)
                {
                    // Each despatch line and each pallet is reloaded from its own ID, so every
                    // pallet costs several database round trips.
                    Despatch_Detail Despatch = new Despatch_Detail(new Guid(DespatchDetailRow["ID"].ToString()));
                    DataTable DespatchPalletTable = Despatch_Pallet.List(Despatch.ID, null);
                    foreach (DataRow DespatchPalletRow in DespatchPalletTable.Rows)
                    {
                        Despatch_Pallet DespatchPallet = new Despatch_Pallet(new Guid(DespatchPalletRow["ID"].ToString()));
                        Pallet Pallet = new Pallet(DespatchPallet.Pallet);
                        QA_Positive_Release_Detail_Pallet PositiveReleasePallet = new QA_Positive_Release_Detail_Pallet(Pallet);
                        // An empty ID means no release record exists for the pallet itself, so the
                        // despatch pallet record is tried next.
                        if(PositiveReleasePallet.ID!=Guid.Empty)
                        {
                            if(new QA_Positive_Release_Header(PositiveReleasePallet.HeaderID).PassedForRelease == false)
                            {
                                NonMatchPositiveRelease.Add(Pallet);
                            }
                        }
                        else
                        {
                            PositiveReleasePallet = new QA_Positive_Release_Detail_Pallet(DespatchPallet);
                            if(PositiveReleasePallet.ID != Guid.Empty)
                            {
                                if(new QA_Positive_Release_Header(PositiveReleasePallet.HeaderID).PassedForRelease == false)
                                {
                                    NonMatchPositiveRelease.Add(Pallet);
                                }
                            }
                            else
                            {
                                // Neither lookup found a release record, so the pallet counts as
                                // not released.
                                NonMatchPositiveRelease.Add(Pallet);
                            }
                        }
                    }
                }
            }
            catch(Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch.CheckPalletsPassedPositiveRelease}");
            }
            return NonMatchPositiveRelease;
        }
    }
    /// <summary>
    /// Has only an empty constructor and holds no state.
    /// </summary>
    internal class Despatch_Depot
    {
        public Despatch_Depot()
        {
        }
    }
}
