/*
 * Loads and saves one result line of a production-line QA check, tied to a header and to the item
 * being checked, through stored procedures. A detail is found either by its own ID or by header
 * and check item. LoadDetails sends only the non-empty keys and copies the returned row into the
 * public fields. Save inserts when ID is empty and updates otherwise, storing the returned ID, and
 * List returns every detail under one header.
 */
namespace DalviTra
{
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// Production Line QA Check Detail
    /// </summary>
    public class Production_Line_QA_Check_Detail
    {
        /// <summary>
        /// The identifier
        /// </summary>
        public Guid ID;

        /// <summary>
        /// The header for this detail
        /// </summary>
        public Guid Header;

        /// <summary>
        /// The check detail
        /// </summary>
        public Guid CheckDetail;

        /// <summary>
        /// If the check has passed the QA check or not
        /// </summary>
        public bool Passed;

        /// <summary>
        /// The last modified
        /// </summary>
        public DateTime LastModified;

        /// <summary>
        /// The logged by
        /// </summary>
        public Guid LoggedBy;

        /// <summary>
        /// The comments
        /// </summary>
        public string Comments;

        /// <summary>
        /// Initializes a new instance of the <see cref="Production_Line_QA_Check_Detail" /> class.
        /// </summary>
        public Production_Line_QA_Check_Detail()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="Production_Line_QA_Check_Detail" /> class.
        /// </summary>
        /// <param name="ID_">The identifier.</param>
        /// <exception cref="System.Exception"></exception>
        public Production_Line_QA_Check_Detail(Guid ID_)
        {
            try
            {
                // ID must be set before LoadDetails, which selects by it. If no row matches, ID
                // keeps the given value.
                this.ID = ID_;
                this.LoadDetails();
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "{Production_Line_QA_Check_Detail.New(Guid)");
            }
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="Production_Line_QA_Check_Detail" /> class.
        /// </summary>
        /// <param name="Header_">The header.</param>
        /// <param name="CheckItem">The check item.</param>
        /// <exception cref="System.Exception"></exception>
        public Production_Line_QA_Check_Detail(Guid Header_, Guid CheckItem)
        {
            try
            {
                // With ID still empty, the select uses header and check item. If no detail exists
                // yet, ID stays empty and a later Save inserts a new row under that header.
                this.Header = Header_;
                this.CheckDetail = CheckItem;
                this.LoadDetails();
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "{Production_Line_QA_Check_Detail.New(Guid,Guid)");
            }
        }

        /// <summary>
        /// Lists the specified header.
        /// </summary>
        /// <param name="Header">The header.</param>
        /// <returns></returns>
        /// <exception cref="System.Exception"></exception>
        public static DataTable List(Guid Header)
        {
            DataTable dt = new DataTable("dtDetails");

            try
            {
                // The adapter gets a connection string, so Fill opens and closes its own
                // connection. A header with no details returns an empty table.
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCTION_LINE_QA_CHECK_Detail_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@Header", Header);

                da.Fill(dt);
            }
            catch (Exception error)
            {
                // Only the message and method name survive; no InnerException is attached.
                throw new Exception(error.Message + Environment.NewLine + "Production_Line_QA_Check_Detail.List");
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
                sqlCmd = new SqlCommand("rppsp_PRODUCTION_LINE_QA_CHECK_Detail_Select", SQLConn);

                // Only non-empty keys are sent. The check item goes as @Check here, while the
                // insert procedure names it @CheckDetail.
                if (this.ID != Guid.Empty)
                {
                    sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                }

                if (this.Header != Guid.Empty)
                {
                    sqlCmd.Parameters.AddWithValue("@Header", this.Header);
                }

                if (this.CheckDetail != Guid.Empty)
                {
                    sqlCmd.Parameters.AddWithValue("@Check", this.CheckDetail);
                }

                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();
                sqlR = sqlCmd.ExecuteReader();

                // No row leaves the fields as they were, and several rows leave the last one's
                // values.
                if (sqlR.HasRows == true)
                {
                    while (sqlR.Read() == true)
                    {
                        this.ID = new Guid(sqlR["ID"].ToString());
                        this.Header = new Guid(sqlR["Header"].ToString());
                        this.CheckDetail = new Guid(sqlR["CheckDetail"].ToString());

                        // Convert.ToBoolean accepts a bit or numeric column. A NULL Passed throws
                        // InvalidCastException.
                        this.Passed = Convert.ToBoolean(sqlR["Passed"]);
                        this.LoggedBy = new Guid(sqlR["LoggedBy"].ToString());
                        this.LastModified = Convert.ToDateTime(sqlR["LastModified"]);

                        // A NULL comment becomes an empty string, so a loaded detail never has a
                        // null Comments. An object built by the parameterless constructor can
                        // still hold null.
                        if (sqlR["Comments"] != DBNull.Value)
                        {
                            this.Comments = Convert.ToString(sqlR["Comments"]);
                        }
                        else
                        {
                            this.Comments = string.Empty;
                        }
                    }
                }
            }
            catch (Exception error)
            {
                // Only the message survives, with the method name appended and no InnerException.
                throw new Exception(error.Message + Environment.NewLine + "{Production_Line_QA_Check_Detail.LoadDetails");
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
        /// Saves the specified current user.
        /// </summary>
        /// <param name="CurrentUser">The current user.</param>
        /// <exception cref="System.Exception">This Production Line Detail QA Check already exists.</exception>
        public void Save(User CurrentUser)
        {
            SqlCommand sqlCmd = null;
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Header and CheckDetail are only sent on insert. An update changes Passed,
                // Comments and LoggedBy only.
                if (this.ID == Guid.Empty)
                {
                    sqlCmd = new SqlCommand("rppsp_PRODUCTION_LINE_QA_CHECK_DETAIL_Insert", SQLConn);
                    sqlCmd.Parameters.AddWithValue("@Header", this.Header);
                    sqlCmd.Parameters.AddWithValue("@CheckDetail", this.CheckDetail);
                }
                else
                {
                    sqlCmd = new SqlCommand("rppsp_PRODUCTION_LINE_QA_CHECK_DETAIL_Update", SQLConn);
                    sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                }

                // LoggedBy comes from the saving user, not from the LoggedBy field, which only
                // LoadDetails fills.
                sqlCmd.Parameters.AddWithValue("@LoggedBy", CurrentUser.ID);

                sqlCmd.Parameters.AddWithValue("@Passed", this.Passed);
                // A null Comments is sent as DBNull, so SQL Server stores NULL rather than
                // reporting the parameter as not supplied.
                sqlCmd.Parameters.AddWithValue("@Comments", (object)this.Comments ?? DBNull.Value);

                SQLConn.Open();
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = CommandType.StoredProcedure;

                // The procedure must return the ID as a scalar. Writing it back makes a second
                // Save update the same row instead of inserting another.
                this.ID = new Guid(sqlCmd.ExecuteScalar().ToString());
            }
            catch (SqlException sqlE)
            {
                // 2627 and 2601 are SQL Server's unique-constraint and unique-index violations,
                // reported as a duplicate detail. Any other SQL error keeps its own message.
                if (sqlE.Number == 2627 || sqlE.Number == 2601)
                {
                    throw new Exception("This Production Line Detail QA Check already exists.", sqlE);
                }

                throw new Exception(sqlE.Message + Environment.NewLine + "{Production_Line_QA_Check_Detail.Save}", sqlE);
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "{Production_Line_QA_Check_Detail.Save}", error);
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
