/*
 * Builds the SQL Server connection string from the saved application settings and assigns it to
 * the data layer's shared connection string, in the same form that the connection setup window
 * builds when it saves.
 */
namespace TimeOfAttendance.Logic
{
    public class ConnectionStringBuilder
    {
        public System.Data.SqlClient.SqlConnectionStringBuilder ConnectionBuilder;

        public static void LoadFromSettings()
        {
            System.Data.SqlClient.SqlConnectionStringBuilder sqlConnection = new System.Data.SqlClient.SqlConnectionStringBuilder();
            sqlConnection.DataSource = Properties.Settings.Default.SQLServer;
            sqlConnection.InitialCatalog = Properties.Settings.Default.SQLDatabase;
            // bool.Parse accepts only "true" or "false" in any letter case, so an empty or
            // malformed stored value throws here and no connection string is set.
            sqlConnection.IntegratedSecurity = bool.Parse(Properties.Settings.Default.SQLWindowsAuth);
            if (sqlConnection.IntegratedSecurity == false)
            {
                sqlConnection.UserID = Properties.Settings.Default.SQLUsername;
                sqlConnection.Password = Properties.Settings.Default.SQLPassword;
            }
            // Encryption is requested whichever login mode is used.
            sqlConnection.Encrypt = true;
            DalviTra.Database_Connection.ConnectionString = sqlConnection.ConnectionString;
        }

    }
}
