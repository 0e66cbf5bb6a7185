/*
 * Loads, lists, saves and reports packaging stock batches through SQL Server stored procedures,
 * working on properties that this class does not declare itself and so takes from its base type.
 * Both parameterised constructors set one key, either ID or Number, and then call LoadDetails,
 * which copies the matching row into those properties. Save sends an insert when ID is empty and
 * an update otherwise, and after an insert it reads the new ID and Number back from the database.
 * LoadDetails and Save share Database_Connection.SQLConnection and close it only if they opened
 * it, while List and Report_Packaging fill DataTables from the connection string. Each try block
 * rethrows failures as a new Exception with " | " and the method name appended.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using CrystalDecisions.CrystalReports.Engine;

namespace DalviTra
{
    public class Packaging_Stock : DalviTra_Portable.Packaging_Stock
    {
        #region Constructor Methods

        public Packaging_Stock()
        {

        }

        /// <summary>
        /// Only ID is set before loading, so LoadDetails also sends whatever Number holds at this
        /// point.
        /// </summary>
        public Packaging_Stock(Guid UID)
        {
            try
            {
                ID = UID;

                LoadDetails();
            }
            catch (Exception ex)
            {
                // Adds the method name after the original message, as "message |
                // DalviTra.Packaging_Stock.New".
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Packaging_Stock.New"));
            }
        }

        public Packaging_Stock(int Number_)
        {
            try
            {
                Number = Number_;

                LoadDetails();
            }
            catch (Exception ex)
            {
                // Only the message text is carried over, because the caught exception is not
                // attached as an inner exception and its stack trace is lost.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Packaging_Stock.New"));
            }
        }


        #endregion

        #region Protected Methods ...
        protected void LoadDetails()
        {
            SqlConnection Connection = Database_Connection.SQLConnection;

            // Records whether the shared connection was already open, so the finally block closes
            // it only when this method opened it and a caller's open connection stays open.
            bool ConnectionAlreadyOpen = false;

            try
            {
                SqlCommand Command = new SqlCommand("rppsp_PACKAGING_STOCK_Select", Connection);
                Command.CommandTimeout = Database_Connection.GlobalTimeout;
                Command.CommandType = CommandType.StoredProcedure;

                // Guid.Empty counts as "no ID" and is sent as NULL rather than as an all-zero
                // value.
                if (ID == Guid.Empty)
                {
                    Command.Parameters.AddWithValue("@ID", DBNull.Value);
                }
                else
                {
                    Command.Parameters.AddWithValue("@ID", ID);
                }

                Command.Parameters.AddWithValue("@Number", Number);

                ConnectionAlreadyOpen = (Connection.State == System.Data.ConnectionState.Open);
                // Open is called only on a Closed connection; in any other state that is not Open,
                // the reader runs on the connection as it is.
                if (Connection.State == System.Data.ConnectionState.Closed)
                {
                    Connection.Open();
                }

                SqlDataReader Reader = Command.ExecuteReader();

                // With several rows, each row overwrites the properties and the last one wins.
                // With no rows, the properties keep their earlier values, so an unknown Number
                // leaves ID empty and raises no exception.
                while (Reader.Read())
                {
                    ID = (Guid)Reader["ID"];
                    Number = Convert.ToInt64(Reader["Number"]);
                    Product = (Guid)Reader["Product"];
                    ValidFrom = Convert.ToDateTime(Reader["ValidFrom"]);
                    ValidTo = Convert.ToDateTime(Reader["ValidTo"]);
                    Valid = Convert.ToBoolean(Reader["Valid"]);
                    OriginalQuantity = Convert.ToDecimal(Reader["OriginalQuantity"]);
                    Quantity = Convert.ToDecimal(Reader["Quantity"]);
                    ManufacturerBatchNo = Convert.ToString(Reader["ManufacturerBatchNo"]);
                    Created = Convert.ToDateTime(Reader["Created"]);
                    CreatedBy = (Guid)Reader["CreatedBy"];
                    Supplier = (Guid)Reader["Supplier"];

                    Price = Convert.ToDecimal(Reader["Price"]);

                    // Comments is the only column checked for DBNull, and a NULL comment keeps the
                    // previous value. A NULL in a Guid, date, number or flag column makes the cast
                    // or Convert throw, while a NULL ManufacturerBatchNo becomes an empty string
                    // through Convert.ToString.
                    if (Reader["Comments"] != DBNull.Value)
                    {
                        Comments = Reader["Comments"].ToString();
                    }

                }

                Reader.Close();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Packaging_Stock.LoadDetails"));
            }
            finally
            {
                if ((Connection.State == System.Data.ConnectionState.Open) && (!ConnectionAlreadyOpen))
                {
                    Connection.Close();
                }
            }
        }
        #endregion

        #region Static Methods
        /// <summary>
        /// Guid.Empty for Product or ProductGroup, and a missing ValidFrom or ValidTo, are sent as
        /// NULL. Dates are cut to midnight with .Date, so any time of day is dropped. Fill opens
        /// and closes its own connection from the connection string.
        /// </summary>
        public static DataTable List(Guid Product, Guid ProductGroup, bool Valid = true, DateTime? ValidFrom = null, DateTime? ValidTo = null)
        {
            DataTable lReturn = new DataTable();
            try
            {
                SqlDataAdapter DA = new SqlDataAdapter("rppsp_PACKAGING_STOCK_List", Database_Connection.ConnectionString);
                DA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                DA.SelectCommand.CommandType = CommandType.StoredProcedure;

                DA.SelectCommand.Parameters.AddWithValue("@Valid", Valid);

                if (ProductGroup == Guid.Empty)
                {
                    DA.SelectCommand.Parameters.AddWithValue("@ProductGroup", DBNull.Value);
                }
                else
                {
                    DA.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }

                if (Product == Guid.Empty)
                {
                    DA.SelectCommand.Parameters.AddWithValue("@Product", DBNull.Value);
                } else
                {
                    DA.SelectCommand.Parameters.AddWithValue("@Product", Product);
                }

                if (!ValidFrom.HasValue)
                {
                    DA.SelectCommand.Parameters.AddWithValue("@ValidFrom", DBNull.Value);
                } else
                {
                    DA.SelectCommand.Parameters.AddWithValue("@ValidFrom", ValidFrom.Value.Date);
                }

                if (!ValidTo.HasValue)
                {
                    DA.SelectCommand.Parameters.AddWithValue("@ValidTo", DBNull.Value);
                } else
                {
                    DA.SelectCommand.Parameters.AddWithValue("@ValidTo", ValidTo.Value.Date);
                }

                DA.Fill(lReturn);
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Packaging_Stock.List"));
            }

            return lReturn;
        }
        #endregion

        #region Eldadex API Methods
        public void Save(User CurrentUser)
        {
            SqlConnection Connection = Database_Connection.SQLConnection;

            bool ConnectionAlreadyOpen = false;

            try
            {
                // ID is overwritten by the insert's reader, so this copy is what the later branch
                // tests to tell insert from update.
                Guid UID = ID;
                SqlCommand Command;

                if (UID == Guid.Empty)
                {
                    Command = new SqlCommand("rppsp_PACKAGING_STOCK_Insert", Connection);

                    // Product, ValidFrom, ManufacturerBatchNo, CreatedBy and Supplier are sent
                    // only on insert. The update sends just ID and Valid plus the shared values,
                    // so Save cannot change these fields afterwards.
                    Command.Parameters.AddWithValue("@Product", Product);
                    Command.Parameters.AddWithValue("@ValidFrom", ValidFrom);
                    Command.Parameters.AddWithValue("@ManufacturerBatchNo", ManufacturerBatchNo);
                    Command.Parameters.AddWithValue("@CreatedBy", CurrentUser.ID);
                    Command.Parameters.AddWithValue("@Supplier", Supplier);

                    // CreatedBy is set on the object before the insert runs, so it is already set
                    // even if the insert then fails.
                    CreatedBy = CurrentUser.ID;
                }
                else
                {
                    Command = new SqlCommand("rppsp_PACKAGING_STOCK_Update", Connection);

                    Command.Parameters.AddWithValue("@ID", ID);
                    Command.Parameters.AddWithValue("@Valid", Valid);
                }

                // These four values are sent to both the insert and the update procedures.
                Command.Parameters.AddWithValue("@Quantity", Quantity);
                Command.Parameters.AddWithValue("@ValidTo", ValidTo);
                Command.Parameters.AddWithValue("@Price", Price);
                Command.Parameters.AddWithValue("@Comments", Comments);

                Command.CommandTimeout = Database_Connection.GlobalTimeout;
                Command.CommandType = CommandType.StoredProcedure;

                ConnectionAlreadyOpen = (Connection.State == System.Data.ConnectionState.Open);
                if (Connection.State == System.Data.ConnectionState.Closed)
                {
                    Connection.Open();
                }

                if (UID == Guid.Empty)
                {
                    // The insert procedure returns a row with the new ID and Number. If it returns
                    // no row, ID stays empty and a later Save inserts again.
                    SqlDataReader Reader = Command.ExecuteReader();

                    while (Reader.Read())
                    {
                        ID = (Guid)Reader["ID"];
                        Number = Convert.ToInt64(Reader["Number"]);
                    }

                    Reader.Close();
                }
                else
                {
                    Command.ExecuteNonQuery();

                    // A quantity of zero or less removes this stock from every production line
                    // allocation, but only on the update path and only after the update has run.
                    if (Quantity <= 0)
                    {
                        Production_Line_Packaging.RemoveFromAllAllocations(this);
                    }

                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Packaging_Stock.Save"));
            }
            finally
            {
                if ((Connection.State == System.Data.ConnectionState.Open) && (!ConnectionAlreadyOpen))
                {
                    Connection.Close();
                }
            }
        }

        #endregion

        public static DataTable Report_Packaging(Guid ProductGroup, bool Report, bool ValidOnly)
        {
            DataTable lReturn = new DataTable();

            try
            {
                SqlDataAdapter DA;
                if (Report)
                {
                    DA = new SqlDataAdapter("rppsp_STOCK_PACKAGING_BATCH_List_Select", Database_Connection.ConnectionString);
                }
                else
                {
                    DA = new SqlDataAdapter("rppsp_STOCK_PACKAGING_SUMMARY_List_Select", Database_Connection.ConnectionString);
                }

                if (ProductGroup == Guid.Empty)
                {
                    DA.SelectCommand.Parameters.AddWithValue("@ProductGroup", DBNull.Value);
                }
                else
                {
                    DA.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }

                DA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                DA.SelectCommand.CommandType = CommandType.StoredProcedure;

                DA.SelectCommand.Parameters.AddWithValue("@ValidOnly", ValidOnly);

                DA.Fill(lReturn);
            }
            catch (Exception ex)
            {
                // Unlike the other methods, this one passes the caught exception as the inner
                // exception, so its stack trace is kept.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Packaging_Stock.Report_Packaging"), ex);
            }

            return lReturn;
        }
    }
}
