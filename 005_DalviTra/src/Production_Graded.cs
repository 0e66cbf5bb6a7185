/*
 * Loads, saves and reports on grading headers, where raw product from a consignment line under a
 * production order is graded into produced pallets. The constructors call LoadDetails, which finds
 * a header by its ID, its production order, or both. Save inserts while ID is empty and reads back
 * the new ID and Number; otherwise it updates. Produced_List and RawPallets fetch child rows keyed
 * by ID, so the header must be loaded or saved before they are called. UpdateWaste spreads
 * StartingQuantity across the produced pallets as raw material allocations, zeroes the raw pallets
 * and can record the yield on the product.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Production_Graded : DalviTra_Portable.Production_Graded
    {
        #region "Extra Methods"

        /// <summary>
        /// Only LoadDetails fills these, from Total_Quantity and Graded_Quantity; Save sends
        /// StartingQuantity on both paths and GradedQuantity on update.
        /// </summary>
        public decimal StartingQuantity, GradedQuantity;

        /// <summary>
        /// Quantity started but not yet graded, for example 100 started and 80 graded gives 20. It
        /// goes negative when more is graded than started, and UpdateWaste spreads it over the
        /// produced pallets.
        /// </summary>
        public decimal RemainingQuantity
        {
            get { return StartingQuantity - GradedQuantity; }
        }

        #endregion "Extra Methods"

        #region "Constructors"
        /// <summary>
        /// Nothing is loaded; while ID stays Guid.Empty, Save takes the insert path.
        /// </summary>
        public Production_Graded()
        { }

        public Production_Graded(Guid gradingID)
        {
            try
            {
                ID = gradingID;

                LoadDetails();
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded.New";

                // The localised format combines the inner message with the function name, and the
                // original exception is kept as InnerException.
                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        public Production_Graded(Production_Order Order)
        {
            try
            {
                Production_Order = Order.ID;

                LoadDetails();
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded.New";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        #endregion Constructors

        #region "Methods"

        #region "Load"

        /// <summary>
        /// Filters by whichever of ID and Production_Order are set; if several rows come back, the
        /// last one read wins. The connection, and with it the reader, is closed before returning.
        /// </summary>
        public void LoadDetails()
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand comm = new SqlCommand("rppsp_PRODUCTION_Graded_Header_Select", conn);
                comm.CommandTimeout = Database_Connection.GlobalTimeout;
                comm.CommandType = CommandType.StoredProcedure;

                // Each key is sent only when set, so the procedure filters by ID, by order, or
                // both; with neither set it is called with no parameters.
                if (ID != Guid.Empty)
                {
                    comm.Parameters.AddWithValue("@ID", ID);
                }
                if (Production_Order != Guid.Empty)
                {
                    comm.Parameters.AddWithValue("@Production_Order", Production_Order);
                }

                conn.Open();

                // Every row read overwrites the fields, so the last row decides; with no rows
                // nothing changes.
                SqlDataReader oReader = comm.ExecuteReader();
                while (oReader.Read())
                {
                    // Guids are parsed from the column's text, so a NULL in any Guid column throws
                    // a FormatException instead of giving Guid.Empty.
                    ID = new System.Guid(oReader["ID"].ToString());
                    Production_Order = new System.Guid(oReader["Production_Order"].ToString());
                    Number = (int)oReader["Number"];

                    Consignment = new System.Guid(oReader["Consignment"].ToString());

                    ConsignmentLine = new Guid(oReader["Consignment_Line"].ToString());

                    StartedBy = new Guid(oReader["Started_By"].ToString());
                    StartedDate = (DateTime)oReader["Started_Date"];

                    Completed = (bool)oReader["Completed"];
                    // End_Yield is optional; a NULL keeps whatever value the property held before
                    // the load.
                    if (oReader["End_Yield"] != DBNull.Value)
                    {
                        End_Yield = (decimal)oReader["End_Yield"];
                    }
                    StartingQuantity = (decimal)oReader["Total_Quantity"];
                    GradedQuantity = (decimal)oReader["Graded_Quantity"];
                }
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded.LoadDetails";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        public DataTable Produced_List()
        {
            try
            {
                // The adapter opens and closes its own connection around Fill; an unsaved header
                // queries with @Header = Guid.Empty.
                SqlDataAdapter oAdapter = new SqlDataAdapter("rppsp_Production_Graded_Produced_Products_List", Database_Connection.ConnectionString);
                oAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                oAdapter.SelectCommand.Parameters.AddWithValue("@Header", ID);

                DataTable dtList = new DataTable();
                oAdapter.Fill(dtList);

                return dtList;
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded.Produced_List";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        #endregion "Load"

        #region "Save"

        public void Save(User currentUser)
        {
            SqlConnection oConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand oCommand;
                // Insert sends consignment, line, starter and order; update sends only ID,
                // Completed and GradedQuantity, so other fields changed in memory are not written
                // on update.
                if (ID == Guid.Empty)
                {
                    oCommand = new SqlCommand("rppsp_PRODUCTION_Graded_Header_Insert", oConnection);
                    oCommand.Parameters.AddWithValue("@Consignment", Consignment);
                    oCommand.Parameters.AddWithValue("@ConsignmentLine", ConsignmentLine);
                    oCommand.Parameters.AddWithValue("@StartedBy", currentUser.ID);
                    oCommand.Parameters.AddWithValue("@Production_Order", Production_Order);
                }
                else
                {
                    oCommand = new SqlCommand("rppsp_PRODUCTION_Graded_Header_Update", oConnection);
                    oCommand.Parameters.AddWithValue("@ID", ID);
                    oCommand.Parameters.AddWithValue("@Completed", Completed);
                    oCommand.Parameters.AddWithValue("@Graded_Quantity", GradedQuantity);
                }
                // Sent on both paths, so StartingQuantity must be set before an insert.
                oCommand.Parameters.AddWithValue("@Total_Quantity", StartingQuantity);
                oCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oCommand.CommandType = CommandType.StoredProcedure;

                oConnection.Open();

                if (ID == Guid.Empty)
                {
                    // The insert procedure returns the new row; copying its ID back makes the next
                    // Save take the update path, and Number must come back as whole-number text.
                    SqlDataReader oReader = oCommand.ExecuteReader();
                    while (oReader.Read())
                    {
                        ID = new System.Guid(oReader["ID"].ToString());
                        Number = Int32.Parse(oReader["Number"].ToString());
                    }
                }
                else
                {
                    oCommand.ExecuteNonQuery();
                }
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded.Save";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
            finally
            {
                if (oConnection.State == ConnectionState.Open)
                {
                    oConnection.Close();
                }
            }
        }

        #endregion "Save"

        #region "List"

        public DataTable RawPallets()
        {
            try
            {
                SqlDataAdapter oAdapter = new SqlDataAdapter("rppsp_PRODUCTION_Graded_Raw_Pallet_List", Database_Connection.ConnectionString);
                oAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                oAdapter.SelectCommand.Parameters.AddWithValue("@Header", ID);

                DataTable dtList = new DataTable();
                oAdapter.Fill(dtList);

                return dtList;
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded.RawPallets";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        /// <summary>
        /// Writes one raw material allocation per produced row, sized so the allocations add up to
        /// StartingQuantity, then empties the raw pallets and may set the product's yield. It needs
        /// ID, ConsignmentLine, Production_Order and both quantities loaded. A zero
        /// StartingQuantity or GradedQuantity throws DivideByZeroException, which is wrapped below.
        /// With no produced rows nothing changes. The saves are separate calls, so an exception
        /// partway leaves earlier allocations saved.
        /// </summary>
        public void UpdateWaste(User CurrentUser)
        {
            // While false, allocations, logs and the product are saved; when true those saves are
            // skipped, but raw pallets are still zeroed and saved.
            bool testRun = false;
            decimal CheckTotal = 0;
            try
            {
                Product Product = new Product(new Consignment_Detail(ConsignmentLine).ProductID);

                // The detail list (Summary false) is used because each row must carry Raw_Pallet,
                // Produced_Pallet, Raw_Quantity and Produced_Quantity.
                DataTable ProducedPallets = Production_Graded_Produced.List(ID, false);

                if (ProducedPallets.Rows.Count > 0)
                {
                    // Header waste and good yield as percentages of StartingQuantity: 100 started
                    // and 80 graded gives 20 and 80.
                    decimal decWastage = RemainingQuantity / StartingQuantity * 100;
                    decimal decGood_Amount = 100 - decWastage;

                    // Find the row with the largest raw quantity
                    DataRow rowMax = ProducedPallets.Select("[Raw_Quantity] = MAX([Raw_Quantity])", "[Produced_Quantity] ASC")[0];

                    // The allocation for the largest raw row (ties go to the smallest
                    // Produced_Quantity) is held back and saved after the loop, once the rounding
                    // remainder is added.
                    Production_Raw_Material_Allocation newMax = null;

                    //All calcs
                    foreach (DataRow dtrow in ProducedPallets.Rows)
                    {
                        Pallet oPall = new Pallet(new Guid(dtrow["Produced_Pallet"].ToString()));
                        Production_Raw_Material_Allocation oAllocate = new Production_Raw_Material_Allocation();
                        Pallet_Source oRawSource = new Pallet_Source(oPall);
                        Pallet oRawPall = new Pallet(new Guid(dtrow["Raw_Pallet"].ToString()));
                        // Each row takes a share of the remainder equal to its share of
                        // GradedQuantity: with 100 started, 80 graded and a row of 40 raw, 40/80
                        // is 50%, 50% of 20 is 10, so the amount is 40 + 10 = 50, rounded to 2
                        // places.
                        decimal decStarting_Amount = (decimal)dtrow["Raw_Quantity"];
                        decimal decStarting_Percentage = decStarting_Amount / GradedQuantity * 100;
                        decimal decPalletWastage = RemainingQuantity * (decStarting_Percentage / 100);
                        decimal decWasted_Amount = decStarting_Amount + decPalletWastage;
                        decimal decGood_Amount_dc = Math.Round(decWasted_Amount, 2);

                        // If the Raw_Quantity values add up to GradedQuantity, this total differs
                        // from StartingQuantity only by rounding.
                        CheckTotal += decGood_Amount_dc;
                        // The row's waste uses the header percentage: 50 at 20% gives 10.
                        decimal decIndWaste = decGood_Amount_dc * decWastage / 100;

                        //allocation

                        oAllocate.Amount = decGood_Amount_dc;
                        oAllocate.Batch = oRawSource.ProductionBatch;
                        oAllocate.BOMUnits = Product.UnitsInTray;
                        oAllocate.Checkweigher_Units = Product.UnitsInTray;
                        oAllocate.Checkweigher_Wastage = decIndWaste;
                        oAllocate.FinishedPallet = oPall.ID;
                        oAllocate.Order = Production_Order;
                        oAllocate.ProducedQty = (decimal)dtrow["Produced_Quantity"];
                        oAllocate.RawPallet = oRawPall.ID;
                        oAllocate.Wastage = decIndWaste;

                        // Select returns the table's own DataRow objects, so reference equality
                        // finds the held-back row.
                        if (rowMax == dtrow)
                        {
                            if (newMax == null)
                            {
                                newMax = oAllocate;
                            }
                        }
                        else {
                            if (!testRun)
                            {
                                oAllocate.Save(CurrentUser);
                                oRawPall.Log(CurrentUser, string.Format(Localistaion.Strings.Log_Use_In_Production, decGood_Amount_dc, oPall.Number), DalviTra_Portable.Localistaion.Strings.Graded, "");
                            }
                        }

                        // Every raw pallet in the rows is emptied, the held-back row's included;
                        // the save is skipped when the quantity is already zero.
                        if (oRawPall.CurrentQuantity != 0)
                        {
                            oRawPall.CurrentQuantity = 0;
                            oRawPall.Save(CurrentUser, false);
                        }
                    }
                    // The remainder makes the total exact: if the rounded amounts add to 99.99
                    // against 100 started, the held-back allocation gets 0.01 more.
                    newMax.Amount += (StartingQuantity - CheckTotal);
                    if (!testRun)
                    {
                        newMax.Save(CurrentUser);
                        // The pallets are loaded again by ID so the log shows the final amount,
                        // remainder included, against the finished pallet's number.
                        Pallet pal = new Pallet(newMax.RawPallet);
                        Pallet pal2 = new Pallet(newMax.FinishedPallet);
                        pal.Log(CurrentUser, string.Format(Localistaion.Strings.Log_Use_In_Production, newMax.Amount, pal2.Number), DalviTra_Portable.Localistaion.Strings.Graded, "");
                    }

                    // Only a yield of 80% or more is stored; a lower yield leaves
                    // Grading_Last_Yield as it was.
                    if (decGood_Amount >= 80)
                    {
                        Product.Grading_Last_Yield = decGood_Amount;
                        if (!testRun)
                        {
                            Product.Save(CurrentUser);
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded.UpdateWaste";

                throw new Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        /// <summary>
        /// Only the date part is sent. Supplier is left out only when it equals Guid.Empty; the
        /// default null is not equal to it, so the parameter is then added with a null value.
        /// </summary>
        public static DataTable Report_Grading_Header(DateTime Grading_Date, Guid? Supplier = null)
        {
            DataTable dt = new DataTable("Grading");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_GRADING_HEADER_List", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.SelectCommand.Parameters.AddWithValue("@GradingDate", Grading_Date.Date);
                if (Supplier != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier);
                }

                da.Fill(dt);
            }
            catch (System.Exception exc)
            {
                // These report methods append the method name to the message and attach no inner
                // exception.
                throw new System.Exception(exc.Message + Environment.NewLine + "DalviTra.Production_Graded.Report_Grading_Header");
            }

            return dt;
        }

        public static DataTable Report_Grading_RAW_Detail(Guid Cons_Header)
        {
            DataTable dt = new DataTable("GradingRaw");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_GRADING_RAW_DETAIL_List", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.SelectCommand.Parameters.AddWithValue("@Consignment_Header", Cons_Header);

                da.Fill(dt);
            }
            catch (System.Exception exc)
            {
                throw new System.Exception(exc.Message + Environment.NewLine + "DalviTra.Production_Graded.Report_Grading_RAW_Detail");
            }

            return dt;
        }

        /// <summary>
        /// Same shape as Report_Grading_RAW_Detail, but reads the produced detail into a table
        /// named GradingProduced.
        /// </summary>
        public static DataTable Report_Grading_PRODUCED_Detail(Guid Cons_Header)
        {
            DataTable dt = new DataTable("GradingProduced");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_GRADING_PRODUCED_DETAIL_List", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.SelectCommand.Parameters.AddWithValue("@Consignment_Header", Cons_Header);

                da.Fill(dt);
            }
            catch (System.Exception exc)
            {
                throw new System.Exception(exc.Message + Environment.NewLine + "DalviTra.Production_Graded.Report_Grading_PRODUCED_Detail");
            }

            return dt;
        }
        #endregion "List"

        #endregion "Methods"
    }
}
