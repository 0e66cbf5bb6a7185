using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using DalviTra;

namespace External_Plugins
{
    public partial class Belbevik_Batch_Process
    {
        public User CurrentUser;

        public Production_Order Order;
        public Production_Line ProductionLine;

        public Mode mode;

        public enum Mode
        {
            Order = 1,
            Line = 2
        }

        /*
         * This replaces Core, social isolation parts
         * Its replacing this to specifically:
         *  + Work with a Production Line
         *  + Works with an Allocation Mode of either Line or Order
         * 
         * Its dramatically different from the core as it is targeting completely different datasets(Where things are to be different), 
         *      destinations even though its writing to the same table, different requirements(Some each cell is its own record only)
         *      and will (ultimatley if left this way, though this is probably going to be replaced also) some legacy handling      
         */
        public DataTable ProcessAutoAllocations(User _CurrentUser, Guid _Order = new Guid(), Guid _ProductionLine = new Guid())
        {
            #region Setup and basic checks
            CurrentUser = _CurrentUser;
            if (_Order != Guid.Empty)
            {
                Order = new Production_Order(_Order);
                mode = Mode.Order;
            }
            else
            {
                mode = Mode.Line;
            }

            if (_ProductionLine != Guid.Empty)
            {
                ProductionLine = new Production_Line(_ProductionLine);
            }
            else if (mode == Mode.Order)
            {
                ProductionLine = new Production_Line(Order.ProductionLine);
            }
            #endregion

            DataTable dtFinishedPallets = new DataTable();
            DataTable dtRequiredRawMaterial = new DataTable();

            List<Guid> AllocationGUIDs = new List<Guid>();

            //This is different from the core, returns autoweighed pallets only, as we cannot guarantee that our core pallets are single products
            if (mode == Mode.Line)
            {
                dtFinishedPallets = Production_BatchProcess.GetProductedPalletsSinceLastBatch(ProductionLine);
            }
            else if (mode == Mode.Order)
            {
                dtFinishedPallets = Production_BatchProcess.GetProductedPalletsSinceLastBatch(Order);
            }

            //To be processed.
            if (dtFinishedPallets.Rows.Count == 0)
            {
                return dtFinishedPallets;
            }
            #region Calculate all material required to allocate pallets based on bill of materials, available material, and each pallet work center
            dtRequiredRawMaterial = RequiredRawMaterial(dtFinishedPallets);//Gets required total material for both sources and material
            dtRequiredRawMaterial = RawMaterialAvailable(dtRequiredRawMaterial);//Gets preallocated material available for both sources and material
            
            if (dtFinishedPallets.Rows.Count > 0)
            {
                DataTable dtReturn = MissingRawMaterial(dtRequiredRawMaterial);
                if (dtReturn != null) { return dtReturn; }
            }

            #endregion
            #region Add material to pallets
            //The below gets its own method, as its now different from the core, in that.
            //      The product that required this material may well have been a single superscan
            //          Thats the problem, an autoweighed pallet CAN hold multiple products, so the ratio of usage vs ratio of warehouse usage source:material:product vs linesource:material vs linesource:material:product...you see
            DataTable dtReturn_ = Production_BatchProcess.AllocateRawMaterial(dtRequiredRawMaterial, dtFinishedPallets, ProductionLine, mode == Mode.Order ? Order : null);
            #endregion

            #region Update Order's and Production lines last batch
            if (mode == Mode.Line)
            {
                Production_BatchProcess.WriteAllocations(CurrentUser, dtReturn_, AllocationGUIDs, ProductionLine, null);
            }
            else if (mode == Mode.Order)
            {
                Production_BatchProcess.WriteAllocations(CurrentUser, dtReturn_, AllocationGUIDs, ProductionLine, Order);
            }

            //Apply time to Order if in Order mode.
            if (mode == Mode.Order)
            {
                Order.LastBatchDate = DateTime.Now;
                Order.BatchPending = false;
                ProductionLine.LastBatchDate = DateTime.Now;
            }
            else if (mode == Mode.Line)
            {
                ProductionLine.LastBatchDate = DateTime.Now;
            }
            #endregion

            #region Handle Write Production_Raw_Material_Used 
            Production_BatchProcess.WriteAllocations_ChildPallets(dtReturn_, AllocationGUIDs);
            #endregion

            return null;
        }

