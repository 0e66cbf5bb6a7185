/*
 * Adds SQL Server persistence to the portable consignment lot entity, using stored procedures. The
 * Guid constructor sets ID and then calls LoadDetails, which copies the lot's columns into the
 * inherited properties. Save only inserts a new lot: it sends the detail, modifier, temperature
 * and quality-check values, plus an optional harvest date and barcode, and stores the ID that the
 * procedure returns. The static List fills a DataTable with the lots. Failures are rethrown as a
 * new Exception whose message ends with " | " and a location tag.
 */
using System;
using System.Collections.Generic;

namespace DalviTra
{
    /// <summary>
    /// Add Additional Functionality To DalviTra_Portable.Consignment_Lot Entity 
    /// </summary>
    public class Consignment_Lot : DalviTra_Portable.Consignment_Lot
    {
        #region Constructor
        /// <summary>
        /// Constructor For A New Instance Of The Entity
        /// </summary>
        public Consignment_Lot() { }

        /// <summary>
        /// Constructor For Existing Instance Of The Consignment_Lot Entity
        /// </summary>
        /// <param name="UID">Link class to the main database ID field</param>
        public Consignment_Lot(Guid UID)
        {
            try
            {
                // ID must be set before LoadDetails runs, because the select procedure is keyed on
                // it. Any load failure is rethrown with the ".New" tag, so the caller sees that
                // construction itself failed.
                this.ID = UID;
                LoadDetails();
            }
            catch (Exception e)
            {
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Consignment_Lot.New"), e);
            }

        }

        #endregion
        #region Save
        /// <summary>
        /// Save The Contents Of The Class To The Database
        /// </summary>
        public void Save(Guid UserID)
        {
            System.Data.SqlClient.SqlCommand command;
            System.Data.SqlClient.SqlConnection Connection = null;

            try
            {
                // Save builds its own connection from the connection string. LoadDetails and List
                // use the Database_Connection.SQLConnection property instead.
                Connection = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

                // Only a lot whose ID is still Guid.Empty is written, and that write is an insert.
                if (this.ID == Guid.Empty)
                {
                    //no ID - this is a new record so perform an INSERT
                    command = new System.Data.SqlClient.SqlCommand("rppsp_CONSIGNMENT_LOT_Detail_Insert", Connection);
                }
                else
                {
                    // A lot that already has an ID is not updated. The method returns before any
                    // parameter is built or the connection is opened, so the finally block finds
                    // the connection closed and has nothing to do.
                    return;
                    
                }

                command.Parameters.AddWithValue("@DetailID", this.DetailID);
                command.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                // DateTime.MinValue stands for "no harvest date". In that case the @HarvestDate
                // parameter is left off the call entirely rather than sent as the minimum .NET
                // date.
                if (this.HarvestDate != DateTime.MinValue)
                {
                    command.Parameters.AddWithValue("@HarvestDate", this.HarvestDate);
                }
                // Temperature is always sent. LoadDetails stores a NULL column as 0, so a zero
                // here may come from either source.
                command.Parameters.AddWithValue("@Temperature", this.Temperature);
                command.Parameters.AddWithValue("@QA_DeliveryVehicleClean", this.QA_DeliveryVehicleClean);
                command.Parameters.AddWithValue("@QAPalletsIntact", this.QA_PalletsIntact);
                command.Parameters.AddWithValue("@QA_PackagingFreeOfContaminents", this.QA_PackagingFreeOfContaminents);
                // A null barcode and an empty barcode both leave @ReceiptScanBarcode off the call.
                if (this.ReceiptScanBarcode != string.Empty && ReceiptScanBarcode != null)
                {
                    command.Parameters.AddWithValue("@ReceiptScanBarcode", this.ReceiptScanBarcode);
                }

                command.CommandType = System.Data.CommandType.StoredProcedure;
                command.CommandTimeout = Database_Connection.GlobalTimeout;

                // The insert procedure must return the new ID in the first column of the first
                // row. If it returns nothing or NULL, the Guid cast throws and the general catch
                // below wraps the error.
                if (Connection.State == System.Data.ConnectionState.Closed)
                {
                    Connection.Open();
                }

                //return the ID
                this.ID = (Guid)command.ExecuteScalar();
            }

            catch (System.Data.SqlClient.SqlException SQLEx)
            {
                //PK violation
                if (SQLEx.Number == 2627 || SQLEx.Number == 2601)
                {
                    // 2627 and 2601 are SQL Server's unique-constraint and unique-index violation
                    // numbers. Either one is reported to the caller as a duplicate lot, with the
                    // SqlException kept as the inner exception.
                    throw new Exception("This lot already exists", SQLEx);
                }
                //else throw the encapsulated message below
                throw new System.Exception(string.Format("{0} | {1}", SQLEx.Message, "DalviTra.Consignment_Lot.Save"), SQLEx.InnerException);
            }

            catch (System.Exception e)
            {
                // Any other failure, including a bad cast of the returned ID, is wrapped with the
                // ".Save" tag and keeps the original exception.
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Consignment_Lot.Save"), e);
            }
            finally
            {
                // Closes the connection only if it was actually opened. This covers the early
                // return and any failure that happens before Open.
                if (Connection.State == System.Data.ConnectionState.Open)
                    Connection.Close();
            }

        }

