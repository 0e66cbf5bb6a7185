/*
 * Adds database access to the portable positive-release pallet line. A line can be found by its
 * own ID, by its stock pallet or by its despatch pallet; each constructor sets just that key
 * before calling LoadDetails. LoadDetails sends only the keys that are set. Save inserts the full
 * line when ID is empty, storing empty Guids and unset nullable flags as NULL; otherwise it
 * updates only the despatch pallet and tray count. Listing by header or by pallet, and deleting by
 * line ID or by stock pallet, use Database_Connection.SQLConnection and wrap failures with a
 * location tag.
 */
namespace DalviTra
{
    #region Namespaces
    using System;
    using System.Data;
    using System.Data.SqlClient;
    #endregion

    public class QA_Positive_Release_Detail_Pallet : DalviTra_Portable.QA_Positive_Release_Detail_Pallet
    {
        #region Constructors

        public QA_Positive_Release_Detail_Pallet()
        {
        }

        public QA_Positive_Release_Detail_Pallet(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Detail_Pallet.New"), ex);
            }
        }

        /// <summary>
        /// Finds the line for a stock pallet; the Pallet field stays empty, since it holds the
        /// despatch pallet key.
        /// </summary>
        public QA_Positive_Release_Detail_Pallet(Pallet Pallet)
        {
            StockPallet = Pallet.ID;
            LoadDetails();
        }