        /// <summary>
        /// This method takes all the finished produced pallets since the last batch process is called and calculates how much raw material is used to produce
        /// those pallets.  This is based on each superscan record (Pallet.ID) multiplied by the BOM raw material
        /// </summary>
        /// <param name="dtFinishedPallets">The finished produced pallets since the last batch</param>
        /// <returns>All required raw materials to produce all pallets</returns>
        public static DataTable RequiredRawMaterial(DataTable dtFinishedPallets)
        {
            DataTable dtRequiredRawMaterial = new DataTable();
            dtRequiredRawMaterial.Columns.Add("Product", typeof(Guid));
            dtRequiredRawMaterial.Columns.Add("Group", typeof(Guid));
            dtRequiredRawMaterial.Columns.Add("Required", typeof(decimal));
            dtRequiredRawMaterial.Columns.Add("Available", typeof(decimal));
            dtRequiredRawMaterial.Columns.Add("FinishedPalletCount", typeof(decimal));
            dtRequiredRawMaterial.Columns.Add("Yield", typeof(decimal));
            dtRequiredRawMaterial.Columns.Add("Wastage", typeof(decimal), "100-[Yield]");
            dtRequiredRawMaterial.Columns.Add("RAWUnitCount", typeof(decimal));
            dtRequiredRawMaterial.Columns.Add("BOM Percentage", typeof(bool));
            dtRequiredRawMaterial.Columns.Add("UnitsInTray", typeof(decimal));

            foreach (DataRow fpRow in dtFinishedPallets.Rows)
            {
                fpRow["MasterOriginalQty"] = fpRow["OriginalQuanity"];

                foreach (DataRow rowBOM in (Bill_Of_Material.List(new Guid(fpRow["Product"].ToString()))).Rows)
                {
                    Guid rpmID = new Guid();
                    Guid groupID = new Guid();

                    if (rowBOM["Material"] == DBNull.Value)
                    {
                        rpmID = Guid.Empty;
                    }
                    else
                    {
                        rpmID = new Guid(rowBOM["Material"].ToString());
                    }

                    #region Originate the BOM group.
                    if (rowBOM["GroupID"] == DBNull.Value)
                    {
                        groupID = Guid.Empty;
                    }
                    else
                    {
                        groupID = new Guid(rowBOM["GroupID"].ToString());
                    }
                    fpRow["Group"] = rowBOM["GroupID"];
                    #endregion

                    string filter = $"[Product] = '{rpmID}' AND [Group] = '{groupID}'";

                    if (Convert.ToDecimal(rowBOM["Produce %"]) > decimal.Zero)
                    {
                        //This should do som traceability work for us as its also a Quick count method
                        if (dtRequiredRawMaterial.Select(filter).Count() == 0)
                        {
                            decimal decTotal = Math.Round(Convert.ToDecimal(fpRow["OriginalQuanity"]) * Convert.ToInt32(rowBOM["Produce %"]) / 100 * Convert.ToDecimal(fpRow["Units"]), 2);
                            DataRow row = dtRequiredRawMaterial.NewRow();
                            row["Product"] = rpmID;
                            row["Group"] = groupID;
                            row["Required"] = decTotal;
                            row["Available"] = 0;
                            row["FinishedPalletCount"] = 1;
                            row["RAWUnitCount"] = 0;
                            row["BOM Percentage"] = fpRow["BOM Percentage"];
                            row["UnitsInTray"] = new Product(new Guid(rowBOM["Product"].ToString())).UnitsInTray;

                            dtRequiredRawMaterial.Rows.Add(row);
                        }
                        else
                        {
                            foreach (DataRow rowCheck in dtRequiredRawMaterial.Select(filter))
                            {
                                decimal decTotalRaw = Convert.ToDecimal(fpRow["OriginalQuanity"]) * Convert.ToInt32(rowBOM["Produce %"]) / 100 * Convert.ToDecimal(fpRow["Units"]);
                                rowCheck["Required"] = Math.Round(Convert.ToDecimal(rowCheck["Required"]) + decTotalRaw, 2);
                                if (rowCheck["FinishedPalletCount"] == DBNull.Value)
                                {
                                    rowCheck["FinishedPalletCount"] = 1;
                                }
                                else
                                {
                                    rowCheck["FinishedPalletCount"] = Convert.ToDecimal(rowCheck["FinishedPalletCount"]) + decimal.One;
                                }
                            }
                        }
                    }
                    else if (Convert.ToDecimal(rowBOM["Units"]) > decimal.Zero)
                    {
                        if (dtRequiredRawMaterial.Select(filter).Count() == 0)
                        {
                            DataRow row = dtRequiredRawMaterial.NewRow();
                            row["Product"] = rpmID;
                            row["Group"] = groupID;
                            row["Required"] = Math.Round(Convert.ToDecimal(fpRow["OriginalQuanity"]) * Convert.ToDecimal(rowBOM["Units"]), 2);
                            row["Available"] = 0;
                            row["FinishedPalletCount"] = 1;
                            row["RAWUnitCount"] = 0;
                            row["BOM Percentage"] = fpRow["BOM Percentage"];
                            row["UnitsInTray"] = new Product(new Guid(rowBOM["Product"].ToString())).UnitsInTray;

                            dtRequiredRawMaterial.Rows.Add(row);
                        }
                        else
                        {
                            foreach (DataRow rowCheck in dtRequiredRawMaterial.Select(filter))
                            {
                                rowCheck["Required"] = Math.Round(Convert.ToDecimal(rowCheck["Required"]) + Convert.ToDecimal(fpRow["OriginalQuanity"]) * Convert.ToDecimal(rowBOM["Units"]), 2);
                                if (rowCheck["FinishedPalletCount"] == DBNull.Value)
                                {
                                    rowCheck["FinishedPalletCount"] = 1;
                                }
                                else
                                {
                                    rowCheck["FinishedPalletCount"] = Convert.ToDecimal(rowCheck["FinishedPalletCount"]) + decimal.One;
                                }
                            }
                        }
                    }
                }
            }
            return dtRequiredRawMaterial;
        }
        
