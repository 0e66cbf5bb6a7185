/*
 * Loads plugin records from SQL Server through the shared Database_Connection.SQLConnection rather
 * than a fresh connection per call. The Guid constructor stores the ID and calls LoadDetails,
 * which fills Code, Name, Type and Enabled from the detail procedure. List returns plugins
 * filtered by Enabled and, optionally, by Type. Failures are rethrown as the original message, a
 * bar and a context label, with the original kept as InnerException.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Plugin : DalviTra_Portable.Plugin
    {
        public Plugin() : base()
        {


        }

        public Plugin(Guid UID) : base()
        {
            try
            {

                // Any LoadDetails failure reaches this catch already wrapped once, so the final
                // message carries two context labels.
                this.ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org.New"), ex);
            }

        }

        /// <summary>
        /// Enabled is always sent, and a null Type is sent as DBNull rather than omitted, so the
        /// procedure always receives both parameters. Fill opens the shared connection if it is
        /// closed and closes it afterwards, but leaves an already open connection open.
        /// </summary>
        public static DataTable List(Boolean Enabled, string Type = null)
        {
            DataTable tblData = new DataTable("dtPlugins");

            try
            {
                SqlDataAdapter sdapData = new SqlDataAdapter("rppsp_Plugin_List", Database_Connection.SQLConnection);
                sdapData.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sdapData.SelectCommand.CommandType = CommandType.StoredProcedure;
                sdapData.SelectCommand.Parameters.AddWithValue("Enabled", Enabled);

                if (Type == null)
                {
                    sdapData.SelectCommand.Parameters.AddWithValue("Type", DBNull.Value);
                }
                else
                {
                    sdapData.SelectCommand.Parameters.AddWithValue("Type", Type);
                }

                sdapData.Fill(tblData);
                return tblData;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message,
                    "DalviTra.Plugin.List"), ex);

            }

        }

        //Loads the plugin object properties from the db using the plugin id supplied.
        public void LoadDetails()
        {
            SqlConnection SQLConn = null;
            SqlDataReader SQLDataReader = null;

            try
            {
                // The shared connection is opened only if closed and is not closed here, so it
                // may stay open after this call; the reader is closed once loading finishes.
                SQLConn = Database_Connection.SQLConnection;
                //Create the Command object
                SqlCommand SQLCommand = new SqlCommand("rppsp_PLUGIN_Detail_Select", SQLConn);
                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;
                SQLCommand.Parameters.AddWithValue("@ID", this.ID);

                //Check to see if the database connection is open if not then open it
                if (SQLConn.State == ConnectionState.Closed)
                    SQLConn.Open();

                SQLDataReader = SQLCommand.ExecuteReader();
                // Direct casts mean a NULL in any column throws InvalidCastException. With no
                // rows, the object keeps only the ID it was given; with several, the last one
                // wins.
                while (SQLDataReader.Read())
                {
                    ID = (Guid)SQLDataReader["ID"];
                    Code = (string)SQLDataReader["Code"];
                    Name = (string)SQLDataReader["Name"];
                    Type = (string)SQLDataReader["Type"];
                    Enabled = (Boolean)SQLDataReader["Enabled"];

                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "LoadDetails"), ex);
            }
            finally
            {
                // Closing the reader matters because the connection is shared: a SqlConnection
                // allows only one open reader at a time unless multiple active result sets are
                // enabled.
                if (SQLDataReader != null)
                    SQLDataReader.Close();
            }
        }
    }
}
