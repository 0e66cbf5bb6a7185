/*
 * Reads the authentication role list from a stored procedure into a DataTable, exposed through a
 * static property.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;

namespace DalviTra
{
    public class Authentication_Roles
    {
        /// <summary>
        /// Each read of this property runs the procedure again and returns a fresh table. The
        /// adapter gets only the connection string, so it creates and manages its own connection
        /// during Fill.
        /// </summary>
        public static DataTable List
        {
            get
            {
                DataTable results = new DataTable();
                try
                {
                    SqlDataAdapter da = new SqlDataAdapter("rppsp_USER_AuthenticationRoles_List_Select", Database_Connection.ConnectionString);
                    da.SelectCommand.CommandType = CommandType.StoredProcedure;
                    da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                    da.Fill(results);
                }
                catch (Exception ex)
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{AuthenticationRoles.List}");
                }
                return results;
            }
        }
    }
}
