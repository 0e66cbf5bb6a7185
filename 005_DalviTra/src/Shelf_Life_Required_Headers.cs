/*
 * Lists required shelf-life headers and updates whether each is mandatory, on top of the portable
 * Shelf_Life_Required_Headers type. List fills a DataTable from a stored procedure. Save writes
 * Mandatory for an existing ID together with the user making the change. Each call uses its own
 * connection.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Shelf_Life_Required_Headers : DalviTra_Portable.Shelf_Life_Required_Headers
    {
        public Shelf_Life_Required_Headers()
        {

        }

        /// <summary>
        /// Only records the ID; nothing is read, so the other properties hold whatever the caller
        /// sets before Save.
        /// </summary>
        public Shelf_Life_Required_Headers(Guid UID)
        {
            this.ID = UID;
        }

        public static DataTable List()
        {
            DataTable dtTemp = new DataTable("dtRequired_Headers");

            try
            {
                SqlDataAdapter sqldaTemp = new SqlDataAdapter("rppsp_SHELF_LIFE_REQUIRED_HEADER_List", Database_Connection.ConnectionString);
                sqldaTemp.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqldaTemp.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                sqldaTemp.Fill(dtTemp);
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Shelf_Life_Required_Headers.List"));
            }

            return dtTemp;    
        }

        /// <summary>
        /// CurrentUser supplies the ID written as LastModifiedBy, so it has to be non-null for the
        /// update to run.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlCommand cmdTemp = null;
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Only an existing row, identified by a non-empty ID, gets a command; this class
                // builds no insert command.
                if (ID != Guid.Empty)
                {
                    cmdTemp = new SqlCommand("rppsp_SHELF_LIFE_REQUIRED_HEADER_Update", conTemp);
                    cmdTemp.Parameters.AddWithValue("@ID", ID);
                    cmdTemp.Parameters.AddWithValue("@Mandatory", Mandatory);
                    cmdTemp.Parameters.AddWithValue("@LastModifiedBy", CurrentUser.ID);
                }

                conTemp.Open();
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;
                cmdTemp.ExecuteNonQuery();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Shelf_Life_Required_Headers.Save"),exc);
            }
            finally
            {
                if (conTemp.State == ConnectionState.Open)
                {
                    conTemp.Close();
                }
            }
        }


    }
}