        #endregion

        #region LoadDetails
        /// <summary>
        /// Populate The Entity Fields From The Database
        /// </summary>
        protected void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection Connection = null;
            System.Data.SqlClient.SqlDataReader dr = null;

            try
            {
                // LoadDetails works on whatever connection Database_Connection.SQLConnection
                // supplies. It opens that connection only if it is closed, and closes it again in
                // finally.
                Connection = Database_Connection.SQLConnection;

                var command = new System.Data.SqlClient.SqlCommand("rppsp_CONSIGNMENT_LOT_Detail_Select", Connection)
                {
                    CommandType = System.Data.CommandType.StoredProcedure,
                    CommandTimeout = Database_Connection.GlobalTimeout
                };

                command.Parameters.AddWithValue("@ID", this.ID);

                if (Connection.State == System.Data.ConnectionState.Closed)
                {
                    Connection.Open();
                }

                // The reader is not closed explicitly; closing the connection in finally ends it.
                dr = command.ExecuteReader();

                // Each row overwrites every mapped property, so if several rows come back the last
                // one wins. If no rows come back, all properties keep their earlier values and ID
                // stays what the constructor set.
                while (dr.Read())
                {
                    // ID, DetailID and LastModifiedBy are cast directly, so these columns must
                    // hold non-null GUIDs or the cast throws.
                    this.ID = (Guid)dr["ID"];
                    this.DetailID = (Guid)dr["DetailID"];
                    this.LastModifiedBy = (Guid)dr["LastModifiedBy"];
                    this.LastModified = Convert.ToDateTime(dr["LastModified"]);
                    this.Lot = Convert.ToInt32((dr["Lot"]));
                    this.QA_DeliveryVehicleClean = Convert.ToBoolean(dr["QA_DeliveryVehicleClean"]);
                    this.QA_PalletsIntact = Convert.ToBoolean(dr["QA_PalletsIntact"]);
                    this.QA_PackagingFreeOfContaminents = Convert.ToBoolean(dr["QA_PackagingFreeOfContaminents"]);
                    // A NULL temperature becomes 0 (default decimal) rather than leaving the
                    // previous value in place.
                    if (dr["Temperature"] != DBNull.Value)
                    {
                        this.Temperature = (decimal)dr["Temperature"];
                    }
                    else
                    {
                        this.Temperature = default(decimal);
                    }


                    // A NULL harvest date or barcode leaves that property at its current value
                    // instead of resetting it.
                    if (dr["HarvestDate"] != DBNull.Value)
                    {
                        this.HarvestDate = Convert.ToDateTime(dr["HarvestDate"]);
                    }

                    if (dr["ReceiptScanBarcode"] != DBNull.Value)
                    {
                        this.ReceiptScanBarcode = (string)dr["ReceiptScanBarcode"];
                    }


                }
            }

            catch (System.Exception e)
            {
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Consignment_Lot.LoadDetails"), e);
            }
            finally
            {
                if (Connection.State == System.Data.ConnectionState.Open)
                    Connection.Close();
            }

        }
        #endregion

        #region Static Methods

        /// <summary>
        /// List Of Consignment Lot
        /// </summary>
        /// <returns>System.Data.DataTable</returns>
        public static System.Data.DataTable List()
        {
            var dt = new System.Data.DataTable("dtConsignmentLot");

            try
            {
                // List passes the SQLConnection property straight to the adapter. Fill opens a
                // closed connection itself and closes it again afterwards.
                var dataAdapter = new System.Data.SqlClient.SqlDataAdapter("rppsp_CONSIGNMENT_LOTS_List_Select", Database_Connection.SQLConnection);

                dataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dataAdapter.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;

                dataAdapter.Fill(dt);
            }
            catch (System.Exception e)
            {
                // The adapter and table are not returned on failure; the error is wrapped with the
                // ".List" tag.
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Consignment_Lot.List"), e);
            }

            return dt;
        }

        #endregion
    }
}