        /// <summary>
        /// Gets the available material.
        /// </summary>
        /// <param name="dtRequiredRawMaterial"></param>
        public DataTable RawMaterialAvailable(DataTable dtRequiredRawMaterial)
        {
            foreach (DataRow row in dtRequiredRawMaterial.Rows)
            {
                DataTable dtMaterial = null;
                if (mode == Mode.Order)
                {
                    dtMaterial = Order.RawMaterial("PREALLOCATION_RAW", new Guid(row["Product"].ToString()), new Guid(row["Group"].ToString()), true);
                }
                else if (mode == Mode.Line)
                {
                    //Cant be null, this is a requirement
                    dtMaterial = ProductionLine.RawMaterial("PREALLOCATION_RAW", new Guid(row["Product"].ToString()), new Guid(row["Group"].ToString()), true);
                }

                foreach (DataRow rM in dtMaterial.Rows)
                {
                    row["Available"] = Math.Round(((decimal)row["Available"] + (decimal)rM["Total Count"] * (decimal)rM["AverageWeight"] / 1000), 2);
                    row["RAWUnitCount"] = Math.Round((decimal)row["RAWUnitCount"] + (decimal)rM["Total Count"] / (decimal)rM["Units In Tray"], 2);
                }
            }
            return dtRequiredRawMaterial;
        }
        
        /// <summary>
        /// Checks to see if there is enough material available.
        /// </summary>
        /// <param name="dtRequiredRawMaterial">The require raw material</param>
        /// <returns>Null if there is enough material, otherwise return rows that cannot be found in raw material</returns>
        public static DataTable MissingRawMaterial(DataTable dtRequiredRawMaterial)
        {
            string setting = Settings.Setting("Production_OverAllocation", false);

            foreach (DataRow row in dtRequiredRawMaterial.Rows)
            {
                decimal varianceThreshold;

                if (decimal.TryParse(setting, out varianceThreshold))
                {
                    varianceThreshold = varianceThreshold / 100;
                }

                if (Convert.ToBoolean(row["BOM Percentage"]))
                {
                    if ((Convert.ToDecimal(row["Required"]) - Convert.ToDecimal(row["Required"]) * varianceThreshold) <= Convert.ToDecimal(row["Available"]))
                    {
                        continue;
                    }
                    else
                    {
                        return dtRequiredRawMaterial;
                    }
                }
                else
                {
                    if (Convert.ToDecimal(row["Required"]) > Convert.ToDecimal(row["Available"]))
                    {
                        return dtRequiredRawMaterial;
                    }
                }
            }
            return null;
        }
    }
}
