/*
 * Adds stored-procedure access to the portable consignment price schedule entity: loading, saving,
 * deleting, listing, date validation and unit-price lookup. A schedule links a supplier, product
 * group and product to a unit price over an optional DateFrom/DateTo range. Save and ValidateDates
 * transform those bounds the same way: DateFrom drops its time of day, and DateTo is pushed to the
 * last second of its day. So both send the range the same way. ValidateDates returns true only
 * when its procedure returns no rows. GetUnitPrice returns 0 when no price is found.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// Class that is used to extend the portable class for consignment price schedules
    /// </summary>
    public class Consignment_Price_Schedule : DalviTra_Portable.Consignment_Price_Schedule
    {

        /// <summary>
        /// Default Constructor
        /// </summary>
        public Consignment_Price_Schedule() { }

        public Consignment_Price_Schedule(Guid UID)
        {
            try
            {
                // ID must be set before LoadDetails, which selects by it. Failures are rethrown
                // with the ".New" tag and the original kept as the inner exception.
                this.ID = UID;
                LoadDetails();
            }
            catch (Exception e)
            {
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Consignment_Price_Schedule.New"), e);
            }

        }

        /// <summary>
        /// List Of Price Schedules
        /// </summary>
        /// <returns></returns>
        public static System.Data.DataTable List(DateTime DateFrom, 
            Guid? ProductGroup = null,
            Guid? Product = null, 
            Guid? Supplier = null)
        {
            //Declare & Instantiate
            var dt = new System.Data.DataTable("tblPriceSchedule");

            try
            {
                // The adapter is given a connection string, so Fill creates, opens and closes its
                // own connection.
                var dataAdapter = new SqlDataAdapter("rppsp_CONSIGNMENT_PRICE_SCHEDULE_List", DalviTra.Database_Connection.ConnectionString);

                // Each filter is added whenever the argument differs from Guid.Empty. Under
                // nullable comparison a null argument also differs, so an omitted filter is still
                // added, carrying a null value.
                if (ProductGroup != Guid.Empty)
                {
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }

                if (Product != Guid.Empty)
                {
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@Product", Product);
                }
                if (Supplier != Guid.Empty)
                {
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier);
                }

                // DateFrom is always sent, with its time of day dropped.
                dataAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);

                dataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dataAdapter.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;

                dataAdapter.Fill(dt);
              
            }
            catch (System.Exception e)
            {
                // The message gets the location tag in braces on a new line. The original
                // exception is not attached as the inner exception.
                throw new System.Exception(string.Format("{0}{1}{2}", e.Message, Environment.NewLine, "{DalviTra.Consignment_Price_Schedule.List}"));
            }

            return dt;
        }

        /// <summary>
        /// Validates Dates
        /// </summary>
        /// <param name="DateFrom"></param>
        /// <param name="DateTo"></param>
        /// <param name="Schedule"></param>
        /// <returns></returns>
        public static bool ValidateDates(Guid Supplier,
            Guid Product, 
            DateTime? DateFrom, 
            DateTime? DateTo,
            Consignment_Price_Schedule Schedule)
        {
            var returnVal = false;

            var dt = new DataTable();
            SqlDataAdapter dataAdapter = null;

            try
            {
                // Exclude stays Guid.Empty when no schedule is given. Otherwise it holds that
                // schedule's ID and is sent as @CurrentID.
                Guid Exclude = Guid.Empty;
                if (Schedule != null)
                {
                    Exclude = Schedule.ID;
                }

                dataAdapter = new SqlDataAdapter("rppsp_CONSIGNMENT_PRICING_SCHEDULE_Validate_Dates", DalviTra.Database_Connection.ConnectionString);
                dataAdapter.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier);
                dataAdapter.SelectCommand.Parameters.AddWithValue("@Product", Product);
                dataAdapter.SelectCommand.Parameters.AddWithValue("@CurrentID", Exclude);

                if (DateFrom.HasValue)
                {
                    // A missing bound is sent as DBNull rather than left off, so the procedure
                    // always receives both date parameters.
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value.Date);
                }
                else
                {
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DBNull.Value);
                }

                if (DateTo.HasValue)
                {
                    // Extends DateTo to the end of its day. A DateTo of any day at 09:15 becomes
                    // 23:59:59 of that same day, so the range covers the whole final day. Save
                    // applies the same rule.
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Value.Date.AddDays(1).AddSeconds(-1));
                }
                else
                {
                    dataAdapter.SelectCommand.Parameters.AddWithValue("@DateTo", DBNull.Value);
                }

                dataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dataAdapter.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;

                dataAdapter.Fill(dt);

                // Any returned row makes the result false; only an empty result counts as valid.
                if (dt.Rows.Count == 0)
                {
                    returnVal = true;
                }
            }
            catch (System.Exception e)
            {
                // Failures are wrapped with the location tag on a new line, and the original is
                // kept as the inner exception.
                throw new System.Exception(string.Format("{0}{1}{2}", e.Message, Environment.NewLine, "DalviTra.Consignment_Price_Schedule.ValidateDates"), e);
            }

            return returnVal;
        }

        /// <summary>
        /// Write Contents Of Class To The Database
        /// </summary>
        public void Save()
        {
            System.Data.SqlClient.SqlCommand command;
            System.Data.SqlClient.SqlConnection Connection = null;



            try
            {
                // Save works on the Database_Connection.SQLConnection property. It opens it only
                // if closed and closes it in finally.
                Connection = DalviTra.Database_Connection.SQLConnection;

                // An empty ID selects the insert procedure, and any other ID selects the update
                // procedure.
                if (this.ID == Guid.Empty)
                {
                    //no ID - this is a new record so perform an INSERT
                    command = new System.Data.SqlClient.SqlCommand("rppsp_CONSIGNMENT_PRICING_SCHEDULE_Insert", Connection);
                    // Supplier, product group and product are sent only on insert. An update sends
                    // just the ID along with the dates, unit price and modifier, so those three
                    // links are not changed by Save.
                    command.Parameters.AddWithValue("@Supplier", this.Supplier);
                    command.Parameters.AddWithValue("@ProductGroup", this.Product_Group);
                    command.Parameters.AddWithValue("@Product", this.Product);
                }
                else
                {
                    //ID - this is an existing record so perform an UPDATE
                    command = new System.Data.SqlClient.SqlCommand("rppsp_CONSIGNMENT_PRICING_SCHEDULE_Update", Connection);
                    command.Parameters.AddWithValue("@ID", this.ID);

                }

                // The dates are transformed exactly as in ValidateDates. A null bound is sent as
                // DBNull.
                if (this.DateFrom.HasValue)
                {
                    command.Parameters.AddWithValue("@DateFrom", this.DateFrom.Value.Date);
                }
                else
                {
                    command.Parameters.AddWithValue("@DateFrom", System.DBNull.Value);
                }

                if (this.DateTo.HasValue)
                {
                    command.Parameters.AddWithValue("@DateTo", this.DateTo.Value.Date.AddDays(1).AddSeconds(-1));
                }
                else
                {
                    command.Parameters.AddWithValue("@DateTo", System.DBNull.Value);
                }
                command.Parameters.AddWithValue("@UnitPrice", this.UnitPrice);
                command.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;

                // Both procedures must return the record's ID as a scalar, and on update it is
                // written back over the current ID. A NULL or missing result makes the Guid cast
                // throw, which the general catch wraps.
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
                    // 2627 and 2601 are SQL Server unique-constraint and unique-index violations.
                    // They are reported as a duplicate schedule.
                    throw new Exception("This price schedule already exists", SQLEx);
                }
                //else throw the encapsulated message below
                throw new System.Exception(string.Format("{0} | {1}", SQLEx.Message, "DalviTra.Consignment_Price_Schedule.Save"), SQLEx);
            }

            catch (System.Exception e)
            {
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Consignment_Price_Schedule.Save"), e);
            }
            finally
            {
                // Closes the connection only when it reached the open state.
                if (Connection.State == System.Data.ConnectionState.Open)
                    Connection.Close();
            }
        }

        protected void LoadDetails()
        {
            // LoadDetails uses a fresh connection built from the connection string, which it opens
            // unconditionally.
            SqlConnection Connection = new SqlConnection(DalviTra.Database_Connection.ConnectionString);

            try
            {
                var command = new System.Data.SqlClient.SqlCommand("rppsp_CONSIGNMENT_PRICE_SCHEDULE_Select", Connection);
                command.Parameters.AddWithValue("@ID", this.ID);
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;

                Connection.Open();
                System.Data.SqlClient.SqlDataReader dr = command.ExecuteReader();

                // When no rows come back, every property keeps its earlier value.
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        // GUID columns are parsed from their string form. A NULL column becomes an
                        // empty string, which the Guid constructor rejects, so these columns must
                        // be non-null.
                        ID = new Guid(dr["ID"].ToString());
                        this.Supplier = new Guid(dr["Supplier"].ToString());
                        this.Product_Group = new Guid(dr["ProductGroup"].ToString());
                        this.Product = new Guid(dr["Product"].ToString());
                        // UnitPrice and LastModified are cast directly and must be non-null values
                        // of the matching types.
                        this.UnitPrice = (decimal)dr["UnitPrice"];
                        this.LastModified = (System.DateTime)dr["LastModified"];
                        this.LastModifiedBy = new Guid(dr["LastModifiedBy"].ToString());
                        // A NULL bound leaves DateFrom or DateTo at its current value, so an
                        // open-ended schedule keeps that bound unset.
                        if(dr["DateFrom"] != null && dr["DateFrom"] != DBNull.Value)
                        {
                            this.DateFrom = Convert.ToDateTime(dr["DateFrom"]);
                        }
                        if (dr["DateTo"] != null && dr["DateTo"] != DBNull.Value)
                        {
                            this.DateTo = Convert.ToDateTime(dr["DateTo"]);
                        }
                    }
                }

            }
            catch (System.Exception e)
            {
                // The location tag is appended on a new line, and the original exception is not
                // kept.
                throw new System.Exception(string.Format("{0}{1}{2}", e.Message, Environment.NewLine, "{DalviTra.Consignment_Price_Schedule.LoadDetails}"));
            }
            finally
            {
                if (Connection.State == System.Data.ConnectionState.Open)
                    Connection.Close();
            }

        }

        public void Delete()
        {
            SqlConnection Connection = null;
            try
            {
                // Delete also uses the SQLConnection property, opening it only if closed.
                Connection = DalviTra.Database_Connection.SQLConnection;
                var command = new System.Data.SqlClient.SqlCommand("rppsp_CONSIGNMENT_PRICE_SCHEDULE_Delete", Connection);
                command.Parameters.AddWithValue("@ID", this.ID);
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;

                if (Connection.State == System.Data.ConnectionState.Closed)
                {
                    Connection.Open();
                }

                command.ExecuteNonQuery();
            }
            catch (SqlException SQLEx)
            {
                // 547 is SQL Server's constraint-conflict error. Here it means other rows still
                // reference this schedule, so the row is not deleted and a readable message is
                // raised instead.
                if (SQLEx.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQLEx);
                }
                else
                {
                    throw new Exception(String.Format("{0}{1}{2}", SQLEx.Message, Environment.NewLine, "Consignments.Price_Schedule_Delete.Delete"), SQLEx);
                }
            }

            catch (System.Exception e)
            {
                // Non-SQL failures are wrapped with the " | " tag and keep the original.
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Price_Schedule_Delete.Delete"), e);
            }
            finally
            {
                if (Connection.State == System.Data.ConnectionState.Open)
                    Connection.Close();
            }
        }

        /// <summary>
        /// Unit Price Of A Product From A Supplier On The Order Date
        /// </summary>
        /// <returns></returns>
        public static decimal GetUnitPrice(Guid Product, DateTime OrderDate, Guid Supplier)
        {
            //Declare & Instantiate
            decimal returnVal = default(decimal);

            // GetUnitPrice uses its own connection from the connection string.
            SqlConnection Connection = new SqlConnection(DalviTra.Database_Connection.ConnectionString);

            try
            {
                var Command = new SqlCommand("rppsp_CONSIGNMENT_PRICE_SCHEDULE_UNIT_PRICE_Select", Connection);
                Command.Parameters.AddWithValue("@Product", Product);
                // Unlike the schedule dates, OrderDate is sent with its time of day unchanged.
                Command.Parameters.AddWithValue("@OrderDate", OrderDate);
                Command.Parameters.AddWithValue("@Supplier", Supplier);

                Command.CommandTimeout = Database_Connection.GlobalTimeout;
                Command.CommandType = System.Data.CommandType.StoredProcedure;

                Connection.Open();

                var dr = Command.ExecuteReader();

                // If several rows come back, the last non-null UnitPrice wins. No rows, or only
                // NULL prices, leave the result at 0.
                while(dr.Read())
                {
                    if(dr["UnitPrice"] != DBNull.Value)
                    {
                        returnVal = (decimal)dr["UnitPrice"];
                    }
                }

                // The return happens inside the try block, and the finally block still closes the
                // connection before the caller receives the value.
                return returnVal;

            }
            catch (System.Exception e)
            {
                throw new System.Exception(String.Format("{0}{1}{2}", e.Message, Environment.NewLine, "DalviTra.Consignment_Price_Schedule.GetUnitPrice"), e);
            }
            finally
            {
                if (Connection.State == System.Data.ConnectionState.Open)
                    Connection.Close();
            }
        }


    }
}
