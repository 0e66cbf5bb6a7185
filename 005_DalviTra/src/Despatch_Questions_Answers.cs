using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    /// <summary>
    /// The answers given to the despatch questions of a haulier manifest.
    /// </summary>
    public partial class Despatch_Questions_Answers : DalviTra_Portable.Despatch_Questions_Answers
    {
        /// <summary>
        /// The answers recorded for the manifest, one row each (ID, Question, Manifest, User,
        /// Answer); no rows while the manifest has not been audited.
        /// </summary>
        public static DataTable List(Guid Manifest)
        {
            DataTable result = new DataTable("DespatchQuestionsAnswers");
            try
            {
                using (SqlDataAdapter adapter = new SqlDataAdapter("rppsp_DESPATCH_QUESTIONS_ANSWERS_List_Select", Database_Connection.ConnectionString))
                {
                    adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                    adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                    adapter.SelectCommand.Parameters.AddWithValue("@Manifest", Manifest);
                    adapter.Fill(result);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Despatch_Questions_Answers.List"), ex);
            }

            return result;
        }
    }
}
