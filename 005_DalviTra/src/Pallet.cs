/*
 * Loads, saves, splits and deletes pallet records in SQL Server through stored procedures, adding
 * database access to a portable pallet type. An instance is filled by LoadDetails from an ID or a
 * number, changed in memory, and written back by Save, which inserts when ID is empty and updates
 * otherwise. Split builds on Save: it clones the pallet, inserts the clone, reduces and updates
 * the source, then copies source-pallet, QA-override, tray-stock and positive-release records.
 * Static methods return DataTables or look up pallets without an instance. Errors are rethrown as
 * plain exceptions whose message has a braced method tag appended on a new line.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using DalviTra.Localistaion;
using Newtonsoft.Json;
using static DalviTra.WELTERA_Functions;

namespace DalviTra
{
    /// <summary>
    /// The pallet fields read and written here are declared on the base type; this class adds only
    /// the database work and the split and transform rules.
    /// </summary>
    public class Pallet : DalviTra_Portable.Pallet
    {
        /// <summary>
        /// Sets the ID and loads the matching row. If no row comes back, the object keeps the given
        /// ID and every other field keeps its default. With Guid.Empty no lookup parameter is sent
        /// at all.
        /// </summary>
        public Pallet(Guid UID)
        {
            try
            {
                this.ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.New(Guid)}");
            }
        }

        /// <summary>
        /// Loads by pallet number instead of ID. A number of 0 sends no lookup parameter, because
        /// LoadDetails skips zero values.
        /// </summary>
        public Pallet(int UID)
        {
            try
            {
                this.Number = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.New(Int32)}");
            }
        }

        /// <summary>
        /// Builds an unsaved pallet with no database read, with SupplierDeliveryNote empty rather
        /// than null. Split uses it only as a placeholder until it is replaced by a clone.
        /// </summary>
        public Pallet()
        {
            this.SupplierDeliveryNote = string.Empty;
        }

        /// <summary>
        /// Fills this instance from the detail-select procedure. The procedure is keyed on
        /// whichever of ID and Number the caller set before the call.
        /// </summary>
        protected void LoadDetails()
        {

            SqlCommand avCmd = null;
            SqlConnection avCon = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader rsData = null;

            try
            {

                avCmd = new SqlCommand("rppsp_PALLET_Detail_Select", avCon);
                // Only non-default keys are sent. The procedure sees just the ID when built from a
                // Guid and just the Number when built from an int. If both are set, both are sent.
                if (this.ID != Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("@ID", this.ID);
                }
                if (this.Number != 0)
                {
                    avCmd.Parameters.AddWithValue("@Number", this.Number);
                }

                avCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                avCmd.CommandType = System.Data.CommandType.StoredProcedure;
                avCon.Open();
                rsData = avCmd.ExecuteReader();

                // When several rows come back, each one overwrites the fields and the last row
                // wins. With no rows nothing is changed.
                if (rsData.HasRows)
                {
                    while (rsData.Read())
                    {
                        // These columns are read without a DBNull check, so a null in any of them
                        // makes the cast or the conversion throw, and the whole load fails with
                        // the method tag.
                        this.ID = ((Guid)rsData["ID"]);
                        this.Number = (int)rsData["Number"];
                        this.Product = (Guid)rsData["Product"];
                        this.OriginalQuanity = Convert.ToDecimal(rsData["OriginalQuanity"]);
                        this.CurrentQuantity = Convert.ToDecimal(rsData["CurrentQuantity"]);
                        this.UsedQuantity = Convert.ToDecimal(rsData["UsedQuantity"]);
                        this.CreatedDate = Convert.ToDateTime(rsData["CreatedDate"]);
                        this.LastModifiedBy = (Guid)rsData["LastModifiedBy"];
                        this.LastModifiedDate = Convert.ToDateTime(rsData["LastModifiedDate"]);
                        this.Status = (Guid)rsData["Status"];
                        this.QAStatus = (Guid)rsData["QAStatus"];
                        this.DaysBetweenQACheck = Convert.ToInt32(rsData["DaysBetweenQACheck"]);
                        this.WrittenOff = Convert.ToBoolean(rsData["WrittenOff"]);
                        this.SecondClass = Convert.ToBoolean(rsData["SecondClass"]);
                        this.AvgTrayWeight = Convert.ToDecimal(rsData["AvgTrayWeight"]);
                        this.PackedOutAvgWeight = Convert.ToDecimal(rsData["PackedOutAvgWeight"]);
                        this.PackedOutUnitCount = Convert.ToDecimal(rsData["PackedOutUnits"]);
                        this.PackedOutTotalWeight = Convert.ToDecimal(rsData["PackedOutTotalWeight"]);
                        this.Comments = Convert.ToString(rsData["Comments"]);
                        this.QAStatusOverride = Convert.ToBoolean(rsData["QAStatusOverride"]);
                        this.CurrentGrossWeight = Convert.ToDecimal(rsData["CurrentGrossWeight"]);
                        this.CurrentNetWeight = Convert.ToDecimal(rsData["CurrentNetWeight"]);
                        this.OriginalGrossWeight = Convert.ToDecimal(rsData["OriginalGrossWeight"]);
                        this.OriginalNetWeight = Convert.ToDecimal(rsData["OriginalNetWeight"]);

                        // From here on, nullable columns are assigned only when present. A null
                        // leaves the property at the value it had before the load, which is its
                        // default on a fresh instance.
                        if (rsData["ConsignmentHeader"] != DBNull.Value)
                        {
                            this.ConsignmentHeader = (Guid)rsData["ConsignmentHeader"];
                        }

                        if (rsData["ConsignmentLine"] != DBNull.Value)
                        {
                            this.ConsignmentLine = (Guid)rsData["ConsignmentLine"];
                        }

                        if (rsData["Production"] != DBNull.Value)
                        {
                            this.Production = (Guid)rsData["Production"];
                        }

                        if (rsData["ParentPallet"] != DBNull.Value)
                        {
                            this.ParentPallet = (Guid)rsData["ParentPallet"];
                        }

                        if (rsData["BookedInDate"] != DBNull.Value)
                        {
                            this.BookedInDate = Convert.ToDateTime(rsData["BookedInDate"]);
                        }

                        if (rsData["ColdStore"] != DBNull.Value)
                        {
                            this.ColdStore = (Guid)rsData["ColdStore"];
                        }

                        if (rsData["ProductionLine"] != DBNull.Value)
                        {
                            this.ProductionLine = (Guid)rsData["ProductionLine"];
                        }

                        if (rsData["LastQACheck"] != DBNull.Value)
                        {
                            this.LastQACheck = (DateTime)rsData["LastQACheck"];
                        }

                        if (rsData["NextQACheck"] != DBNull.Value)
                        {
                            this.NextQACheck = Convert.ToDateTime(rsData["NextQACheck"]);
                        }

                        if (rsData["QACheck"] != DBNull.Value)
                        {
                            this.QACheck = (Guid)rsData["QACheck"];
                        }

                        if (rsData["ExtendedDestination"] != DBNull.Value)
                        {
                            this.ExtendedDestination = (Guid)rsData["ExtendedDestination"];
                        }

                        if (rsData["SupplierDeliveryNote"] != DBNull.Value)
                        {
                            this.SupplierDeliveryNote = rsData["SupplierDeliveryNote"].ToString();
                        }

                        if (rsData["Lot"] != DBNull.Value)
                        {
                            this.Lot = (Guid)rsData["Lot"];
                        }

                        if (rsData["Variety"] != DBNull.Value)
                        {
                            this.Variety = (Guid)rsData["Variety"];
                        }

                        if (rsData["Country"] != DBNull.Value)
                        {
                            this.Country = (Guid)rsData["Country"];
                        }

                        if (rsData["Region"] != DBNull.Value)
                        {
                            this.Region = (Guid)rsData["Region"];
                        }

                        if (rsData["CreatedUnits"] != DBNull.Value)
                        {
                            // These values go through ToString before conversion, so they are
                            // parsed as text under the current culture rather than converted from
                            // the stored numeric type.
                            this.CreatedUnits = Convert.ToDecimal(rsData["CreatedUnits"].ToString());
                        }

                        if (rsData["CreatedUnitsInTray"] != DBNull.Value)
                        {
                            this.CreatedUnitsInTray = Convert.ToDecimal(rsData["CreatedUnitsInTray"].ToString());
                        }

                        if (rsData["HarvestDate"] != DBNull.Value)
                        {
                            this.HarvestDate = (DateTime)rsData["HarvestDate"];
                        }

                        if (rsData["Temperature"] != DBNull.Value)
                        {
                            this.Temperature = Convert.ToDecimal(rsData["Temperature"].ToString());
                        }

                        if (rsData["Humidity"] != DBNull.Value)
                        {
                            this.Humidity = Convert.ToDecimal(rsData["Humidity"].ToString());
                        }

                        if (rsData["AverageTemperature"] != DBNull.Value)
                        {
                            this.AverageTemperature = Convert.ToDecimal(rsData["AverageTemperature"].ToString());
                        }

                        if (rsData["DepotDate"] != DBNull.Value)
                        {
                            this.DepotDate = Convert.ToDateTime(rsData["DepotDate"]);
                        }

                        if (rsData["MinimumDepotDate"] != DBNull.Value)
                        {
                            this.MinimumDepotDate = Convert.ToDateTime(rsData["MinimumDepotDate"]);
                        }

                        if (rsData["MaximumDepotDate"] != DBNull.Value)
                        {
                            this.MaximumDepotDate = Convert.ToDateTime(rsData["MaximumDepotDate"]);
                        }

                        if (rsData["OriginalQaStatus"] != DBNull.Value)
                        {
                            this.OriginalQaStatus = (Guid)rsData["OriginalQAStatus"];
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Only the message text of the caught exception is carried on, with the method tag
                // appended on a new line.
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.LoadDetails");
            }
            finally
            {
                // Close is called only if Open succeeded. A failure before Open leaves the
                // connection closed already.
                if (avCon.State == System.Data.ConnectionState.Open)
                {
                    avCon.Close();
                }
            }


        }

        /// <summary>
        /// Overload taking a User. It passes only the user's ID and the split flag, so
        /// OriginalQuantityOverride is always false on this path.
        /// </summary>
        public Save_Return_Struct Save(User CurrentUser, bool SplitOverride = false)
        {
            return Save(CurrentUser.ID, SplitOverride);
        }

        /// <summary>
        /// Returns OK unless a production-line rule refuses the update; a refusal returns Failed
        /// with a localised message and writes nothing. Database and lookup errors are thrown, not
        /// returned. On success ID and Number hold the values the procedure sent back.
        /// </summary>
        public Save_Return_Struct Save(Guid CurrentUser, bool SplitOverride = false, bool OriginalQuantityOverride = false)
        {

            Save_Return_Struct aoReturn = new Save_Return_Struct();
            aoReturn.Status = WELTERA_Functions.Save_Return_Status.OK;

            SqlCommand avCmd = null;
            SqlConnection avCon = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // An empty ID means the pallet has never been stored, so this branch inserts. Any
                // other ID takes the update branch.
                if (this.ID == Guid.Empty)
                {
                    // A pallet with a parent, such as one created by Split, is inserted with both
                    // original and current gross weight set to zero.
                    if (ParentPallet != Guid.Empty)
                    {
                        OriginalGrossWeight = 0m;
                        CurrentGrossWeight = OriginalGrossWeight;

                        Pallet ParPallet = new Pallet(ParentPallet);
                        var grossWeight = (ParPallet.OriginalGrossWeight / ParPallet.OriginalQuanity);
                        var newWeight = (ParPallet.OriginalNetWeight / ParPallet.OriginalQuanity);


                    }

                    // Net weight is derived only when it is missing and there is a quantity.
                    // Example: OriginalQuanity 12 and AvgTrayWeight 2.5 give OriginalNetWeight 30,
                    // a per-unit weight of 2.5, CurrentNetWeight 30 and AvgTrayWeight 2.5. Current
                    // gross is copied from original gross.
                    if (OriginalNetWeight == 0 && OriginalQuanity != 0)
                    {
                        OriginalNetWeight = OriginalQuanity * AvgTrayWeight;

                        var newWeight = (OriginalNetWeight / OriginalQuanity);

                        CurrentGrossWeight = OriginalGrossWeight;

                        OriginalNetWeight = OriginalQuanity * newWeight;
                        CurrentNetWeight = OriginalNetWeight;

                        this.AvgTrayWeight = newWeight;

                    }

                    // Parameters used only for a new row. The parameters shared with the update
                    // are added after the if/else.
                    avCmd = new SqlCommand("rppsp_PALLET_Detail_Insert", avCon);
                    avCmd.Parameters.AddWithValue("@Product", this.Product);
                    avCmd.Parameters.AddWithValue("@OriginalQuanity", this.OriginalQuanity);
                    avCmd.Parameters.AddWithValue("@OriginalGrossWeight", this.OriginalGrossWeight);
                    avCmd.Parameters.AddWithValue("@OriginalNetWeight", this.OriginalNetWeight);

                    // These links are left out of the call entirely when empty, whereas Lot,
                    // CreatedDate, ProductionLine and ColdStore below are sent as DBNull.
                    if (this.ConsignmentHeader != Guid.Empty)
                        avCmd.Parameters.AddWithValue("@ConsignmentHeader", this.ConsignmentHeader);
                    if (this.ConsignmentLine != Guid.Empty)
                        avCmd.Parameters.AddWithValue("@ConsignmentLine", this.ConsignmentLine);
                    if (this.Production != Guid.Empty)
                        avCmd.Parameters.AddWithValue("@Production", this.Production);
                    if (this.ParentPallet != Guid.Empty)
                        avCmd.Parameters.AddWithValue("@ParentPallet", this.ParentPallet);
                    // A null delivery note is sent as an empty string, not as DBNull.
                    if (this.SupplierDeliveryNote == null)
                        avCmd.Parameters.AddWithValue("@SupplierDeliveryNote", string.Empty);
                    else
                        avCmd.Parameters.AddWithValue("@SupplierDeliveryNote", this.SupplierDeliveryNote);

                    if (this.Lot == Guid.Empty)
                        avCmd.Parameters.AddWithValue("@Lot", DBNull.Value);
                    else
                        avCmd.Parameters.AddWithValue("@Lot", this.Lot);

                    // An unset CreatedDate, DateTime's default value, is sent as DBNull.
                    if (this.CreatedDate == new DateTime())
                    {
                        avCmd.Parameters.AddWithValue("@CreatedDate", DBNull.Value);
                    }
                    else
                    {
                        avCmd.Parameters.AddWithValue("@CreatedDate", this.CreatedDate);
                    }

                    if (ProductionLine == Guid.Empty)
                    {
                        avCmd.Parameters.AddWithValue("@ProductionLine", DBNull.Value);
                    }
                    else
                    {
                        avCmd.Parameters.AddWithValue("@ProductionLine", this.ProductionLine);
                    }

                    // On insert the cold store is sent as @DefaultColdStore; the update branch
                    // sends it as @ColdStore.
                    if (ColdStore == Guid.Empty)
                    {
                        avCmd.Parameters.AddWithValue("@DefaultColdStore", DBNull.Value);
                    }
                    else
                    {
                        avCmd.Parameters.AddWithValue("@DefaultColdStore", this.ColdStore);
                    }
                }

                else
                {
                    //Mixed pallets - rules - cannot sent or split
                    Pallet_Mixed mixedPallet = new Pallet_Mixed(this);
                    // The line is looked up from this.ProductionLine. If it resolves to an empty
                    // ID, the pallet is not being placed on a line and none of the refusals below
                    // apply.
                    Production_Line productionLine = new Production_Line(this.ProductionLine);
                    // A pallet that has a mixed-pallet record cannot be placed on a production
                    // line. The save stops with Failed before the update is built.
                    if ((mixedPallet != null && mixedPallet.ID != Guid.Empty) && ( productionLine != null && productionLine.ID != Guid.Empty))
                    {
                        aoReturn.Status = Save_Return_Status.Failed;
                        aoReturn.Message = Strings.CannotMoveMergedPalletToProductionLine;
                        return aoReturn;
                    }

                    if (productionLine != null && productionLine.ID != Guid.Empty)
                    {
                        // Validate the setting for the Pallets do not have QA on send to production
                        bool numberOfChecksSetting = Settings.Setting("Production_PreventNoQAPalletAllocation", false).ToUpper() == (Boolean.TrueString.ToUpper());
                        // Each setting counts as on only when its text equals "TRUE", ignoring
                        // case. The RED status is looked up by code and group on each call.
                        bool inspectPalletSetting = Settings.Setting("Production_PreventFailedQAPalletAllocation", false).ToUpper() == (Boolean.TrueString.ToUpper());
                        Status QAStatus_RED = new Status("RED", "QA_RAG");

                        // A RED pallet with no QA check recorded is refused when the no-QA setting
                        // is on. SplitOverride, which Split passes as true, skips both refusals.
                        if (this.QACheck == Guid.Empty)
                        {
                            if(numberOfChecksSetting && this.QAStatus == QAStatus_RED.ID && !SplitOverride)
                            {
                                aoReturn.Status = Save_Return_Status.Failed;
                                aoReturn.Message = Strings.NonQAPalletsCannotBeMovedToTouchscreen;
                                return aoReturn;
                            }
                        }
                        // Any RED pallet is refused when the failed-QA setting is on. With both
                        // settings on and no QA check, the no-QA message above is returned first.
                        if (this.QAStatus == QAStatus_RED.ID)
                        {
                            if (inspectPalletSetting && !SplitOverride)
                            {
                                aoReturn.Status = Save_Return_Status.Failed;
                                aoReturn.Message = Strings.FailedQAPalletsCannotBeMovedToTouchscreen;
                                return aoReturn;
                            }
                        }
                    }

                    // Current weights are recomputed from the original per-unit averages before
                    // they are sent. A quantity change made by the caller therefore also updates
                    // the weights.
                    CalculateCurrentWeight();

                    // Parameters used only for an update, including the flags that the insert
                    // never sends.
                    avCmd = new SqlCommand("rppsp_PALLET_Detail_Update", avCon);
                    avCmd.Parameters.AddWithValue("@ID", this.ID);
                    avCmd.Parameters.AddWithValue("@OriginalQuantityOverride", OriginalQuantityOverride);
                    avCmd.Parameters.AddWithValue("@WrittenOff", this.WrittenOff);
                    avCmd.Parameters.AddWithValue("@PackedOutAvgWeight", this.PackedOutAvgWeight);
                    avCmd.Parameters.AddWithValue("@PackedOutUnitCount", this.PackedOutUnitCount);
                    avCmd.Parameters.AddWithValue("@PackedOutTotalWeight", this.PackedOutTotalWeight);
                    avCmd.Parameters.AddWithValue("@ExtendingPallet", this.ExtendingPallet);
                    avCmd.Parameters.AddWithValue("@Product", this.Product);
                    avCmd.Parameters.AddWithValue("@QAStatusOverride", this.QAStatusOverride);
                    if (ProductionLine == Guid.Empty)
                    {
                        avCmd.Parameters.AddWithValue("@ProductionLine", DBNull.Value);
                    }
                    else
                    {
                        avCmd.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                    }

                    if (ColdStore == Guid.Empty)
                    {
                        avCmd.Parameters.AddWithValue("@ColdStore", DBNull.Value);
                    }
                    else
                    {
                        avCmd.Parameters.AddWithValue("@ColdStore", ColdStore);
                    }

                    // OriginalQaStatus is sent only when it has a value; otherwise the parameter
                    // is left out.
                    if (this.OriginalQaStatus.HasValue)
                    {
                        avCmd.Parameters.AddWithValue("@OriginalQAStatus", OriginalQaStatus.Value);
                    }

                    if (this.Lot == Guid.Empty)
                        avCmd.Parameters.AddWithValue("@Lot", DBNull.Value);
                    else
                        avCmd.Parameters.AddWithValue("@Lot", this.Lot);
                }

                // Parameters from here on are shared by insert and update. CurrentUser is recorded
                // as the last modifier.
                avCmd.Parameters.AddWithValue("@Comments", this.Comments);
                avCmd.Parameters.AddWithValue("@CurrentQuantity", this.CurrentQuantity);
                avCmd.Parameters.AddWithValue("@CurrentGrossWeight", this.CurrentGrossWeight);
                avCmd.Parameters.AddWithValue("@CurrentNetWeight", this.CurrentNetWeight);
                avCmd.Parameters.AddWithValue("@LastModifiedBy", CurrentUser);
                avCmd.Parameters.AddWithValue("@DaysBetweenQACheck", this.DaysBetweenQACheck);
                avCmd.Parameters.AddWithValue("@SecondClass", this.SecondClass);
                avCmd.Parameters.AddWithValue("@AvgTrayWeight", this.AvgTrayWeight);
                // Status is sent only when it is set.
                if (this.Status != Guid.Empty)
                    avCmd.Parameters.AddWithValue("@Status", this.Status);

                if (this.ExtendedDestination != Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("ExtendedDestination", this.ExtendedDestination);
                }

                // Nullable dates are left out when they have no value, unlike HarvestDate below,
                // which is sent as DBNull.
                if (this.BookedInDate.HasValue)
                    avCmd.Parameters.AddWithValue("@BookedInDate", this.BookedInDate);

                if (this.NextQACheck.HasValue)
                {
                    avCmd.Parameters.AddWithValue("@NextQACheck", this.NextQACheck);
                }

                if (this.LastQACheck.HasValue)
                {
                    avCmd.Parameters.AddWithValue("@LastQACheck", this.LastQACheck);
                }

                if (this.QACheck != Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("@QACheck", QACheck);
                }

                if (DepotDate.HasValue)
                {
                    avCmd.Parameters.AddWithValue("@DepotDate", this.DepotDate);
                }

                if (this.MinimumDepotDate.HasValue)
                {
                    avCmd.Parameters.AddWithValue("@MinimumDepotDate", this.MinimumDepotDate);
                }
                if (this.MaximumDepotDate.HasValue)
                {
                    avCmd.Parameters.AddWithValue("@MaximumDepotDate", this.MaximumDepotDate);
                }

                // A pallet with no QA status is saved as RED. The in-memory QAStatus stays empty
                // until the pallet is loaded again.
                if (this.QAStatus != Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("@QAStatus", QAStatus);
                }
                else
                {
                    avCmd.Parameters.AddWithValue("@QAStatus", new Status("RED", "QA_RAG").ID);
                }

                if (Variety == Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("@Variety", DBNull.Value);
                }
                else
                {
                    avCmd.Parameters.AddWithValue("@Variety", this.Variety);
                }

                if (this.Country == Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("@Country", DBNull.Value);
                }
                else
                {
                    avCmd.Parameters.AddWithValue("@Country", this.Country);
                }

                if (this.Region == Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("@Region", DBNull.Value);
                }
                else
                {
                    avCmd.Parameters.AddWithValue("@Region", this.Region);
                }

                if (HarvestDate.HasValue)
                {
                    avCmd.Parameters.AddWithValue("@HarvestDate", HarvestDate);
                }
                else
                {
                    avCmd.Parameters.AddWithValue("@HarvestDate", DBNull.Value);
                }

                string JsonString = JsonConvert.SerializeObject(this);

                // The connection opens only after every parameter is built, so the refusals above
                // return without opening it.
                avCon.Open();
                avCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                avCmd.CommandType = System.Data.CommandType.StoredProcedure;

                SqlDataReader rsData = null;
                // The procedure's rows supply ID and Number, and the last row wins. On an insert
                // these rows are the only source of the new pallet's identity; with no rows, ID
                // stays empty.
                rsData = avCmd.ExecuteReader();
                while (rsData.Read())
                {
                    this.ID = (Guid)rsData["ID"];
                    this.Number = (int)rsData["Number"];
                }

            }
            catch (SqlException ex)
            {

                // SQL Server numbers 2627 and 2601 are unique-key violations, reported here as a
                // duplicate pallet with the SQL error kept as the inner exception.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This pallet already exists.", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{Pallet.Save}", ex);
                }

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.Save}", ex);
            }
            finally
            {
                if (avCon.State == System.Data.ConnectionState.Open)
                {
                    avCon.Close();
                }

                // ExtendingPallet is cleared after every save attempt, including failures and the
                // early Failed returns, so the flag applies to one save only.
                this.ExtendingPallet = false;
            }


            return aoReturn;
        }

        /// <summary>
        /// Returns the pallet for the last ID row given by the oldest-depot-date procedure for a
        /// product, or null when the procedure returns no rows.
        /// </summary>
        public static Pallet OldestValidDepotDatePallet(Guid product , DateTime? MinDepotDate, DateTime? DepotDate)
        {
            Pallet pallet = null;
            SqlConnection avCon = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PALLET_OldestPallet_DepotDate", avCon);
                cmd.Parameters.AddWithValue("@Product", product);
                // A missing minimum depot date is sent as DBNull.
                cmd.Parameters.AddWithValue("@MinDepotDate", MinDepotDate.HasValue ? (object)MinDepotDate.Value : DBNull.Value);
                cmd.Parameters.AddWithValue("@DepotDate", DepotDate);

                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                avCon.Open();

                SqlDataReader rsData = null;
                rsData = cmd.ExecuteReader();

                // Each row loads a full Pallet through its own connection while this reader is
                // still open; the last row's pallet is the one kept.
                while (rsData.Read())
                {
                    pallet = new Pallet(new Guid(rsData["ID"].ToString()));


                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.Save}", ex);
            }
            finally
            {
                if (avCon.State == System.Data.ConnectionState.Open)
                {
                    avCon.Close();
                }


            }


            return pallet;

        }

        /// <summary>
        /// Recomputes the current gross and net weights, and the average tray weight, from the
        /// original totals per unit, scaled by CurrentQuantity.
        /// </summary>
        private void CalculateCurrentWeight()
        {
            try
            {
                //No calc for records with no qty
                if (this.OriginalQuanity == 0)
                    return;

                //Work out the approximate weights before saving
                decimal avgGrossWeight = this.OriginalGrossWeight / this.OriginalQuanity;

                //If the net weight is not specified then it will be calculated based on the avg weight per tray
                if (this.OriginalNetWeight == 0)
                    this.OriginalNetWeight = this.OriginalQuanity * this.AvgTrayWeight;

                decimal avgNetWeight = this.OriginalNetWeight / this.OriginalQuanity;

                // Example: OriginalQuanity 10, OriginalGrossWeight 200, OriginalNetWeight 150 and
                // CurrentQuantity 4 give per-unit weights 20 and 15, so CurrentGrossWeight is 80,
                // CurrentNetWeight is 60 and AvgTrayWeight becomes 15.
                this.CurrentGrossWeight = this.CurrentQuantity * avgGrossWeight;
                this.CurrentNetWeight = this.CurrentQuantity * avgNetWeight;

                //Update avg tray weight for pallet in case it has changed
                this.AvgTrayWeight = avgNetWeight;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.CalculateCurrentWeight}", ex);
            }
        }

        /// <summary>
        /// Returns the pallets for one production order as a DataTable. The adapter opens and
        /// closes its own connection.
        /// </summary>
        public static DataTable List(Guid Production)
        {
            DataTable dt = new DataTable("tblPallets");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PALLET_PRODUCTION_ORDER_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.Parameters.AddWithValue("@Production", Production);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet_Production.List}");
            }

            return dt;
        }

        /// <summary>
        /// Lists pallets filtered by any mix of the optional arguments. A null filter is sent as
        /// DBNull.
        /// </summary>
        public static DataTable List(Guid? Product = null, Guid? ConsignmentLine = null, Guid? Production = null, Guid? Status = null, Boolean ShowAllStatuses = false, Guid? ConsignmentLot = null, Guid? Batch = null)
        {

            SqlDataAdapter da = null;
            DataTable dt = new DataTable("tblPallets");

            try
            {
                da = new SqlDataAdapter("rppsp_PALLET_List_Select", Database_Connection.ConnectionString);
                
                if (Product == null)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Product", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Product", Product);
                }
                if (ConsignmentLine == null)
                {
                    da.SelectCommand.Parameters.AddWithValue("@ConsignmentLine", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@ConsignmentLine", ConsignmentLine);
                }

                if (Production == null)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Production", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Production", Production);
                }

                // ShowAllStatuses takes priority and sends no status filter. Otherwise a null
                // Status defaults to the ONSTOCK pallet status, so the default call lists only
                // on-stock pallets.
                if (ShowAllStatuses)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", DBNull.Value);
                }
                else if (Status == null)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", new Status("ONSTOCK", "Pallet").ID);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", Status);
                }

                if (ConsignmentLot == null)
                {
                    da.SelectCommand.Parameters.AddWithValue("@ConsignmentLot", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@ConsignmentLot", ConsignmentLot);
                }

                // Batch is the only filter that also treats Guid.Empty as no filter. The other
                // filters pass an empty Guid through as a value.
                if (Batch == null || Batch.Value == Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Batch", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Batch", Batch.Value);
                }



                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;

                da.Fill(dt);

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.List}");
            }

            return dt;
        }

        /// <summary>
        /// Lists the pallets linked to a QA product check. A null QACheck fails on .ID and is
        /// rethrown with the tag.
        /// </summary>
        public static DataTable List(QA_Product_Check QACheck)
        {


            DataTable dt = new DataTable("tblPallets");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_QA_PRODUCT_CHECK_PALLETS_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.Parameters.AddWithValue("@QACheck", QACheck.ID);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.List(QA_Product_Check)}");
            }

            return dt;
        }
        
        /// <summary>
        /// Deletes this pallet only if none of it has been used and it was created within the last
        /// hour. The current quantity and the user are passed to the procedure along with the ID.
        /// </summary>
        public void Delete(Guid CurrentUser)
        {
            SqlConnection avCon = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Example: a pallet created at 10:00 and deleted at 11:30 local time has a
                // CreatedDate earlier than 10:30, so it is refused. A UsedQuantity above zero is
                // refused first, whatever the age.
                if (this.UsedQuantity > 0)
                {
                    throw new Exception("This pallet order has already been used. Unable to delete.");
                }
                else if (this.CreatedDate < DateTime.Now.AddHours(-1))
                {
                    throw new Exception("This pallet is older than one hour and cannot be deleted.");
                }

                SqlCommand avCmd = new SqlCommand("rppsp_PALLET_Detail_Delete", avCon);

                avCmd.Parameters.AddWithValue("@ID", this.ID);
                avCmd.Parameters.AddWithValue("@CurrentQuantity", this.CurrentQuantity);
                avCmd.Parameters.AddWithValue("@LastModifiedBy", CurrentUser);

                avCon.Open();
                avCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                avCmd.CommandType = System.Data.CommandType.StoredProcedure;
                avCmd.ExecuteNonQuery();

            }
            catch (SqlException ex)
            {
                // SQL Server number 547 is a constraint conflict, reported here as a pallet that
                // has already been used.
                if (ex.Number == 547)
                {
                    throw new Exception("This pallet order has already been used. Unable to delete.", ex);  
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{PALLET.Delete}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.Delete}", ex);
            }
            finally
            {
                if (avCon.State == System.Data.ConnectionState.Open)
                {
                    avCon.Close();
                }
            }
        }

        /// <summary>
        /// Writes a history row for this pallet with its current quantity, cold store and
        /// production line. Any exception in this method, including a failed connection, is caught
        /// and discarded, so the caller continues even when the row is not written.
        /// </summary>
        public void Log(User User, string Notes, string Task, string SensorOverride = "")
        {
            SqlCommand avCmd = null;
            SqlConnection avCon = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                avCmd = new SqlCommand("rppsp_PALLET_History_Detail_Insert", avCon);

                avCmd.Parameters.AddWithValue("@Pallet", this.ID);
                avCmd.Parameters.AddWithValue("@PalletNumber", this.Number);
                avCmd.Parameters.AddWithValue("@Qty", this.CurrentQuantity);
                avCmd.Parameters.AddWithValue("@Task", Task);
                avCmd.Parameters.AddWithValue("@Notes", Notes);
                avCmd.Parameters.AddWithValue("@EnteredBy", User.ID);

                // An empty override string is sent as DBNull instead of an empty value.
                if (SensorOverride != string.Empty)
                {
                    avCmd.Parameters.AddWithValue("@SensorLocationOverride", SensorOverride);
                }
                else
                {
                    avCmd.Parameters.AddWithValue("@SensorLocationOverride", DBNull.Value);
                }

                if (ColdStore == Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("@ColdStore", DBNull.Value);
                }
                else
                {
                    avCmd.Parameters.AddWithValue("@ColdStore", ColdStore);
                }

                if (ProductionLine == Guid.Empty)
                {
                    avCmd.Parameters.AddWithValue("@ProductionLine", DBNull.Value);
                }
                else
                {
                    avCmd.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                }

                avCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                avCmd.CommandType = System.Data.CommandType.StoredProcedure;

                avCon.Open();

                avCmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
            }
            finally
            {
                if (avCon.State == System.Data.ConnectionState.Open)
                {
                    avCon.Close();
                }
            }
        }

        /// <summary>
        /// Returns the history rows for one pallet. The user encryption key is passed so the
        /// procedure can return the user data it protects.
        /// </summary>
        public static DataTable History(Guid ID)
        {
            DataTable dt = new DataTable("tblHistory");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PALLET_History_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.Parameters.AddWithValue("@Pallet", ID);
                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.History}");
            }

            return dt;
        }

        /// <summary>
        /// Deletes one history row by its own ID. A constraint conflict, number 547, is turned into
        /// a readable message.
        /// </summary>
        public static void History_Delete(Guid ID)
        {
            SqlConnection avCon = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand avCmd = new SqlCommand("rppsp_PALLET_History_Delete", avCon);
                avCmd.Parameters.AddWithValue("@ID", ID);

                avCon.Open();
                avCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                avCmd.CommandType = System.Data.CommandType.StoredProcedure;
                avCmd.ExecuteNonQuery();

            }
            catch (SqlException ex)
            {
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{Pallet.History_Delete}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.History_Delete}", ex);
            }
            finally
            {
                if (avCon.State == System.Data.ConnectionState.Open)
                {
                    avCon.Close();
                }
            }
        }

        /// <summary>
        /// Returns the pallets that list this pallet as their parent, as reported by the children
        /// procedure.
        /// </summary>
        public DataTable Children()
        {
            DataTable dt = new DataTable("tblHistory");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PALLET_Children_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.Parameters.AddWithValue("@ID", this.ID);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.Children}");
            }

            return dt;
        }

        /// <summary>
        /// Moves QtyToRemove units from this pallet onto a new pallet, optionally converted to
        /// another product. It saves both pallets and copies the related records, then returns the
        /// new pallet with its database ID and Number.
        /// </summary>
        public Pallet Split(User CurrentUser, decimal QtyToRemove, Boolean TouchscreenOffStockOverride = false, Product TransformNewProduct = null, Boolean TouchscreenSplit = false)
        {
            Pallet newPallet = new Pallet();

            try
            {
                // The quantity must be above zero and below the current quantity. Example: with
                // CurrentQuantity 10, a request for 10 is refused, while 4 leaves 6 here and puts
                // 4 on the new pallet.
                if (QtyToRemove <= 0)
                {
                    throw new Exception(Strings.Split_Pallet_To_Little);
                }
                if (QtyToRemove >= this.CurrentQuantity)
                {
                    throw new Exception(Strings.Split_Pallet_Too_Much);
                }
                // Mixed pallets cannot be split, whether they are marked by the configured product
                // or by a mixed-pallet record. The setting must hold a valid Guid, or the Guid
                // constructor throws and the split fails.
                if (this.Product == new Guid(Settings.Setting("Mixed_Product_Code")) || new Pallet_Mixed(this).ID != Guid.Empty)
                {
                    throw new Exception(Strings.Split_Pallet_Mixed_Product);
                }
                // Off-stock pallets can be split only with the touchscreen override.
                if (this.Status == new Status("OFFSTOCK", "PALLET").ID && !TouchscreenOffStockOverride)
                {
                    throw new Exception(Strings.Split_Pallet_Off_Stock);
                }

                // The shallow clone starts from every field of this pallet. The lines that follow
                // reset identity, quantities and packed-out figures, and point ParentPallet back
                // at this pallet.
                newPallet = (Pallet)this.MemberwiseClone();
                newPallet.ID = Guid.Empty;
                newPallet.Number = 0;
                newPallet.OriginalQuanity = QtyToRemove;
                newPallet.CurrentQuantity = QtyToRemove;
                newPallet.ParentPallet = this.ID;
                newPallet.PackedOutAvgWeight = 0;
                newPallet.PackedOutUnitCount = 0;
                newPallet.PackedOutTotalWeight = 0;
                newPallet.CreatedDate = this.CreatedDate;
                newPallet.QAStatus = this.QAStatus;
                newPallet.QACheck = this.QACheck;
                newPallet.DepotDate = this.DepotDate;
                newPallet.MinimumDepotDate = this.MinimumDepotDate;
                newPallet.MaximumDepotDate = this.MaximumDepotDate;
                // Clearing net weight makes CalculateCurrentWeight derive it from AvgTrayWeight.
                // Example: QtyToRemove 4 and AvgTrayWeight 2.5 give OriginalNetWeight 10 and
                // CurrentNetWeight 10.
                newPallet.OriginalNetWeight = 0;
                newPallet.CalculateCurrentWeight();

                Product currentProduct = new Product(this.Product);
                // Only the quantities and the product are replaced here; the weights already set
                // above are kept.
                if (TransformNewProduct != null)
                {
                    //Modify the new pallet
                    TransformProduct trnsProd = TransformPrductTrayCount(currentProduct, TransformNewProduct, QtyToRemove);
                    newPallet.OriginalQuanity = trnsProd.TrayCount;
                    newPallet.CurrentQuantity = trnsProd.TrayCount;
                    newPallet.Product = trnsProd.Product.ID;
                }

                // A touchscreen split moves the new pallet to the configured default location. If
                // the setting does not parse as a non-empty Guid, the new pallet keeps the cold
                // store it cloned.
                if (TouchscreenSplit)
                {
                    // Touchscreen Split
                    Guid coldStoreLocationGuid = Guid.Empty;
                    Guid.TryParse(Settings.Setting("SplitPalletDefaultLocation"), out coldStoreLocationGuid);
                    if (coldStoreLocationGuid != Guid.Empty)
                    {
                        // split pallet location saved
                        newPallet.ColdStore = coldStoreLocationGuid;
                    }
                }

                // The new pallet is inserted first, because its ID and Number are needed for the
                // logs, the source rows and the references below. Because it has a parent, the
                // insert zeroes its gross weights.
                Save_Return_Struct Result = newPallet.Save(CurrentUser.ID, true);

                if (Result.Status == Save_Return_Status.Failed)
                {
                    throw new Exception(Result.Message);
                }

                // This pallet is then reduced and updated, with SplitOverride true so that
                // production-line QA settings do not refuse it.
                this.CurrentQuantity = this.CurrentQuantity - QtyToRemove;

                Result = Save(CurrentUser.ID, true);

                if (Result.Status == Save_Return_Status.Failed)
                {
                    throw new Exception(Result.Message);
                }

                // Both pallets get a history entry, each one naming the other pallet's number.
                this.Log(CurrentUser, string.Format(Strings.Split_Pallet_Removed_Log, QtyToRemove, newPallet.Number), Strings.Split_Pallet_Title);
                newPallet.Log(CurrentUser, string.Format(Strings.Split_Pallet_Created_Log, this.Number), Strings.Split_Pallet_Title);

                if (TransformNewProduct != null)
                    newPallet.Log(CurrentUser, string.Format(Strings.Pallet_Transform_LogEntry, QtyToRemove, currentProduct.Name, newPallet.OriginalQuanity, TransformNewProduct.Name), Strings.Pallet_Transform_LogEntry_Title);

                // Every source-pallet row of this pallet is copied to the new pallet with the same
                // raw pallet, supplier, optional batch and percentage.
                DataTable dtSourcePallets = Pallet_Source.List(this.ID);

                foreach (DataRow drSource in dtSourcePallets.Rows)
                {
                    Pallet_Source newSourcePallet = new Pallet_Source();

                    newSourcePallet.Pallet = newPallet.ID;
                    newSourcePallet.RawPallet = (Guid)drSource["RawPallet"];
                    newSourcePallet.Supplier = (Guid)drSource["Supplier"];

                    if (drSource["ProductionBatch"] != DBNull.Value)
                    {
                        newSourcePallet.ProductionBatch = (Guid)drSource["ProductionBatch"];
                    }

                    newSourcePallet.Percentage = Convert.ToDecimal(drSource["Percentage"]);

                    newSourcePallet.Save();
                }

                // A supervisor QA override on this pallet is passed on to the new one, which saves
                // the new pallet a second time.
                if (this.QAStatusOverride)
                {
                    CopyQAAmberChecksOverride(CurrentUser, newPallet);
                }


                // Tray-pallet stock is reduced only when both settings equal "TRUE", ignoring
                // case.
                Boolean TrayStock = Settings.Setting("EnableTrayPalletStock").ToUpper() == "TRUE";
                Boolean TrayDeduction_Enabled = Settings.Setting("DeductTrayPalletDuringProduction").ToUpper() == "TRUE";
                PalletType trayPallet = new PalletType();
                if (TrayStock && TrayDeduction_Enabled)
                {
                    if (newPallet.Production != Guid.Empty)
                    {
                        Production_Order productionOrder = new Production_Order(newPallet.Production);

                        if(productionOrder.PalletType != Guid.Empty)
                        {
                            trayPallet = new PalletType(productionOrder.PalletType);
                        }

                        // A sales-order pallet type is assigned after the production-order one, so
                        // it takes priority when both exist.
                        if (productionOrder.SalesOrderDetail != Guid.Empty)
                        {
                            trayPallet = new PalletType(new Sales_Order_Detail(productionOrder.SalesOrderDetail).PalletType);
                        }
                    }

                    // With no type from production, the new pallet's product default pallet type
                    // is used.
                    if (trayPallet.ID == Guid.Empty)
                    {
                        trayPallet = new PalletType(new Product(newPallet.Product).PalletType);
                    }

                    if (trayPallet.ID != Guid.Empty)
                    {
                        // One tray pallet is taken from stock for the new pallet. The log records
                        // the remaining stock quantity after the decrement.
                        trayPallet.Quantity = trayPallet.Quantity - 1;
                        trayPallet.Save();

                        new Logs_TrayPalletStock
                        {
                            EnteredBy = CurrentUser.ID,
                            Message = Strings.TrayPallet_Stock_Used_Pallet_Creation,
                            Message_Additional = string.Format(Strings.TrayPallet_Stock_Used_Pallet_Creation_Additional, "1", newPallet.Number.ToString()),
                            Pallet = trayPallet.ID,
                            Quantity = trayPallet.Quantity
                        }.Save();
                    }
                }

                // When enabled, this pallet's positive-release references are carried over to the
                // new pallet.
                Boolean CopyPRFromParent = Settings.Setting("QA_CopyPositiveReleaseFromParent").ToUpper() == "TRUE";
                if (CopyPRFromParent)
                {
                    QA_Positive_Release_Header original_pos_release = new QA_Positive_Release_Header(this);

                    if (original_pos_release.ID != Guid.Empty)
                    {
                        QA_Positive_Release_Detail_Pallet original_pos_palletReference = new QA_Positive_Release_Detail_Pallet(this);

                        // Check to see if pallet was a stock pallet or on the backtrack
                        if (original_pos_palletReference.StockPallet != Guid.Empty &&
                            original_pos_palletReference.Pallet == Guid.Empty)
                        {
                            //stock pallet - add row in for the new stock pallet
                            original_pos_palletReference.TrayCount = Convert.ToInt32(this.CurrentQuantity);
                            // The existing reference is updated with the reduced tray count of
                            // this pallet. Convert.ToInt32 rounds the decimal to the nearest whole
                            // number.
                            original_pos_palletReference.Save();

                            // Clearing the ID makes the same object save as a new reference row,
                            // pointing at the new pallet with its own tray count.
                            original_pos_palletReference.ID = Guid.Empty;
                            original_pos_palletReference.StockPallet = newPallet.ID;
                            original_pos_palletReference.TrayCount = Convert.ToInt32(newPallet.CurrentQuantity);
                            original_pos_palletReference.Save();

                            // Might also be on pre-despatch, if it is move the reference
                            PreDespatch_Pallet preDespatch_Pallet = new PreDespatch_Pallet(this);
                            // A pre-despatch entry is split the same way: the existing row is
                            // updated with this pallet's quantity, then saved again as a new row
                            // for the new pallet.
                            if (preDespatch_Pallet.ID != Guid.Empty)
                            {
                                preDespatch_Pallet.Quantity = this.CurrentQuantity;
                                preDespatch_Pallet.Save();

                                preDespatch_Pallet.ID = Guid.Empty;
                                preDespatch_Pallet.Quantity = newPallet.CurrentQuantity;
                                preDespatch_Pallet.Pallet = newPallet.ID;
                                preDespatch_Pallet.Save();
                            }
                        }
                    }
                }


            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.Split}", ex);
            }

            return newPallet;
        }

        /// <summary>
        /// Copies the QA override flag to the new pallet, logs it, and saves the new pallet.
        /// Because the pallet already has an ID, this save is an update; SplitOverride is false, so
        /// the production-line QA settings apply to it.
        /// </summary>
        private void CopyQAAmberChecksOverride(User CurrentUser, Pallet newPallet)
        {
            try
            {
                newPallet.QAStatusOverride = this.QAStatusOverride;
                newPallet.Log(CurrentUser, string.Format(Strings.AmberQAOverrideInherit, this.Number), "Supervisor Override - Despatch");
                newPallet.Save(CurrentUser);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.CopyQAAmberChecksOverride}", ex);
            }
        }

        /// <summary>
        /// The result of a product transformation: the target product and the tray count it will
        /// hold.
        /// </summary>
        protected struct TransformProduct
        {
            public Product Product;
            public decimal TrayCount;
        }
        /// <summary>
        /// Converts a quantity of the original product into a whole tray count of the new product,
        /// rounding down. Any error, including division by a zero unit, is rethrown with the tag.
        /// </summary>
        protected TransformProduct TransformPrductTrayCount(Product OriginalProduct, Product NewProduct, decimal QtyToTransform)
        {
            try
            {
                Unit_Of_Measure OriginalUoM = new Unit_Of_Measure(OriginalProduct.UnitOfMeasure);
                Unit_Of_Measure NewUoM = new Unit_Of_Measure(NewProduct.UnitOfMeasure);

                // When neither rule below matches, the tray count stays equal to the quantity
                // given.
                decimal newTrayCount = QtyToTransform;
                // Same unit of measure. Example: original Unit 5, quantity 3 and new Unit 2 give
                // floor(15 / 2) = 7 trays.
                if (OriginalUoM.ID == NewUoM.ID)
                {
                    //Default the new tray count to the amount in the new pallet
                    newTrayCount = System.Math.Floor(OriginalProduct.Unit * QtyToTransform / NewProduct.Unit);
                }
                else if ((OriginalUoM.Name.ToUpper() == "HEAD(S)") ^ (NewUoM.Name.ToUpper() == "HEAD(S)"))
                {
                    // Reached when exactly one side is measured in HEAD(S), ignoring case. That
                    // side's DefaultTrayWeight links the two units.
                    if (OriginalUoM.Name.ToUpper() == "HEAD(S)")
                    {
                        // Without a default tray weight the two units cannot be compared, so the
                        // transform is refused.
                        if (OriginalProduct.DefaultTrayWeight == 0)
                        {
                            throw new Exception(string.Format(Strings.Pallet_Transform_No_Common_Weight, OriginalProduct.Name, OriginalUoM.Name, NewUoM.Name));
                        }
                        else
                        {
                            //newProduct comes from the product Package Unit
                            newTrayCount = System.Math.Floor(OriginalProduct.DefaultTrayWeight * QtyToTransform / NewProduct.Unit);
                        }
                    }else{
                        //newUoM is 'Head(s)'
                        if (NewProduct.DefaultTrayWeight == 0)
                        {
                            throw new Exception(string.Format(Strings.Pallet_Transform_No_Common_Weight, NewProduct.Name, OriginalUoM.Name, NewUoM.Name));
                        }
                        else
                        {
                            // Example: original Unit 6, quantity 5 and a new DefaultTrayWeight of
                            // 4 give floor(30 / 4) = 7 trays.
                            newTrayCount = System.Math.Floor(OriginalProduct.Unit * QtyToTransform / NewProduct.DefaultTrayWeight);
                        }
                    }
                }

                return  new TransformProduct
                {
                    Product = NewProduct,
                    TrayCount = newTrayCount
                };
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + Environment.NewLine + "{Pallet.TransformPrductTrayCount}", ex);
            }
        }

        /// <summary>
        /// Asks the database whether this pallet is mixed. The last row's IsMixed value is
        /// returned, and false when no row comes back.
        /// </summary>
        public Boolean MixedPallet()
        {
            Boolean MixedBool = false;
            SqlConnection avCon = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand avCmd = new SqlCommand("rppsp_PALLET_IS_MIXED", avCon);
                avCmd.Parameters.AddWithValue("@ID", this.ID);

                avCon.Open();
                avCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                avCmd.CommandType = System.Data.CommandType.StoredProcedure;

                SqlDataReader rsData = null;
                rsData = avCmd.ExecuteReader();

                while (rsData.Read())
                {
                    MixedBool = (Boolean)rsData["IsMixed"];

                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.MixedPallet}");
            }
            finally
            {
                if (avCon.State == System.Data.ConnectionState.Open)
                {
                    avCon.Close();
                }
            }


            return MixedBool;
        }

        /// <summary>
        /// Returns the pallets for one product as a DataTable.
        /// </summary>
        public static DataTable List_Products(Guid Product)
        {
            DataTable dt = new DataTable("tblPalletsProducts");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCT_PALLETS_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.Parameters.AddWithValue("@Product", Product);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.List_Products}");
            }

            return dt;
        }

        /// <summary>
        /// The temperature and humidity read for a pallet.
        /// </summary>
        public struct EnvriomentalData
        {
            public decimal Temperature;
            public decimal Humidity;
        }

        /// <summary>
        /// Returns the pallet's current temperature and humidity, or null when the function returns
        /// no rows.
        /// </summary>
        public EnvriomentalData? CurrentEnvriomentalData()
        {
            EnvriomentalData? toReturn = null;

            SqlConnection avCon = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader rsData = null;
            try
            {
                // A text query against a table-valued function, with no sensor-location override.
                SqlCommand avCmd = new SqlCommand("SELECT * FROM [dbo].[rppfn_PalletEnvriomentalData](@Pallet, @SensorLocationOverride)", avCon);

                avCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                avCmd.CommandType = System.Data.CommandType.Text;

                avCmd.Parameters.AddWithValue("@Pallet", ID);
                avCmd.Parameters.AddWithValue("@SensorLocationOverride", DBNull.Value);

                avCon.Open();

                rsData = avCmd.ExecuteReader();

                while (rsData.Read())
                {

                    // A value that is null or not numeric becomes 0, and the last row read is the
                    // one returned.
                    EnvriomentalData t1 = new EnvriomentalData
                    {
                        Temperature = decimal.TryParse(rsData["Temperature"].ToString(), out decimal aoTemperature) ? aoTemperature : 0M,
                        Humidity = decimal.TryParse(rsData["Humidity"].ToString(), out decimal aoHumidity) ? aoHumidity : 0M
                    };

                    toReturn = t1;
                }
            }

            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Pallet.CurrentEnvriomentalData}");
            }
            finally
            {
                if (avCon.State == System.Data.ConnectionState.Open)
                {
                    avCon.Close();
                }
            }


            return toReturn;
        }

    }
}
