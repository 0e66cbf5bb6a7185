/*
 * Reads and writes proof-of-delivery (POD) records for despatches through SQL Server stored
 * procedures, on top of the portable Despatch_POD base class that holds the fields. Static methods
 * return DataTables or single values for customer lists, despatch header and line lists, invoicing
 * lists, frequency lookups and the last POD number, and each one opens its own adapter or
 * connection. Instance methods work on the current object: the Guid constructor fills it through
 * LoadDetails, and Save inserts or updates it and stores the ID the procedure returns.
 * DespatchHeader_Update and Despatch_POD_Export_Update then run follow-up updates that happen only
 * once ID is non-empty. Errors caught inside each method's try block are rethrown as a plain
 * Exception whose message ends with the method's name.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    /// <summary>
    /// Database-backed POD record; the fields it reads and writes come from the portable base
    /// class, and all persistence goes through stored procedures named in the methods below.
    /// </summary>
    public class Despatch_POD : DalviTra_Portable.Despatch_POD
    {
        #region "New Record"
        public Despatch_POD()
        {
            
        }

        /// <summary>
        /// ID is set before LoadDetails because the select procedure is keyed on it; if no row
        /// comes back, the other fields keep their defaults and no error is raised.
        /// </summary>
        public Despatch_POD(Guid ID)
        {
            this.ID = ID;

            LoadDetails();
        }
        #endregion

        #region "Database Actions"
        /// <summary>
        /// Returns the customer rows for the POD despatch screen, filtered by posted state, enabled
        /// flag and a whole-day date range; the table is named "FillCustomers", as in
        /// Customer_POD_List.
        /// </summary>
        public static DataTable Customer_Despatch_List(Boolean PodPosted, DateTime DateFrom, DateTime DateTo, Boolean Enabled, Guid? AllwaysInclude = null)
        {
            DataTable OutputTable = new DataTable("FillCustomers");
            SqlDataAdapter adpr = null;

            try
            {
                adpr = new SqlDataAdapter("rppsp_CUSTOMER_DESPATCH_POD_List_Select", Database_Connection.ConnectionString);
                adpr.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                adpr.SelectCommand.Parameters.AddWithValue("@PodPosted", PodPosted);
                adpr.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                // Widens the end date to the last second of its day, so a DateTo at any time on a
                // given day becomes 23:59:59 that day, and rows stamped later that day are still
                // included; DateFrom is cut back to midnight.
                adpr.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));
                adpr.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);

                // The extra customer ID is sent only when one is supplied; otherwise the parameter
                // is left out and the procedure decides.
                if (AllwaysInclude.HasValue) adpr.SelectCommand.Parameters.AddWithValue("@AllwaysInclude", AllwaysInclude.Value);
                adpr.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adpr.SelectCommand.CommandType = CommandType.StoredProcedure;
                adpr.Fill(OutputTable);
            }
            catch (Exception ex)
            {
                // The message is rebuilt as the original text, a newline, then this method's name,
                // so the caller can see where the database call failed.
                throw new Exception(ex.Message + System.Environment.NewLine + "Despatch_POD.Customer_Despatch_List");
            }
            return OutputTable;
        }

       
		  /// <summary>
		  /// Returns the customers whose PODs fall in the whole-day date range for one sales
		  /// invoice frequency; the frequency Guid can be looked up from its name with Frequency.
		  /// </summary>
		  public static DataTable Customer_POD_List(DateTime DateFrom, DateTime DateTo, Guid Sales_Invoice_Frequency)
        {
            DataTable OutputTable = new DataTable("FillCustomers");

            try
            {
                SqlDataAdapter adpr = new SqlDataAdapter("rppsp_CUSTOMER_EXPORT_POD_List_Select", Database_Connection.ConnectionString);
                adpr.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                adpr.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));
                adpr.SelectCommand.Parameters.AddWithValue("@Sales_Invoice_Frequency", Sales_Invoice_Frequency);
                adpr.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);
                adpr.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adpr.SelectCommand.CommandType = CommandType.StoredProcedure;
                adpr.Fill(OutputTable);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Despatch_POD.Customer_POD_List");
            }
            return OutputTable;
        }

        #endregion
        #region "Methods"
        /// <summary>
        /// Fills this object from the detail procedure, which is keyed on the current ID; called by
        /// the Guid constructor.
        /// </summary>
        protected void LoadDetails()
        {
            SqlCommand sqlComm;
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                sqlComm = new SqlCommand("rppsp_DESPATCH_POD_Detail_Select", SQLConn);
                // @ID is sent only when this object has a non-empty ID.
                if (this.ID != System.Guid.Empty)
                    sqlComm.Parameters.AddWithValue("@ID", this.ID);
                else
                    sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlComm.CommandType = CommandType.StoredProcedure;
                SQLConn.Open();
                
                SqlDataReader SQLReader = sqlComm.ExecuteReader();
                if (SQLReader.HasRows)
                {
                    // Each row read overwrites the fields, so if the procedure returns several
                    // rows the last one wins.
                    while (SQLReader.Read())
                    {
                        // Guid columns are read through their string form and parsed, so a DBNull
                        // in any of these columns makes the Guid constructor throw, and the error
                        // goes to the catch below.
                        this.ID = new System.Guid(SQLReader["ID"].ToString());
                        this.Despatch_Header = new System.Guid(SQLReader["Despatch_Header"].ToString());
                        this.Despatch_Line = new System.Guid(SQLReader["Despatch_Line"].ToString());
                        this.AcceptedQuantity = Convert.ToDecimal(SQLReader["AcceptedQuantity"]);
                        this.LastModified = Convert.ToDateTime(SQLReader["LastModified"]);
                        this.LastModifiedBy = new System.Guid(SQLReader["LastModifiedBy"].ToString());
                        this.Number = Convert.ToInt32(SQLReader["Number"]);

                        // The three optional columns are assigned only when they hold a value; for
                        // a NULL column the field keeps whatever it held before the load.
                        if ((SQLReader["Rejection_Code"] != null) && (SQLReader["Rejection_Code"] != System.DBNull.Value))
                            this.Rejection_Code = new System.Guid(SQLReader["Rejection_Code"].ToString());

                        if ((SQLReader["Customer_Rejection_Ref"] != System.DBNull.Value))
                            this.Customer_Rejection_Ref = Convert.ToString(SQLReader["Customer_Rejection_Ref"]);

                        if ((SQLReader["Comments"] != System.DBNull.Value))
                            this.Comments = Convert.ToString(SQLReader["Comments"]);
                    }
                }
                return;
            }
            catch (System.Exception ex)
            {
                // Unlike the list methods, this rethrow keeps the original exception as the inner
                // exception.
                throw new System.Exception(ex.Message + System.Environment.NewLine + "DalviTra.Despatch_POD.LoadDetails", ex);
            }
            finally
            {
                // The connection is closed whether the read succeeded or threw; the reader is not
                // disposed separately.
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        
            /// <summary>
            /// Lists despatch headers for one customer and whole-day date range, split by whether
            /// their PODs are posted; Depot is optional.
            /// </summary>
            public static DataTable List_Despatches(DateTime DateFrom, DateTime DateTo, Guid Customer, Boolean PostedPODs, Guid? Depot = null)
        {
            SqlDataAdapter adapt;
            DataTable tblDespatches = new DataTable("tblDespatches");
            try
            {
                adapt = new SqlDataAdapter("rppsp_DESPATCH_HEADER_POD_List", Database_Connection.ConnectionString);
                
                if (Depot != System.Guid.Empty)
                    adapt.SelectCommand.Parameters.AddWithValue("@Depot", Depot);

                adapt.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                adapt.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                adapt.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));
                adapt.SelectCommand.Parameters.AddWithValue("@Posted", PostedPODs);
                adapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                adapt.Fill(tblDespatches);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{DalviTra.Despatch_POD.List_Despatches}");
            }
            return tblDespatches;
        }

        /// <summary>
        /// Returns the lines of one despatch header for POD entry, in a table named
        /// "tblDespatche_Lines".
        /// </summary>
        public static DataTable List_Despatch_Lines(Guid Despatch_Header)
        {
            DataTable tblDespatche_Lines = new DataTable("tblDespatche_Lines");
            try
            {
                SqlDataAdapter adapt = new SqlDataAdapter("rppsp_DESPATCH_LINES_POD_List", Database_Connection.ConnectionString);
                adapt.SelectCommand.Parameters.AddWithValue("@Despatch_Header", Despatch_Header);
                adapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                adapt.Fill(tblDespatche_Lines);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{DalviTra.Despatch_POD.List_Despatch_Lines}");
            }
            return tblDespatche_Lines;
        }

        /// <summary>
        /// Returns the lines of one despatch header that already have a posted POD; it takes the
        /// same single parameter as List_Despatch_Lines, and only the procedure differs.
        /// </summary>
        public static DataTable List_Despatch_Lines_Posted_POD(Guid Despatch_Header)
        {
            DataTable tblDespatch_Lines_Posted_POD = new DataTable("tblDespatch_Lines_Posted_POD");
            try
            {
                SqlDataAdapter adapt = new SqlDataAdapter("rppsp_DESPATCH_LINES_POSTED_POD_List", Database_Connection.ConnectionString);
                adapt.SelectCommand.Parameters.AddWithValue("@Despatch_Header", Despatch_Header);
                adapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                adapt.Fill(tblDespatch_Lines_Posted_POD);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{DalviTra.Despatch_POD.List_Despatch_Lines_Posted_POD}");
            }
            return tblDespatch_Lines_Posted_POD;
        }

        /// <summary>
        /// Turns an invoice frequency name into its Guid by running the frequency detail procedure
        /// and taking the first column of the first row.
        /// </summary>
        public static Guid Frequency(string InvoiceFrequency)
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQLComm = new SqlCommand("rppsp_SALES_INVOICE_FREQUENCY_Select_Detail", SQLConn);
                SQLComm.Parameters.AddWithValue("@InvoiceFrequency", InvoiceFrequency);

                SQLComm.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLComm.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();
                // ExecuteScalar returns null when there are no rows, and the unboxing cast then
                // throws, so an unknown frequency name surfaces as an exception tagged with this
                // method's name rather than as Guid.Empty.
                return (Guid)SQLComm.ExecuteScalar();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{DalviTra.Despatch_POD.Frequency}");
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        /// <summary>
        /// Inserts a new POD when ID is empty or updates the existing one, then takes the Guid the
        /// procedure returns as this object's ID.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlComm;
            SqlConnection SQLConn = null;

            try
            {
                SQLConn = Database_Connection.SQLConnection;

                // Empty ID means the record has not been stored yet; only the update procedure
                // gets @ID, because the insert creates the key itself.
                if (this.ID == System.Guid.Empty)
                {
                    sqlComm = new SqlCommand("rppsp_DESPATCH_POD_Detail_Insert", SQLConn);
                }
                else
                {
                    sqlComm = new SqlCommand("rppsp_DESPATCH_POD_Detail_Update", SQLConn);
                    sqlComm.Parameters.AddWithValue("@ID", this.ID);
                }

                  sqlComm.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);

                sqlComm.Parameters.AddWithValue("@DespatchHeader", this.Despatch_Header);
                sqlComm.Parameters.AddWithValue("@DespatchLine", this.Despatch_Line);
                sqlComm.Parameters.AddWithValue("@AcceptedQuantity", this.AcceptedQuantity);
                // The value sent is PODNumber, while LoadDetails fills Number from the "Number"
                // column.
                sqlComm.Parameters.AddWithValue("@PODNumber", this.PODNumber);

                // The rejection reference goes out only together with a rejection code; when
                // Rejection_Code is null, neither parameter is added.
                if (this.Rejection_Code != null)
                {
                    sqlComm.Parameters.AddWithValue("@RejectionCode", this.Rejection_Code);
                    sqlComm.Parameters.AddWithValue("@Customer_Rejection_Ref", this.Customer_Rejection_Ref);
                }

                if (this.Comments != null)
                    sqlComm.Parameters.AddWithValue("@Comments", this.Comments);

                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlComm.CommandType = CommandType.StoredProcedure;
                // The connection from Database_Connection.SQLConnection is opened only if it is
                // closed, and the finally block closes it again.
                if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();

                // After a successful insert, ID is no longer empty, so the next Save on the same
                // object takes the update branch.
                this.ID = (Guid)sqlComm.ExecuteScalar();
                return;
            }
            catch (SqlException ex)
            {
                // SQL Server errors 2627 and 2601 are unique key and unique index violations,
                // shown to the user as a duplicate code; any other SqlException keeps its own
                // message with the method name appended.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This code already exists", ex);
                }
                else
                {
                    throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD.Save", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD.Save", ex);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        public void DespatchHeader_Update()
        {
            SqlCommand sqlComm;
            SqlConnection SQLConn = null;

            try
            {
                SQLConn = Database_Connection.SQLConnection;

                // Does nothing for an unsaved POD: with an empty ID no command is built and the
                // method returns quietly.
                if (this.ID != System.Guid.Empty)
                {
                    sqlComm = new SqlCommand("rppsp_DESPATCH_POD_DESPATCH_HEADER_Update", SQLConn);
                    sqlComm.Parameters.AddWithValue("@ID", this.Despatch_Header);
                    sqlComm.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                    
                    sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlComm.CommandType = CommandType.StoredProcedure;
                    if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
                    // The procedure's result is not used, so this POD keeps its own ID.
                    sqlComm.ExecuteNonQuery();
                }
                return;
            }
            catch (SqlException ex)
            {
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This code already exists", ex);
                }
                else
                {
                    throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD.DespatchHeader_Update", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD.DespatchHeader_Update", ex);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }


        /// <summary>
        /// Returns PODs waiting to be invoiced for the given customer, depot, required-date range,
        /// export state and frequency.
        /// </summary>
        public static DataTable Despatch_POD_Waiting_Invoicing_List(Guid? Customer, Guid? Depot, DateTime FromRequiredDate, DateTime ToRequiredDate, bool Exported, Guid Frequency)
        {
            DataTable tblPOD_Waiting_Invoicex = new DataTable("tblPOD_Waiting_Invoicex");
            try
            {
                SqlDataAdapter adapt = new SqlDataAdapter("rppsp_DESPATCH_POD_WAITING_INVOICING_List", Database_Connection.ConnectionString);
                adapt.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                adapt.SelectCommand.Parameters.AddWithValue("@Depot", Depot);
                // These required dates are passed exactly as given, so unlike the other lists the
                // time of day is kept and no end-of-day widening is done.
                adapt.SelectCommand.Parameters.AddWithValue("@FromRequiredDate", FromRequiredDate);
                adapt.SelectCommand.Parameters.AddWithValue("@ToRequiredDate", ToRequiredDate);
                adapt.SelectCommand.Parameters.AddWithValue("@Exported", Exported);
                adapt.SelectCommand.Parameters.AddWithValue("@Frequency", Frequency);
                adapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapt.SelectCommand.CommandType = CommandType.StoredProcedure;

                adapt.Fill(tblPOD_Waiting_Invoicex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{DalviTra.Despatch_POD.Despatch_POD_Waiting_Invoicing_List}");
            }
            return tblPOD_Waiting_Invoicex;
        }


        /// <summary>
        /// Marks a saved POD as exported through its procedure; an unsaved POD (empty ID) is
        /// skipped without error.
        /// </summary>
        public void Despatch_POD_Export_Update()
        {
            SqlCommand sqlComm;
            SqlConnection SQLConn = null;

            try
            {
                SQLConn = Database_Connection.SQLConnection;

                if (this.ID != System.Guid.Empty)
                {
                    sqlComm = new SqlCommand("rppsp_DESPATCH_POD_EXPORTED_Update", SQLConn);
                    sqlComm.Parameters.AddWithValue("@ID", this.ID);
                    sqlComm.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);

                    sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlComm.CommandType = CommandType.StoredProcedure;
                    if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
                    // ID is replaced by the Guid the procedure returns.
                    this.ID = (Guid)sqlComm.ExecuteScalar();
                }
                return;
            }
            catch (SqlException ex)
            {
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This code already exists", ex);
                }
                else
                {
                    throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD.Despatch_POD_Export_Update", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Despatch_POD.Despatch_POD_Export_Update", ex);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        /// <summary>
        /// Returns the highest POD number as reported by its procedure, or 0 when the procedure
        /// returns no rows.
        /// </summary>
        public static int Load_Last_POD_Number()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);
            int OutputInt = 0;
            try
            {
                SqlCommand SQLComm = new SqlCommand("rppsp_DESPATCH_POD_LAST_PODNUMBER_Select", SQLConn);

                SQLComm.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLComm.CommandType = CommandType.StoredProcedure;
                SQLConn.Open();

                SqlDataReader SQLReader = SQLComm.ExecuteReader();
                if (SQLReader.HasRows)
                {
                    while (SQLReader.Read())
                    {
                        // With several rows, each read overwrites OutputInt and the last row's
                        // Number is returned.
                        OutputInt = Convert.ToInt32(SQLReader["Number"]);
                    }
                }

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "DalviTra.Despatch_POD.Load_Last_POD_Number", ex);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
            return OutputInt;
        }
        #endregion

    }
}
