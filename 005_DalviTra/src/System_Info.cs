/*
 * Reads facts about the connected SQL Server: its version text, one named server property and the
 * database size. Each method opens its own connection and reads a single value with a reader. If
 * several rows come back the last one wins, and if none come back the method returns an empty
 * string.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class System_Info
    {
        /// <summary>
        ///  Returns the SQL version number.
        /// </summary>
        /// <returns>String result</returns>
        public static string SQLVersion()
        {
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader R;
            string result = string.Empty;
            try
            {
                // Runs as plain text because CommandType is left at its default. Only the part
                // before the first tab is kept, and text with no tab is returned whole.
                SqlCommand a = new SqlCommand("SELECT @@version", Con);
                a.CommandTimeout = Database_Connection.GlobalTimeout;
                Con.Open();

                R = a.ExecuteReader();

                while (R.Read())
                {
                    result = Convert.ToString(R[0]);
                }
                result = result.Split('\t')[0];
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{System.SQLVersionNumber}");
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
            return result;
        }
        /// <summary>
        ///  Returns  the specified SQL Server property.
        /// </summary>
        /// <param name="Setting">Name of the server property</param>
        /// <returns>String result</returns>
        public static string SQLProperty(string Setting)
        {
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader R;
            string result = string.Empty;
            try
            {
                // The property name is passed as a parameter, not joined into the SQL. A name
                // SERVERPROPERTY does not know yields NULL, which Convert.ToString turns into an
                // empty string.
                SqlCommand a = new SqlCommand("SELECT SERVERPROPERTY(@Property)", Con);
                a.Parameters.AddWithValue("@Property", Setting);
                {
                    a.CommandTimeout = Database_Connection.GlobalTimeout;
                    Con.Open();
                }

                R = a.ExecuteReader();

                while (R.Read())
                {
                    result = Convert.ToString(R[0]);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{System.SQLProperty}");
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
            return result;
        }
        /// <summary>
        ///  Returns Database Size.
        /// </summary>
        /// <returns>String result</returns>
        public static string DatabaseSize()
        {
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader R;
            string result = string.Empty;
            try
            {
                // sp_spaceused is sent as text. Run with no arguments it reports on the current
                // database, and only its first result set, which holds database_size, is read. The
                // size is returned as text, exactly as the procedure formats it.
                SqlCommand a = new SqlCommand("sp_spaceused", Con);
                a.CommandTimeout = Database_Connection.GlobalTimeout; Con.Open();

                R = a.ExecuteReader();

                while (R.Read())
                {
                    result = Convert.ToString(R["database_size"]);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{System.DatabaseSize}");
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
            return result;
        }
    }
}
