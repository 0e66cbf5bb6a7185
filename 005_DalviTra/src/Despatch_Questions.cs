/*
 * Loads, lists and saves despatch questions through stored procedures on
 * Database_Connection.ConnectionString. Any fault is rethrown with the method's name added after a
 * newline, keeping the original exception as the inner one. The UID constructor loads the row at
 * once. Save chooses insert or update by ID and writes the returned ID back, so a second Save on
 * the same object updates that row.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    /// <summary>
    /// A question asked about a haulier manifest at despatch, kept through stored procedures.
    /// </summary>
    public class Despatch_Questions : DalviTra_Portable.Despatch_Questions
    {
        /// <summary>
        /// Leaves the fields as the base constructor sets them; while ID is Guid.Empty, Save
        /// inserts a new row.
        /// </summary>
        public Despatch_Questions()
        {

        }

        /// <summary>
        /// Loads the question at once; with no matching row the fields stay at their defaults.
        /// </summary>
        public Despatch_Questions(Guid UID) : base(UID)
        {
            // LoadDetails queries by ID, so it must run after base(UID) has set it.
            LoadDetails();
        }

        /// <summary>
        /// The questions: Enabled true lists the enabled ones only, false lists them all;
        /// BeforePalletLoad, when given, keeps only the questions asked before (true) or after
        /// (false) the pallets are loaded.
        /// </summary>
        public static DataTable List(bool Enabled, bool? BeforePalletLoad = null)
        {
            DataTable result = new DataTable("DespatchQuestions");
            try
            {
                using (SqlDataAdapter adapter = new SqlDataAdapter("rppsp_DESPATCH_QUESTIONS_List_Select", Database_Connection.ConnectionString))
                {
                    adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                    adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                    adapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                    // A null BeforePalletLoad is sent as DBNull.Value, so the procedure gets SQL
                    // NULL and applies no before/after filter.
                    adapter.SelectCommand.Parameters.AddWithValue("@BeforePalletLoad", BeforePalletLoad.HasValue ? (object)BeforePalletLoad.Value : DBNull.Value);
                    adapter.Fill(result);
                }
            }
            catch (Exception ex)
            {
                // The original exception is kept as the inner exception; the method name is added
                // to the message for the log.
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Despatch_Questions.List"), ex);
            }

            return result;
        }

        protected void LoadDetails()
        {
            using (SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                try
                {
                    SqlCommand command = new SqlCommand("rppsp_DESPATCH_QUESTIONS_Detail_Select", connection);
                    command.Parameters.AddWithValue("@ID", ID);
                    command.CommandTimeout = Database_Connection.GlobalTimeout;
                    command.CommandType = CommandType.StoredProcedure;

                    connection.Open();
                    using (SqlDataReader reader = command.ExecuteReader())
                    {
                        // Each row read overwrites the fields, so if several rows come back the
                        // last one wins; with no rows the fields keep their values.
                        while (reader.Read())
                        {
                            DisplayName = reader["DisplayName"].ToString();
                            QuestionText = reader["QuestionText"].ToString();
                            DataType = reader["DataType"].ToString();
                            DecimalPlaces = Convert.ToInt32(reader["DecimalPlaces"]);
                            Enabled = Convert.ToBoolean(reader["Enabled"]);
                            BeforePalletLoad = Convert.ToBoolean(reader["BeforePalletLoad"]);
                        }
                    }
                }
                catch (Exception ex)
                {
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Despatch_Questions.LoadDetails"), ex);
                }
            }
        }

        /// <summary>
        /// Inserts when ID is Guid.Empty, otherwise updates by ID; the procedure returns the
        /// row's ID.
        /// </summary>
        public void Save()
        {
            using (SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                try
                {
                    SqlCommand command;

                    // Guid.Empty marks an unsaved question. Only the update procedure is given
                    // @ID.
                    if (ID == Guid.Empty)
                    {
                        command = new SqlCommand("rppsp_DESPATCH_QUESTIONS_Detail_Insert", connection);
                    }
                    else
                    {
                        command = new SqlCommand("rppsp_DESPATCH_QUESTIONS_Detail_Update", connection);
                        command.Parameters.AddWithValue("@ID", ID);
                    }

                    // Null strings are sent as empty strings, so the procedure never gets NULL for
                    // these columns.
                    command.Parameters.AddWithValue("@DisplayName", DisplayName ?? string.Empty);
                    command.Parameters.AddWithValue("@QuestionText", QuestionText ?? string.Empty);
                    command.Parameters.AddWithValue("@DataType", DataType ?? string.Empty);
                    command.Parameters.AddWithValue("@DecimalPlaces", DecimalPlaces);
                    command.Parameters.AddWithValue("@Enabled", Enabled);
                    command.Parameters.AddWithValue("@BeforePalletLoad", BeforePalletLoad);

                    connection.Open();
                    command.CommandTimeout = Database_Connection.GlobalTimeout;
                    command.CommandType = CommandType.StoredProcedure;
                    // Parsing ToString() accepts the returned ID whether it comes back as a
                    // uniqueidentifier or as text. If the procedure returns no row, the null
                    // result fails here and the general catch below wraps it.
                    ID = new Guid(command.ExecuteScalar().ToString());
                }
                catch (SqlException ex)
                {
                    // SQL Server numbers 2627 (unique constraint) and 2601 (unique index) both
                    // mean a duplicate key. The message points to the inactive list because
                    // List(true) hides disabled questions.
                    if (ex.Number == 2627 || ex.Number == 2601)
                    {
                        throw new Exception("This despatch question already exists, please check the inactive question list.", ex);
                    }
                    else
                    {
                        throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Despatch_Questions.Save"), ex);
                    }
                }
                catch (Exception ex)
                {
                    // Any other failure, including a bad returned ID or a lost connection, is
                    // wrapped the same way as in List.
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Despatch_Questions.Save"), ex);
                }
            }
        }
    }
}