        public QA_Positive_Release_Detail_Pallet(Despatch_Pallet DespPallet)
        {
            this.Pallet = DespPallet.ID;
            LoadDetails();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Lists all lines for one header; the other List overload filters by pallet instead.
        /// </summary>
        public static DataTable List(Guid HeaderID)
        {
            DataTable dt = new DataTable("dtKeyCheckPallets");

            try
            {
                SqlDataAdapter oDA = new SqlDataAdapter("[rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_List]", Database_Connection.SQLConnection);
                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = CommandType.StoredProcedure;
                oDA.SelectCommand.Parameters.AddWithValue("@HeaderID", HeaderID);
                oDA.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Detail_Pallet.New"), ex);
            }

            return dt;
        }

        public void Save()
        {
            SqlCommand cmd;
            SqlConnection Conn = null;

            try
            {
                Conn = Database_Connection.SQLConnection;
                // The insert path sends every column of the line.
                if (ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_Insert", Conn);
                    cmd.Parameters.AddWithValue("HeaderID", HeaderID);
                    // Empty Guids and flags without a value become DBNull, so the row stores NULL
                    // rather than Guid.Empty or false. For example, CorrectLabels null is stored
                    // as NULL, while CorrectLabels false is stored as false.
                    if (Pallet == Guid.Empty)
                    {
                        cmd.Parameters.AddWithValue("Pallet", DBNull.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("Pallet", Pallet);
                    }
                    cmd.Parameters.AddWithValue("TrayCount", TrayCount);
                    if (CorrectLabels.HasValue)
                    {
                        cmd.Parameters.AddWithValue("CorrectLabels", CorrectLabels.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("CorrectLabels", DBNull.Value);
                    }
                    if (CorrectPackaging.HasValue)
                    {
                        cmd.Parameters.AddWithValue("CorrectPackaging", CorrectPackaging.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("CorrectPackaging", DBNull.Value);
                    }
                    if (MeetsSpecification.HasValue)
                    {
                        cmd.Parameters.AddWithValue("MeetsSpecification", MeetsSpecification.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("MeetsSpecification", DBNull.Value);
                    }
                    if (MS_RFID.HasValue)
                    {
                        cmd.Parameters.AddWithValue("MS_RFID", MS_RFID.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("MS_RFID", DBNull.Value);
                    }
                    cmd.Parameters.AddWithValue("CorrectiveAction", CorrectiveAction);
                    if (StockPallet == Guid.Empty)
                    {
                        cmd.Parameters.AddWithValue("StockPallet", DBNull.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("StockPallet", StockPallet);
                    }
                }
                else
                {
                    // An update sends only ID, TrayCount and, when set, Pallet. The flags,
                    // corrective action and stock pallet are not part of it, so Save does not
                    // store changes to them after the insert.
                    cmd = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_Update", Conn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                    if(Pallet != Guid.Empty)
                    {
                        cmd.Parameters.AddWithValue("@Pallet", Pallet);
                    }
                    cmd.Parameters.AddWithValue("@TrayCount", TrayCount);
                }
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                }
                var dR = cmd.ExecuteReader();
                // ID is taken from the ID column only while it is still empty, so on insert the
                // first row's ID is kept and on update any returned rows are ignored.
                while (dR.Read())
                {
                    if (ID == Guid.Empty)
                    {
                        ID = (Guid)dR["ID"];
                    }
                }
                dR.Close();
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique-constraint and unique-index violation
                // numbers.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("Pallet already exists", ex);
                }
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Detail_Pallets.Save"), ex); ;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Detail_Pallets.Save"), ex);
            }
            finally
            {
                if (Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }

        /// <summary>
        /// Fills the fields from the row matching whichever keys are set.
        /// </summary>
        protected void LoadDetails()
        {
            SqlCommand cmd;
            SqlConnection Conn = null;

            try
            {
                Conn = Database_Connection.SQLConnection;
                cmd = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_Select", Conn);
                // Only keys that are set are sent; with all three empty, the procedure receives no
                // parameters.
                if (ID != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                if (StockPallet != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@StockPallet", StockPallet);
                }
                if (Pallet != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@DespatchPallet", Pallet);
                }
                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                }
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                var dR = cmd.ExecuteReader();
                // Each nullable column overwrites its field only when it holds a value, so
                // otherwise the field keeps its earlier value. ID, HeaderID and TrayCount must be
                // non-null. Convert.ToBoolean accepts a bit or a numeric value, so 1 becomes true.
                while (dR.Read())
                {
                    ID = (Guid)dR["ID"];
                    HeaderID = (Guid)dR["HeaderID"];
                    if (dR["Pallet"] != DBNull.Value)
                    {
                        Pallet = (Guid)dR["Pallet"];
                    }
                    TrayCount = Convert.ToInt32(dR["TrayCount"]);
                    if (dR["CorrectLabels"] != null && dR["CorrectLabels"] != DBNull.Value)
                    {
                        CorrectLabels = Convert.ToBoolean(dR["CorrectLabels"]);
                    }
                    if (dR["CorrectPackaging"] != null && dR["CorrectPackaging"] != DBNull.Value)
                    {
                        CorrectPackaging = Convert.ToBoolean(dR["CorrectPackaging"]);
                    }
                    if (dR["MeetsSpecification"] != null && dR["MeetsSpecification"] != DBNull.Value)
                    {
                        MeetsSpecification = Convert.ToBoolean(dR["MeetsSpecification"]);
                    }
                    if (dR["MS_RFID"] != null && dR["MS_RFID"] != DBNull.Value)
                    {
                        MS_RFID = Convert.ToBoolean(dR["MS_RFID"]);
                    }
                    // Convert.ToString turns a null column into an empty string.
                    CorrectiveAction = Convert.ToString(dR["CorrectiveAction"]);
                    if (dR["StockPallet"] != null && dR["StockPallet"] != DBNull.Value)
                    {
                        StockPallet = (Guid)dR["StockPallet"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Detail_Pallets.LoadDetails"), ex);
            }
            finally
            {
                if (Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }

        public static void DeleteAllLinesForPallet(Pallet Pallet)
        {
            SqlConnection Conn = null;
            try
            {
                Conn = Database_Connection.SQLConnection;
                SqlCommand cmd = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_Delete", Conn);
                cmd.Parameters.AddWithValue("@Pallet", Pallet.ID);
                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                }
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Detail_Pallets.DeleteAllLinesForPallet"), ex);
            }
        }

        /// <summary>
        /// Deletes the line whose ID matches this instance's ID, through the detail delete
        /// procedure.
        /// </summary>
        public void Delete()
        {
            SqlConnection Conn = null;
            try
            {
                Conn = Database_Connection.SQLConnection;
                SqlCommand cmd = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_DETAIL_Delete", Conn);
                cmd.Parameters.AddWithValue("@ID", ID);
                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                }
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Detail_Pallets.Delete"), ex);
            }
        }

        public static DataTable List (Despatch_Pallet Pallet =null, Pallet StockPallet =null)
        {
            DataTable dt = new DataTable("dtKeyCheckPallets");

            try
            {
                SqlDataAdapter oDA = new SqlDataAdapter("rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_List", Database_Connection.SQLConnection);
                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = CommandType.StoredProcedure;
                if (Pallet != null)
                {
                    oDA.SelectCommand.Parameters.AddWithValue("@DespatchPallet", Pallet.ID);
                }
                if (StockPallet != null)
                {
                    oDA.SelectCommand.Parameters.AddWithValue("@StockPallet", StockPallet.ID);
                }
                oDA.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Detail_Pallet.List"), ex);
            }

            return dt;
        }
        #endregion
    }
}
