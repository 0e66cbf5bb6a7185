/*
 * Loads, saves, deletes and lists consignment headers by calling SQL Server stored procedures
 * through ADO.NET, adding persistence to the PritaRia.Consignment data class. The two lookup
 * constructors set either ID or ConsNo and then call LoadDetails, which queries by ID when one is
 * set and by number otherwise, and copies the returned row into the inherited properties. Save
 * chooses insert or update from whether ID is Guid.Empty and writes the generated ID and number
 * back onto the object, so a second Save on the same instance takes the update path. Every method
 * builds its own connection from Database_Connection.ConnectionString and applies the shared
 * GlobalTimeout. Most failures are rethrown as plain Exceptions tagged with a method name.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    /// <summary>
    /// Adds database access to the inherited consignment header; the properties it reads and writes
    /// all come from the base class.
    /// </summary>
    public class Consignment : PritaRia.Consignment
    {
        #region Constructors

        /// <summary>
        /// Creates an unsaved header; Save takes the insert path as long as ID is Guid.Empty.
        /// </summary>
        public Consignment() : base()
        {
        }

        /// <summary>
        /// ID is set before LoadDetails so the select runs by ID; if no row matches, the object
        /// keeps this ID and every other property keeps its base value.
        /// </summary>
        public Consignment(Guid ID)
        {
            this.ID = ID;
            this.LoadDetails();
        }

        /// <summary>
        /// LoadDetails looks up by number only while ID is Guid.Empty, so this path depends on the
        /// base leaving ID empty; a matching row then fills in ID as well.
        /// </summary>
        public Consignment(int Number_)
        {
            this.ConsNo = Number_;
            this.LoadDetails();
        }

        #endregion Constructors

        #region Public Static Methods

        /// <summary>
        /// Returns header rows in a DataTable named FillConsignmentHeader. An empty Status or a
        /// missing DateTo is sent as SQL NULL, while a missing or Guid.Empty AlwaysInclude or
        /// Supplier is left off the command entirely.
        /// </summary>
        public static DataTable List(string Status, DateTime DateFrom, DateTime? DateTo, Guid? AlwaysInclude = null, Guid? Supplier = null)
        {
            DataTable ConsignmentDetails = new DataTable("FillConsignmentHeader");
            SqlDataAdapter da = null;
            try
            {
                da = new SqlDataAdapter("rppsp_CONSIGNMENT_Header_List_Select", Database_Connection.ConnectionString);
                // Encryption.Key_Suppliers is sent on every call, whether or not the optional
                // Supplier filter is set.
                da.SelectCommand.Parameters.AddWithValue("@SupplierEncryptionKey", Encryption.Key_Suppliers);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                // The (object) cast lets both branches of the conditional share one type; for
                // example DateTo = null sends DBNull.Value, which reaches the procedure as NULL.
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.HasValue ? (object)DateTo.Value : DBNull.Value);

                // Guid.Empty is treated the same as no value here: the parameter is omitted rather
                // than sent as NULL.
                if (AlwaysInclude.HasValue && AlwaysInclude != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude);
                }

                // Only the empty string is mapped to DBNull; any other text, including whitespace,
                // is passed through unchanged.
                if (Status == string.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Status", Status);
                }
                if (Supplier.HasValue && Supplier.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier);
                }

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Fill opens and closes the adapter's own connection, so no explicit Open or Close
                // is needed.
                da.Fill(ConsignmentDetails);
            }
            catch (Exception ex)
            {
                // The original exception is not kept as InnerException; only its message survives,
                // followed by a line naming the method.
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment.List");
            }
            return ConsignmentDetails;
        }

        #endregion Public Static Methods

        #region Public Methods

        /// <summary>
        /// Inserts when ID is Guid.Empty and updates otherwise, then writes the procedure's
        /// returned identity back onto this object. Status and ID are sent only on update; the
        /// insert call carries no status.
        /// </summary>
        public void Save()
        {
            SqlCommand cmd = null;
            // The connection is created before the try block so the finally block can always
            // inspect and close it.
            SqlConnection sconn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (this.ID == Guid.Empty)
                {
                    cmd = new SqlCommand(@"rppsp_CONSIGNMENT_HEADER_Detail_Insert", sconn);
                }
                else
                {
                    cmd = new SqlCommand(@"rppsp_CONSIGNMENT_HEADER_Detail_Update", sconn);
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                    cmd.Parameters.AddWithValue("@Status", this.Status);
                }
                cmd.Parameters.AddWithValue("@OrderDate", this.OrderDate);
                cmd.Parameters.AddWithValue("@ExpectedDate", this.ExpectedDate);
                cmd.Parameters.AddWithValue("@Supplier", this.Supplier);
                cmd.Parameters.AddWithValue("@Vehicle", this.Vehicle);
                cmd.Parameters.AddWithValue("@CreatedBy", this.CreatedBy);
                cmd.Parameters.AddWithValue("@ModifiedBy", this.ModifiedBy);
                cmd.Parameters.AddWithValue("@PurchaseOrder", this.PurchaseOrder);
                cmd.Parameters.AddWithValue("@QA_DeleveryVehicleClean", this.QA_Delivery_Vehicle_Clean);
                cmd.Parameters.AddWithValue("@QA_PackagingFreeOfContaminents", this.QA_Packaging_Free_Of_Contaminents);
                cmd.Parameters.AddWithValue("@QA_PalletsIntact", this.QA_Pallets_Intact);
                cmd.Parameters.AddWithValue("@OwnSupplier", this.OwnSupplier);
                // A Guid.Empty Gang is stored as NULL; any other value is sent as it is.
                if (Gang == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Gang", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Gang", Gang);
                }

                sconn.Open();
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                // The insert procedure must return a result set with ID and Number columns. Number
                // is unboxed as decimal before Convert.ToInt32, so a decimal 1042 becomes ConsNo
                // 1042, while an int column would fail the cast. If several rows come back, the
                // last one read wins.
                if (this.ID == Guid.Empty)
                {
                    SqlDataReader dr = cmd.ExecuteReader();
                    while (dr.Read())
                    {
                        this.ID = (Guid)dr["ID"];
                        this.ConsNo = Convert.ToInt32((decimal)dr["Number"]);
                    }
                }
                else
                {
                    // On update, the first column of the first returned row becomes the ID; a NULL
                    // or absent result makes the Guid cast throw, and the general catch below
                    // wraps that.
                    this.ID = (Guid)cmd.ExecuteScalar();
                }
            }
            catch (SqlException sex)
            {
                // 2627 and 2601 are SQL Server's duplicate-key errors for unique constraints and
                // unique indexes; 547 is a constraint conflict such as a foreign key.
                if (sex.Number == 2627 || sex.Number == 2601)
                {
                    throw new Exception("This consignment header already exists.", sex);
                }
                else if (sex.Number == 547)
                {
                    throw new Exception("There has been a foreign key error.", sex);
                }
                else
                {
                    throw new Exception(sex.Message + System.Environment.NewLine + "{Consignment.Save}", sex);
                }
            }
            catch (Exception ex)
            {
                // An exception thrown inside the SqlException handler is not caught again by this
                // clause, so this branch only wraps non-SQL failures such as a failed cast of the
                // returned ID.
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment.Save", ex);
            }
            finally
            {
                // Runs on success and on failure alike, so the connection is released even after
                // one of the friendly exceptions above.
                if (sconn.State == ConnectionState.Open)
                {
                    sconn.Close();
                }
            }
        }

        /// <summary>
        /// Deletes the header row with this ID. Error 547 means other rows still reference it, and
        /// it is reported with a user-facing message instead of the server text.
        /// </summary>
        public void Delete()
        {
            SqlConnection sconn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand(@"rppsp_CONSIGNMENT_HEADER_Delete", sconn);
                cmd.Parameters.AddWithValue("@ID", this.ID);

                sconn.Open();
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.ExecuteNonQuery();
            }
            catch (SqlException sex)
            {
                if (sex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", sex);
                }
                else
                {
                    throw new Exception(sex.Message + System.Environment.NewLine + "Consignment.Delete", sex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment.Delete", ex);
            }
            finally
            {
                if (sconn.State == ConnectionState.Open)
                {
                    sconn.Close();
                }
            }
        }

        #endregion Public Methods

        #region Protected Methods

        /// <summary>
        /// Fills the inherited properties from the header row matched by ID, or by ConsNo when ID
        /// is Guid.Empty. When no row matches, nothing changes and no error is raised.
        /// </summary>
        protected void LoadDetails()
        {
            SqlCommand cmd = null;
            SqlConnection sconn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr = null;
            try
            {
                cmd = new SqlCommand(@"rppsp_CONSIGNMENT_HEADER_Detail_Select", sconn);
                if (this.ID == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Number", this.ConsNo);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                sconn.Open();
                dr = cmd.ExecuteReader();
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        // Required columns are read with direct casts or Convert calls, so a NULL
                        // in any of them throws and fails the whole load; only PurchaseOrder and
                        // Gang may be NULL, and in that case they keep their current values.
                        this.ConsNo = Convert.ToInt32(dr["ConsNo"]);
                        this.ID = (Guid)dr["ID"];
                        this.OrderDate = Convert.ToDateTime(dr["OrderDate"]);
                        this.ExpectedDate = Convert.ToDateTime(dr["ExpectedDeliveryDate"]);
                        this.Supplier = (Guid)dr["Supplier"];
                        this.Vehicle = (Guid)dr["Vehicle"];
                        this.Status = (Guid)dr["Status"];
                        this.QA_Delivery_Vehicle_Clean = Convert.ToBoolean(dr["QA_DeliveryVehicleClean"]);
                        this.QA_Packaging_Free_Of_Contaminents = Convert.ToBoolean(dr["QA_PackagingFreeOfContaminents"]);
                        this.QA_Pallets_Intact = Convert.ToBoolean(dr["QA_PalletsIntact"]);
                        this.CreatedBy = (Guid)dr["CreatedBy"];
                        this.CreatedDate = Convert.ToDateTime(dr["CreatedDate"]);
                        this.ModifiedBy = (Guid)dr["ModifiedBy"];
                        this.ModifiedDate = Convert.ToDateTime(dr["ModifiedDate"]);
                        this.OwnSupplier = Convert.ToBoolean(dr["OwnSupplier"]);
                        if (dr["PurchaseOrder"] != DBNull.Value)
                        {
                            this.PurchaseOrder = dr["PurchaseOrder"].ToString();
                        }
                        if (dr["Gang"] != DBNull.Value)
                        {
                            Gang = (Guid)dr["Gang"];
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // As in List, only the message is carried forward, with the method name on a new
                // line.
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment.LoadDetails");
            }
            finally
            {
                if (sconn.State == ConnectionState.Open)
                {
                    sconn.Close();
                }
            }
        }

        #endregion Protected Methods

        #region Public Static Methods

        /// <summary>
        /// Looks up a consignment ID by purchase order number and order date. It returns null when
        /// the procedure yields no row, and the last ID read when it yields several.
        /// </summary>
        public static Guid? getIDFromPONumber(string PONumber, DateTime OrderDate)
        {
            SqlConnection sconn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr = null;
            Guid? id = null;
            try
            {
                SqlCommand cmd = new SqlCommand(@"rppsp_CONSIGNMENT_IDByPONumber_Select", sconn);
                cmd.Parameters.AddWithValue("@PONumber", PONumber);
                cmd.Parameters.AddWithValue("@OrderDate", OrderDate);

                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                sconn.Open();
                dr = cmd.ExecuteReader();
                while (dr.Read())
                {
                    id = (Guid)dr["ID"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment.getIDFromPONumber");
            }
            finally
            {
                if (sconn.State == ConnectionState.Open)
                {
                    sconn.Close();
                }
            }

            return id;
        }
        /// <summary>
        /// Returns the waste report rows for one consignment header, which is passed as a string
        /// rather than a Guid. Unlike List, the wrapping exception keeps the original as
        /// InnerException.
        /// </summary>
        public static DataTable Consignment_Waste_Report(string ConsignmentHeader)
        {
            DataTable ConsignmentDetails = new DataTable();
            try
            {
                SqlDataAdapter da = new SqlDataAdapter(@"rppsp_REPORTING_Consignment_Waste_List", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@ConsignmentHeader", ConsignmentHeader);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(ConsignmentDetails);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Consignment.List", ex);
            }
            return ConsignmentDetails;
        }
        #endregion Public Static Methods
    }
}
