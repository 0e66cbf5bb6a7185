/*
 * Keeps records that link a packaging stock batch to a production line, with load, insert-only
 * save, delete and two list queries over stored procedures. Load, save and delete share
 * Database_Connection.SQLConnection and close it only when they opened it themselves, so a
 * connection a caller already opened stays open. RemoveFromAllAllocations combines List, the
 * constructor and Delete to clear every line link for one packaging batch.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Production_Line_Packaging
    {
        /// <summary>
        /// ID stays empty until the record is loaded or saved. Save and Delete test it to decide
        /// whether to act.
        /// </summary>
        public Guid ID;
        public Guid Line;
        public Guid PackagingStockID;
        public DateTime Added;

        #region new instance
        public Production_Line_Packaging()
        {

        }
        /// <summary>
        /// Loads by ID. Failures are rethrown with " | " and a tag naming this constructor appended
        /// to the message.
        /// </summary>
        public Production_Line_Packaging(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetail();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Production_Line_Packaging.New"));
            }
        }
        #endregion

        #region load
        /// <summary>
        /// With no matching row, the fields keep their values, including the ID passed in. With
        /// several rows, the last one wins.
        /// </summary>
        protected void LoadDetail()
        {
            SqlConnection sqlConn = Database_Connection.SQLConnection;
            SqlDataReader sqlreader;
            bool doclose = false;
            
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_PRODUCTION_LINE_PACKAGING_Select", sqlConn);
                sqlComm.Parameters.AddWithValue("@ID", ID);
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlComm.CommandType = CommandType.StoredProcedure;
                // doclose records whether this method opened the shared connection, so the finally
                // block closes only what it opened.
                if (sqlConn.State == ConnectionState.Closed)
                {
                    sqlConn.Open();
                    doclose = true;
                }
                sqlreader = sqlComm.ExecuteReader();
                while (sqlreader.Read())
                {
                    ID = new Guid(sqlreader["ID"].ToString());
                    Line = new Guid(sqlreader["Line"].ToString());
                    PackagingStockID = new Guid(sqlreader["PackagingBatch"].ToString());
                    Added = Convert.ToDateTime(sqlreader["Added"]);
                }
                sqlreader.Close();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Production_Line_Packaging.LoadDetails"));
            }
            finally
            {
                if (doclose && sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }
        #endregion

        #region save
        /// <summary>
        /// Only inserts. An object that already has an ID is left as it is, so changes to Line or
        /// PackagingStockID on a loaded record are not written by this method.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlComm;
            SqlConnection sqlConn = Database_Connection.SQLConnection;
            bool doclose = false;
            
            try
            {

                if (ID == System.Guid.Empty)
                {
                    sqlComm = new SqlCommand("rppsp_PRODUCTION_LINE_PACKAGING_Insert", sqlConn);
                    sqlComm.Parameters.AddWithValue("@PackagingStockID", PackagingStockID);
                    sqlComm.Parameters.AddWithValue("@Line", Line);
                   
                    sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlComm.CommandType = CommandType.StoredProcedure;
                    if (sqlConn.State == ConnectionState.Closed)
                    {
                        sqlConn.Open();
                        doclose = true;
                    }
                    // ExecuteScalar returns the new ID from the procedure. Added is set from the
                    // local clock rather than read back from the database.
                    ID = new System.Guid(sqlComm.ExecuteScalar().ToString());
                    Added = System.DateTime.Now;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Production_Line_Packaging.Save"));
            }
            finally
            {
                if (doclose && sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }
        #endregion

        #region
        /// <summary>
        /// Does nothing when ID is empty, so deleting an unsaved object makes no database call.
        /// </summary>
        public void Delete()
        {
            SqlCommand sqlComm;
            SqlConnection sqlConn = Database_Connection.SQLConnection;
            bool doclose = false;
            
            try
            {
                if (ID != System.Guid.Empty)
                {
                    sqlComm = new SqlCommand("rppsp_PRODUCTION_LINE_PACKAGING_Delete", sqlConn);

                    sqlComm.Parameters.AddWithValue("@ID", ID);

                    sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlComm.CommandType = CommandType.StoredProcedure;
                    if (sqlConn.State == ConnectionState.Closed)
                    {
                        sqlConn.Open();
                        doclose = true;
                    }
                    sqlComm.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Production_Line_Packaging.Delete"));
            }
            finally
            {
                if (doclose && sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }
        #endregion

        public static DataTable List(System.Guid PackagingBatchID)
        {
            DataTable dt = new DataTable("dtPackagingList");
            try
            {
                SqlDataAdapter sqlAdapt = new SqlDataAdapter("rppsp_PRODUCTION_LINE_PACKAGING_List", Database_Connection.ConnectionString);

                sqlAdapt.SelectCommand.Parameters.AddWithValue("@PackagingBatch", PackagingBatchID);
                sqlAdapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlAdapt.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Production_Line_Packaging.List(Guid)"));
            }
            return dt;
        }

        public static DataTable List(System.Guid Line, System.Guid? Product)
        {
            DataTable dt = new DataTable("dtPackagingList");
            SqlDataAdapter sqlAdapt = null;
            try
            {
                sqlAdapt = new SqlDataAdapter("rppsp_PRODUCTION_LINE_PACKAGING_List", Database_Connection.ConnectionString);
                // A null Product is sent as DBNull, so the procedure receives an explicit null.
                if (!Product.HasValue)
                {
                    sqlAdapt.SelectCommand.Parameters.AddWithValue("@Product", DBNull.Value);
                }
                else
                {
                    sqlAdapt.SelectCommand.Parameters.AddWithValue("@Product", Product);
                }
                sqlAdapt.SelectCommand.Parameters.AddWithValue("@Line", Line);
                sqlAdapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlAdapt.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Production_Line_Packaging.List(Guid,Guid)"));
            }
            return dt;
        }

        /// <summary>
        /// Loads each link found for the batch and then deletes it, so n rows cost one list query
        /// plus 2n further calls. The ID column is cast straight to Guid, so it must come back as a
        /// uniqueidentifier.
        /// </summary>
        public static void RemoveFromAllAllocations(Packaging_Stock Packaging)
        {
            try
            {
                foreach (DataRow dr in DalviTra.Production_Line_Packaging.List(Packaging.ID).Rows)
                {
                    var obj = new DalviTra.Production_Line_Packaging((System.Guid)(dr["ID"]));
                    obj.Delete();
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Production_Line_Packaging.RemoveFromAllAllocations"));
            }
        }

    }

}
