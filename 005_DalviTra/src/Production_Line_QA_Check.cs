/*
 * Loads and saves the header row of a production-line QA check through stored procedures. A header
 * is found either by its ID or by production line and check type. LoadDetails sends whichever of
 * those keys are non-empty and copies the returned row into the public fields. Save inserts when
 * ID is empty and updates otherwise, writing back the ID the procedure returns so later saves hit
 * the same row. List returns a line's headers for a date range as a DataTable.
 */
namespace DalviTra
{
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// Production Line QA Check Header
    /// </summary>
    public class Production_Line_QA_Check
    {
        /// <summary>
        /// The identifier
        /// </summary>
        public Guid ID;

        /// <summary>
        /// The production line for this header
        /// </summary>
        public Guid ProductionLine;

        /// <summary>
        /// The status of the QA Check
        /// </summary>
        public Guid Status;

        /// <summary>
        /// The check type for this QA check
        /// </summary>
        public Guid CheckType;

        /// <summary>
        /// The date started.
        /// </summary>
        public DateTime DateStarted;

        /// <summary>
        /// The date finished.
        /// </summary>
        public DateTime? DateFinished;

        /// <summary>
        /// The logged by.
        /// </summary>
        public Guid LoggedBy;

        /// <summary>
        /// The last modified
        /// </summary>
        public DateTime LastModified;

        /// <summary>
        /// Initializes a new instance of the <see cref="Production_Line_QA_Check"/> class.
        /// </summary>
        public Production_Line_QA_Check()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="Production_Line_QA_Check" /> class.
        /// </summary>
        /// <param name="UID">The uid.</param>
        /// <exception cref="System.Exception"></exception>
        public Production_Line_QA_Check(Guid UID)
        {
            // ID is set before LoadDetails because the select is keyed on it. If no row matches,
            // the fields other than ID stay at their defaults.
            try
            {
                this.ID = UID;
                this.LoadDetails();
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "{Production_Line_QA_Check.New{Guid}");
            }
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="Production_Line_QA_Check" /> class.
        /// </summary>
        /// <param name="Line">The line.</param>
        /// <param name="CheckType_">The check type.</param>
        /// <exception cref="System.Exception"></exception>
        public Production_Line_QA_Check(Production_Line Line, Guid CheckType_)
        {
            // ID stays Guid.Empty here, so LoadDetails selects by line and check type, and Line
            // must be non-null. When no header exists yet, ID is still empty afterwards and the
            // next Save inserts one.
            try
            {
                this.ProductionLine = Line.ID;
                this.CheckType = CheckType_;
                this.LoadDetails();
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "{Production_Line_QA_Check.New{ProductionLine}");
            }
        }

