using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// Recording one answer to a despatch question on a haulier manifest (the manifest audit
    /// screen of 051_Despatch saves one per question).
    /// </summary>
    public partial class Despatch_Questions_Answers
    {
        /// <summary>
        /// Inserts the answer when ID is Guid.Empty, otherwise updates it by ID; the procedure
        /// returns the row's ID.
        /// </summary>
        public void Save()
        {
            using (SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                try
                {
                    SqlCommand command;
                    if (ID == Guid.Empty)
                    {
                        command = new SqlCommand("rppsp_DESPATCH_QUESTIONS_ANSWERS_Detail_Insert", connection);
                    }
                    else
                    {
                        command = new SqlCommand("rppsp_DESPATCH_QUESTIONS_ANSWERS_Detail_Update", connection);
                        command.Parameters.AddWithValue("@ID", ID);
                    }
                    command.Parameters.AddWithValue("@Question", Question);
                    command.Parameters.AddWithValue("@Manifest", Manifest);
                    command.Parameters.AddWithValue("@User", User);
                    command.Parameters.AddWithValue("@Answer", (object)Answer ?? DBNull.Value);
                    command.CommandTimeout = Database_Connection.GlobalTimeout;
                    command.CommandType = CommandType.StoredProcedure;

                    connection.Open();
                    ID = (Guid)command.ExecuteScalar();
                }
                catch (Exception ex)
                {
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Despatch_Questions_Answers.Save"), ex);
                }
            }
        }
    }
}
