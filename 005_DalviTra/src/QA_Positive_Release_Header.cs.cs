/*
 * Loads, saves, lists and deletes QA positive release headers through SQL Server stored
 * procedures, adding data access to a portable base class that holds the fields. The Pallet and
 * Despatch_Detail constructors first run a lookup procedure to find a header ID. They then close
 * that connection and call LoadDetails, which fills the fields from the detail procedure; the Guid
 * constructor skips the lookup. Save chooses insert or update by whether ID is Guid.Empty and
 * copies the key and number the procedure returns back onto the object. Failures are rethrown as a
 * new Exception whose message ends in a tag naming the method, with the original kept as the inner
 * exception.
 */
using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class QA_Positive_Release_Header : DalviTra_Portable.QA_Positive_Release_Header
    {

        public QA_Positive_Release_Header()
        {

        }

        /// <summary>
        /// Loads an existing header by key. LoadDetails already wraps its own errors, so a failure
        /// there reaches the caller with two tags appended, e.g. "timeout |
        /// DalviTra.QA_Positive_Release_Header.LoadDetails |
        /// DalviTra_QA_Postive_Release_Header.new".
        /// </summary>
        public QA_Positive_Release_Header(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Header.new"), ex);
            }

        }

        /// <summary>
        /// Finds the header linked to a pallet, then loads it; the lookup procedure is given only
        /// Pallet.ID.
        /// </summary>
        public QA_Positive_Release_Header(Pallet Pallet)
        {
            SqlConnection connection = null;
            SqlDataReader reader = null;
            try
            {
                //create connection to database
                connection = Database_Connection.SQLConnection;

                //creates command, creates the parameters that the stored procedure will
                //use and executes the stored procedure
                SqlCommand command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_HEADER_FROM_PALLET_Select", connection);
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;
                command.Parameters.AddWithValue("@PalletID", Pallet.ID);

                //check the connection is open, otherwise open
                if (connection.State != ConnectionState.Open)
                {
                    connection.Open();
                }

                //execute the reader
                reader = command.ExecuteReader();

                //populate the details of the requested ID
                while (reader.Read())
                {
                    // Every row overwrites ID, so with several rows the last one wins; with no
                    // rows ID keeps its prior value and LoadDetails is run with that value.
                    ID = (Guid)reader["ID"];
                }

                // Errors from closing or loading are wrapped here and then wrapped again by the
                // outer catch, so the method tag appears twice in the final message.
                try
                {
                    // The connection is closed before LoadDetails, which gets its own connection
                    // from Database_Connection and runs a second query; closing also ends the
                    // reader opened above.
                    connection.Close();

                    LoadDetails();
                }
                catch (Exception ex)
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Header.new(Pallet)"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Header.new(Pallet)"), ex);
            }
            //close the connection if it's still open
            finally
            {
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }

        }

        /// <summary>
        /// Same flow as the pallet constructor, but the lookup procedure is keyed by the despatch
        /// detail's ID. This one opens the connection only when its state is Closed, while the
        /// pallet version opens it whenever it is not Open.
        /// </summary>
        public QA_Positive_Release_Header(Despatch_Detail Detail)
        {
            SqlConnection connection = null;
            SqlDataReader reader = null;
            try
            {
                //create connection to database
                connection = Database_Connection.SQLConnection;

                // Create the command to execute
                SqlCommand command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_HEADER_FROM_DESPATCH_Select", connection);

                //Set the query and default timeout
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;

                // Set the parameters that the query will use
                command.Parameters.AddWithValue("@DespatchID", Detail.ID);

                // Open the connection If it hasn't already got an active connection
                if (connection.State == ConnectionState.Closed)
                {
                    connection.Open();
                }

                // Execute the reader
                reader = command.ExecuteReader();

                // Populate the selected ID
                while (reader.Read())
                {
                    // As with the pallet lookup, the last returned row sets ID, and an empty
                    // result leaves ID unchanged.
                    ID = (Guid)reader["ID"];
                }
                try
                {
                    // Close the connection
                    connection.Close();

                    // Load the details for the selected ID
                    LoadDetails();
                }
                catch (Exception ex)
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Header.QA_Positive_Release_Header"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Header.QA_Positive_Release_Header"), ex);
            }
            finally
            {
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }

        public void Save()
        {
            SqlCommand command;
            SqlConnection connection = null;
            try
            {
                connection = Database_Connection.SQLConnection;
                if (this.ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_HEADER_Insert", connection);
                    command.Parameters.AddWithValue("@EnteredBy", this.EnteredBy);
                    command.Parameters.AddWithValue("@ProductTemperature", this.ProductTemperature);
                    command.Parameters.AddWithValue("@CorrectiveAction", this.CorrectiveAction);
                    command.Parameters.AddWithValue("@TechnicalDeptInformed", this.TechnicalDeptInformed);
                    command.Parameters.AddWithValue("@SiteManagementInformed", this.SiteManagementInformed);
                    command.Parameters.AddWithValue("@PassedForRelease", this.PassedForRelease);
                    command.Parameters.AddWithValue("@PricePoint", this.PricePoint);
                    command.Parameters.AddWithValue("@VarietyAsText", this.VarietyAsText);
                    // A Variety of Guid.Empty is stored as database NULL rather than as that Guid;
                    // LoadDetails mirrors this by leaving Variety untouched when the column is
                    // NULL.
                    if (this.Variety == Guid.Empty)
                    {
                        command.Parameters.AddWithValue("@Variety", DBNull.Value);
                    }
                    else
                    {
                        command.Parameters.AddWithValue("@Variety", this.Variety);
                    }
                    command.Parameters.AddWithValue("@BestBefore", this.BestBefore);
                    command.Parameters.AddWithValue("@DisplayUntil", this.DisplayUntil);
                    // When Signature is null the @Signature parameter is not added at all, instead
                    // of being sent as NULL.
                    if (this.Signature != null)
                    {
                        command.Parameters.AddWithValue("@Signature", this.Signature);
                    }
                }
                else
                {
                    command = new SqlCommand("rppsp_QA_Positive_Release_Header_Update", connection);
                    command.Parameters.AddWithValue("@ID", ID);
                }
                // Applies to both insert and update: an empty DespatchLineID is sent as NULL, so
                // the header is stored without a despatch line link.
                if (this.DespatchLineID == Guid.Empty)
                {
                    command.Parameters.AddWithValue("@DespatchLineID", DBNull.Value);
                }
                else
                {
                    command.Parameters.AddWithValue("@DespatchLineID", this.DespatchLineID);
                }
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;
                if (connection.State == ConnectionState.Closed)
                {
                    connection.Open();
                }
                // The procedure returns NewID and Number, and these overwrite ID and Number. If
                // reading throws, the reader is ended when the connection is closed below.
                SqlDataReader objreader = command.ExecuteReader();
                while (objreader.Read())
                {
                    this.ID = (Guid)objreader["NewID"];
                    this.Number = Convert.ToInt32(objreader["Number"]);
                }
                objreader.Close();
            }
            catch (SqlException ex)
            {
                // SQL Server errors 2627 (unique constraint) and 2601 (unique index) mean the row
                // would duplicate an existing one; they get a readable message instead of the
                // tagged one.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This QA positive release already exists", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Header.Save"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Header.Save"), ex);
            }
            finally
            {
                // The null check covers a failure before the connection was obtained.
                if (connection != null && connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }

        /// <summary>
        /// Fills the fields from the detail procedure for the current ID. Columns read with
        /// Convert.ToDecimal, ToBoolean, ToDateTime or a direct Guid cast must not be NULL, or the
        /// conversion throws and is wrapped below. If no row comes back, no field is changed.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection connection = null;
            SqlDataReader reader = null;
            try
            {
                //create the database connection
                connection = Database_Connection.SQLConnection;

                //Create the command
                SqlCommand command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_HEADER_Detail_Select", connection);
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;

                //set the parameters the stored proedure will use
                command.Parameters.AddWithValue("@ID", this.ID);

                //open the connection if it's not already open
                if (connection.State == ConnectionState.Closed)
                {
                    connection.Open();
                }

                //read the data
                reader = command.ExecuteReader();

                //populate the details
                while (reader.Read())
                {
                    this.ID = (Guid)reader["ID"];
                    this.Number = Convert.ToInt32(reader["Number"]);
                    // When DespatchLineID, Variety or Signature is NULL the field is not touched,
                    // so it keeps whatever value the object already held.
                    if ((reader["DespatchLineID"]) != DBNull.Value)
                    {
                        this.DespatchLineID = (Guid)reader["DespatchLineID"];
                    }
                    this.EnteredBy = (Guid)reader["EnteredBy"];
                    this.EnteredOn = Convert.ToDateTime(reader["EnteredOn"]);
                    this.ProductTemperature = Convert.ToDecimal(reader["ProductTemperature"]);
                    this.CorrectiveAction = Convert.ToString(reader["CorrectiveAction"]);
                    this.TechnicalDeptInformed = Convert.ToBoolean(reader["TechnicalDeptInformed"]);
                    this.SiteManagementInformed = Convert.ToBoolean(reader["SiteManagementInformed"]);
                    this.PassedForRelease = Convert.ToBoolean(reader["PassedForRelease"]);
                    this.PricePoint = Convert.ToString(reader["PricePoint"]);
                    this.VarietyAsText = Convert.ToString(reader["VarietyAsText"]);
                    if ((reader["Variety"]) != DBNull.Value)
                    {
                        this.Variety = (Guid)reader["Variety"];
                    }
                    if ((reader["DisplayUntil"]) != DBNull.Value)
                    {
                        this.DisplayUntil = Convert.ToDateTime(reader["DisplayUntil"]);
                    }
                    else
                    {
                        // A NULL DisplayUntil or BestBefore becomes the fixed date in this
                        // literal; its day and month parts are equal, so the result does not
                        // depend on whether the current culture reads day or month first.
                        this.DisplayUntil = Convert.ToDateTime("01/01/1900");
                    }
                    if ((reader["BestBefore"]) != DBNull.Value)
                    {
                        this.BestBefore = Convert.ToDateTime(reader["BestBefore"]);
                    }
                    else
                    {
                        this.BestBefore = Convert.ToDateTime("01/01/1900");
                    }
                    if ((reader["Signature"]) != DBNull.Value)
                    {
                        this.Signature = (byte[])reader["Signature"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Header.LoadDetails"), ex);
            }
            finally
            {
                //close the database connection if it's still open
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }


        /// <summary>
        /// Returns all headers for one despatch detail as a DataTable named dtList.
        /// SqlDataAdapter.Fill opens a closed connection itself and closes it again afterward, so
        /// no explicit open or close appears here.
        /// </summary>
        public static DataTable List(Guid DespatchDetail)
        {
            DataTable List = new DataTable("dtList");
            try
            {
                //create a new SQl command to run the stored procedure and returns a list of positive release headers
                SqlDataAdapter list = new SqlDataAdapter("[rppsp_QA_POSITIVE_RELEASE_HEADER_List]", Database_Connection.SQLConnection);
                list.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; list.SelectCommand.CommandType = CommandType.StoredProcedure;
                list.SelectCommand.Parameters.AddWithValue("@DespatchDetail", DespatchDetail);

                //populate data table with list
                list.Fill(List);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_Header.List"), ex);
            }

            //return the list
            return List;
        }

        /// <summary>
        /// Deletes the row for the current ID through the detail delete procedure; the object's
        /// fields, including ID, are left as they were.
        /// </summary>
        public void Delete()
        {
            SqlConnection connection = null;
            try
            {
                connection = Database_Connection.SQLConnection;
                SqlCommand command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_HEADER_Detail_Delete", connection);
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;
                command.Parameters.AddWithValue("@ID", this.ID);
                if (connection.State == ConnectionState.Closed)
                {
                    connection.Open();
                }
                command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Postive_Release_Header.Delete"), ex);
            }
            finally
            {
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }
    }
}