        /// <summary>
        /// Saves the specified current user.
        /// </summary>
        /// <param name="CurrentUser">The current user.</param>
        /// <exception cref="System.Exception">This Production Line QA Check already exists.</exception>
        public void Save(User CurrentUser)
        {
            SqlCommand sqlCmd = null;
            // Each call builds its own connection from the connection string, and finally closes
            // it.
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Only an insert sends ProductionLine and CheckType, so an update cannot move a
                // header to another line or check type.
                if (this.ID == Guid.Empty)
                {
                    sqlCmd = new SqlCommand("rppsp_PRODUCTION_LINE_QA_CHECK_HEADER_Insert", SQLConn);
                    sqlCmd.Parameters.AddWithValue("@ProductionLine", this.ProductionLine);
                    sqlCmd.Parameters.AddWithValue("@CheckType", this.CheckType);
                }
                else
                {
                    sqlCmd = new SqlCommand("rppsp_PRODUCTION_LINE_QA_CHECK_HEADER_Update", SQLConn);
                    sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                }

                // LoggedBy is always the saving user, never the LoggedBy field, which only
                // LoadDetails fills. DateStarted and LastModified are not sent either.
                sqlCmd.Parameters.AddWithValue("@LoggedBy", CurrentUser.ID);

                sqlCmd.Parameters.AddWithValue("@Status", this.Status);

                if (this.DateFinished != null)
                {
                    sqlCmd.Parameters.AddWithValue("@DateFinished", this.DateFinished);
                }
                else
                {
                    // An unfinished check sends DBNull, so DateFinished is stored as NULL.
                    sqlCmd.Parameters.AddWithValue("@DateFinished", DBNull.Value);
                }

                SQLConn.Open();
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = CommandType.StoredProcedure;

                // Both procedures must return the row's ID as the first column. A null scalar
                // makes ToString throw, the save reports a wrapped error, and ID is unchanged.
                this.ID = new Guid(sqlCmd.ExecuteScalar().ToString());
            }
            catch (SqlException sqlE)
            {
                // 2627 and 2601 are SQL Server's unique-constraint and unique-index violations. A
                // save that would duplicate a unique key gets this plain message instead.
                if (sqlE.Number == 2627 || sqlE.Number == 2601)
                {
                    throw new Exception("This Production Line QA Check already exists.", sqlE);
                }

                throw new Exception(sqlE.Message + Environment.NewLine + "{Production_Line_QA_Check.Save}", sqlE);
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "{Production_Line_QA_Check.Save}", error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open)
                {
                    SQLConn.Close();
                }
            }
        }

        /// <summary>
        /// Lists the specified production line.
        /// </summary>
        /// <param name="ProductionLine">The production line.</param>
        /// <param name="FromDate">From date.</param>
        /// <param name="ToDate">To date.</param>
        /// <returns></returns>
        /// <exception cref="System.Exception"></exception>
        public static DataTable List(Guid ProductionLine, DateTime FromDate, DateTime ToDate)
        {
            // All three filters are always sent; none is treated as optional here.
            DataTable dt = new DataTable("dtChecks");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCTION_LINE_QA_CHECK_HEADER_List", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                da.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate);
                da.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate);

                da.Fill(dt);
            }
            catch (Exception error)
            {
                // The rethrown exception carries only the message and method name; the original is
                // not kept as InnerException.
                throw new Exception(error.Message + Environment.NewLine + "Production_Line_QA_Check.List");
            }

            return dt;
        }

        /// <summary>
        /// Loads the details.
        /// </summary>
        /// <exception cref="System.Exception"></exception>
        protected void LoadDetails()
        {
            SqlCommand sqlCmd = null;
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader sqlR = null;

            try
            {
                sqlCmd = new SqlCommand("rppsp_PRODUCTION_LINE_QA_CHECK_HEADER_Detail_Select", SQLConn);

                // Only non-empty keys are sent, so the procedure sees @ID, or @Line and
                // @CheckType, depending on which constructor ran. A key left out must have a
                // default in the procedure.
                if (this.ID != Guid.Empty)
                {
                    sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                }

                if (this.ProductionLine != Guid.Empty)
                {
                    sqlCmd.Parameters.AddWithValue("@Line", this.ProductionLine);
                }

                if (this.CheckType != Guid.Empty)
                {
                    sqlCmd.Parameters.AddWithValue("@CheckType", this.CheckType);
                }

                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();
                sqlR = sqlCmd.ExecuteReader();

                // With no rows the fields are left untouched; with several rows, the last row's
                // values remain. CheckType is never read back, so loading by ID leaves it empty.
                if (sqlR.HasRows == true)
                {
                    while (sqlR.Read() == true)
                    {
                        this.ID = new Guid(sqlR["ID"].ToString());
                        this.ProductionLine = new Guid(sqlR["ProductionLine"].ToString());
                        this.Status = new Guid(sqlR["Status"].ToString());

                        this.DateStarted = Convert.ToDateTime(sqlR["DateStarted"]);

                        // DateFinished and LastModified are assigned only when not NULL. The other
                        // columns are parsed unconditionally, so a NULL in any of them throws.
                        if (sqlR["DateFinished"] != null && sqlR["DateFinished"] != DBNull.Value)
                        {
                            this.DateFinished = Convert.ToDateTime(sqlR["DateFinished"]);
                        }

                        this.LoggedBy = new Guid(sqlR["LoggedBy"].ToString());

                        if (sqlR["LastModified"] != null && sqlR["LastModified"] != DBNull.Value)
                        {
                            this.LastModified = Convert.ToDateTime(sqlR["LastModified"]);
                        }
                    }
                }
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "{Production_Line_QA_Check.LoadDetails");
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open)
                {
                    SQLConn.Close();
                }
            }
        }
    }
}
