/*
 * Answers access questions for one user through a single shared SqlConnection. Category and
 * subcategory access are read from stored procedures, and passwords are checked against the user's
 * stored hash. Each method opens the shared connection, reads, and closes it in finally, so calls
 * on one instance must not overlap.
 */
using System;
using System.Text;
using System.Data;
using System.Data.SqlClient;

namespace Core_Details
{
    public class Security
    {
        /// <summary>
        /// Created once per instance and opened and closed by every method. Opening it while
        /// another call still holds it open throws.
        /// </summary>
        protected SqlConnection SQLConn = null;
        protected int intUserID;


        /// <summary>
        /// Stores the connection string and user id without opening a connection, so an unreachable
        /// server is only noticed at the first check. A malformed connection string throws here and
        /// is rethrown with a location tag.
        /// </summary>
        public Security(string ConnectionString, int UserID, Licensing License)
        {
            try
            {
                SQLConn = new SqlConnection(ConnectionString);
                intUserID = UserID;


            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, Environment.NewLine, "{CoreDetails_dll.Security.NEW}"));

            }
        }

        /// <summary>
        /// Behaves exactly like the three-argument constructor, storing only the connection and the
        /// user id.
        /// </summary>
        public Security(string ConnectionString, int UserID)
        {
            try
            {
                SQLConn = new SqlConnection(ConnectionString);
                intUserID = UserID;



            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, Environment.NewLine, "{CoreDetails_dll.Security.NEW}"));

            }
        }

        /// <summary>
        /// Returns the Access column of the last row, or false when there are no rows. Errors while
        /// reading or converting give false, while errors opening the connection or executing the
        /// command are rethrown with a location tag.
        /// </summary>
        public Boolean CategoryAccess(int CategoryID)
        {
            Boolean WindowAccess = false;

            SqlCommand SQLCmd = null;
            SqlDataReader SQLRead = null;

            try
            {

                SQLCmd = new SqlCommand("rppspSEC_Category_Select", SQLConn);
                SQLCmd.CommandType = CommandType.StoredProcedure;
                SQLCmd.Parameters.AddWithValue("@UserID", intUserID);
                SQLCmd.Parameters.AddWithValue("@CategoryID", CategoryID);


                SQLConn.Open();
                SQLRead = SQLCmd.ExecuteReader();
                try
                {
                    while (SQLRead.Read())
                    {
                        WindowAccess = Convert.ToBoolean(SQLRead["Access"]);
                    }
                }
                catch (Exception)
                {
                    WindowAccess = false;
                }


            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, Environment.NewLine, "{CoreDetails_dll.Security.CategoryAccess}"));
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open) SQLConn.Close();
            }
            return WindowAccess;
        }

        /// <summary>
        /// Same pattern as CategoryAccess for a subcategory: the last row's Access decides, and no
        /// rows gives false.
        /// </summary>
        public Boolean SubCategoryAccess(int SubCategoryID)
        {
            Boolean WindowAccess = false;

            SqlCommand SQLCmd = null;
            SqlDataReader SQLRead = null;

            try
            {

                SQLCmd = new SqlCommand("rppspSEC_SubCategory_Select", SQLConn);
                SQLCmd.CommandType = CommandType.StoredProcedure;
                SQLCmd.Parameters.AddWithValue("@UserID", intUserID);
                SQLCmd.Parameters.AddWithValue("@SubCategoryID", SubCategoryID);

                SQLConn.Open();
                SQLRead = SQLCmd.ExecuteReader();
                try
                {
                    while (SQLRead.Read())
                    {
                        WindowAccess = Convert.ToBoolean(SQLRead["Access"]);
                    }
                }
                catch (Exception)
                {
                    WindowAccess = false;
                }


            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, Environment.NewLine, "{CoreDetails_dll.Security.SubCategoryAccess}"));
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open) SQLConn.Close();
            }

            return WindowAccess;
        }

        /// <summary>
        /// Hashes the given password with Encryption's MD5 and compares it with the stored Password
        /// by exact, case-sensitive equality. An unknown user id returns no rows and gives false.
        /// </summary>
        public Boolean CheckPassword(string Password)
        {
            Boolean WindowAccess = false;

            StringBuilder SQLQuery = new StringBuilder();

            SqlCommand SQLCmd = null;
            SqlDataReader SQLRead = null;

            try
            {

                SQLQuery.AppendLine("SELECT");
                SQLQuery.AppendLine("Password");
                SQLQuery.AppendLine("FROM tblSEC_Users");
                SQLQuery.AppendLine("WHERE");
                SQLQuery.AppendLine("ID = @UserID");

                SQLCmd = new SqlCommand(SQLQuery.ToString(), SQLConn);
                SQLCmd.Parameters.AddWithValue("@UserID", intUserID);


                SQLConn.Open();
                SQLRead = SQLCmd.ExecuteReader();
                try
                {
                    // The hash is built once before the rows are read. Any error in building it or
                    // reading the rows gives false rather than an exception.
                    Encryption md5hash = new Encryption(Password, "");
                    while (SQLRead.Read())
                    {
                        if (md5hash.MD5() == SQLRead["Password"].ToString())
                        {
                            WindowAccess = true;
                        }
                    }
                }
                catch (Exception)
                {
                    WindowAccess = false;
                }


            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, Environment.NewLine, "{CoreDetails_dll.Security.SubCategoryAccess}"));
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open) SQLConn.Close();
            }

            return WindowAccess;
        }
    }
}
