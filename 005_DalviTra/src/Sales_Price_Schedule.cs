/*
 * Persists and queries sales price schedules through stored procedures. Each schedule ties a
 * customer, product group and product to a unit price over an optional date range. An instance is
 * either built empty for a new schedule or built from a Guid, which loads its row through
 * LoadDetails. Save then inserts while ID is Guid.Empty and updates otherwise, and it writes the
 * returned ID back so a later Save updates the same row. The static members need no instance:
 * GetUnitPrice looks up the price for an order, ValidateDates asks whether a date range may be
 * used, and List returns matching schedules as a DataTable.
 */
namespace DalviTra
{
    using PritaRia;
    using System;
    using System.Data;
    using System.Data.SqlClient;

    public class Sales_Price_Schedule : DalviTra_Portable.Sales_Price_Schedule
    {
        /// <summary>
        /// Used for a new schedule: Save inserts as long as ID is Guid.Empty.
        /// </summary>
        public Sales_Price_Schedule() { }

        /// <summary>
        /// ID is set before LoadDetails because LoadDetails selects by ID. If no row matches, the
        /// other fields keep their defaults and no error is raised.
        /// </summary>
        public Sales_Price_Schedule(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                // The ".New" tag marks failures from this constructor, and the original exception
                // is kept as the inner exception.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Sales_Price_Schedule.New"), ex);
            }
        }

        #region Method

        public void Save()
        {
            SqlConnection SQLConn = null;
            try
            {
                SQLConn = Database_Connection.SQLConnection;

                SqlCommand SQLCmd;

                // Customer, product group and product go only to the insert procedure. An update
                // sends just the ID plus dates, price and modifier, so those three keys cannot be
                // changed through Save.
                if (ID == Guid.Empty)
                {
                    SQLCmd = new SqlCommand("rppsp_SALES_PRICING_SCHEDULE_Insert", SQLConn);
                    SQLCmd.Parameters.AddWithValue("@Customer", Customer);
                    SQLCmd.Parameters.AddWithValue("@ProductGroup", Product_Group);
                    SQLCmd.Parameters.AddWithValue("@Product", Product);
                }
                else
                {
                    SQLCmd = new SqlCommand("rppsp_SALES_PRICING_SCHEDULE_Update", SQLConn);
                    SQLCmd.Parameters.AddWithValue("@ID", ID);
                }
                // Only the date part of DateFrom is sent, so a range starts at midnight of its
                // first day. A missing bound is sent as DBNull.
                if (DateFrom.HasValue)
                    SQLCmd.Parameters.AddWithValue("@DateFrom", DateFrom.Value.Date);
                else
                    SQLCmd.Parameters.AddWithValue("@DateFrom", DBNull.Value);

                // DateTo is pushed to the last second of its day: any time on a given day becomes
                // that date plus one day minus one second, which is 23:59:59 of the same day. This
                // keeps the whole final day inside the range.
                if (DateTo.HasValue)
                    SQLCmd.Parameters.AddWithValue("@DateTo", DateTo.Value.Date.AddDays(1).AddSeconds(-1));
                else
                    SQLCmd.Parameters.AddWithValue("@DateTo", DBNull.Value);

                SQLCmd.Parameters.AddWithValue("@UnitPrice", UnitPrice);
                SQLCmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);


                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                // The connection comes from Database_Connection.SQLConnection rather than a new
                // SqlConnection. It is opened only if it is closed, and it is closed again in
                // finally.
                if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();

                // Both procedures must return the row's Guid as the scalar result, because the
                // cast throws on anything else. Storing it turns the next Save into an update.
                ID = (Guid)SQLCmd.ExecuteScalar();
            }

            catch (SqlException f)
            {
                // 2627 and 2601 are SQL Server's duplicate key errors for a unique constraint and
                // a unique index. They become a readable message, while any other SQL error is
                // wrapped with the method tag.
                if (f.Number == 2627 || f.Number == 2601)
                {
                    throw new Exception("This price schedule already exists", f);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", f.Message, "DalviTra.Sales_Price_Schedule.Save"), f);
                }
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0} | {1}", f.Message, "DalviTra.Sales_Price_Schedule.Save"), f);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        /// <summary>
        /// Returns the unit price the procedure yields for this product, customer and order date.
        /// OrderDate is passed with its time part intact, unlike the dates in Save. The result is 0
        /// when no row comes back or every returned price is NULL.
        /// </summary>
        public static decimal GetUnitPrice(Guid Product, DateTime OrderDate, Guid Customer)
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            decimal DecReturn = 0;

