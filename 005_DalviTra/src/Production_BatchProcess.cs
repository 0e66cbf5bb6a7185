/*
 * Loads the finished pallets produced on a line or order, works out which raw materials and how
 * much of each they consumed, allocates raw pallets to those finished pallets, rounds the
 * allocations to whole raw units, and writes allocations, raw pallet stock changes and supplier
 * sources to the database. Each step takes the DataTable made by an earlier one and mostly changes
 * it in place. The finished-pallet table gets a MasterOriginalQty column that RequiredRawMaterial
 * fills and AllocateRawMaterial reads back, so both must work on the same table, in that order.
 * The static TestMode flag is shared by the write methods and turns off their saves. Every public
 * method wraps any exception with its own method name added.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Linq;

namespace DalviTra {
    public class Production_BatchProcess {

        #region TestMode
        /// <summary>
        /// When true, WriteAllocations still does all its calculations but skips every batch,
        /// allocation, pallet, log and pallet-source save. WriteAllocations_ChildPallets returns
        /// right after building its ID table.
        /// </summary>
        public static bool TestMode;
        #endregion

        #region Productions

        /// <summary>
        /// Finished Pallets allocable - quantity of raw materials required
        /// </summary>
        /// <param name="Line"></param>
        /// <returns></returns>
        public static DataTable GetProductedPalletsSinceLastBatch(Production_Line Line)
        {
            // Passes a null order, so the stored procedure gets only the @Line parameter.
            return GetProductedPalletsSinceLastBatch(Line, null);
        }

        /// <summary>
        /// Finished Pallets allocable - quantity of raw materials required
        /// </summary>
        /// <param name="Order"></param>
        /// <returns></returns>
        public static DataTable GetProductedPalletsSinceLastBatch(Production_Order Order)
        {
            // Passes a null line, so the stored procedure gets only the @Order parameter.
            return GetProductedPalletsSinceLastBatch(null, Order);
        }

        /// <summary>
        /// Finished Pallets allocable - quantity of raw materials required
        /// </summary>
        /// <param name="Line"></param>
        /// <param name="Order"></param>
        /// <returns></returns>
        protected static DataTable GetProductedPalletsSinceLastBatch(Production_Line Line, Production_Order Order)
        {
            // A parameter is added only when its argument is not null, so with both null the
            // procedure runs with no parameters.
            DataTable dtBatch = new DataTable();
            try {
                // The adapter is built from the connection string, so Fill opens and closes its
                // own connection.
                SqlDataAdapter AdPallets = new SqlDataAdapter("rppsp_PRODUCTION_PALLET_ALLOCATION_BATCH_FINISHED_Select", Database_Connection.ConnectionString);
                if (Line != null)
                    AdPallets.SelectCommand.Parameters.AddWithValue("@Line", Line.ID);
                if (Order != null)
                    AdPallets.SelectCommand.Parameters.AddWithValue("@Order", Order.ID);
                AdPallets.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                AdPallets.SelectCommand.CommandType = CommandType.StoredProcedure;
                AdPallets.Fill(dtBatch);

                // Added empty after the fill. RequiredRawMaterial copies each row's
                // OriginalQuanity into it. AllocateRawMaterial later resets OriginalQuanity from
                // it, because allocation counts OriginalQuanity down to zero.
                dtBatch.Columns.Add("MasterOriginalQty", typeof(decimal));
            }
            catch (Exception ex) {
                // Keeps the original exception as the inner exception and adds the method name on
                // a new line of the message.
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine ,"{DalviTra.Production_BatchProcess.GetProductedPalletsSinceLastBatch}"), ex);
            }
            return dtBatch;
        }

        /// <summary>
        /// Raw materials to be allocated
        /// </summary>
        /// <param name="dtFinishedPallets"></param>
        /// <returns></returns>
        public static DataTable RequiredRawMaterial(DataTable dtFinishedPallets)
        {
            // Holds one row per distinct raw product and group pair, summed over all finished
            // pallets and their bill of material lines.
            DataTable dtRawMats = new DataTable();
            try {
                // Finished Pallets allocable - quantity of raw materials required
                dtRawMats.Columns.Add("Product", typeof(Guid)); // Raw Product ID
                dtRawMats.Columns.Add("Group", typeof(Guid)); // Raw Product Group
                dtRawMats.Columns.Add("Required", typeof(decimal)); // Quantity required
                dtRawMats.Columns.Add("Available", typeof(decimal)); // Units Available
                dtRawMats.Columns.Add("FinishedPalletCount", typeof(decimal)); // Number of finished pallets
                // This expression column is worked out live, so it changes when
                // RawMaterialAvailable fills Available later. Example: Required 80 and Available
                // 100 give Yield 80. It is 0 when either value is 0.
                dtRawMats.Columns.Add("Yield", typeof(decimal), "IIF([Required] = 0 OR [Available] = 0, 0, ([Required]/[Available])*100)"); // Yield Percentage
                // With Yield 80 this gives Wastage 20. When Yield is 0, Wastage is 100.
                dtRawMats.Columns.Add("Wastage", typeof(decimal), "100-[Yield]"); // Wastage Percentage
                dtRawMats.Columns.Add("RAWUnitCount", typeof(decimal)); // Raw unit weight
                dtRawMats.Columns.Add("BOM Percentage", typeof(bool));
                dtRawMats.Columns.Add("PackedoutWeight", typeof(decimal));

                // Also changes the input table: it sets MasterOriginalQty and Group on every
                // finished pallet row.
                foreach (DataRow dr in dtFinishedPallets.Rows) {
                    dr["MasterOriginalQty"] = dr["OriginalQuanity"];
                    // Gets the bill of material for the finished pallet's product. Each line of it
                    // adds to the required quantity of one raw material.
                    DataTable dtBom = Bill_Of_Material.List(new Guid(dr["Product"].ToString()));
                    foreach (DataRow drBill in dtBom.Rows) {
                        Guid Material = new Guid();
                        Guid Group = new Guid();
                        // A null Material or GroupID becomes Guid.Empty. A group-only BOM line is
                        // then keyed under the empty product Guid, so all group-only lines of one
                        // group share a row.
                        if (drBill["Material"] == DBNull.Value)
                            Material = Guid.Empty;
                        else
                            Material = new Guid(drBill["Material"].ToString());
                        if (drBill["GroupID"] == DBNull.Value)
                            Group = Guid.Empty;
                        else
                            Group = new Guid(drBill["GroupID"].ToString());

                        // The finished pallet table needs a Group column. Each BOM line overwrites
                        // it, so it ends up holding the last line's group.
                        dr["Group"] = drBill["GroupID"];
                        // Both Guids are put into the filter as strings. They form the key used to
                        // find an existing row for this material.
                        string SearchExpression = string.Format("[Product] = '{0}' AND [Group] = '{1}'", Material, Group);

                        // A line with a Produce % above 0 is treated as a percentage line, even if
                        // it also has Units. A line with neither value adds nothing.
                        if (Convert.ToDecimal(drBill["Produce %"]) > 0) {
                            if (dtRawMats.Select(SearchExpression).Count() == 0) {
                                // Formula: pallet quantity × percentage / 100 × the finished
                                // pallet's Units. Example: 40 × 25 / 100 × 2.5 = 25.00.
                                // Convert.ToInt32 rounds a fractional percentage to a whole number
                                // first.
                                decimal Required = Math.Round(Convert.ToDecimal(dr["OriginalQuanity"]) * Convert.ToInt32(drBill["Produce %"]) / 100 * Convert.ToDecimal(dr["Units"]), 2);

                                DataRow drMaterial = dtRawMats.NewRow();
                                drMaterial["Product"] = Material;
                                drMaterial["Group"] = Group;
                                drMaterial["Required"] = Required;
                                drMaterial["Available"] = 0;
                                // Counts how many finished pallet and BOM line contributions fell
                                // on this row. Later matches add one each.
                                drMaterial["FinishedPalletCount"] = 1;
                                drMaterial["RAWUnitCount"] = 0;
                                // The BOM Percentage flag comes from the finished pallet that
                                // created the row. Later pallets do not change it.
                                drMaterial["BOM Percentage"] = dr["BOM Percentage"];
                                drMaterial["PackedoutWeight"] = 0;
                                dtRawMats.Rows.Add(drMaterial);
                            }
                            else {
                                // The new share is added unrounded, and only the running sum is
                                // rounded to two places.
                                foreach (DataRow drMaterial in dtRawMats.Select(SearchExpression)) {
                                    decimal Required = Convert.ToDecimal(dr["OriginalQuanity"]) * Convert.ToInt32(drBill["Produce %"]) / 100 * Convert.ToDecimal(dr["Units"]);

                                    drMaterial["Required"] = Math.Round(Convert.ToDecimal(drMaterial["Required"]) + Required, 2);
                                    
                                    if (drMaterial["FinishedPalletCount"] == DBNull.Value)
                                        drMaterial["FinishedPalletCount"] = 1;
                                    else
                                        drMaterial["FinishedPalletCount"] = Convert.ToDecimal(drMaterial["FinishedPalletCount"]) + 1;
                                }
                            }
                        }
                        else if (Convert.ToDecimal(drBill["Units"]) > 0) {
                            // For a unit line, the required amount is the finished pallet quantity
                            // × the BOM units per finished unit.
                            if (dtRawMats.Select(SearchExpression).Count() == 0) {
                                DataRow drMaterial = dtRawMats.NewRow();
                                drMaterial["Product"] = Material;
                                drMaterial["Group"] = Group;
                                // Example: 40 finished units × 0.5 = 20.00.
                                drMaterial["Required"] = Math.Round(Convert.ToDecimal(dr["OriginalQuanity"]) * Convert.ToDecimal(drBill["Units"]), 2);
                                drMaterial["Available"] = 0;
                                drMaterial["FinishedPalletCount"] = 1;
                                drMaterial["RAWUnitCount"] = 0;
                                drMaterial["BOM Percentage"] = dr["BOM Percentage"];
                                drMaterial["PackedoutWeight"] = 0;
                                dtRawMats.Rows.Add(drMaterial);
                            }
                            else {
                                foreach (DataRow drMaterial in dtRawMats.Select(SearchExpression)) {
                                    // Adds the new share to the existing total and rounds the sum
                                    // to two places. Same key rules as the percentage branch.
                                    drMaterial["Required"] = Math.Round(Convert.ToDecimal(drMaterial["Required"]) + Convert.ToDecimal(dr["OriginalQuanity"]) * Convert.ToDecimal(drBill["Units"]), 2);
                                    if (drMaterial["FinishedPalletCount"] == DBNull.Value)
                                        drMaterial["FinishedPalletCount"] = 1;
                                    else
                                        drMaterial["FinishedPalletCount"] = Convert.ToDecimal(drMaterial["FinishedPalletCount"]) + 1;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Production_BatchProcess.RequiredRawMaterial}"), ex);
            }
            return dtRawMats;
        }

        /// <summary>
        /// Raw Materials available to be allocated
        /// </summary>
        /// <param name="dtRequiredRawMaterial"></param>
        /// <param name="Line"></param>
        /// <returns></returns>
        public static DataTable RawMaterialAvailable(DataTable dtRequiredRawMaterial, Production_Line Line)
        {
            // Fills Available and RAWUnitCount on the required-material table from the line's raw
            // stock and returns the same table object.
            try {
                foreach (DataRow dr in dtRequiredRawMaterial.Rows) {
                    // The mode "PREALLOCATION_RAW" and the row's product and group pick the raw
                    // stock rows. A Guid.Empty product is passed as a normal Guid.
                    DataTable dtAllocatable = Line.RawMaterial("PREALLOCATION_RAW", new Guid(dr["Product"].ToString()), new Guid(dr["Group"].ToString()), true);

                    foreach (DataRow drAllocatable in dtAllocatable.Rows) {
                        // With no net weight recorded, the weight is count × unit weight. Example:
                        // 10 × 12.5 = 125.00 is added to Available.
                        if ((decimal)drAllocatable["Current Net Weight"] == 0) {
                            dr["Available"] = decimal.Round((decimal)dr["Available"] + decimal.Round((decimal)drAllocatable["Available"] * (decimal)drAllocatable["Units"], 2), 2);
                            dr["RAWUnitCount"] = (decimal)drAllocatable["Units"];
                        }
                        else {
                            // With a net weight, it is added as it is, and the unit weight is
                            // worked out from it. Example: 250 / 20 = 12.5. Each stock row
                            // overwrites RAWUnitCount, so the last row's value stays.
                            dr["Available"] = decimal.Round((decimal)dr["Available"] + decimal.Round((decimal)drAllocatable["Current Net Weight"], 2), 2);
                            dr["RAWUnitCount"] = (decimal)drAllocatable["Current Net Weight"] / (decimal)drAllocatable["Available"];
                        }
                    }
                }
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Production_BatchProcess.RawMaterialAvailable}"), ex);
            }
            // Returns the input table changed in place. PackedoutWeight stays at the 0 that
            // RequiredRawMaterial set.
            return dtRequiredRawMaterial;
        }

        /// <summary>
        /// Raw Materials available to be allocated
        /// </summary>
        /// <param name="dtRequiredRawMaterial"></param>
        /// <param name="Order"></param>
        /// <returns></returns>
        public static DataTable RawMaterialAvailable(DataTable dtRequiredRawMaterial, Production_Order Order)
        {
            // Same as the line overload, but reads the order's raw stock and also copies
            // PackedoutWeight.
            try {
                foreach (DataRow dr in dtRequiredRawMaterial.Rows) {
                    // Uses the same "PREALLOCATION_RAW" mode, with the order as the source.
                    DataTable dtAllocatable = Order.RawMaterial("PREALLOCATION_RAW", new Guid(dr["Product"].ToString()), new Guid(dr["Group"].ToString()), true);

                    foreach (DataRow drAllocatable in dtAllocatable.Rows) {
                        // With no net weight recorded, Available grows by count × unit weight, as
                        // in the line overload.
                        if ((decimal)drAllocatable["Current Net Weight"] == 0) {
                            dr["Available"] = decimal.Round((decimal)dr["Available"] + decimal.Round((decimal)drAllocatable["Available"] * (decimal)drAllocatable["Units"], 2), 2);
                            dr["RAWUnitCount"] = (decimal)drAllocatable["Units"];
                        }
                        else {
                            // With a net weight, it is added directly and RAWUnitCount becomes net
                            // weight / count.
                            dr["Available"] = decimal.Round((decimal)dr["Available"] + decimal.Round((decimal)drAllocatable["Current Net Weight"], 2), 2);
                            dr["RAWUnitCount"] = (decimal)drAllocatable["Current Net Weight"] / (decimal)drAllocatable["Available"];
                        }
                        // Each stock row overwrites this, so the row keeps the last stock row's
                        // PackedoutWeight.
                        dr["PackedoutWeight"] = (decimal)drAllocatable["PackedoutWeight"];
                    }
                }
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Production_BatchProcess.RawMaterialAvailable}"), ex);
            }
            return dtRequiredRawMaterial;
        }

        /// <summary>
        /// Missing Raw Material
        /// </summary>
        /// <param name="dtRequiredRawMaterial"></param>
        /// <returns></returns>
        public static DataTable MissingRawMaterial(DataTable dtRequiredRawMaterial, bool CheckWeigherLine)
        {
            // Returns the table as soon as one row falls short, and returns null when every row is
            // covered. A non-null result means material is missing.
            try {
                foreach (DataRow dr in dtRequiredRawMaterial.Rows) {
                    // The setting is read again for each row.
                    string OverAlloc = Settings.Setting("Production_OverAllocation", false);
                    decimal OverAllocation;
                    // A value of "10" becomes 0.10. If the text does not parse, TryParse leaves
                    // OverAllocation at 0, so no tolerance is given.
                    if (decimal.TryParse(OverAlloc, out OverAllocation))
                        OverAllocation = OverAllocation / 100;

                    // A percentage row may be short by the tolerance. Example: Required 100 with
                    // 0.10 only needs Available of at least 90.
                    if (Convert.ToBoolean(dr["BOM Percentage"])) {
                        if (Convert.ToDecimal(dr["Required"]) - Convert.ToDecimal(dr["Required"]) * OverAllocation > Convert.ToDecimal(dr["Available"]))
                            return dtRequiredRawMaterial;
                    }
                    else {
                        // A unit-based row needs Available to cover the whole Required amount.
                        if (Convert.ToDecimal(dr["Required"]) > Convert.ToDecimal(dr["Available"]))
                            return dtRequiredRawMaterial; 
                    }

                    // When checked, PackedoutWeight / 1000 must also reach the reduced
                    // requirement. Example: Required 100 at 10% needs 90, so a PackedoutWeight of
                    // 85000 gives 85 and counts as missing.
                    if (CheckWeigherLine && (decimal)dr["Required"] - (decimal)dr["Required"] * OverAllocation > (decimal)dr["PackedoutWeight"] / 1000)
                        return dtRequiredRawMaterial;
                }
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Production_BatchProcess.MissingRawMaterial}"), ex);
            }
            // Reached only when no row triggered a return.
            return null;
        }

        /// <summary>
        /// Create Allocations
        /// </summary>
        /// <param name="dtRequiredRawMaterial"></param>
        /// <param name="dtFinishedPallets"></param>
        /// <param name="Line"></param>
        /// <param name="Order"></param>
        public static DataTable AllocateRawMaterial(DataTable dtRequiredRawMaterial, DataTable dtFinishedPallets, Production_Line Line, Production_Order Order = null)
        {
            // Gets one row for each share a raw pallet gives to a finished pallet through a
            // matching BOM line.
            DataTable dtAllocatedPallets = new DataTable();
            try {
                dtAllocatedPallets.Columns.Add("RawPallet", typeof(Guid));
                dtAllocatedPallets.Columns.Add("FinishedPallet", typeof(Guid));
                dtAllocatedPallets.Columns.Add("RawProduct", typeof(Guid));
                dtAllocatedPallets.Columns.Add("RawProductGroup", typeof(Guid));
                dtAllocatedPallets.Columns.Add("WasteQty", typeof(decimal));
                dtAllocatedPallets.Columns.Add("AllocatedQty", typeof(decimal));
                dtAllocatedPallets.Columns.Add("AllocatedQty_Corrected", typeof(decimal));
                dtAllocatedPallets.Columns.Add("Checkweigher_Units", typeof(decimal));
                dtAllocatedPallets.Columns.Add("Checkweigher_Wastage", typeof(decimal));
                dtAllocatedPallets.Columns.Add("RawUnits", typeof(decimal));
                // Kept outside the loops and rebuilt for each finished pallet row it meets.
                Product PackedProduct = null;
                // Each required raw material is allocated on its own pass over all finished
                // pallets.
                foreach (DataRow dr in dtRequiredRawMaterial.Rows) {
                    Guid RawGroup = new Guid(dr["Group"].ToString());
                    Guid RawProduct = new Guid(dr["Product"].ToString());

                    // Resets every finished pallet to its full quantity before each material.
                    // Allocation below counts OriginalQuanity down, and each material has to cover
                    // the whole quantity again.
                    foreach (DataRow drFinished in dtFinishedPallets.Rows) {
                        drFinished["OriginalQuanity"] = drFinished["MasterOriginalQty"];
                    }

                    DataTable dtRawPallets;
                    // An order, when given, is used in place of the line. Without one, Line must
                    // not be null.
                    if (Order != null)
                        dtRawPallets = Order.RawMaterial("PREALLOCATION_RAW_PALLET", RawProduct, RawGroup, true);
                    else
                        dtRawPallets = Line.RawMaterial("PREALLOCATION_RAW_PALLET", RawProduct, RawGroup, true);
                    // Keeps each raw pallet's starting count, because Available is counted down as
                    // weight is handed out.
                    dtRawPallets.Columns.Add("OriginalQuantity", typeof(decimal));

                    // Raw pallets are used in the order they are returned, and each one fills
                    // finished pallets in table order until it runs out.
                    foreach (DataRow drRaw in dtRawPallets.Rows) {
                        drRaw["OriginalQuantity"] = drRaw["Available"];
                        Product_Group RawProductGroup = new Product_Group(new Guid(drRaw["Product Group"].ToString()));
                        decimal RawMatTotalWeight = 0;
                        decimal? RawMatTotalWeightOriginal = null;
                        decimal RawMatOriginalQuantity = 0;

                        foreach (DataRow drFinished in dtFinishedPallets.Rows) {
                            // Finished pallets already fully covered for this material are
                            // skipped. Only an exact zero is skipped.
                            if (Convert.ToDecimal(drFinished["OriginalQuanity"]) == 0)
                                continue;

                            PackedProduct = new Product(new Guid(drFinished["Product"].ToString()));
                            if (PackedProduct == null)
                                PackedProduct = new Product(new Guid(drFinished["Product"].ToString()));
                            else if (PackedProduct.ID.ToString().ToUpper() != drFinished["Product"].ToString().ToUpper())
                                PackedProduct = new Product(new Guid(drFinished["Product"].ToString()));

                            // Works out the unit weight again from what is left. Example: 240 / 20
                            // = 12. When Available is 0, the last Units value is kept.
                            if ((decimal)drRaw["Available"] > 0)
                                drRaw["Units"] = (decimal)drRaw["Current Net Weight"] / (decimal)drRaw["Available"];

                            // Remaining weight is Available × Units, and starting weight is
                            // OriginalQuantity × Units. Example: 20 of 30 left at 12 each gives
                            // 240 and 360.
                            if (PackedProduct.BOMPercentage) {
                                RawMatTotalWeight = Math.Round(Convert.ToDecimal(drRaw["Available"]) * Convert.ToDecimal(drRaw["Units"]), 2);
                                RawMatOriginalQuantity = Math.Round((decimal)drRaw["OriginalQuantity"] * (decimal)drRaw["Units"], 2);
                            }
                            else {
                                RawMatTotalWeight = Math.Round(Convert.ToDecimal(drRaw["Available"]) * Convert.ToDecimal(drRaw["Units"]), 2);
                                RawMatOriginalQuantity = Math.Round((decimal)drRaw["OriginalQuantity"] * (decimal)drRaw["Units"], 2);
                            }

                            if (!RawMatTotalWeightOriginal.HasValue)
                                RawMatTotalWeightOriginal = RawMatTotalWeight;

                            // Nothing Available... SKIP
                            if (RawMatTotalWeight == 0)
                                break;

                            // Starts as all the weight left on the raw pallet. It is capped below
                            // to what the BOM line needs.
                            decimal AvailableStart = RawMatTotalWeight;
                            
                            // Matches the BOM line for this exact raw product, or a group-only
                            // line of the same group. A row keyed by Guid.Empty can only match
                            // through the group clause.
                            foreach (DataRow drBOM in Bill_Of_Material.List(new Guid(drFinished["Product"].ToString())).Select(string.Format("[Material] = '{0}' OR ([GroupID] = '{1}' AND [Material] IS NULL)", dr["Product"], dr["Group"]))) {
                                decimal Required;
                                // The material's wastage percentage, from the Yield of total
                                // required against total available.
                                decimal GrandWastage = Convert.ToDecimal(dr["Wastage"]);

                                if (PackedProduct.BOMPercentage) {
                                    // Required weight is remaining quantity × percentage ×
                                    // finished Units. To allow for yield, the raw weight needed is
                                    // Required × 100 / Yield. Example: 25 at Yield 80 needs 31.25,
                                    // so a larger AvailableStart is cut to 31.25. A Yield of 0
                                    // throws and is wrapped by the catch.
                                    Required = Math.Round(Convert.ToDecimal(drFinished["OriginalQuanity"]) * Convert.ToInt32(drBOM["Produce %"]) / 100 * Convert.ToDecimal(drFinished["Units"]), 2);
                                    if (AvailableStart >= Required * (100 / Convert.ToDecimal(dr["Yield"])))
                                        AvailableStart = Required * (100 / Convert.ToDecimal(dr["Yield"]));

                                    // Takes the wastage off and converts the rest to finished
                                    // units. Example: 31.25 less 20% is 25, and 25 / 2.5 = 10
                                    // units are marked as covered.
                                    decimal Original = (AvailableStart - ((AvailableStart * GrandWastage) / 100)) / Convert.ToDecimal(drFinished["Units"]);

                                    drFinished["OriginalQuanity"] = Convert.ToDecimal(drFinished["OriginalQuanity"]) - Original;
                                    // The raw pallet loses AvailableStart / Units from its count
                                    // and AvailableStart from its net weight, so the next finished
                                    // pallet sees what is left.
                                    drRaw["Available"] = Convert.ToDecimal(drRaw["Available"]) - (AvailableStart / Convert.ToDecimal(drRaw["Units"]));
                                    drRaw["Current Net Weight"] = (decimal)drRaw["Current Net Weight"] - AvailableStart;
                                } else {
                                    // For unit lines the required amount is remaining quantity ×
                                    // BOM units, not rounded.
                                    decimal BOM_Qty = Convert.ToDecimal(drBOM["Units"]);
                                    Required = Convert.ToDecimal(drFinished["OriginalQuanity"]) * BOM_Qty;
                                   
                                    // Example: 40 × 0.5 = 20 at Yield 80 needs 25. AvailableStart
                                    // is capped to that when it has more.
                                    if (AvailableStart >= Required * (100 / Convert.ToDecimal(dr["Yield"])))
                                        AvailableStart = Required * (100 / Convert.ToDecimal(dr["Yield"]));

                                    decimal Original = (AvailableStart - ((AvailableStart * GrandWastage) / 100));
                                   
                                    // The weight left after wastage, divided by BOM units, is the
                                    // finished quantity covered. Example: 25 less 20% is 20, and
                                    // 20 / 0.5 = 40, so a pallet of 40 drops to 0.
                                    drFinished["OriginalQuanity"] = Convert.ToDecimal(drFinished["OriginalQuanity"]) - Original / BOM_Qty;
                                    drRaw["Available"] = Convert.ToDecimal(drRaw["Available"]) - (AvailableStart / Convert.ToDecimal(drRaw["Units"]));
                                    drRaw["Current Net Weight"] = (decimal)drRaw["Current Net Weight"] - AvailableStart;
                                }
                                
                                // Writes a row only when the share is positive.
                                if (AvailableStart > 0) {
                                    DataRow drRawMaterialAllocations = dtAllocatedPallets.NewRow();
                                    drRawMaterialAllocations["RawPallet"] = drRaw["ID"];
                                    drRawMaterialAllocations["FinishedPallet"] = drFinished["ID"];
                                    drRawMaterialAllocations["RawProduct"] = drRaw["ProductID"];
                                    drRawMaterialAllocations["RawProductGroup"] = drRaw["Product Group"];
                                    // Both columns start as the same weight. Later rounding
                                    // changes only AllocatedQty_Corrected and reads AllocatedQty.
                                    drRawMaterialAllocations["AllocatedQty"] = Math.Round(AvailableStart, 2);
                                    drRawMaterialAllocations["AllocatedQty_Corrected"] = Math.Round(AvailableStart, 2);
                                    // The share's wastage weight. Example: 31.25 × 20 / 100 =
                                    // 6.25.
                                    drRawMaterialAllocations["WasteQty"] = Math.Round(AvailableStart * (decimal)dr["Wastage"] / 100, 2);
                                    // The weight per raw unit used for this share. Rounding and
                                    // writing use it to turn weights back into unit counts.
                                    drRawMaterialAllocations["RawUnits"] = drRaw["Units"];

                                    // The share's part of the raw pallet's starting weight.
                                    // Example: 90 of 360 is 0.25.
                                    decimal CheckweigherQuantity = AvailableStart / RawMatOriginalQuantity;

                                    // AverageWeight / 1000 × Total Count gives the raw amount.
                                    // Example: 500 / 1000 × 100 = 50, and × 0.25 = 12.5
                                    // checkweigher units.
                                    decimal AverageWeight = (decimal)drRaw["AverageWeight"] / 1000;
                                    decimal RawAmount = (decimal)drRaw["Total Count"] * AverageWeight;
                                    drRawMaterialAllocations["Checkweigher_Units"] = RawAmount * CheckweigherQuantity;
                                    // The part of the allocated weight not covered by checkweigher
                                    // units. It is set to 0 when the result is below 0.
                                    drRawMaterialAllocations["Checkweigher_Wastage"] = AvailableStart - (decimal)drRawMaterialAllocations["Checkweigher_Units"];
                                    if ((decimal)drRawMaterialAllocations["Checkweigher_Wastage"] < 0)
                                        drRawMaterialAllocations["Checkweigher_Wastage"] = 0;

                                    dtAllocatedPallets.Rows.Add(drRawMaterialAllocations);
                                }
                            }
                        }
                    }
                }

            } 
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Production_BatchProcess.AllocateRawMaterial}"), ex);
            }
            return dtAllocatedPallets;
        }

        /// <summary>
        /// Write the allocations to the database
        /// </summary>
        /// <param name="CurrentUser"></param>
        /// <param name="dtAllocatedPallets"></param>
        public static void WriteAllocations(User CurrentUser, DataTable dtAllocatedPallets, List<Guid> ExtendedPallets, Production_Line Line, Production_Order Order = null)
        {
            try {
                Production_Batch Batch = new Production_Batch();

                Batch = new Production_Batch();
                // Line.ID is read even when an order is given, so Line must not be null.
                Batch.ProductionLine = Line.ID;
                
                // The batch is saved first so that Batch.ID exists for the allocations and pallet
                // sources written below.
                if (!TestMode)
                    Batch.Save(CurrentUser);

                // Counts the rows written for the current raw pallet. It is compared with that
                // pallet's total row count to find its last allocation.
                int RAW_Index = 0;
                int RAW_Over_Index = 0;
                Guid RAW_Last_Pallet = Guid.Empty;

                // Makes sure the pack-out correction is applied to at most one row per finished
                // pallet.
                bool FullPackOutCovered = false;

                Pallet FinishedPallet = null;
                DataTable dtBom = null;
                // An empty filter takes all rows. Sorting puts each finished pallet's rows next to
                // each other, largest corrected quantity first.
                foreach (DataRow dr in dtAllocatedPallets.Select(string.Empty, "[FinishedPallet], [AllocatedQty_Corrected] DESC")) {
                    Pallet RawPallet =  new Pallet(new Guid(dr["RawPallet"].ToString()));
                    Pallet PackedPallet =  new Pallet(new Guid(dr["FinishedPallet"].ToString()));

                    // A new finished pallet resets the correction flag and the cached BOM.
                    if (FinishedPallet == null || FinishedPallet.ID != PackedPallet.ID) {
                        FullPackOutCovered = false;
                        dtBom = null;
                    }
                    FinishedPallet = PackedPallet;
                    Product RawProduct = new Product(RawPallet.Product);
                    Product PackedProduct = new Product(PackedPallet.Product);
                    // The BOM is loaded once per finished pallet, from its packed product, and is
                    // reused for that pallet's rows.
                    if(dtBom == null)
                        dtBom = Bill_Of_Material.List(PackedProduct.ID);

                    decimal Quanity = 0;
                    // The weight per raw unit recorded when the share was allocated.
                    decimal BOMUnits = (decimal)dr["RawUnits"];

                    // The setting is compared as "TRUE" without regard to case. When it is on,
                    // percentage products turn weight into raw units to two places (31.25 / 12.5 =
                    // 2.50), and unit products keep the value to two places.
                    if (Settings.Setting("RoundRawMaterialAllocatedQuantites", false).ToUpper() == "TRUE") {
                        if (PackedProduct.BOMPercentage) {
                            Quanity = Math.Round(Convert.ToDecimal(dr["AllocatedQty_Corrected"]) / BOMUnits, 2);
                        }
                        else {
                            Quanity = Math.Round(Convert.ToDecimal(dr["AllocatedQty_Corrected"]), 2);
                        }
                    }
                    else {
                        // Otherwise rounded to a whole number with Math.Round's default to-even
                        // rule, so 2.5 becomes 2 and 3.5 becomes 4.
                        Quanity = Math.Round(Convert.ToDecimal(dr["AllocatedQty_Corrected"]), 0);
                    }

                    // Wastage weight turned into raw units with the same RawUnits.
                    decimal Wastage = (Math.Round(Convert.ToDecimal(dr["WasteQty"]) / BOMUnits, 2));

                    // Counts all rows in the table that draw on this raw pallet, for any finished
                    // pallet.
                    int RAW_Desitination_Allocation_Count = dtAllocatedPallets.Select(string.Format("RawPallet='{0}'", RawPallet.ID.ToString())).Length;

                    decimal Produced = 0;
                    // Rows whose quantity rounds to 0 or less write nothing and do not move
                    // RAW_Index.
                    if (Quanity > 0) {
                        // The pallet is loaded again for each row, so the reduced quantity is
                        // taken from its saved state. It is marked OffStock.
                        RawPallet.CurrentQuantity = RawPallet.CurrentQuantity - Quanity;
                        RawPallet.Status = new Status("OffStock", "Pallet").ID;
                        // Produced units = (weight − waste) / the product's unit size. Example:
                        // (31.25 − 6.25) / 2.5 = 10. A result of 0 is raised to 1.
                        Produced = Math.Round((Convert.ToDecimal(dr["AllocatedQty_Corrected"]) - Convert.ToDecimal(dr["WasteQty"])) / PackedProduct.Unit, 0);

                        if (Produced == 0)
                            Produced = 1;

                        // Adjust produced quantities given checkweigher adjustments
                        if (!FullPackOutCovered) {
                            // Adds up the rounded produced units of every row for this finished
                            // pallet and raw group. A total of 0 is set to 1.
                            decimal TotalAllocatedQty_Corrected = 0;
                            foreach (DataRow drAllocation in dtAllocatedPallets.Select(string.Format("FinishedPallet='{0}' AND [RawProductGroup] = '{1}'", PackedPallet.ID.ToString(), dr["RawProductGroup"]), "[AllocatedQty_Corrected] DESC")) {
                                decimal thisProduced;
                                thisProduced = (Convert.ToDecimal(drAllocation["AllocatedQty_Corrected"]) - Convert.ToDecimal(drAllocation["WasteQty"])) / PackedProduct.Unit;
                                TotalAllocatedQty_Corrected += Math.Round(thisProduced, 0);

                                if (TotalAllocatedQty_Corrected == 0)
                                    TotalAllocatedQty_Corrected = 1;
                            }

                            // Expected pack-out: the finished pallet's quantity / unit size × the
                            // matching BOM line's Units. Indexing [0] throws if no BOM line
                            // matches.
                            decimal OriginalQuanity = PackedPallet.OriginalQuanity / PackedProduct.Unit;
                            decimal BOMLineUnits = (decimal)dtBom.Select(string.Format("[GroupID] = '{0}' AND ([Material] IS NULL OR [Material] = '{1}')", dr["RawProductGroup"], dr["RawProduct"]))[0]["Units"];
                            // Any gap goes into this row's Produced. Example: 100 / 2.5 × 1 = 40
                            // expected against 39 summed adds 1 to make 11. When the totals match,
                            // the flag stays false and the next row of the same pallet checks
                            // again.
                            if (OriginalQuanity * BOMLineUnits != TotalAllocatedQty_Corrected) {
                                // A percentage BOM line has no units, so its pack-out is the pallet's quantity.
                                decimal Diff = (PackedProduct.BOMPercentage ? PackedPallet.OriginalQuanity : OriginalQuanity * BOMLineUnits) - TotalAllocatedQty_Corrected;
                                Produced += Diff;

                                FullPackOutCovered = true;
                            }
                        }

                        // Restarts the count when a different raw pallet comes up.
                        if (RAW_Last_Pallet != RawPallet.ID) {
                            RAW_Index = 0;
                            RAW_Last_Pallet = RawPallet.ID;
                        }

                        Production_Raw_Material_Allocation Allocation = new Production_Raw_Material_Allocation();
                        Allocation.RawPallet = RawPallet.ID;
                        Allocation.FinishedPallet = PackedPallet.ID;
                        Allocation.Order = PackedPallet.Production;
                        Allocation.Amount = Quanity;
                        Allocation.ProducedQty = Produced;
                        Allocation.Wastage = Wastage;
                        // Units of the BOM line that matches the raw product's group and either
                        // the raw product or no material. Throws if nothing matches.
                        Allocation.BOMUnits = Convert.ToDecimal(Bill_Of_Material.List(PackedPallet.Product).Select(string.Format("[GroupID] = '{0}' AND ([Material] = '{1}' OR [Material] IS NULL)", RawProduct.ProductGroup.ToString(), RawPallet.Product.ToString()))[0]["Units"]);
                        Allocation.Batch = Batch.ID;
                        Allocation.Checkweigher_Units = (decimal)dr["Checkweigher_Units"];
                        Allocation.Checkweigher_Wastage = (decimal)dr["Checkweigher_Wastage"];
                        RAW_Index++;

                        // On the last row for a raw pallet, whatever quantity is left is added to
                        // this allocation and the pallet is set to 0. Example: 30 units with rows
                        // of 12 and 15 gives the second row 18.
                        if(RAW_Index == RAW_Desitination_Allocation_Count) {
                            Allocation.Amount += RawPallet.CurrentQuantity;
                            RawPallet.CurrentQuantity = 0;
                            RAW_Over_Index++;
                        }
                        if(!TestMode)
                            Allocation.Save(CurrentUser);
                        if(!TestMode) {
                            // The allocation is saved before the pallet. A Failed save status
                            // becomes an exception with the returned message, and the outer catch
                            // wraps it.
                            WELTERA_Functions.Save_Return_Struct RawPalletSave = RawPallet.Save(CurrentUser.ID, true, false);
                            if (RawPalletSave.Status == WELTERA_Functions.Save_Return_Status.Failed) {
                                throw new Exception(RawPalletSave.Message);
                            }
                        }

                        if (!TestMode)
                            RawPallet.Log(CurrentUser, string.Format(DalviTra.Localistaion.Strings.Batch_AllocatedMaterial_Log, Quanity, PackedPallet.Number, PackedProduct.Name), DalviTra.Localistaion.Strings.Batch_AllocatedMaterial_Title, "");

                        decimal Percentage = 0;
                        // The share of the finished pallet's original quantity this allocation
                        // produced. Example: 10 of 40 is 25.
                        Percentage = ((Allocation.ProducedQty / PackedPallet.OriginalQuanity) * 100);

                        // A raw pallet from a consignment and not from production becomes a direct
                        // source, with the consignment's supplier.
                        if (RawPallet.Production == Guid.Empty && RawPallet.ConsignmentHeader != Guid.Empty) {
                            Pallet_Source Pallet_Source = new Pallet_Source();
                            Pallet_Source.Pallet = PackedPallet.ID;
                            Pallet_Source.RawPallet = RawPallet.ID;
                            Pallet_Source.Percentage = Percentage;
                            Pallet_Source.ProductionBatch = Allocation.Batch;
                            Pallet_Source.Supplier = new Consignment(RawPallet.ConsignmentHeader).Supplier;
                            if (!TestMode)
                                Pallet_Source.Save();

                        }
                        else {
                            // Otherwise the raw pallet's own sources are passed on, scaled by this
                            // share. Example: a 40% source at 25% becomes 10%.
                            DataTable dtPalletSource = Pallet_Source.List(RawPallet.ID);
                            foreach (DataRow drAdd in dtPalletSource.Rows) {
                                Pallet_Source Pallet_Source = new Pallet_Source();
                                Guid PalletID;
                                // Values that fail to parse are left at Guid.Empty or 0.
                                Guid.TryParse(drAdd["RawPallet"].ToString(), out PalletID);
                                Guid SupplierID;
                                Guid.TryParse(drAdd["Supplier"].ToString(), out SupplierID);
                                decimal OriginalPercentage;
                                decimal.TryParse(drAdd["Percentage"].ToString(), out OriginalPercentage);
                                
                                Pallet_Source.Pallet = PackedPallet.ID;
                                Pallet_Source.RawPallet = PalletID;
                                Pallet_Source.Percentage = OriginalPercentage * (Percentage / 100);
                                Pallet_Source.ProductionBatch = Allocation.Batch;
                                Pallet_Source.Supplier = SupplierID;
                                if (!TestMode)
                                    Pallet_Source.Save();
                            }
                        }

                        // An extended destination gets a 0% source for this raw pallet unless it
                        // already has one. The source's percentage is set later in
                        // WriteAllocations_ChildPallets.
                        if (PackedPallet.ExtendedDestination != Guid.Empty) {
                            if (Pallet_Source.List(PackedPallet.ExtendedDestination).Select(string.Format("[RAWPallet] = '{0}'", RawPallet.ID)).Count() == 0) {
                                Pallet_Source Pallet_Source = new Pallet_Source();
                                Pallet_Source.Pallet = PackedPallet.ExtendedDestination;
                                Pallet_Source.RawPallet = RawPallet.ID;
                                Pallet_Source.Percentage = 0;
                                Pallet_Source.ProductionBatch = Allocation.Batch;

                                if (RawPallet.Production == Guid.Empty) {
                                    Pallet_Source.Supplier = new Consignment(RawPallet.ConsignmentHeader).Supplier;
                                }
                                else {
                                    // A raw pallet from production takes its supplier from the
                                    // RepackSupplier setting, which must hold a Guid string.
                                    Pallet_Source.Supplier = new Guid(Settings.Setting("RepackSupplier", false));
                                }
                                // Can add the same pallet more than once, once for each new raw
                                // pallet it meets.
                                ExtendedPallets.Add(PackedPallet.ID);
                                if (!TestMode)
                                    Pallet_Source.Save();
                            }
                        } 
                    }
                }
            } catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Production_BatchProcess.WriteAllocations}"), ex);
            }
        }
        #endregion

        #region Children

        public static void PerformAllocatedMultipackPalletsRounding(DataTable dtAllocatedPallets)
        {
        }

        public static void WriteAllocations_ChildPallets(DataTable dtAllocatedPallets, List<Guid> ExtendedPallets)
        {
            try {
                // Holds one finished pallet ID per allocation row, duplicates included, for
                // AddPalletSourceToChildPallets.
                DataTable dtPalletSource_IDs = new DataTable();
                dtPalletSource_IDs.Columns.Add("ID", typeof(Guid));
                foreach (DataRow dr in dtAllocatedPallets.Rows) {
                    dtPalletSource_IDs.Rows.Add(new object[] { dr["FinishedPallet"]});
                }
                if (!TestMode)
                    Pallet_Source.AddPalletSourceToChildPallets(dtPalletSource_IDs);

                // In test mode nothing after the ID table is done.
                if (TestMode)
                    return;

                // Works through the pallets listed by WriteAllocations that have an extended
                // destination.
                foreach (Guid PackedPalletID in ExtendedPallets) {
                    DataTable dtExtendedPackSource = Pallet_Source.List(PackedPalletID);
                    Pallet OriginalPallet = new Pallet(PackedPalletID);
                    Pallet ExtendedPallet = new Pallet(OriginalPallet.ExtendedDestination);

                    // Gets the allocations produced onto the original pallet and onto its extended
                    // destination, each for its own production.
                    DataTable dtAllocations = Production_Raw_Material_Allocation.List(Guid.Empty, Guid.Empty, OriginalPallet.ID, Guid.Empty, OriginalPallet.Production);
                    DataTable dtAllocations_Child = Production_Raw_Material_Allocation.List(Guid.Empty, Guid.Empty, ExtendedPallet.ID, Guid.Empty, ExtendedPallet.Production);

                    // Sets each source's percentage as produced quantity / the extended pallet's
                    // original quantity × 100. Example: 12 of 48 is 25.
                    foreach (DataRow dr in Pallet_Source.List(ExtendedPallet.ID).Rows) {
                        foreach (DataRow drAllocation in dtAllocations.Select(string.Format("[RAW Pallet ID] = '{0}' AND [Produced Pallet ID] = '{1}'", dr["RAWPallet"], OriginalPallet.ID))) {
                            decimal Percentage = Convert.ToDecimal(drAllocation["Produced Qty"]) / ExtendedPallet.OriginalQuanity * 100;
                            dr["Percentage"] = Percentage;
                        }
                        // Runs after the original pallet's matches, so an allocation on the
                        // extended pallet itself overwrites that value.
                        foreach (DataRow drAllocation in dtAllocations_Child.Select(string.Format("[RAW Pallet ID] = '{0}' AND [Produced Pallet ID] = '{1}'", dr["RAWPallet"], ExtendedPallet.ID))) {
                            decimal Percentage = Convert.ToDecimal(drAllocation["Produced Qty"]) / ExtendedPallet.OriginalQuanity * 100;
                            dr["Percentage"] = Percentage;
                        }

                        // The source is loaded by its ID and saved with the percentage. A source
                        // with no matching allocation keeps the percentage it was listed with.
                        Pallet_Source Pallet_Source = new Pallet_Source(new Guid(dr["ID"].ToString()));
                        Pallet_Source.Percentage = Convert.ToDecimal(dr["Percentage"]);
                        if (!TestMode)
                            Pallet_Source.Save();
                    }
                }
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Production_BatchProcess.WriteAllocations_ChildPallets}"), ex);
            }
        }
        #endregion

        #region Rounding
        public static DataTable PerformFinishedPalletsRounding(DataTable dtAllocatedPallets)
        {
            try {
                return null;
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Production_BatchProcess.PerformFinishedPalletsRounding}"), ex);
            }
        }
        public static DataTable PerformAllocatedPalletsRounding(DataTable dtAllocatedPallets)
        {

            try {
                decimal RoundedTotal = 0;
                // AcceptChanges makes the current weights the copy's base state. RejectChanges
                // later brings the copy back to them, and that copy is what every failure path
                // returns.
                DataTable dtCopy = dtAllocatedPallets.Copy();
                dtCopy.AcceptChanges();

                // The sum of corrected weights. The next steps round it to a whole number (to
                // even), and it becomes the target for the final check. An empty table gives
                // DBNull here, which throws.
                decimal AllocationTotal = Convert.ToDecimal(dtAllocatedPallets.Compute("SUM(AllocatedQty_Corrected)", null));

                decimal Available = 1 - AllocationTotal % 1;

                if (Available > -1 || Available < 1) {
                    AllocationTotal = decimal.Round(AllocationTotal);
                }
                    
                // Marks rows already handled. RowRoundedUp has no default and is set only when a
                // row is handled.
                DataColumn colRounded = new DataColumn("RowRounded", System.Type.GetType("System.Boolean"));
                colRounded.DefaultValue = false;
                dtAllocatedPallets.Columns.Add(colRounded);
                DataColumn colRoundedUp = new DataColumn("RowRoundedUp", System.Type.GetType("System.Boolean"));
                dtAllocatedPallets.Columns.Add(colRoundedUp);

                // Convert allocations back to units for correct rounding
                foreach (DataRow dr in dtAllocatedPallets.Rows) {
                    // Turns each weight into raw units. Example: 31.25 / 12.5 = 2.5. A RawUnits of
                    // 0 throws.
                    dr["AllocatedQty_Corrected"] = (decimal)dr["AllocatedQty_Corrected"] / (decimal)dr["RawUnits"];
                }

                // Works through each raw pallet's shares together, smallest original weight first.
                foreach (DataRow dr in dtAllocatedPallets.Select(string.Empty, "RawPallet, AllocatedQty ASC")) {
                    Pallet FromPallet = new Pallet(new Guid(dr["RawPallet"].ToString()));
                    Pallet ToPallet = new Pallet(new Guid(dr["FinishedPallet"].ToString()));
                    Product FromProduct = new Product(FromPallet.Product);
                    Product ToProduct = new Product(ToPallet.Product);

                    decimal Allocated = Convert.ToDecimal(dr["AllocatedQty_Corrected"].ToString());

                    // For percentage products the copy's row also gets the unit value. That change
                    // is undone if the copy is returned after RejectChanges.
                    if (ToProduct.BOMPercentage) {
                        DataRow drCopy = dtCopy.Select(string.Format("FinishedPallet = '{0}' AND RawPallet = '{1}'", dr["FinishedPallet"].ToString(), dr["RawPallet"].ToString()))[0];
                        dtCopy.Rows[dtCopy.Rows.IndexOf(drCopy)]["AllocatedQty_Corrected"] = Allocated;
                    }

                    if (!Convert.ToBoolean(dr["RowRounded"].ToString())) {
                        bool RoundedUp = false;
                        // Example: 2.5 gives a remainder of 0.5 and a whole part of 2. Whole
                        // values skip the rounding and stay as they are.
                        decimal remainder = Allocated % 1;
                        Int32 QtyInt = (int)Math.Truncate(Allocated);
                        decimal RoundValue = Allocated;

                        if (remainder != 0) {
                            if (remainder <= 0.5M) {
                                // Looks at every share of this raw pallet in the copy.
                                // AllocatedQty there is the original weight, and 0.5 and 1 are the
                                // limits for small and medium shares.
                                DataTable dt = dtCopy.Select(string.Format("[RawPallet] = '{0}'", dr["RawPallet"].ToString())).CopyToDataTable();
                                DataRow[] drUnder = dt.Select("[AllocatedQty] <= 0.5");
                                DataRow[] drOver = dt.Select("[AllocatedQty] > 0.5 AND [AllocatedQty] < 1");

                                // With several small shares, or a small and a medium one, the row
                                // is marked handled and skipped. Its value stays in raw units and
                                // adds nothing to RoundedTotal.
                                if (drUnder.Count() > 1 || (drUnder.Count() > 0 && drOver.Count() > 0)) {
                                    dr["RowRounded"] = true;
                                    dr["RowRoundedUp"] = false;
                                    continue;
                                }

                                // A fraction of 0.5 or less with no whole part is raised to 1, so
                                // 0.3 becomes 1. Otherwise it rounds away from zero, so 2.5
                                // becomes 3 and 2.3 becomes 2.
                                if (QtyInt == 0) {
                                    RoundValue = 1;
                                    RoundedUp = true;
                                }
                                else { 
                                    RoundValue = Math.Round(Allocated, 0, MidpointRounding.AwayFromZero);
                                    RoundedUp = false;
                                }
                                
                            }
                            else {
                                // A fraction above 0.5 uses the same small and medium counts, plus
                                // a count of shares of 1 or more.
                                DataTable dt = dtCopy.Select(string.Format("[RawPallet] = '{0}'", dr["RawPallet"].ToString())).CopyToDataTable();
                                DataRow[] drUnder = dt.Select("[AllocatedQty] <= 0.5");
                                DataRow[] drOver = dt.Select("[AllocatedQty] > 0.5 AND [AllocatedQty] < 1");
                                DataRow[] drOverOver = dt.Select("[AllocatedQty] >= 1");

                                // With no small or medium shares it rounds normally. A fraction
                                // above 0.5 always goes up, so 2.7 becomes 3.
                                if (drUnder.Count() == 0 && drOver.Count() == 0) {
                                    RoundValue = Math.Round(Allocated);
                                    RoundedUp = true;
                                }
                                else {
                                    // Same skip rule as the branch above: the row keeps its
                                    // raw-unit value.
                                    if (drUnder.Count() > 1 || ( drUnder.Count() > 0 && drOver.Count() > 0 )) {
                                        dr["RowRounded"] = true;
                                        dr["RowRoundedUp"] = false;
                                        continue;
                                    }

                                    // A single small share and no medium one rounds down, so 2.7
                                    // becomes 2.
                                    if (drUnder.Count() == 1 && drOver.Count() == 0 && drUnder.Count() == 1 && drOver.Count() == 0) {
                                        if(drUnder.Count() == 1 && drOver.Count() == 0) {
                                            RoundValue = Math.Floor(Allocated);
                                            RoundedUp = false;
                                        }
                                        else if (drUnder.Count() == 1 && drOver.Count() == 0) {
                                            RoundValue = Math.Round(Allocated);
                                            RoundedUp = true;
                                        }
                                    }
                                    else {
                                        // Medium shares with no small ones round up, so 2.7
                                        // becomes 3.
                                        RoundValue = Math.Round(Allocated);
                                        RoundedUp = true;
                                    }
                                }
                            }
                        }
                        RoundedTotal = RoundedTotal + (RoundValue - Allocated);

                        // Turns the rounded unit count back into weight. Example: 3 × 12.5 = 37.5.
                        dr["AllocatedQty_Corrected"] = RoundValue * (decimal)dr["RawUnits"];

                        dr["RowRounded"] = true;
                        dr["RowRoundedUp"] = RoundedUp;
                    }
                }

                // If any row ends at 0 or less, the whole rounding is dropped and the unrounded
                // copy is returned.
                if (dtAllocatedPallets.Select("AllocatedQty_Corrected <= 0").Count() > 0) {
                    dtCopy.RejectChanges();
                    return dtCopy;
                }
                else {
                    decimal e_RoundedTotal = Convert.ToDecimal(dtAllocatedPallets.Compute("SUM(AllocatedQty_Corrected)", null));
                    // The gap between the rounded target and the new sum.
                    // Production_RoudingAllowedDivergance sets how big the gap may be in either
                    // direction.
                    decimal Diff = AllocationTotal - e_RoundedTotal;
                    decimal Divergance = Convert.ToDecimal(Settings.Setting("Production_RoudingAllowedDivergance", false));

                    if (e_RoundedTotal != AllocationTotal) {
                        // Within the allowed gap, the rounded difference goes to the largest row.
                        // Example: target 100, sum 98.5, Diff 1.5 rounds to 2, so 37.5 becomes
                        // 39.5.
                        if (Diff >= -Divergance && Diff <= Divergance) {
                            decimal LargestValue = decimal.MinValue;
                            DataRow LargestDataRow = null;
                            foreach (DataRow dr in dtAllocatedPallets.Rows) {
                                decimal drValue = (decimal)dr["AllocatedQty_Corrected"];
                                if (drValue > LargestValue) {
                                    LargestValue = drValue;
                                    LargestDataRow = dr;
                                }
                            }

                            // The adjusted largest value must stay at 1 or more. Otherwise the
                            // unrounded copy is returned.
                            if (LargestValue + Math.Round(Diff) >= 1 ) {
                                // The chained assignment updates both the table row and
                                // LargestValue.
                                dtAllocatedPallets.Rows[dtAllocatedPallets.Rows.IndexOf(LargestDataRow)]["AllocatedQty_Corrected"] = LargestValue = LargestValue + Math.Round(Diff);
                            }
                            else {
                                dtCopy.RejectChanges();
                                return dtCopy;
                            }
                        }
                        else {
                            // A gap bigger than allowed also returns the unrounded copy.
                            dtCopy.RejectChanges();
                            return dtCopy;
                        }
                    }
                }
            }
            catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_BatchProcess.PerformAllocatedPalletsRounding}"), ex);
            }
            
            // Returns the rounded table, which now has the RowRounded and RowRoundedUp columns.
            return dtAllocatedPallets;
        }
        #endregion

        #region Batches Outstanding
        public static bool BatchesOutstanding()
        {
            // Uses the shared connection. blnIsOpen records whether it was open already, so the
            // finally block closes it only if this method opened it.
            SqlConnection conn = Database_Connection.SQLConnection;
            bool blnIsOpen = false;

            try {
                SqlCommand Cmd = new SqlCommand("rppsp_PRODUCTION_BATCH_HasOutstanding", conn);
                Cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                Cmd.CommandType = CommandType.StoredProcedure;

                if (conn.State == ConnectionState.Closed)
                    conn.Open();
                else
                    blnIsOpen = true;

                // Converts the procedure's single value to a bool. A null result from no rows
                // gives false.
                return Convert.ToBoolean(Cmd.ExecuteScalar());
            }
            catch (Exception ex) {
                // This wrapper joins the messages with " | " and does not keep the original
                // exception as its inner exception.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Production_BatchProcess.BatchesOutstanding"));
            }
            finally {
                if (!blnIsOpen && conn.State == System.Data.ConnectionState.Open)
                    conn.Close();
            }
        }
        #endregion
    }
}
