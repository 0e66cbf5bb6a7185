using System;
using System.Data.SqlClient;

namespace Tests.CSharp
{
    /// <summary>
    /// The database stand-in that stubs/SqlServer/start runs; ENTERPRISE_CONNECTION overrides it.
    /// </summary>
    static class TestDatabase
    {
        public static string ConnectionString =>
            Environment.GetEnvironmentVariable("ENTERPRISE_CONNECTION")
            ?? "Data Source=127.0.0.1,1433;Initial Catalog=enterprise;User ID=sa;Password=sa;Pooling=false";

        public static void Use()
        {
            DalviTra.Database_Connection.ConnectionString = ConnectionString;
        }

        /// <summary>Runs a setup statement that no screen of the build can do yet.</summary>
        public static void Execute(string Sql, params SqlParameter[] Parameters)
        {
            using (var Connection = new SqlConnection(ConnectionString))
            using (var Command = new SqlCommand(Sql, Connection))
            {
                Command.Parameters.AddRange(Parameters);
                Connection.Open();
                Command.ExecuteNonQuery();
            }
        }
    }
}
