/*
 * Reads and writes one packaging-stock log row through stored procedures, and runs static queries
 * and waste reports that each return a DataTable. The ID constructor sets ID and then calls
 * LoadDetails to fill the inherited properties. Save inserts when ID is Guid.Empty and updates
 * otherwise, then stores the ID the procedure returns. Each method opens its own connection from
 * Database_Connection.ConnectionString with GlobalTimeout, and rethrows any failure as a new
 * Exception whose message gets the method name on a new line.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// The properties written here (ID, BatchID, Quantity, Pallet and the rest) are inherited from
    /// the base type PritaRia.Logs_PackagingStock, so this class adds only the database access.
    /// </summary>
    public class Logs_PackagingStock : PritaRia.Logs_PackagingStock
    {

        #region CONSTRUCTORS

        public Logs_PackagingStock() { }

        public Logs_PackagingStock(Guid _ID)
        {
            this.ID = _ID;
            this.LoadDetails();
        }

        #endregion

        #region METHODS

        /// <summary>
        /// Copies every returned row onto this object, so with no rows the properties keep their
        /// current values and with several rows the last one wins.
        /// </summary>
        public void LoadDetails()
        {

            SqlConnection sqlconn = new SqlConnection(Database_Connection.ConnectionString);

            SqlDataReader dr = null;

            try
            {

                SqlCommand cmd = new SqlCommand("rppsp_LOGS_PackagingStock_Select", sqlconn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                sqlconn.Open();

                dr = cmd.ExecuteReader();

                while (dr.Read())
                {
                    // These columns are required: a DBNull here gives an empty string, which the
                    // Guid constructor or Convert rejects, and that surfaces as the wrapped
                    // exception below.
                    this.ID = new Guid(dr["ID"].ToString());
                    this.BatchID = new Guid(dr["BatchID"].ToString());
                    this.EnteredBy = new Guid(dr["EnteredBy"].ToString());
                    this.EnteredDate = Convert.ToDateTime(dr["EnteredDate"]);
                    this.EventType = new Guid(dr["EventType"].ToString());
                    this.Event = Convert.ToString(dr["Event"]);
                    this.Notes = Convert.ToString(dr["Notes"]);
                    this.Quantity = Convert.ToDecimal(dr["Quantity"]);
                    // Optional columns are only assigned when not DBNull, so a NULL leaves the
                    // property at its prior value (its default on a fresh object).
                    if (dr["Pallet"] != DBNull.Value)
                    {
                        this.Pallet = new Guid(dr["Pallet"].ToString());
                    }
                    if (dr["TransactionValue"] != DBNull.Value)
                    {
                        this.TransactionValue = Convert.ToDecimal(dr["TransactionValue"]);
                    }
                    if (dr["ProductionOrder"] != DBNull.Value)
                    {
                        this.ProductionOrder = new Guid(dr["ProductionOrder"].ToString());
                    }
                    if (dr["Reason"] != DBNull.Value)
                    {
                        this.Reason = dr["Reason"].ToString();
                    }
                }
            }
            catch (Exception ex)
            {
                // The new exception carries only the original message plus the method name; the
                // original is not attached as InnerException.
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_PackagingStock.LoadDetails()"}");
            }
            finally
            {
                // Runs on success and on error, so the connection is released even when the read
                // throws.
                if (sqlconn.State == ConnectionState.Open) sqlconn.Close();
            }
        }

        /// <summary>
        /// The adapter is built from a connection string, so Fill opens and closes its own
        /// connection. The result is a table named dtPackagingLog, empty when the batch has no log
        /// rows.
        /// </summary>
        public static DataTable List(Guid BatchID) {

            DataTable dt = new DataTable("dtPackagingLog");

            try
            {

                SqlDataAdapter da = new SqlDataAdapter("rppsp_LOGS_PackagingStock_List", Database_Connection.ConnectionString);
                // The users encryption key is passed to the list procedure with every call,
                // alongside the batch filter.
                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@BatchID", BatchID);

                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_PackagingStock.List()"}");
            }

            return dt;
        }

        /// <summary>
        /// Mirrors the NULL handling of LoadDetails: Guid.Empty in Pallet or ProductionOrder is
        /// sent as database NULL, and a null Reason is left out of the parameter list.
        /// TransactionValue is always sent.
        /// </summary>
        public void Save() {

            SqlCommand sqlcmd = null;

            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Guid.Empty marks a row not yet stored: it selects the insert procedure, and any
                // other ID selects the update procedure with @ID.
                if (ID == Guid.Empty)
                {
                    sqlcmd = new SqlCommand("rppsp_LOGS_PackagingStock_Insert", conn);
                }
                else
                {
                    sqlcmd = new SqlCommand("rppsp_LOGS_PackagingStock_Update", conn);
                    sqlcmd.Parameters.AddWithValue("@ID", this.ID);
                }
                
                sqlcmd.Parameters.AddWithValue("@BatchID", this.BatchID);
                sqlcmd.Parameters.AddWithValue("Quantity", this.Quantity);
                sqlcmd.Parameters.AddWithValue("@Event", this.Event);
                sqlcmd.Parameters.AddWithValue("@Notes", this.Notes);
                sqlcmd.Parameters.AddWithValue("@EnteredBy", this.EnteredBy);
                sqlcmd.Parameters.AddWithValue("@EventType", this.EventType);
                if (this.Pallet != Guid.Empty)
                {
                    sqlcmd.Parameters.AddWithValue("@Pallet", this.Pallet);
                }
                else
                {
                    sqlcmd.Parameters.AddWithValue("@Pallet", DBNull.Value);
                }
                sqlcmd.Parameters.AddWithValue("@TransactionValue",  this.TransactionValue);
                if (this.ProductionOrder != Guid.Empty) { 
                    sqlcmd.Parameters.AddWithValue("@ProductionOrder", this.ProductionOrder);
                } else {
                    sqlcmd.Parameters.AddWithValue("@ProductionOrder", DBNull.Value);
                }
                if (this.Reason != null)
                {
                    sqlcmd.Parameters.AddWithValue("@Reason", this.Reason);
                }
                // Timeout and CommandType only need to be set before ExecuteScalar, so setting
                // them after Open is fine.
                conn.Open();

                sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlcmd.CommandType = CommandType.StoredProcedure;

                // The first column of the first result row becomes the ID. After an insert the
                // object therefore holds its new key, and a second Save becomes an update. A null
                // result throws here and is wrapped below.
                this.ID = new Guid(sqlcmd.ExecuteScalar().ToString());
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_PackagingStock.Save()"}");
            }
            finally
            {
                if (conn.State == ConnectionState.Open) conn.Close();
            }
        }

        /// <summary>
        /// Looks up batches by pallet with a single parameter and returns an unnamed table.
        /// </summary>
        public static DataTable PackagingBatchesByPallet(Guid Pallet) {

            DataTable dt = new DataTable();

            try
            {
                SqlDataAdapter sqlda = new SqlDataAdapter("rppsp_LOGS_PackagingStock_Find_Batches_By_Pallet", Database_Connection.ConnectionString);

                sqlda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sqlda.SelectCommand.Parameters.AddWithValue("@Pallet", Pallet);
                sqlda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_PackagingStock.PackagingBatchesByPallet()"}");
            }

            return dt;
        }

        /// <summary>
        /// Both ends of the range are whole days and inclusive. A DateFrom at 10:15 on day A is
        /// sent as A at 00:00:00. A DateTo at 08:00 on day B becomes B plus one day at 00:00:00,
        /// minus one second, which is B at 23:59:59.
        /// </summary>
        public static DataTable Report_PackagingWasteProduct(Guid PackagingProduct, DateTime DateFrom, DateTime DateTo)
        {
            DataTable dt = new DataTable();

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTS_Packaging_Waste_Product", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.SelectCommand.Parameters.AddWithValue("@Product", PackagingProduct);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));

                da.Fill(dt);

            } catch (Exception ex) {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_PackagingStock.Report_PackagingWasteProduct()"}");
            }

            return dt;
        }

        /// <summary>
        /// Uses the same inclusive whole-day window as the product report, keyed by production line
        /// instead of product.
        /// </summary>
        public static DataTable Report_PackagingWasteProductionLine(Guid ProductionLine, DateTime DateFrom, DateTime DateTo)
        {

            DataTable dt = new DataTable();

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTS_Packaging_Waste_Production_Line", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));

                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_PackagingStock.Report_PackagingWasteProductionLine()"}");
            }

            return dt;
        }

        /// <summary>
        /// Filters only by production order; there is no date range.
        /// </summary>
        public static DataTable Report_PackagingWasteProductionOrder(Guid ProductionOrder)
        {
            DataTable dt = new DataTable();

            try
            {
                SqlDataAdapter sqlda = new SqlDataAdapter("rppsp_REPORTS_Packaging_Waste_Production_Order", Database_Connection.ConnectionString);
                sqlda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlda.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlda.SelectCommand.Parameters.AddWithValue("@ProductionOrder", ProductionOrder);
                sqlda.Fill(dt);
            }
            catch (Exception ex) {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_PackagingStock.Report_PackagingWasteProductionLine()"}");
            }

            return dt;
        }

        #endregion

    }
}
