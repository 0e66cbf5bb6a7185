/*
 * Persists production orders through SQL Server stored procedures, adding database loading, saving
 * and run actions to the portable order type. The loading constructors each set one key and call
 * LoadDetails, which looks the order up by ID first, then by sales order detail, and otherwise by
 * number. Save inserts or updates the order. It can refuse to move an order onto a non-grading
 * line that still has pallets produced since its last batch, and it creates the packaging bill of
 * materials for new orders. ProcessAutoOrderAllocations runs the Production_BatchProcess steps in
 * a fixed order and then saves this order and its line. Methods that reach the database open their
 * own connection or adapter and rethrow failures with a method tag added to the message.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using DalviTra;
using DalviTra.Localistaion;

namespace DalviTra
{
    public class Production_Order : DalviTra_Portable.Production_Order
    {
        /// <summary>
        /// LoadDetails adds one here for each row it reads, so the count stays 0 when no stored
        /// order matched the key. Nothing resets it, so a second load on the same object adds to
        /// the earlier count.
        /// </summary>
        public int _RecordCount = 0;

        /// <summary>
        /// Loads by primary key. A set ID takes precedence in LoadDetails over every other key.
        /// </summary>
        public Production_Order(Guid UID)
            : base()
        {
            try
            {
                // Need to only load the data. We can just keep the id.
                this.ID = UID;
                this.LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Order.New(Guid)}");
            }
        }

        public Production_Order(Sales_Order_Detail SalesDetail) : base()
        {
            this.SalesOrderDetail = SalesDetail.ID;
            this.LoadDetails();
        }

        /// <summary>
        /// LoadDetails sends this number only when both ID and SalesOrderDetail are empty.
        /// </summary>
        public Production_Order(int Number_) 
            : base()
        {
            try
            {
                this.Number = Number_;
                this.LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Order.New(Guid)}");
            }
        }

        /// <summary>
        /// Blank order for creating a record. While ID stays empty, Save takes the insert path.
        /// </summary>
        public Production_Order() : base()
        {
        }

        /// <summary>
        /// Fills this object from rppsp_PRODUCTION_ORDER_Detail_Select using exactly one key
        /// parameter. Each row read overwrites the properties, so with several rows the last one
        /// wins and _RecordCount shows how many there were. With no rows, nothing is changed.
        /// </summary>
        protected void LoadDetails()
        {

            SqlCommand cmd = null;
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr = null;
            try
            {
                cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_Detail_Select", conn);
                // Key precedence: a set ID wins, then SalesOrderDetail, and Number is sent only
                // when both are empty. Example: after the int constructor sets Number to 1042 with
                // ID and SalesOrderDetail empty, only @Number = 1042 is sent.
                if (this.ID != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                }
                else if (this.SalesOrderDetail != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@SalesDetail", this.SalesOrderDetail);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Number", this.Number);
                }
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                conn.Open();
                dr = cmd.ExecuteReader();
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        // These columns are converted without a NULL test, so a NULL in any of
                        // them makes the conversion throw, and the exception is wrapped below.
                        ID = new Guid(dr["ID"].ToString());
                        Number = (Int32)dr["Number"];
                        Product = new Guid(dr["Product"].ToString());
                        Status = new Guid(dr["Status"].ToString());
                        RequiredQty = Convert.ToDecimal(dr["RequiredQty"]);
                        ProducedQty = Convert.ToDecimal(dr["ProducedQty"]);
                        RemainingQty = Convert.ToDecimal(dr["RemainingQty"]);
                        RequiredDate = Convert.ToDateTime(dr["RequiredDate"]);
                        CreatedBy = new Guid(dr["CreatedBy"].ToString());
                        CreatedDate = Convert.ToDateTime(dr["CreatedDate"]);
                        ModifiedBy = new Guid(dr["ModifiedBy"].ToString());
                        ModifiedDate = Convert.ToDateTime(dr["ModifiedDate"]);
                        BatchPending = Convert.ToBoolean(dr["BatchPending"]);
                        LastBatchDate = Convert.ToDateTime(dr["LastBatchDate"]);

                        // Optional columns are assigned only when not NULL. Otherwise the property
                        // keeps whatever value it already had and is not cleared.
                        if (dr["ProductionLine"] != DBNull.Value)
                        {
                            ProductionLine = new Guid(dr["ProductionLine"].ToString());
                        }
                        if (dr["Customer"] != DBNull.Value)
                        {
                            Customer = new Guid(dr["Customer"].ToString());
                        }
                        if (dr["SalesOrderDetail"] != DBNull.Value)
                        {
                            SalesOrderDetail = new Guid(dr["SalesOrderDetail"].ToString());
                        }
                        if (dr["Started"] != DBNull.Value)
                        {
                            this.Started = Convert.ToDateTime(dr["Started"]);
                        }
                        if (dr["Finished"] != DBNull.Value)
                        {
                            this.Finished = Convert.ToDateTime(dr["Finished"]);
                        }
                        if (dr["Variety"] != DBNull.Value)
                        {
                            this.Variety = new Guid(dr["Variety"].ToString());
                        }
                        if (dr["TrayType"] != DBNull.Value)
                        {
                            this.TrayType = new Guid(dr["TrayType"].ToString());
                        }
                        if (dr["PalletType"] != DBNull.Value)
                        {
                            this.PalletType = new Guid(dr["PalletType"].ToString());
                        }
                        if (dr["DepotDate"] != DBNull.Value)
                        {
                            // The depot dates go through text before conversion. Both ToString and
                            // Convert.ToDateTime use the current culture, so the value parses back
                            // the same way.
                            this.DepotDate = new DateTime?(Convert.ToDateTime(dr["DepotDate"].ToString()));
                        }
                        if (dr["MinimumDepotDate"] != DBNull.Value)
                        {
                            this.MinimumDepotDate = new DateTime?(Convert.ToDateTime(dr["MinimumDepotDate"].ToString()));
                        }
                        if (dr["MaximumDepotDate"] != DBNull.Value)
                        {
                            this.MaximumDepotDate = new DateTime?(Convert.ToDateTime(dr["MaximumDepotDate"].ToString()));
                        }

                        this._RecordCount++;
                    }
                }

            }
            catch (Exception ex)
            {
                // Only the message text is carried on, with the method tag on a new line.
                throw new Exception(ex.Message + Environment.NewLine + 
                                    "{Production_Order.LoadDetails");
            }
            finally
            {
                // The reader is not closed on its own. Closing its connection ends it.
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Creates the packaging bill of materials for this order in one procedure call. Only the
        /// order ID, product and user are passed, so the procedure decides which packaging rows are
        /// written. Save calls it only after an insert has assigned ID, and it opens a second
        /// connection of its own.
        /// </summary>
        public void SaveBOM(Guid CurrentUser)
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_PACKAGING_BOM_Insert", conn);
                cmd.Parameters.AddWithValue("@ProductionOrder", this.ID);
                cmd.Parameters.AddWithValue("@Product", this.Product);
                cmd.Parameters.AddWithValue("@LastModifiedBy", CurrentUser);

                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "Production_Order_Packaging_BOM.Save" , ex);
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
        /// Inserts when ID is empty and updates otherwise, then stores the ID the procedure
        /// returns. Status, the batch fields, Started, Finished and ProducedQty are sent only on
        /// update. Product, quantity, dates, user and the optional keys are added after the branch,
        /// for both paths.
        /// </summary>
        public void Save(Guid CurrentUser)
        {
            SqlCommand cmd = null;
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (this.ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_Detail_Insert", conn);

                    // The setting text is compared to TRUE without regard to case. Any other text
                    // leaves the line check off.
                    bool Prevent = Settings.Setting("PreventProductionAllocationIfBatchIncomplete", false).ToUpper() == "TRUE";

                    // For a new order the check runs whenever a line is assigned. The exception is
                    // thrown inside the try, so the caller sees this message with the Save tag
                    // appended, and nothing is inserted.
                    if (Prevent && this.ProductionLine != Guid.Empty)
                    {
                        Production_Line pLine = new Production_Line(this.ProductionLine);

                        // Grading lines are exempt from the outstanding-batch check.
                        if (pLine.Grading == false)
                        {
                            DataTable dt = Production_BatchProcess.GetProductedPalletsSinceLastBatch(pLine);

                            if (dt != null && dt.Rows.Count > 0)
                            {
                                throw new Exception(Strings.ProductionOrderLineHasOutstandingBatchProcesses);
                            }
                        }
                    }
                }
                else
                {
                    
                    bool Prevent = Settings.Setting("PreventProductionAllocationIfBatchIncomplete", false).ToUpper() == "TRUE";

                    if (Prevent && this.ProductionLine != Guid.Empty)
                    {
                        // On update the stored record is reloaded, which costs one extra query.
                        // The check therefore applies only when the line changes. Re-saving an
                        // order that stays on a line with outstanding pallets is allowed.
                        Production_Order previous = new Production_Order(this.ID);

                        if (previous.ProductionLine != this.ProductionLine)
                        {
                            Production_Line pLine = new Production_Line(this.ProductionLine);

                            if (pLine.Grading == false)
                            {
                                DataTable dt = Production_BatchProcess.GetProductedPalletsSinceLastBatch(pLine);

                                if (dt != null && dt.Rows.Count > 0)
                                {
                                    throw new Exception(Strings.ProductionOrderLineHasOutstandingBatchProcesses);
                                }
                            }
                        }
                    }
                    
                    cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_Detail_Update", conn);
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                    cmd.Parameters.AddWithValue("@Status", this.Status);
                    cmd.Parameters.AddWithValue("@BatchPending", this.BatchPending);
                    cmd.Parameters.AddWithValue("@LastBatchDate", this.LastBatchDate);
                    // DateTime.MinValue stands for not set and is sent as NULL. The same rule
                    // applies to Finished below.
                    if (this.Started == DateTime.MinValue)
                    {
                        cmd.Parameters.AddWithValue("@Started", DBNull.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("@Started", this.Started);
                    }
                    if (this.Finished == DateTime.MinValue)
                    {
                        cmd.Parameters.AddWithValue("@Finished", DBNull.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("@Finished", this.Finished);
                    }
                    cmd.Parameters.AddWithValue("@ProducedQty",this.ProducedQty);
                }

                // Parameters are bound by name for a stored procedure, so adding these after the
                // path-specific ones does not matter.
                cmd.Parameters.AddWithValue("@Product", this.Product);
                cmd.Parameters.AddWithValue("@RequiredQty", this.RequiredQty);
                cmd.Parameters.AddWithValue("@RequiredDate", this.RequiredDate);
                cmd.Parameters.AddWithValue("@ModifiedBy", CurrentUser);
                // Optional values are left off entirely when empty. The procedures must therefore
                // give these parameters defaults.
                if (this.ProductionLine != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ProductionLine", this.ProductionLine);
                }
                if (this.Customer != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Customer", this.Customer);
                }
                if (this.SalesOrderDetail != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@SalesOrderDetail", this.SalesOrderDetail);
                }
                if (this.Variety != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Variety", this.Variety);
                }
                if (this.TrayType != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@TrayType", this.TrayType);
                }
                if (this.PalletType != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@PalletType", this.PalletType);
                }
                if (this.DepotDate.HasValue)
                {
                    cmd.Parameters.AddWithValue("@DepotDate", this.DepotDate.Value);
                }
                if (this.MinimumDepotDate.HasValue)
                {
                    cmd.Parameters.AddWithValue("@MinimumDepotDate", this.MinimumDepotDate.Value);
                }
                if (this.MaximumDepotDate.HasValue)
                {
                    cmd.Parameters.AddWithValue("@MaximumDepotDate", this.MaximumDepotDate.Value);
                }


                // The connection opens only after every check has passed and every parameter is
                // ready. A blocked save therefore reaches the database only through the lookups
                // above.
                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // IsNew must be read before ID is overwritten by the returned key. Read
                // afterwards, ID is never empty and an insert could not be told from an update.
                bool IsNew = this.ID == Guid.Empty;
                // Both procedures must return the order ID as the first value. It is parsed from
                // its text form, and if no row comes back ExecuteScalar gives null and this line
                // throws.
                this.ID = new Guid(cmd.ExecuteScalar().ToString());

                if (IsNew)
                {
                    // The BOM is written on its own connection after the order row exists. If it
                    // fails, the order is already stored and ID is already set.
                    this.SaveBOM(CurrentUser);
                }
            }
            catch (SqlException SQLex)
            {
                // These two error numbers are turned into a duplicate-order message. Any other SQL
                // error keeps its own message plus the tag.
                if (SQLex.Number == 2627 || SQLex.Number == 2601)
                {
                    throw new Exception("This production order already exists.", SQLex);
                }

                throw new Exception(SQLex.Message + Environment.NewLine +
                                    "{Production_Order.Save}", SQLex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "{Production_Order.Save}" , ex);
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
        /// Fills a table of orders between DateFrom and DateTo. Empty Status and ProductionLines
        /// strings, and an empty SalesOrderDetail (the default), are sent as NULL. ProductionLines
        /// is passed as a single string, however many lines it names.
        /// </summary>
        public static DataTable List(String Status, DateTime DateFrom, DateTime DateTo, String ProductionLines = "",Guid SalesOrderDetail = new Guid())
        {
            SqlDataAdapter da = null;
            DataTable dt = new DataTable("tblOrders");
            try
            {
                da = new SqlDataAdapter("rppsp_PRODUCTION_ORDER_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@CustomerEncryptionKey", Encryption.Key_Customers);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                // Only String.Empty becomes NULL. Any other value, whitespace included, is sent as
                // given.
                if (Status == String.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", Status);
                }
                if (ProductionLines == String.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@ProductionLine", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLines);
                }
                if (SalesOrderDetail == Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@SalesOrderDetail", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@SalesOrderDetail", SalesOrderDetail);
                }
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Fill opens and closes its own connection from the connection string, so no
                // finally block is needed here.
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Order.List}");
            }
            return dt;
        }

        /// <summary>
        /// Uses only this order's ID as the key, so ID must be set before calling.
        /// </summary>
        public DataTable PalletsMissedCheckWeigher()
        {
            DataTable dt = new DataTable("tblPallets");
            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCTION_ORDER_Checkweigher_Pallets_Missing_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@Order", this.ID);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Order.PalletsMissedCheckWeigher}");
            }
            return dt;
        }

        /// <summary>
        /// Deletes by ID. Error 547 becomes a message saying the order has already been used. Other
        /// SQL errors keep their message plus the tag.
        /// </summary>
        public void Delete()
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_Detail_Delete", conn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (SqlException SQLex)
            {
                if (SQLex.Number == 547)
                {
                    throw new Exception("This production order has already been used. Unable to delete.",SQLex);
                }

                throw new Exception(SQLex.Message + Environment.NewLine +
                                    "{Production_Order.Delete}" , SQLex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "{Production_Order.Delete}", ex);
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
        /// Marks the run started in the database for the given user. Only the stored record
        /// changes: Started on this object keeps its loaded value until the order is loaded again.
        /// </summary>
        public void Run_Start(Guid CurrentUser)
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_Start_Update", conn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                cmd.Parameters.AddWithValue("@User", CurrentUser);
                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "{Production_Order.Run_Start}");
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
        /// Counterpart of Run_Start. Finished on this object is likewise left as loaded.
        /// </summary>
        public void Run_Stop(Guid CurrentUser)
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_Stop_Update", conn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                cmd.Parameters.AddWithValue("@User", CurrentUser);
                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "{Production_Order.Run_Stop}");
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
        /// Adds Qty to the stored produced quantity through the procedure, then mirrors the change
        /// on this object.
        /// </summary>
        public void Run_ProduceQty(Guid CurrentUser,
                                   Decimal Qty)
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_ProduceQty_Update", conn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                cmd.Parameters.AddWithValue("@Qty", Qty);
                cmd.Parameters.AddWithValue("@User", CurrentUser);
                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();

                // Runs only after ExecuteNonQuery returns, so a failed call leaves the local total
                // unchanged. Example: ProducedQty 400 and Qty 25 give 425, and a negative Qty
                // lowers it the same way. RemainingQty is not recalculated here.
                this.ProducedQty = this.ProducedQty + Qty;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "{Production_Order.Run_ProduceQty}");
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
        /// Writes a history row for this order with the given task text. AmountPacked is always 0
        /// from this method, and CurrentUser must not be null because its ID is read.
        /// </summary>
        public void Log(User CurrentUser, String Task)
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_History_Insert", conn);
                cmd.Parameters.AddWithValue("@Order", ID);
                cmd.Parameters.AddWithValue("@Task", Task);
                cmd.Parameters.AddWithValue("@AmountPacked", 0);
                cmd.Parameters.AddWithValue("@InsertedBy", CurrentUser.ID);
                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "{Production_Order.Log}");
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
        /// Runs one batch allocation for this order's line and reports the outcome through the
        /// return value. It returns the empty pallet table when nothing was produced since the last
        /// batch, or a non-null table from MissingRawMaterial when material is short. It returns
        /// null once the allocations are written. The steps must stay in this order because each
        /// one passes RawCalculations to the next.
        /// </summary>
        public DataTable ProcessAutoOrderAllocations(User CurrentUser)
        {
            try
            {
                DataTable ProducedPallets = new DataTable();
                DataTable RawCalculations = new DataTable();
                // Used to move any child pallets to a new parent where being created for weighing.
                List<Guid> MovingParents = new List<Guid>();

                // The line is loaded once and shared by the allocation, the finished-type test and
                // the final line save, so the LastBatchDate set on it below is the one that gets
                // saved.
                Production_Line proLine = new Production_Line(ProductionLine);

                // 1. Determine pallets after last batch process
                ProducedPallets = Production_BatchProcess.GetProductedPalletsSinceLastBatch(this);

                // Early exit: the empty table is returned as it is, and no dates, flags or saves
                // are touched.
                if (ProducedPallets.Rows.Count == 0)
                {
                    return ProducedPallets;
                }


                // 2. Determine the raw material required
                RawCalculations = Production_BatchProcess.RequiredRawMaterial(ProducedPallets);


                // 3. Determine the raw material available
                RawCalculations = Production_BatchProcess.RawMaterialAvailable(RawCalculations,
                                                                                this);

                //4 . If any material is missing return the results
                if (ProducedPallets.Rows.Count > 0)
                {
                    bool FinishedTypeSet = proLine.WeighingMachine_FinishedType != Guid.Empty;

                    DataTable missingRaw = Production_BatchProcess.MissingRawMaterial(RawCalculations, FinishedTypeSet);

                    // A non-null result stops the run before anything is written, leaving
                    // BatchPending and LastBatchDate unchanged.
                    if (missingRaw != null)
                    {
                        return missingRaw;
                    }
                }


                // 5. Allocate the material
                RawCalculations = Production_BatchProcess.AllocateRawMaterial(RawCalculations,
                                                                                ProducedPallets,
                                                                                proLine,
                                                                                this);


                //6. Perform rounding
                RawCalculations = Production_BatchProcess.PerformAllocatedPalletsRounding(RawCalculations);
                Production_BatchProcess.PerformAllocatedMultipackPalletsRounding(RawCalculations);

                // 8. Write the material required rows
                Production_BatchProcess.WriteAllocations(CurrentUser,
                                                         RawCalculations,
                                                        MovingParents,
                                                        proLine,
                                                        this);

                // Update the last batch date
                this.LastBatchDate = DateTime.Now;
                // The flags are set before Save so that the update path sends the new BatchPending
                // and LastBatchDate. The order and line stamps come from two separate DateTime.Now
                // calls, so they can differ by a few ticks.
                this.BatchPending = false;
                proLine.LastBatchDate = DateTime.Now;

                // In TestMode, WriteAllocations and the child-pallet step still run, but neither
                // the order nor the line is saved.
                if (!Production_BatchProcess.TestMode)
                {
                    // 9. Update the production order
                    this.Save(CurrentUser.ID);
                }

                if (!Production_BatchProcess.TestMode)
                {
                    // 9. Update start and end dates on line to accociated batch runs
                    proLine.Save();
                }

                // Writes child pallets to new produced pallets. Used to move any child pallets from grading to checkweigh process.
                Production_BatchProcess.WriteAllocations_ChildPallets(RawCalculations, MovingParents);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "{Production_Order.ProcessAutoOrderAllocations}",ex);
            }

            // Null signals success to the caller. The other outcomes return a table earlier.
            return null;
        }

        /// <summary>
        /// Returns Raw Material used
        /// </summary>
        public DataTable RawMaterial(String Mode, 
                                     Guid Product, 
                                     Guid ProductGroup,
                                     bool Allocated = false)
        {
            SqlDataAdapter da = null;
            DataTable dt = new DataTable("tblOrders");
            try
            {
                // Mode is matched by substring without regard to case. Containing PALLET selects
                // the per-pallet procedure, otherwise the grouped one is used. RAW sends Product
                // as @RawMaterial instead of @Product, and PREALLOCATION adds @PreAllocatedMode.
                // Example: Mode "RawPallet" uses the pallet procedure with @RawMaterial. A null
                // Mode throws, and the exception is wrapped below.
                if (Mode.ToUpper().Contains("PALLET"))
                {
                    da = new SqlDataAdapter("rppsp_PRODUCTION_ORDER_Material_Pallet_Select", Database_Connection.ConnectionString);
                }
                else
                {
                    da = new SqlDataAdapter("rppsp_PRODUCTION_ORDER_Material_Grouped_Select", Database_Connection.ConnectionString);
                }

                da.SelectCommand.Parameters.AddWithValue("@Order", this.ID);
                if (ProductGroup != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }
                if (Product != Guid.Empty && !Mode.ToUpper().Contains("RAW"))
                {
                    da.SelectCommand.Parameters.AddWithValue("@Product", Product);
                }
                if (Product != Guid.Empty && Mode.ToUpper().Contains("RAW"))
                {
                    da.SelectCommand.Parameters.AddWithValue("@RawMaterial", Product);
                }
                if (Mode.ToUpper().Contains("PREALLOCATION"))
                {
                    da.SelectCommand.Parameters.AddWithValue("@PreAllocatedMode", true);
                }
                
                // @PreAllocated is always sent, false by default, whatever the mode.
                da.SelectCommand.Parameters.AddWithValue("@PreAllocated", Allocated);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Order.RawMaterial}");
            }
            return dt;
        }

        /// <summary>
        /// Validates a product's bill of materials and returns an exception instead of throwing it,
        /// so null means the product passed. All three failures use the same Incorrect_BOM message,
        /// with the product name as the inner exception's message.
        /// </summary>
        public static Exception CheckProductForProductionOrderErrors(Product Product)
        {
            Exception ex = null;

            try
            {
                // test for no BOM

                DataTable dt = Bill_Of_Material.List(Product.ID);

                // No BOM rows at all.
                if (dt.Rows.Count == 0)
                {
                    ex = new Exception(String.Format(Strings.Incorrect_BOM, Product.Name),
                                        new Exception(Product.Name));
                }

                else if (dt.Select("[Is Packaging] = 0").Count() == 0) // test for packaging being the rawmaterial
                {
                    // Reached when no row has [Is Packaging] = 0, that is, when every BOM line is
                    // packaging.
                    ex = new Exception(String.Format(Strings.Incorrect_BOM, Product.Name),
                                        new Exception(Product.Name));
                }
                else if (Product.BOMPercentage && Convert.ToInt32(dt.Compute("SUM([Produce %])", String.Empty)) < 100)
                {
                    // Applies only to percentage-based products. The [Produce %] sum goes through
                    // Convert.ToInt32, which rounds before the test. Example: 60 + 39.6 = 99.6
                    // rounds to 100 and passes, while 60 + 30 = 90 fails.
                    ex = new Exception(String.Format(Strings.Incorrect_BOM, Product.Name),
                                        new Exception(Product.Name) );
                }
            }
            catch (Exception Syex)
            {
                // Errors from loading the BOM are rethrown rather than returned.
                throw Syex;
            }

            return ex;
        }
    }
}
