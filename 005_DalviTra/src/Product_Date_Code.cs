/*
 * Reads and writes product date-code rules through stored procedures. Each rule ties a customer,
 * product group and product to an optional depot date window and a MinDays/MaxDays pair. The Guid
 * constructor sets ID and loads the row. Save inserts when ID is Guid.Empty and updates otherwise,
 * keeping the ID the procedure returns. ValidateDates checks a proposed window before saving,
 * GetProductDates resolves the day limits for a product, customer and depot date, and List returns
 * matching rules as a DataTable. Failures are rethrown as plain Exceptions, mostly with the method
 * name appended to the message.
 */
using DalviTra.Localistaion;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Product_Date_Code : DalviTra_Portable.Product_Date_Code
    {
        public Product_Date_Code()
        {
           
        }

        /// <summary>
        /// ID is set before LoadDetails because the select procedure is keyed on it. If no row
        /// matches, ID keeps the given value and the other properties stay at their defaults.
        /// </summary>
        public Product_Date_Code(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Product_Date_Code.New", ex);
            }
        }

        /// <summary>
        /// Returns the MinDays and MaxDays the procedure yields for this product, customer and
        /// depot date; both are 0 when it returns no rows. Rows are read in order and each non-null
        /// column overwrites the earlier value, so rows (5, null) then (null, 30) give MinDays 5
        /// and MaxDays 30.
        /// </summary>
        public static MinMaxDates GetProductDates(Guid Product, DateTime DepotDate, Guid Customer)
        {
            MinMaxDates result = new MinMaxDates();
            result.MaxDays = 0;
            result.MinDays = 0;

            // The connection is created outside the try so that the finally block can test its
            // state and close it after either a read or a failure.
            SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand sqlCmd = new SqlCommand("rppsp_PRODUCT_DATE_CODE_DATES_Select", sqlCon);
                sqlCmd.Parameters.AddWithValue("@Product", Product);
                sqlCmd.Parameters.AddWithValue("@DepotDate", DepotDate);
                sqlCmd.Parameters.AddWithValue("@Customer", Customer);
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);

                sqlCon.Open();
                SqlDataReader r = sqlCmd.ExecuteReader();

                while (r.Read())
                {
                    if (r["MinDays"] != DBNull.Value)
                        result.MinDays = ((int)r["MinDays"]);
                    if (r["MaxDays"] != DBNull.Value)
                        result.MaxDays = ((int)r["MaxDays"]);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "DalviTra.Sales_Price_Schedule.GetUnitPrice", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }

            return result;
        }


        public static bool ValidateDates(Guid Customer, Guid Product, DateTime? DateFrom, DateTime? DateTo, Product_Date_Code Schedule)
        {
            bool result = false;
            DataTable dt = new System.Data.DataTable();
            SqlDataAdapter ada = null;
            try
            {
                Guid ScheduleId = Guid.Empty;
                if (Schedule != null)
                    ScheduleId = Schedule.ID;
                ada = new SqlDataAdapter("rppsp_PRODUCT_DATE_CODE_Validate_Dates", Database_Connection.ConnectionString);                             
                ada.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                ada.SelectCommand.Parameters.AddWithValue("@Product", Product);
                ada.SelectCommand.Parameters.AddWithValue("@CurrentID", ScheduleId);

                // A missing bound is sent as DBNull rather than left out, so the procedure
                // receives both date parameters in every case.
                if (DateFrom.HasValue)
                    ada.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value.Date);
                else
                    ada.SelectCommand.Parameters.AddWithValue("@DateFrom", DBNull.Value);

                // The end date is widened to the last second of its day, the same way Save stores
                // it. A DateTo of 14:30 on some day becomes 23:59:59 that day, so the check covers
                // the whole final day.
                if (DateTo.HasValue)
                    ada.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Value.Date.AddDays(1).AddSeconds(-1));
                else
                    ada.SelectCommand.Parameters.AddWithValue("@DateTo", DBNull.Value);

                ada.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                ada.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Fill opens the closed connection it builds from the connection string and closes
                // it again, so no explicit Open or Close is needed here.
                ada.Fill(dt);

                if (dt.Rows.Count == 0)
                    result = true;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "DalviTra.Product_Date_Code.ValidateDates", ex);
            }

            return result;
        }

        /// <summary>
        /// Holds the day limits returned by GetProductDates. A value of 0 is also what a missing
        /// row or a NULL column yields.
        /// </summary>
        public struct MinMaxDates
        {
            public int MinDays;
            public int MaxDays;
        }

        
        /// <summary>
        /// Inserts when ID is Guid.Empty and updates otherwise. Customer, ProductGroup and Product
        /// are sent only on insert, so changing them on a loaded record has no effect through Save.
        /// The date window, MinDays, MaxDays and LastModifiedBy are sent in both cases.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlCmd;
            SqlConnection sqlCon = null;
            try
            {               
                sqlCon = Database_Connection.SQLConnection;
                if (ID == Guid.Empty)
                {
                    sqlCmd = new SqlCommand("rppsp_PRODUCT_DATE_CODE_Insert", sqlCon);
                    sqlCmd.Parameters.AddWithValue("@Customer", this.Customer);
                    sqlCmd.Parameters.AddWithValue("@ProductGroup", this.ProductGroup);
                    sqlCmd.Parameters.AddWithValue("@Product", this.Product);
                }
                else
                {
                    sqlCmd = new SqlCommand("rppsp_PRODUCT_DATE_CODE_Update", sqlCon);
                    sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                }
                // The window is normalised as in ValidateDates: DepotDateFrom keeps only its date,
                // DepotDateTo moves to 23:59:59 of its day, and a missing bound is stored as NULL.
                if (DepotDateFrom.HasValue)
                    sqlCmd.Parameters.AddWithValue("@DateFrom", DepotDateFrom.Value.Date);
                else
                    sqlCmd.Parameters.AddWithValue("@DateFrom", DBNull.Value);


                if (DepotDateTo.HasValue)
                    sqlCmd.Parameters.AddWithValue("@DateTo", DepotDateTo.Value.Date.AddDays(1).AddSeconds(-1));
                else
                    sqlCmd.Parameters.AddWithValue("@DateTo", DBNull.Value);


                sqlCmd.Parameters.AddWithValue("@MinDays", MinDays);
                sqlCmd.Parameters.AddWithValue("MaxDays", MaxDays);
                sqlCmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);

                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                if (sqlCon.State == ConnectionState.Closed)
                    sqlCon.Open();
                // Both procedures must return the row's ID as a Guid, because the scalar is
                // unboxed directly. After an insert this turns the object into an existing record,
                // so a second Save updates it.
                this.ID = (Guid)sqlCmd.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                // SQL Server numbers 2627 and 2601 are unique constraint and unique index
                // violations. They become a readable message, while other SQL errors keep their
                // original text.
                if (ex.Number == 2627 || ex.Number == 2601)//Duplicate key error?!
                    throw new Exception("This producr date already exists", ex);
                else
                    throw new Exception(ex.Message + " | " + "DalviTra.Product_Date_Code.Save", ex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Product_Date_Code.Save", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }

        /// <summary>
        /// DateFrom is reduced to its date before it is sent. ProductGroup, Product and Customer
        /// are optional filters and are left off the command when they equal Guid.Empty.
        /// </summary>
        public static DataTable List(DateTime DateFrom, Guid? ProductGroup = null, Guid? Product = null, Guid? Customer = null)
        {
            SqlDataAdapter adapter;
            DataTable tblProductDates = new DataTable("tblProductDates");

            try
            {
                adapter = new SqlDataAdapter("rppsp_PRODUCT_DATE_CODE_List", Database_Connection.ConnectionString);
                if (ProductGroup != Guid.Empty)
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                if (Product != Guid.Empty)
                    adapter.SelectCommand.Parameters.AddWithValue("@Product", Product);
                if (Customer != Guid.Empty)
                    adapter.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                adapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                adapter.Fill(tblProductDates);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{DalviTra.Product_Date_Code.List}");
            }

            return tblProductDates;
        }

        /// <summary>
        /// Deletes the row with this object's ID and leaves ID itself unchanged.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlCon = null;
            try
            {
                sqlCon = Database_Connection.SQLConnection;
                SqlCommand sqlCmd = new SqlCommand("rppsp_PRODUCT_DATE_CODE_Delete", sqlCon);
                sqlCmd.Parameters.AddWithValue("@ID", this.ID);

                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                if (sqlCon.State == ConnectionState.Closed)
                    sqlCon.Open();
                sqlCmd.ExecuteNonQuery();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // SQL Server number 547 is a constraint conflict; it is reported here as the
                // record still being referenced elsewhere.
                if (ex.Number == 547)//// Foreign Key violation
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                else
                    throw new Exception(ex.Message + System.Environment.NewLine + "DalviTra.Product_Date_Code.Delete", ex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Product_Date_Code.Delete", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }

        /// <summary>
        /// Fills the properties from the row matching ID. The direct casts require MinDays, MaxDays
        /// and LastModified to be non-null. DepotDateFrom and DepotDateTo are assigned only when
        /// present and otherwise keep their current values. With no matching row nothing changes.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand sqlCmd = new SqlCommand("rppsp_PRODUCT_DATE_CODE_Select", sqlCon);
                sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                sqlCon.Open();
                SqlDataReader r = sqlCmd.ExecuteReader();

                if (r.HasRows)
                {
                    while (r.Read())
                    {
                        ID = new Guid(r["ID"].ToString());
                        Customer = new Guid(r["Customer"].ToString());
                        ProductGroup = new Guid(r["ProductGroup"].ToString());
                        Product = new Guid(r["Product"].ToString());
                        MinDays = ((int)r["MinDays"]);
                        MaxDays = ((int)r["MaxDays"]);
                        LastModified = (DateTime)r["LastModified"];
                        LastModifiedBy = new Guid(r["LastModifiedBy"].ToString());
                        if (r["DepotDateFrom"] != null && r["DepotDateFrom"] != DBNull.Value)
                            DepotDateFrom = Convert.ToDateTime(r["DepotDateFrom"]);
                        if (r["DepotDateTo"] != null && r["DepotDateTo"] != DBNull.Value)
                            DepotDateTo = Convert.ToDateTime(r["DepotDateTo"]);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{DalviTra.Product_Date_Code.LoadDetails}");
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }

    }
}