            try
            {
                SqlCommand SQLCmd = new SqlCommand("rppsp_SALES_PRICE_SCHEDULE_UNIT_PRICE_Select", SQLConn);

                SQLCmd.Parameters.AddWithValue("@Product", Product);
                SQLCmd.Parameters.AddWithValue("@OrderDate", OrderDate);
                SQLCmd.Parameters.AddWithValue("@Customer", Customer);

                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                SqlDataReader SQLDR = SQLCmd.ExecuteReader();

                // If several rows come back, the last non-NULL price read wins.
                while (SQLDR.Read())
                {
                    if (SQLDR["UnitPrice"] != DBNull.Value) DecReturn = (decimal)SQLDR["UnitPrice"];
                }
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "DalviTra.Sales_Price_Schedule.GetUnitPrice"), f);
            }
            finally
            {  
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
    
            return DecReturn;
        }

        /// <summary>
        /// Returns true only when the validation procedure returns no rows, so any returned row
        /// counts as a rejection. The dates are trimmed the same way as in Save, so the check sees
        /// the range that would be stored.
        /// </summary>
        public static bool ValidateDates(Guid Customer, Guid Product, DateTime? DateFrom, DateTime? DateTo, Sales_Price_Schedule Schedule)
        {
            bool BoolReturn = false;

            DataTable resultTable = new DataTable();

            SqlDataAdapter dataAdapter = null;

            try
            {
                // For a new schedule (Schedule is null), @CurrentID is Guid.Empty. When editing,
                // the schedule's own ID is sent.
                Guid guidException = Guid.Empty;
                if (Schedule != null) guidException = Schedule.ID;

                dataAdapter = new SqlDataAdapter("rppsp_SALES_PRICING_SCHEDULE_Validate_Dates", Database_Connection.ConnectionString);

                dataAdapter.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                dataAdapter.SelectCommand.Parameters.AddWithValue("@Product", Product);
                dataAdapter.SelectCommand.Parameters.AddWithValue("@CurrentID", guidException);

                if (DateFrom.HasValue)
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value.Date);
                else
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DBNull.Value);

                if (DateTo.HasValue)
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Value.Date.AddDays(1).AddSeconds(-1));
                else
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@DateTo", DBNull.Value);

                dataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                // Fill opens the adapter's connection itself and closes it again afterwards.
                dataAdapter.Fill(resultTable);

                if (resultTable.Rows.Count == 0) BoolReturn = true;
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "DalviTra.Sales_Price_Schedule.ValidateDates"), f);
            }

            return BoolReturn;
        }

        /// <summary>
        /// DateFrom is required and cut to its date part. Filters equal to Guid.Empty are left out
        /// of the procedure call.
        /// </summary>
        public static DataTable List(DateTime DateFrom, Guid? ProductGroup = null, Guid? Product = null, Guid? Customer = null)
        {
            SqlDataAdapter SQLDA;
            
            DataTable DtReturn = new DataTable("tblPriceSchedule");

            try
            {

                SQLDA = new SqlDataAdapter("rppsp_SALES_PRICE_SCHEDULE_List", Database_Connection.ConnectionString);


                if (ProductGroup != Guid.Empty) SQLDA.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                if (Product != Guid.Empty) SQLDA.SelectCommand.Parameters.AddWithValue("@Product", Product);
                if (Customer != Guid.Empty) SQLDA.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                SQLDA.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);

                SQLDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLDA.SelectCommand.CommandType = CommandType.StoredProcedure;

                SQLDA.Fill(DtReturn);

            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{DalviTra.Sales_Price_Schedule.List}"));
            }
            
            return DtReturn;
        }

        /// <summary>
        /// Reads the row for ID into the fields. Guid columns are parsed from their string form, so
        /// Customer, ProductGroup, Product and LastModifiedBy must not be NULL, or new Guid throws.
        /// DateFrom and DateTo are set only when present, and DateTo comes back as the 23:59:59
        /// value that Save stored.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQLCmd = new SqlCommand("rppsp_SALES_PRICE_SCHEDULE_Select", SQLConn);

                SQLCmd.Parameters.AddWithValue("@ID", ID);

                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                SqlDataReader SqlRdr = SQLCmd.ExecuteReader();

                if (SqlRdr.HasRows)
                {
                    while (SqlRdr.Read())
                    {
                        ID = new Guid(SqlRdr["ID"].ToString());
                        this.Customer = new Guid(SqlRdr["Customer"].ToString());
                        this.Product_Group = new Guid(SqlRdr["ProductGroup"].ToString());
                        this.Product = new Guid(SqlRdr["Product"].ToString());
                        UnitPrice = (decimal)SqlRdr["UnitPrice"];
                        LastModified = (DateTime)SqlRdr["LastModified"];
                        LastModifiedBy = new Guid(SqlRdr["LastModifiedBy"].ToString());
                        if (SqlRdr["DateFrom"] != null && SqlRdr["DateFrom"] != DBNull.Value) DateFrom = Convert.ToDateTime(SqlRdr["DateFrom"]);
                        if (SqlRdr["DateTo"] != null && SqlRdr["DateTo"] != DBNull.Value) DateTo = Convert.ToDateTime(SqlRdr["DateTo"]);
                    }
                }

            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "{DalviTra.Sales_Price_Schedule.LoadDetails}"));
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }

        }

        /// <summary>
        /// Deletes the row for ID over the shared connection, using the same open and close rule as
        /// Save.
        /// </summary>
        public void Delete()
        {
            SqlConnection SQLConn = null;

            try
            {
                SQLConn = Database_Connection.SQLConnection;
                
                SqlCommand SQLCmd = new SqlCommand("rppsp_SALES_PRICE_SCHEDULE_Delete", SQLConn);

                SQLCmd.Parameters.AddWithValue("@ID", ID);

                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();

                SQLCmd.ExecuteNonQuery();
            }
            catch (SqlException f)
            {
                // 547 is SQL Server's constraint conflict error, raised here when other records
                // still refer to this schedule. It is turned into a message meant for the user.
                if (f.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", f);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "Sales_Price_Schedule.Delete"), f);
                }

            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0} | {1}", f.Message, "DalviTra.Sales_Price_Schedule.Delete"), f);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        #endregion
    }
}
