/*
 * Loads, lists, saves and deletes production line records through stored procedures, and runs the
 * automatic allocation of raw material to pallets produced on a line. The constructors fill the
 * inherited fields through LoadDetails, keyed by either the ID or the Number. Save chooses between
 * insert and update by whether ID is still empty. RawMaterial, CountPalletProducedSinceDate,
 * LastStarted, StartStopLog and Delete all send ID, so they need a line that has been loaded or
 * saved. ProcessAutoAllocations passes this line to Production_BatchProcess at each step and, on
 * success, stamps LastBatchDate and persists it with Save.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using DalviTra;

namespace DalviTra
{

    /// <summary>
    /// Adds database access and the allocation run on top of the inherited fields, which every
    /// method here reads or writes.
    /// </summary>
    public class Production_Line : DalviTra_Portable.Production_Line

    {
        public Production_Line(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Line.New(Guid)}"));

            }
        }

        /// <summary>
        /// Looks the line up by Number instead of ID. A value of 0 means no key is sent, because
        /// LoadDetails skips a zero Number.
        /// </summary>
        public Production_Line(int UID)
        {
            try
            {
                Number = UID;
                LoadDetails();
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Line.New(Int32)}"));

            }
        }


        #region Database

        /// <summary>
        /// Leaves ID empty, so a later Save inserts a new record rather than updating one.
        /// </summary>
        public Production_Line()
        {

        }
        protected void LoadDetails()
        {

            //Use a sql command object to retrieve details of the production line
            SqlCommand sqlComm = null;
            // Each call opens its own connection from the connection string, and the finally block
            // closes it.
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader sqlReader = null;
            try
            {
                sqlComm = new SqlCommand("rppsp_PRODUCTION_LINE_Detail_Select", sqlConn);
                if (ID != System.Guid.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@ID", ID);
                }

                if (Number != 0)
                {
                    sqlComm.Parameters.AddWithValue("@Number", Number);
                }

                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlConn.Open();
                sqlReader = sqlComm.ExecuteReader();
                // Each returned row overwrites the fields, so the last row wins. With no rows,
                // every field keeps its current value.
                while (sqlReader.Read())
                {
                    //load the production line details from the returned values
                    ID = new Guid(sqlReader["ID"].ToString());
                    // Number and CounterTarget are cast straight to int, so those columns must
                    // come back non-null.
                    Number = (int)sqlReader["Number"];
                    Name = Convert.ToString(sqlReader["Name"]);
                    Enabled = Convert.ToBoolean(sqlReader["Enabled"]);
                    Grading = Convert.ToBoolean(sqlReader["Grading"]);
                    CounterTarget = (int)sqlReader["CounterTarget"];
                    // For the nullable columns, a DBNull leaves the field as it was; only
                    // LabelPrinterAddress below is reset instead.
                    if (sqlReader["LastBatchDate"] != DBNull.Value)
                    {
                        LastBatchDate = Convert.ToDateTime(sqlReader["LastBatchDate"]);
                    }
                    if (sqlReader["QAStartUpCheck"] != DBNull.Value)
                    {
                        QAStartUpCheck = (Guid)(sqlReader["QAStartUpCheck"]);
                    }
                    if (sqlReader["QAFinishCheck"] != DBNull.Value)
                    {
                        QAFinishCheck = (Guid)(sqlReader["QAFinishCheck"]);
                    }
                    if (sqlReader["Started"] != DBNull.Value)
                    {
                        Started = Convert.ToBoolean(sqlReader["Started"]);
                    }
                    if (sqlReader["WeighingMachine_Finished"] != DBNull.Value)
                    {
                        WeighingMachine_Finished = sqlReader["WeighingMachine_Finished"].ToString();
                    }
                    if (sqlReader["WeighingMachine_FinishedType"] != DBNull.Value)
                    {
                        WeighingMachine_FinishedType = new Guid(sqlReader["WeighingMachine_FinishedType"].ToString());
                    }
                    if (sqlReader["LabelPrinterAddress"] != DBNull.Value)
                    {
                        LabelPrinterAddress = sqlReader["LabelPrinterAddress"].ToString();
                    }
                    else
                    {
                        LabelPrinterAddress = string.Empty;
                    }

                    if (sqlReader["Sensor"] != DBNull.Value)
                    {
                        Sensor = (Guid)(sqlReader["Sensor"]);
                    }

                    if (sqlReader["Counter"] != DBNull.Value)
                    {
                        Counter = (Guid)(sqlReader["Counter"]);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Line.LoadDetails"));
            }
            finally
            {
                // Closing only an open connection lets this block run after a failed Open without
                // throwing a second time.
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        /// <summary>
        /// Filters on Enabled, and on Grading when it has a value. A null Grading is sent as
        /// DBNull, so the procedure receives an explicit null rather than a missing parameter. The
        /// adapter opens and closes its own connection during Fill.
        /// </summary>
        public static DataTable List(bool Enabled, bool? Grading = null)
        {
            SqlDataAdapter sqlAdapt = null;
            DataTable dt = new DataTable("tblOrders");
            try
            {
                sqlAdapt = new SqlDataAdapter("rppsp_PRODUCTION_LINE_List_Select", Database_Connection.ConnectionString);

                sqlAdapt.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                if (Grading.HasValue)
                {
                    sqlAdapt.SelectCommand.Parameters.AddWithValue("@Grading", Grading);
                }
                else
                {
                    sqlAdapt.SelectCommand.Parameters.AddWithValue("@Grading", DBNull.Value);

                }
                sqlAdapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlAdapt.Fill(dt);
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Line.List}"));

            }
            return dt;
        }

        public DataTable RawMaterial(string Mode, Guid Product, Guid ProductGroup, bool Allocated = false)
        {
            SqlDataAdapter sqlAdapt = null;
            DataTable dt = new DataTable("tblOrders");
            try
            {
                if (Mode.ToUpper().Contains("PALLET"))
                {
                    sqlAdapt = new SqlDataAdapter("rppsp_PRODUCTION_LINE_Material_Pallet_Select", Database_Connection.ConnectionString);
                }
                else
                {
                    // Any Mode without "PALLET" in it reaches the grouped procedure.
                    sqlAdapt = new SqlDataAdapter("rppsp_PRODUCTION_LINE_Material_Grouped_Select", Database_Connection.ConnectionString);

                }

                sqlAdapt.SelectCommand.Parameters.AddWithValue("@Line", ID);
                // An empty ProductGroup or Product is left out rather than sent, so the procedure
                // receives no value for it.
                if (ProductGroup != System.Guid.Empty)
                {
                    sqlAdapt.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }
                // For a non-empty Product exactly one of these two conditions holds, so Product
                // goes out under one parameter name only.
                if ((Product != System.Guid.Empty) & !Mode.ToUpper().Contains("RAW"))
                {
                    sqlAdapt.SelectCommand.Parameters.AddWithValue("@Product", Product);
                }
                if ((Product != System.Guid.Empty) & Mode.ToUpper().Contains("RAW"))
                {
                    sqlAdapt.SelectCommand.Parameters.AddWithValue("@RawMaterial", Product);
                }
                // @PreAllocatedMode is only ever sent as true. @PreAllocated is always sent and
                // defaults to false.
                if (Mode.ToUpper().Contains("PREALLOCATION"))
                {
                    sqlAdapt.SelectCommand.Parameters.AddWithValue("@PreAllocatedMode", true);
                }
                sqlAdapt.SelectCommand.Parameters.AddWithValue("@PreAllocated", Allocated);
                sqlAdapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlAdapt.Fill(dt);
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Line.RawMaterial}"));

            }
            return dt;
        }

        /// <summary>
        /// Inserts when ID is empty and updates otherwise. Empty Guids and empty strings are sent
        /// as DBNull, so unset links are stored as nulls. On insert the new ID is read back, so the
        /// ID-keyed methods work on the object straight after Save.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlComm = null;
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                //Check if this is a new record or updating (by checking the ID).
                if (ID == System.Guid.Empty)
                {
                    // A new line is always stored as not started. Number is sent only on insert,
                    // so this method never changes it on update.
                    sqlComm = new SqlCommand("rppsp_PRODUCTION_LINE_Detail_Insert", sqlConn);
                    sqlComm.Parameters.AddWithValue("@Started", false);
                    sqlComm.Parameters.AddWithValue("@Number", Number);
                }
                else
                {
                    sqlComm = new SqlCommand("rppsp_PRODUCTION_LINE_Detail_Update", sqlConn);
                    sqlComm.Parameters.AddWithValue("@ID", ID);
                    sqlComm.Parameters.AddWithValue("@Started", Started);
                    // DateTime.MinValue stands for an unset LastBatchDate, which is then left out
                    // of the update.
                    if (LastBatchDate != DateTime.MinValue)
                    {
                        sqlComm.Parameters.AddWithValue("@LastBatchDate", LastBatchDate);
                    }
                }

                sqlComm.Parameters.AddWithValue("@Name", Name);
                sqlComm.Parameters.AddWithValue("@Enabled", Enabled);
                sqlComm.Parameters.AddWithValue("@Grading", Grading);
                sqlComm.Parameters.AddWithValue("@CounterTarget", CounterTarget);


                if (QAStartUpCheck == System.Guid.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@QAStartUpCheck", DBNull.Value);
                }
                else
                {
                    sqlComm.Parameters.AddWithValue("@QAStartUpCheck", QAStartUpCheck);
                }
                if (QAFinishCheck == System.Guid.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@QAFinishCheck", DBNull.Value);
                }
                else
                {
                    sqlComm.Parameters.AddWithValue("@QAFinishCheck", QAFinishCheck);
                }

                if (WeighingMachine_Finished == string.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@WeighingMachine_Finished", DBNull.Value);
                }
                else
                {
                    sqlComm.Parameters.AddWithValue("@WeighingMachine_Finished", WeighingMachine_Finished);
                }

                if (WeighingMachine_FinishedType == System.Guid.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@WeighingMachine_FinishedType", DBNull.Value);
                }
                else
                {
                    sqlComm.Parameters.AddWithValue("@WeighingMachine_FinishedType", WeighingMachine_FinishedType);
                }


                if (LabelPrinterAddress == string.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@LabelPrinterAddress", DBNull.Value);
                }
                else
                {
                    sqlComm.Parameters.AddWithValue("@LabelPrinterAddress", LabelPrinterAddress);
                }

                if (Sensor == System.Guid.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@Sensor", DBNull.Value);
                }
                else
                {
                    sqlComm.Parameters.AddWithValue("@Sensor", Sensor);
                }

                if (Counter == System.Guid.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@Counter", DBNull.Value);
                }
                else
                {
                    sqlComm.Parameters.AddWithValue("@Counter", Counter);
                }


                sqlConn.Open();
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlComm.CommandType = CommandType.StoredProcedure;



                // The insert procedure returns the new row's ID as a result set, so a reader is
                // used here instead of ExecuteNonQuery; the last row read sets ID.
                if (ID == System.Guid.Empty)
                {
                    SqlDataReader sqldr = null;
                    sqldr = sqlComm.ExecuteReader();
                    while (sqldr.Read())
                    {
                        ID = new Guid(sqldr["ID"].ToString());
                    }
                }
                else
                {
                    sqlComm.ExecuteNonQuery();
                }
            }

            catch (SqlException sqlEx)
            {
                // SQL Server reports unique constraint and unique index violations as 2627 and
                // 2601. Both become a plain duplicate message, with the SqlException kept as the
                // inner exception.
                if (sqlEx.Number == 2627 || sqlEx.Number == 2601)
                {
                    throw new Exception("This production line already exists.", sqlEx);
                }
                else
                {
                    // Other SQL errors keep their own text, followed by a tag naming this method.
                    throw new Exception(string.Format("{0}{1}{2}", sqlEx.Message, Environment.NewLine, "{Production_Line.Save" + "}"), sqlEx);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Line.Save" + "}"), ex);

            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        /// <summary>
        /// Returns 0 without querying when the line is not started. Otherwise counts pallets
        /// produced on this line since DateFrom. The count is narrowed to ProductionOrder only when
        /// it has a non-empty value. If several rows come back, the last Count is used.
        /// </summary>
        public Int32 CountPalletProducedSinceDate(DateTime DateFrom, Guid? ProductionOrder = null)
        {
            int i = 0;
            SqlCommand sqlComm = null;
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader sqlReader = null;
            try
            {
                if (Started)
                {
                    sqlComm = new SqlCommand("rppsp_Produced_Pallets_On_Line_Since_Date_Count", sqlConn);
                    sqlComm.Parameters.AddWithValue("@ProductionLine", ID);
                    sqlComm.Parameters.AddWithValue("@DateFrom", DateFrom);

                    if (ProductionOrder.HasValue)
                    {
                        if (ProductionOrder.HasValue)
                        {
                            if (ProductionOrder != System.Guid.Empty)
                                sqlComm.Parameters.AddWithValue("@ProductionOrder", ProductionOrder);
                        }
                    }
                    sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlComm.CommandType = CommandType.StoredProcedure;
                    sqlConn.Open();
                    sqlReader = sqlComm.ExecuteReader();
                    while (sqlReader.Read())
                    {
                        i = (Convert.ToInt32(sqlReader["Count"]));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Line.CountPalletProducedSinceDate" + "}"), ex);

            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }

            return i;
        }


        /// <summary>
        /// Returns null when the line is not started or when the procedure returns no row.
        /// Otherwise returns the LineStart of the last row read.
        /// </summary>
        public DateTime? LastStarted()
        {
            DateTime? dt = null;
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader sqlReader = null;

            try
            {
                if (Started)
                {
                    SqlCommand sqlComm = new SqlCommand("rppsp_Production_Line_Start_Stop_Last_Started", sqlConn);
                    sqlComm.Parameters.AddWithValue("@ProductionLine", ID);

                    sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlComm.CommandType = CommandType.StoredProcedure;
                    sqlConn.Open();
                    sqlReader = sqlComm.ExecuteReader();
                    while (sqlReader.Read())
                    {
                        dt = Convert.ToDateTime(sqlReader["LineStart"]);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Line.LastStarted" + "}"), ex);

            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
            return dt;
        }

        /// <summary>
        /// Writes one start or stop entry for this line and user. CurrentUser must be non-null,
        /// since its ID is read directly.
        /// </summary>
        public void StartStopLog(User CurrentUser, bool StartLine)
        {
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_PRODUCTION_LINE_START_STOP_Insert", sqlConn);
                sqlComm.Parameters.AddWithValue("@ProductionLine", ID);
                sqlComm.Parameters.AddWithValue("@Start", StartLine);
                sqlComm.Parameters.AddWithValue("@CurrentUser", CurrentUser.ID);
                sqlConn.Open();
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.ExecuteNonQuery();
            }
            catch (SqlException sqlEx)
            {
                // Error 547 is SQL Server's constraint conflict and is shown with the localized
                // message. Other SQL errors keep their text plus a tag naming this method.
                if (sqlEx.Number == 547)
                {
                    throw new Exception(Localistaion.Strings.FK_Delete_Message , sqlEx);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", sqlEx.Message, Environment.NewLine, "Production_Line.StartStopLog"), sqlEx);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Production_Line.StartStopLog"), ex);

            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        /// <summary>
        /// Removes the record by ID. Error 547 means another record still references this one, and
        /// it is reported with a fixed message instead of the raw SQL text.
        /// </summary>
        public void Delete()
        {

            SqlCommand sqlComm = null;
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                sqlComm = new SqlCommand("rppsp_PRODUCTION_LINE_Delete", sqlConn);


                sqlComm.Parameters.AddWithValue("@ID", ID);

                sqlConn.Open();
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.ExecuteNonQuery();
            }

            catch (SqlException sqlEx)
            {
                if (sqlEx.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it Is has been used And linked to another record in the database", sqlEx);

                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", sqlEx.Message, Environment.NewLine, "Production_Line.Delete"), sqlEx);
                }

            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Production_Line.Delete"), ex);

            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }
        #endregion

        /// <summary>
        /// Returns the empty pallet table when nothing was produced, the missing-items table when
        /// material is short, and null once allocations are written. LastBatchDate changes only on
        /// the success path, so a run that returns early leaves it untouched.
        /// </summary>
        public DataTable ProcessAutoAllocations(User CurrentUser)
        {
            //Function to get pallets produced from last batch date
            DataTable dt = new DataTable();
            DataTable ProcessTable = new DataTable();
            System.Collections.Generic.List<System.Guid> AllocationIDs = new System.Collections.Generic.List<System.Guid>();

            // The time is taken before the pallet query but stored only after allocation. The new
            // LastBatchDate is therefore the moment reading began, not the moment writing
            // finished.
            DateTime tempLastBatchDate = WELTERA_Functions.CurrentDateTime();
            //Get the list of pallets since last batch
            dt = Production_BatchProcess.GetProductedPalletsSinceLastBatch(this);

            if (dt.Rows.Count == 0)
            {
                return dt;
            }

            //get the list of raw materials required to fulfull the above
            //completed pallets
            ProcessTable = Production_BatchProcess.RequiredRawMaterial(dt);

            ProcessTable = Production_BatchProcess.RawMaterialAvailable(ProcessTable, this);
            //list pallets and raw materials requirements
            if (dt.Rows.Count > 0)
            {
                DataTable MissingItems = (Production_BatchProcess.MissingRawMaterial(ProcessTable, false));
                // Any non-null result is returned as it is, so no allocation is written while
                // material is reported missing.
                if (MissingItems is object)
                    return MissingItems;
            }


            //allocate the raw materials to the pallets
            var alloc = Production_BatchProcess.AllocateRawMaterial(ProcessTable, dt, this);
            // The setting is upper-cased before comparing, so "true" in any case turns rounding
            // on. The default passed is false.
            if (Settings.Setting("RoundRawMaterialAllocatedQuantites", false).ToUpper() == "TRUE")
                alloc = Production_BatchProcess.PerformAllocatedPalletsRounding(alloc);

            LastBatchDate = tempLastBatchDate;

      
            // The same AllocationIDs list goes to WriteAllocations first and then to
            // WriteAllocations_ChildPallets. Between the two calls, Save persists the new
            // LastBatchDate unless TestMode is on.
            Production_BatchProcess.WriteAllocations(CurrentUser, alloc, AllocationIDs, this);
            if (Production_BatchProcess.TestMode == false)
            {
                Save();
            }
            Production_BatchProcess.WriteAllocations_ChildPallets(alloc, AllocationIDs);

            return null;

        }
    }

}
