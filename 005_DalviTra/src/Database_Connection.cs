/*
 * Keeps the SQL Server connection string shared by the data classes and a lazily created shared
 * SqlConnection, on top of the portable base class's web-service flags. When neither UseWebService
 * nor IsWebService is set, both setting and reading ConnectionString replace the shared connection
 * with a new one built from the string. The constructor opens nothing; it only builds the
 * instance's own Connection from the current string.
 */
using System;
using System.Data.SqlClient;
namespace DalviTra
{
    public class Database_Connection : DalviTra_Portable.Database_Connection
    {
        protected static SqlConnection _SQLConnection;

        protected static string SQLConnectionString;

        public SqlConnection Connection;

        public SqlTransaction Transaction;

        /// <summary>
        /// Used as CommandTimeout, which is measured in seconds, so commands may run for up to ten
        /// minutes.
        /// </summary>
        public const int GlobalTimeout = 600;

        public static string ConnectionString
        {
            get
            {
                if (DalviTra_Portable.Database_Connection.UseWebService || DalviTra_Portable.Database_Connection.IsWebService)
                {
                    return SQLConnectionString;
                }
                else
                {
                    SQLConnection = new SqlConnection(SQLConnectionString);
                    return SQLConnectionString;
                }
            }
            set
            {
                if (DalviTra_Portable.Database_Connection.UseWebService || DalviTra_Portable.Database_Connection.IsWebService)
                {
                    SQLConnectionString = value;
                }
                else
                {
                    SQLConnection = new SqlConnection(value);
                    SQLConnectionString = value;
                }
            }
        }

        /// <summary>
        /// Created from SQLConnectionString on the first read if nothing has been assigned. Later
        /// reads return that same object until something replaces it.
        /// </summary>
        public static SqlConnection SQLConnection
        {
            get
            {
                if (_SQLConnection == null)
                {
                    _SQLConnection = new SqlConnection(SQLConnectionString);
                }

                return _SQLConnection;
            }
            set
            {
                _SQLConnection = value;
            }
        }

        public Database_Connection()
        {
            try
            {
                Connection = new SqlConnection(ConnectionString);
            }
            catch (System.Exception Ex)
            {
                // Appends the method tag on a new line so the message shows where it failed. The
                // original exception is not kept as the inner exception.
                throw new System.Exception(Ex.Message + Environment.NewLine + "{Database_Connection.New}");
            }                      
        }

    }
}
