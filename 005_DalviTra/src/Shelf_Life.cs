/*
 * Reads, writes, lists and deletes shelf-life check records through SQL Server stored procedures,
 * and estimates a fail day for a pallet or production order. A record is located by its own ID, a
 * pallet or a production order. LoadDetails copies one result row onto the inherited fields. Save
 * either inserts or updates, depending on whether ID is still Guid.Empty, and takes the new ID and
 * Number back from the procedure. List and Report return plain DataTables for display.
 * ForecastFailDay is static and only reads data.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// Adds database persistence to the inherited PritaRia.Shelf_Life fields. Every method opens
    /// its own SqlConnection and closes it before returning, so instances hold no open database
    /// resources between calls.
    /// </summary>
    public class Shelf_Life : PritaRia.Shelf_Life
    {
        public Shelf_Life()
        {

        }

        /// <summary>
        /// Loads an existing record by its ID. If no row matches, the fields keep their defaults
        /// and ID keeps the value passed in.
        /// </summary>
        public Shelf_Life(Guid UID)
        {
            this.ID = UID;
            this.LoadDetails();
        }

        /// <summary>
        /// Looks up the record for a pallet by its pallet ID. If none exists, ID stays Guid.Empty
        /// and Pallet stays set, so a later Save inserts a new record linked to that pallet.
        /// </summary>
        public Shelf_Life(Pallet locPallet)
        {
            Pallet = locPallet.ID;
            LoadDetails();
        }

        public Shelf_Life(Production_Order ProductionOrder)
        {
            this.ProductionOrder = ProductionOrder.ID;
            this.LoadDetails();
        }

        /// <summary>
        /// Persists the current field values. An empty ID runs the insert procedure, and any other
        /// ID runs the update procedure. On success ID (and Number on insert) are refreshed from
        /// the database and LoggedOn is set to the local time. Every failure is rethrown as a plain
        /// Exception that carries the original as InnerException.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlCommand SQLCommand = null;
            SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Guid.Empty is the only marker of a record that has not been saved yet. A caller
                // that assigns an ID to a new object sends it down the update path instead.
                if (this.ID == Guid.Empty)
                {
                    SQLCommand = new SqlCommand("rppsp_SHELF_LIFE_HEADER_Detail_Insert", Connection);

                    // The pallet and production order links are sent only on insert. The update
                    // procedure never receives them, so changing Pallet or ProductionOrder on a
                    // saved record is not persisted.
                    if (Pallet != Guid.Empty)
                    {
                        SQLCommand.Parameters.AddWithValue("@Pallet", this.Pallet);
                    }

                    if (ProductionOrder != Guid.Empty)
                    {
                        SQLCommand.Parameters.AddWithValue("@ProductionOrder", ProductionOrder);
                    }
                }
                else
                {
                    SQLCommand = new SqlCommand("rppsp_SHELF_LIFE_HEADER_Detail_Update", Connection);
                    SQLCommand.Parameters.AddWithValue("@ID", this.ID);
                    // Active can only change through an update. New records get whatever the
                    // insert procedure sets.
                    SQLCommand.Parameters.AddWithValue("@Active", this.Active);
                }

                SQLCommand.Parameters.AddWithValue("@QtyOfSamplesTaken", this.QtyOfSamplesTaken);
                SQLCommand.Parameters.AddWithValue("@DisplayUntilDate", this.DisplayUntilDate);
                SQLCommand.Parameters.AddWithValue("PerformChecksUntil", this.PerformChecksUntil);
                // CurrentUser must not be null. Otherwise the NullReferenceException here is
                // caught by the general handler and rethrown with the "Shelf_Life.Save" suffix.
                SQLCommand.Parameters.AddWithValue("@LoggedBy", CurrentUser.ID);
                SQLCommand.Parameters.AddWithValue("@Weight", this.Weight);
                SQLCommand.Parameters.AddWithValue("@PreShelfLifeDays", this.PreShelfLifeDays);
                SQLCommand.Parameters.AddWithValue("@Chilled", this.Chilled);
                SQLCommand.Parameters.AddWithValue("@PackedWeight", this.PackedWeight);

                // A Day value of 0 is treated as "not recorded" and the parameter is left off the
                // call entirely. A genuine reading of 0 therefore cannot be saved through this
                // method, and the procedure's handling of an omitted parameter decides the stored
                // value.
                if (Day1 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day1", this.Day1);
                }

                if (Day2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day2", this.Day2);
                }

                if (Day3 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day3", this.Day3);
                }

                if (Day4 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day4", this.Day4);
                }

                if (Day5 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day5", this.Day5);
                }

                if (Day6 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day6", this.Day6);
                }

                if (Day7 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day7", this.Day7);
                }

                if (Day8 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day8", this.Day8);
                }

                if (Day9 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day9", this.Day9);
                }

                if (Day10 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day10", this.Day10);
                }

                if (Day11 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day11", this.Day11);
                }

                if (Day12 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day12", this.Day12);
                }

                if (Day13 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day13", this.Day13);
                }

                if (Day14 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@Day14", this.Day14);
                }

                // The same zero-means-omitted rule applies to all fourteen O2/CO2 readings. These
                // are decimals, so 0.0m is skipped as well.
                if (PerfotecDay1_O2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay1_O2", this.PerfotecDay1_O2);
                }

                if (PerfotecDay2_O2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay2_O2", this.PerfotecDay2_O2);
                }

                if (PerfotecDay3_O2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay3_O2", this.PerfotecDay3_O2);
                }

                if (PerfotecDay4_O2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay4_O2", this.PerfotecDay4_O2);
                }

                if (PerfotecDay5_O2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay5_O2", this.PerfotecDay5_O2);
                }

                if (PerfotecDay6_O2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay6_O2", this.PerfotecDay6_O2);
                }

                if (PerfotecDay7_O2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay7_O2", this.PerfotecDay7_O2);
                }

                if (PerfotecDay1_CO2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay1_CO2", this.PerfotecDay1_CO2);
                }

                if (PerfotecDay2_CO2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay2_CO2", this.PerfotecDay2_CO2);
                }

                if (PerfotecDay3_CO2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay3_CO2", this.PerfotecDay3_CO2);
                }

                if (PerfotecDay4_CO2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay4_CO2", this.PerfotecDay4_CO2);
                }

                if (PerfotecDay5_CO2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay5_CO2", this.PerfotecDay5_CO2);
                }

                if (PerfotecDay6_CO2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay6_CO2", this.PerfotecDay6_CO2);
                }

                if (PerfotecDay7_CO2 != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@PerfotecDay7_CO2", this.PerfotecDay7_CO2);
                }

                // EndWeight, MoistureLoss and DayOfShelfLifeFail below follow the
                // zero-means-omitted rule too.
                if (EndWeight != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@EndWeight", this.EndWeight);
                }

                if (MoistureLoss != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@MoistureLoss", this.MoistureLoss);
                }

                SQLCommand.Parameters.AddWithValue("@Comments", this.Comments);
                SQLCommand.Parameters.AddWithValue("@Texture", this.Texture);
                SQLCommand.Parameters.AddWithValue("@EatingQuality", this.EatingQuality);
                if (DayOfShelfLifeFail != 0)
                {
                    SQLCommand.Parameters.AddWithValue("@DayOfShelfLifeFail", this.DayOfShelfLifeFail);
                }
                SQLCommand.Parameters.AddWithValue("@ActionsTaken", this.ActionsTaken);
                SQLCommand.Parameters.AddWithValue("@ColdStorageTemp", this.ColdStorageTemp);
                SQLCommand.Parameters.AddWithValue("@AmbientStorageTemp", this.AmbientStorageTemp);
                SQLCommand.Parameters.AddWithValue("@Brix", this.Brix);
                SQLCommand.Parameters.AddWithValue("@Defects", this.Defects);
                SQLCommand.Parameters.AddWithValue("@TotalLife", this.TotalLife);
                SQLCommand.Parameters.AddWithValue("@DaysOnShelfLife", this.DaysOnShelfLife);
                SQLCommand.Parameters.AddWithValue("@StartDate", this.StartDate);
                SQLCommand.Parameters.AddWithValue("@Perfotec", this.Perfotec);
                SQLCommand.Parameters.AddWithValue("@DisplayUntilDate_JulianCode", this.DisplayUntilDate_JulianCode);

                SQLCommand.Parameters.AddWithValue("@FailureComment", this.FailureComment);
                // The optional foreign keys here and below (control data code, Variety, Supplier,
                // Field, Customer) are sent only when they are not Guid.Empty. LoadDetails maps a
                // database NULL back to Guid.Empty, so a load followed by a save keeps these
                // values unchanged.
                if (FailureComment_Control_Data_Code != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@FailureComment_Control_Data_Code", this.FailureComment_Control_Data_Code);
                }

                // Signature is a byte array loaded from a varbinary-style column. When it is null
                // the parameter is omitted rather than sent as NULL.
                if (Signature != null)
                {
                    SQLCommand.Parameters.AddWithValue("@Signature", this.Signature);
                }

                if (Variety != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@Variety", this.Variety);
                }

                if (Supplier != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@Supplier", this.Supplier);
                }

                if (Field != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@Field", this.Field);
                }

                if (Customer != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@Customer", this.Customer);
                }

                // .Date strips the time of day, so an action logged at 15:42 is stored as midnight
                // of that day.
                SQLCommand.Parameters.AddWithValue("@DateOfAction", this.DateOfAction.Date);

                // WeightLossEndOfBB, HarvestDate and WeightEndOffBB are nullable. A null value
                // omits the parameter, which mirrors LoadDetails setting them to null when the
                // column is NULL.
                if (this.WeightLossEndOfBB != null)
                {
                    SQLCommand.Parameters.AddWithValue("@WeightLossEndOfBB", this.WeightLossEndOfBB);
                }

                SQLCommand.Parameters.AddWithValue("@MoistureLossEndOfBB", this.MoistureLossEndOfBB);

                if(this.HarvestDate != null)
                {
                    SQLCommand.Parameters.AddWithValue("@HarvestDate", this.HarvestDate);
                }

                if(this.WeightEndOffBB != null)
                {
                    SQLCommand.Parameters.AddWithValue("@WeightEndOfBB", this.WeightEndOffBB);
                }

                // The timeout and command type are set after Open. This still works because
                // nothing executes until the Execute call below.
                Connection.Open();
                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;

                // The insert procedure returns a row holding the generated ID and Number. If it
                // returns several rows, the last one wins. If it returns none, ID stays Guid.Empty
                // and the next Save inserts again.
                if (ID == Guid.Empty)
                {
                    SqlDataReader sdr = SQLCommand.ExecuteReader();
                    while (sdr.Read())
                    {
                        ID = (Guid)sdr["ID"];
                        // The reader boxes Number as a decimal here. An unboxing cast must match
                        // the boxed type exactly, so it is unboxed to decimal first and then
                        // converted, for example 42.0m becomes 42.
                        Number = (Int32)(decimal)sdr["Number"];
                    }
                }
                else
                {
                    // The update procedure must return the record's ID as its first column. A null
                    // result would make this cast throw, and the general handler would wrap that
                    // error.
                    ID = (Guid)SQLCommand.ExecuteScalar();
                }

                // LoggedOn is set from the client clock, not read back from the database. It can
                // therefore differ from the stored value until the record is reloaded.
                LoggedOn = DateTime.Now; 
            }
            catch (SqlException ex)
            {
                // SQL Server raises 2627 for a unique-constraint violation and 2601 for a
                // duplicate key in a unique index. Both are turned into a user-facing message that
                // points to the inactive list, where a matching record may be hidden.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This check item already exists, please check the inactive shelf life list.", ex);
                }

                // Any other SQL error keeps its message and gets the method name appended in
                // braces. The original exception stays attached as InnerException.
                throw new Exception(ex.Message + Environment.NewLine + "{Shelf_Life.Save}", ex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Shelf_Life.Save", ex);
            }
            finally
            {
                // The connection is closed whether the call succeeds or throws. The reader opened
                // on the insert path is released along with it.
                if (Connection.State == ConnectionState.Open)
                {
                    Connection.Close();
                }
            }
        }

        /// <summary>
        /// Returns the header rows for the list screen. The active flag and the pallet/production
        /// source flags are always sent. The dates and customer are optional filters.
        /// </summary>
        public static DataTable List(Boolean Active, Boolean IncludePalletChecks = false, Boolean IncludeProductionChecks = false, DateTime? DateFrom = null, DateTime? DateTo = null, Guid? Customer = null)
        {
            DataTable dt = new DataTable("dtShelfLife");
            SqlDataAdapter sda = null;

            try
            {
                sda = new SqlDataAdapter("rppsp_SHELF_LIFE_HEADER_List", Database_Connection.ConnectionString);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.SelectCommand.Parameters.AddWithValue("@Active", Active);
                sda.SelectCommand.Parameters.AddWithValue("@FromPallet", IncludePalletChecks);
                sda.SelectCommand.Parameters.AddWithValue("@FromProduction", IncludeProductionChecks);

                if (DateFrom != null)
                {
                    // Only the date part of DateFrom is sent, so the range starts at midnight of
                    // that day.
                    sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value.Date);
                }

                if (DateTo != null)
                {
                    // Extends DateTo to the last second of its day, so that day's rows are
                    // included. For example, 14:30 on a given day becomes 23:59:59 on that same
                    // day, after truncating to midnight, adding one day and subtracting one
                    // second.
                    DateTo = DateTo.Value.Date.AddDays(1).AddSeconds(-1);
                    sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Value);
                }

                // A null or empty Customer is sent as an explicit DBNull rather than omitted, so
                // the procedure always receives the parameter.
                if (Customer != null && Customer != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Customer", Customer.Value);
                }
                else
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Customer", DBNull.Value);
                }

                // Fill opens and closes the adapter's own connection, which is why no explicit
                // connection handling is needed here.
                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                // The original exception is not attached here, so only its message survives into
                // the new exception.
                throw new Exception(ex.Message + Environment.NewLine + "Shelf_Life.List");
            }

            return dt;
        }

        /// <summary>
        /// Deletes the record with the current ID. The call is sent even when ID is Guid.Empty, and
        /// then the procedure decides what happens.
        /// </summary>
        public void Delete()
        {
            SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQL = new SqlCommand("rppsp_SHELF_LIFE_HEADER_Delete", Connection);
                SQL.Parameters.AddWithValue("@ID", this.ID);
                Connection.Open();
                SQL.CommandTimeout = Database_Connection.GlobalTimeout;
                SQL.CommandType = CommandType.StoredProcedure;
                SQL.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // SQL Server error 547 is a constraint conflict. It is reported as the record
                // still being referenced by other data.
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }

                throw new Exception(ex.Message + Environment.NewLine + "Shelf_Life.Delete", ex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Shelf_Life.Delete", ex);
            }
            finally
            {
                if (Connection.State == ConnectionState.Open)
                {
                    Connection.Close();
                }
            }
        }

        /// <summary>
        /// Fills the fields from the detail procedure. The procedure is filtered by whichever of
        /// ID, Pallet and ProductionOrder are set, which is why each constructor assigns one of
        /// them before calling this. Nothing is changed when no row comes back.
        /// </summary>
        protected void LoadDetails()
        {
            SqlCommand SQLCommand = null;
            SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SQLCommand = new SqlCommand("rppsp_SHELF_LIFE_HEADER_Detail_Select", Connection);
                // Each key is added only when it is non-empty. With all three empty the procedure
                // is called with no filter, and its result decides what gets loaded.
                if (ID != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@ID", ID);
                }

                if (Pallet != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@Pallet", Pallet);
                }

                if (ProductionOrder != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@ProductionOrder", ProductionOrder);
                }

                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;

                Connection.Open();

                SqlDataReader sdr = SQLCommand.ExecuteReader();

                if (sdr.HasRows)
                {
                    // Every row overwrites the same fields, so if the filters match several
                    // records the object ends up holding the last row read.
                    while (sdr.Read())
                    {
                        this.ID = (Guid)sdr["ID"];

                        // These two links are optional, so a NULL column leaves the existing value
                        // in place instead of failing the cast.
                        if (sdr["Pallet"] != null && sdr["Pallet"] != DBNull.Value)
                        {
                            this.Pallet = (Guid)sdr["Pallet"];
                        }

                        if (sdr["ProductionOrder"] != null && sdr["ProductionOrder"] != DBNull.Value)
                        {
                            this.ProductionOrder = (Guid)sdr["ProductionOrder"];
                        }

                        // These columns are cast directly and must never be NULL. A NULL raises
                        // InvalidCastException, which surfaces as a wrapped exception from this
                        // method.
                        this.LoggedOn = (DateTime)sdr["LoggedOn"];
                        this.QtyOfSamplesTaken = (Int32)sdr["QtyOfSamplesTaken"];
                        this.DisplayUntilDate = (DateTime)sdr["DisplayUntilDate"];
                        this.LoggedBy = (Guid)sdr["LoggedBy"];
                        this.PerformChecksUntil = (DateTime)sdr["PerformChecksUntil"];
                        // Convert.ToBoolean accepts a bit as well as a numeric 0/1, unlike the
                        // direct casts used for Chilled and the other flags.
                        this.Active = Convert.ToBoolean(sdr["Active"]);
                        this.Number = (Int32)sdr["Number"];
                        this.Weight = (decimal)sdr["Weight"];
                        this.PreShelfLifeDays = (Int32)sdr["PreShelfLifeDays"];
                        this.Chilled = (Boolean)sdr["Chilled"];
                        this.PackedWeight = (decimal)sdr["PackedWeight"];

                        // A NULL Day or Perfotec reading leaves the current field value untouched.
                        // On a fresh object that is 0, which Save in turn treats as "not
                        // recorded".
                        if (sdr["Day1"] != DBNull.Value)
                        {
                            this.Day1 = (Int32)sdr["Day1"];
                        }

                        if (sdr["Day2"] != DBNull.Value)
                        {
                            this.Day2 = (Int32)sdr["Day2"];
                        }

                        if (sdr["Day3"] != DBNull.Value)
                        {
                            this.Day3 = (Int32)sdr["Day3"];
                        }

                        if (sdr["Day4"] != DBNull.Value)
                        {
                            this.Day4 = (Int32)sdr["Day4"];
                        }

                        if (sdr["Day5"] != DBNull.Value)
                        {
                            this.Day5 = (Int32)sdr["Day5"];
                        }

                        if (sdr["Day6"] != DBNull.Value)
                        {
                            this.Day6 = (Int32)sdr["Day6"];
                        }

                        if (sdr["Day7"] != DBNull.Value)
                        {
                            this.Day7 = (Int32)sdr["Day7"];
                        }

                        if (sdr["Day8"] != DBNull.Value)
                        {
                            this.Day8 = (Int32)sdr["Day8"];
                        }

                        if (sdr["Day9"] != DBNull.Value)
                        {
                            this.Day9 = (Int32)sdr["Day9"];
                        }

                        if (sdr["Day10"] != DBNull.Value)
                        {
                            this.Day10 = (Int32)sdr["Day10"];
                        }

                        if (sdr["Day11"] != DBNull.Value)
                        {
                            this.Day11 = (Int32)sdr["Day11"];
                        }

                        if (sdr["Day12"] != DBNull.Value)
                        {
                            this.Day12 = (Int32)sdr["Day12"];
                        }

                        if (sdr["Day13"] != DBNull.Value)
                        {
                            this.Day13 = (Int32)sdr["Day13"];
                        }

                        if (sdr["Day14"] != DBNull.Value)
                        {
                            this.Day14 = (Int32)sdr["Day14"];
                        }

                        if (sdr["PerfotecDay1_O2"] != DBNull.Value)
                        {
                            this.PerfotecDay1_O2 = (decimal)sdr["PerfotecDay1_O2"];
                        }

                        if (sdr["PerfotecDay2_O2"] != DBNull.Value)
                        {
                            this.PerfotecDay2_O2 = (decimal)sdr["PerfotecDay2_O2"];
                        }

                        if (sdr["PerfotecDay3_O2"] != DBNull.Value)
                        {
                            this.PerfotecDay3_O2 = (decimal)sdr["PerfotecDay3_O2"];
                        }

                        if (sdr["PerfotecDay4_O2"] != DBNull.Value)
                        {
                            this.PerfotecDay4_O2 = (decimal)sdr["PerfotecDay4_O2"];
                        }

                        if (sdr["PerfotecDay5_O2"] != DBNull.Value)
                        {
                            this.PerfotecDay5_O2 = (decimal)sdr["PerfotecDay5_O2"];
                        }

                        if (sdr["PerfotecDay6_O2"] != DBNull.Value)
                        {
                            this.PerfotecDay6_O2 = (decimal)sdr["PerfotecDay6_O2"];
                        }

                        if (sdr["PerfotecDay7_O2"] != DBNull.Value)
                        {
                            this.PerfotecDay7_O2 = (decimal)sdr["PerfotecDay7_O2"];
                        }

                        if (sdr["PerfotecDay1_CO2"] != DBNull.Value)
                        {
                            this.PerfotecDay1_CO2 = (decimal)sdr["PerfotecDay1_CO2"];
                        }

                        if (sdr["PerfotecDay2_CO2"] != DBNull.Value)
                        {
                            this.PerfotecDay2_CO2 = (decimal)sdr["PerfotecDay2_CO2"];
                        }

                        if (sdr["PerfotecDay3_CO2"] != DBNull.Value)
                        {
                            this.PerfotecDay3_CO2 = (decimal)sdr["PerfotecDay3_CO2"];
                        }

                        if (sdr["PerfotecDay4_CO2"] != DBNull.Value)
                        {
                            this.PerfotecDay4_CO2 = (decimal)sdr["PerfotecDay4_CO2"];
                        }

                        if (sdr["PerfotecDay5_CO2"] != DBNull.Value)
                        {
                            this.PerfotecDay5_CO2 = (decimal)sdr["PerfotecDay5_CO2"];
                        }

                        if (sdr["PerfotecDay6_CO2"] != DBNull.Value)
                        {
                            this.PerfotecDay6_CO2 = (decimal)sdr["PerfotecDay6_CO2"];
                        }

                        if (sdr["PerfotecDay7_CO2"] != DBNull.Value)
                        {
                            this.PerfotecDay7_CO2 = (decimal)sdr["PerfotecDay7_CO2"];
                        }

                        if (sdr["FailureComment"] != DBNull.Value)
                        {
                            this.FailureComment = (String)sdr["FailureComment"];
                        }

                        if (sdr["EndWeight"] != DBNull.Value)
                        {
                            this.EndWeight = (decimal)sdr["EndWeight"];
                        }

                        if (sdr["MoistureLoss"] != DBNull.Value)
                        {
                            this.MoistureLoss = (decimal)sdr["MoistureLoss"];
                        }

                        // The three text columns are cast directly, so they must be non-NULL in
                        // the result set.
                        this.Comments = (String)sdr["Comments"];
                        this.Texture = (String)sdr["Texture"];
                        this.EatingQuality = (String)sdr["EatingQuality"];

                        if (sdr["DayOfShelfLifeFail"] != DBNull.Value)
                        {
                            this.DayOfShelfLifeFail = (Int32)sdr["DayOfShelfLifeFail"];
                        }
                        this.ActionsTaken = (Boolean)sdr["ActionsTaken"];

                        if (sdr["Signature"] != DBNull.Value)
                        {
                            this.Signature = (Byte[])sdr["Signature"];
                        }

                        this.ColdStorageTemp = (decimal)sdr["ColdStorageTemp"];
                        this.AmbientStorageTemp = (decimal)sdr["AmbientStorageTemp"];
                        this.Brix = (decimal)sdr["Brix"];
                        this.Defects = (String)sdr["Defects"];
                        this.TotalLife = (Int32)sdr["TotalLife"];
                        this.DaysOnShelfLife = (Int32)sdr["DaysOnShelfLife"];
                        this.StartDate = (DateTime)sdr["StartDate"];
                        this.Perfotec = (Boolean)sdr["Perfotec"];
                        this.DisplayUntilDate_JulianCode = (Int32)sdr["DisplayUntilDate_JulianCode"];

                        // Unlike the Day readings, these optional keys are reset to Guid.Empty on
                        // NULL. A reused object therefore does not keep a value from an earlier
                        // load.
                        if (sdr["FailureComment_Control_Data_Code"] != DBNull.Value)
                        {
                            this.FailureComment_Control_Data_Code = (Guid)sdr["FailureComment_Control_Data_Code"];
                        }
                        else
                        {
                            this.FailureComment_Control_Data_Code = Guid.Empty;
                        }

                        if (sdr["Variety"] != DBNull.Value)
                        {
                            this.Variety = (Guid)sdr["Variety"];
                        }
                        else
                        {
                            this.Variety = Guid.Empty;
                        }

                        if (sdr["Supplier"] != DBNull.Value)
                        {
                            this.Supplier = (Guid)sdr["Supplier"];
                        }
                        else
                        {
                            this.Supplier = Guid.Empty;
                        }

                        if (sdr["Field"] != DBNull.Value)
                        {
                            this.Field = (Guid)sdr["Field"];
                        }
                        else
                        {
                            this.Field = Guid.Empty;
                        }

                        if (sdr["Customer"] != DBNull.Value)
                        {
                            this.Customer = (Guid)sdr["Customer"];
                        }
                        else
                        {
                            this.Customer = Guid.Empty;
                        }

                        // A NULL DateOfAction keeps the current value. For a new object that is
                        // DateTime's default.
                        if (sdr["DateOfAction"] != DBNull.Value)
                        {
                            this.DateOfAction = (DateTime)sdr["DateOfAction"];
                        }

                        // A NULL column clears the nullable field rather than keeping an old
                        // value. The same applies to HarvestDate and WeightEndOfBB below.
                        if (sdr["WeightLossEndOfBB"] != DBNull.Value)
                        {
                            this.WeightLossEndOfBB = (decimal)sdr["WeightLossEndOfBB"];
                        }
                        else
                        {
                            this.WeightLossEndOfBB = null;
                        }

                        // MoistureLossEndOfBB is only overwritten when present. A NULL keeps
                        // whatever value the field already had.
                        if (sdr["MoistureLossEndOfBB"] != DBNull.Value)
                        {
                            this.MoistureLossEndOfBB = (decimal)sdr["MoistureLossEndOfBB"];
                        }

                        if (sdr["HarvestDate"] != DBNull.Value)
                        {
                            this.HarvestDate = (DateTime)sdr["HarvestDate"];
                        }
                        else
                        {
                            this.HarvestDate = null;
                        }

                        if (sdr["WeightEndOfBB"] != DBNull.Value)
                        {
                            this.WeightEndOffBB = (decimal)sdr["WeightEndOfBB"];
                        }
                        else
                     {
                            this.WeightEndOffBB = null;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Only the message and the method name are kept here. The original exception and
                // its stack are not attached.
                throw new Exception(ex.Message + Environment.NewLine + "Shelf_Life.LoadDetails");
            }
            finally
            {
                if (Connection.State == ConnectionState.Open)
                {
                    Connection.Close();
                }
            }
        }

        /// <summary>
        /// Returns report rows for a product over a whole-day date range. ExcludedChecks is passed
        /// through unchanged for the procedure to interpret. Active is an optional filter, and a
        /// null value means the parameter is not sent.
        /// </summary>
        public static DataTable Report(DateTime DateFrom, DateTime DateTo, Guid Product, Guid Customer, String ExcludedChecks, Boolean? Active = null, Boolean IncludePalletChecks = false, Boolean IncludeProductionChecks = false)
        {
            DataTable dt = new DataTable("dtReport");
            SqlDataAdapter sda = null;

            try
            {
                sda = new SqlDataAdapter("rppsp_REPORTS_SHELF_LIFE_Header", Database_Connection.ConnectionString);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                // The procedure receives the key held in Encryption.Key_Users as a parameter on
                // every report call.
                sda.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                sda.SelectCommand.Parameters.AddWithValue("@Product", Product);
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                // Uses the same end-of-day extension as List, so DateTo covers its whole day up to
                // 23:59:59.
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));
                sda.SelectCommand.Parameters.AddWithValue("@FromPallet", IncludePalletChecks);
                sda.SelectCommand.Parameters.AddWithValue("@FromProduction", IncludeProductionChecks);

                // An empty Customer is sent as DBNull, matching List's handling of "no customer".
                if (Customer != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                }
                else
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Customer", DBNull.Value);
                }

                sda.SelectCommand.Parameters.AddWithValue("@ExcludedChecks", ExcludedChecks);

                // Omitting @Active, rather than sending NULL, leaves the filter to the procedure's
                // own handling of a missing parameter.
                if (Active != null)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Active", Active.Value);
                }

                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Shelf_Life.Report");
            }

            return dt;
        }

        /// <summary>
        /// Estimates the shelf-life fail day from a product group and, when a pallet is given, its
        /// average temperature. An explicit ProductGroup takes priority. Otherwise it is taken from
        /// the pallet's product, then from the production order's product, and finally falls back
        /// to Guid.Empty.
        /// </summary>
        public static Int32 ForecastFailDay(Pallet Pallet = null, Production_Order ProductionOrder = null, Guid? ProductGroup = null)
        {
            Int32 Day;

            try
            {
                if (!ProductGroup.HasValue)
                {
                    if (Pallet != null)
                    {
                        // Building a Product loads it from the database, so resolving the group
                        // costs an extra query before the forecast query runs.
                        ProductGroup = new Product(Pallet.Product).ProductGroup;
                    }
                    else if (ProductionOrder != null)
                    {
                        ProductGroup = new Product(ProductionOrder.Product).ProductGroup;
                    }
                    else
                    {
                        ProductGroup = Guid.Empty;
                    }
                }

                using (SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString))
                {
                SqlCommand SQL = new SqlCommand("rppsp_SHELF_LIFE_Forecast_Temperature_Select", Connection);
                SQL.CommandTimeout = Database_Connection.GlobalTimeout;
                SQL.CommandType = CommandType.StoredProcedure;
                // AddWithValue receives the nullable Guid. By this point it always has a value,
                // because every branch above assigns one.
                SQL.Parameters.AddWithValue("@ProductGroup", ProductGroup);

                // Only a pallet supplies a temperature. A call with just a production order or a
                // product group sends no @Temperature parameter.
                if (Pallet != null)
                {
                    SQL.Parameters.AddWithValue("@Temperature", Pallet.AverageTemperature);
                }

                Connection.Open();

                try
                {
                    // A result that does not parse as an integer leaves Day at 0, which TryParse
                    // assigns on failure. For example, a DBNull result's ToString is empty, so the
                    // method returns 0.
                    Int32.TryParse(SQL.ExecuteScalar().ToString(), out Day);
                }
                catch (SqlException ex)
                {
                    // SQL errors are passed up to the outer handler, which wraps them with the
                    // method name.
                    throw ex;
                }
                catch (Exception)
                {
                    // Any other failure gives 99. This includes ExecuteScalar returning null when
                    // the procedure produces no rows, because calling ToString on null throws
                    // NullReferenceException.
                    Day = 99;
                }
                }
            }
            catch (Exception ex)
            {
                // Covers failures in the product lookups and opening the connection, as well as
                // the rethrown SQL errors. Only the message and the method name are kept.
                throw new Exception(ex.Message + Environment.NewLine + "Shelf_Life.ForecastFailDay");
            }

            return Day;
        }
    }
}
