/*
 * Adds database access to the portable control data entity, whose rows carry an application, a
 * value, a numeric, a display text and a sort order. Both constructors set their key properties
 * first and then call LoadDetails. LoadDetails sends whichever of ID, Application and Value are
 * set to a single select procedure and copies the returned row into the entity. List fills a
 * DataTable for one application. For the product label type list it also removes label types based
 * on the ReplacePackLabelType setting, unless DisabledEntries is true. Errors are rethrown with a
 * carriage return and a braced location tag appended to the message, and without the original
 * exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace DalviTra
{
    /// <summary>
    /// Adds additional methods to the Control_Data from the Portables project
    /// </summary>
    public class Control_Data : DalviTra_Portable.Control_Data
    {
        /// <summary>
        /// Constructor for an existing instance
        /// </summary>
        /// <param name="UID">Link to the record id in the database</param>
        public Control_Data(Guid UID)
        {
            try
            {
                // ID is set before LoadDetails so the select procedure can look the row up by it.
                this.ID = UID;
                LoadDetails();
            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, "\r", "{Control_Data.New(Guid)}"));
            }

        }

        /// <summary>
        /// Constructor from the database lookup from the application and Value;
        /// </summary>
        /// <param name="strApplication"></param>
        /// <param name="Value"></param>
        public Control_Data(string strApplication, string Value)
        {
            try
            {
                // Here ID is not set, so LoadDetails looks the row up by Application and Value.
                this.Application = strApplication;
                this.Value = Value;
                LoadDetails();
            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, "\r", "{Control_Data.New(String,String)}"));
            }
        }


        /// <summary>
        /// LoadDetails function for internal use the the class only
        /// </summary>
        protected void LoadDetails()
        {
            // LoadDetails uses its own connection from the connection string, opened
            // unconditionally and closed in finally.
            var Connection = new SqlConnection(DalviTra.Database_Connection.ConnectionString);
            SqlCommand Command;
            try
            {

                Command = new SqlCommand("rppsp_CONTROL_DATA_Detail_Select", Connection);

                //Used the Application_Control_ID if present
                if (this.ID != Guid.Empty)
                {
                    // @ID is sent only when ID differs from Guid.Empty.
                    Command.Parameters.AddWithValue("@ID", this.ID);
                }

                // Application and Value are each sent only when they differ from string.Empty.
                // Together with the ID check, this decides which key the procedure receives.
                if (this.Application != string.Empty)
                {
                    Command.Parameters.AddWithValue("@Application", this.Application);
                }
                if (this.Value != string.Empty)
                {
                    Command.Parameters.AddWithValue("@Value", this.Value);
                }

                Command.CommandType = CommandType.StoredProcedure;
                Command.CommandTimeout = Database_Connection.GlobalTimeout;

                Connection.Open();

                SqlDataReader dr = Command.ExecuteReader();

                // If several rows come back the last one wins. With no rows, every property keeps
                // the value the constructor gave it.
                while (dr.Read())
                {
                    this.ID = new Guid(dr["ID"].ToString());
                    this.Application = (string)dr["Application"];
                    this.Value = (string)dr["Value"];
                    // Numeric, Display and SortOrder are cast directly, so these columns must be
                    // non-null and of exactly these types.
                    this.Numeric = (decimal)dr["Numeric"];
                    this.Display = (string)dr["Display"];
                    this.SortOrder = (int)dr["SortOrder"];
                }
            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, "\r", "{Control_Data.LoadDetails}"));
            }
            finally
            {
                if (Connection.State == ConnectionState.Open)
                    Connection.Close();
            }
        }

        /// <summary>
        /// List of Control_Data for the Application Names
        /// </summary>
        /// <param name="Application"></param>
        /// <returns>DataTable</returns>
        public static DataTable List(string Application, bool DisabledEntries = false)
        {
            var dt = new DataTable("tblControlData");


            try
            {

                // The adapter is given a connection string, so Fill manages its own connection.
                SqlDataAdapter dataAdapter = new SqlDataAdapter("rppsp_CONTROL_DATA_List_Select", DalviTra.Database_Connection.ConnectionString);
                dataAdapter.SelectCommand.Parameters.AddWithValue("@Application", Application);
                dataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dataAdapter.Fill(dt);

                // When DisabledEntries is true, the filtering is skipped and every row from the
                // procedure is returned.
                if (!DisabledEntries)
                {
                    if (Application == "PRODUCT_LABEL_TYPE")
                    {
                        // The setting's value is converted to bool; the false passed in appears to
                        // be the fallback.
                        var ReplacePackLabelType = Convert.ToBoolean(Settings.Setting("ReplacePackLabelType", false));

                        foreach (DataRow row in dt.Rows)
                        {
                            // When the setting is true, only "Pack Label" rows are removed. When
                            // it is false, "Pre-Printed Film" and "Punnet Label" rows are removed
                            // instead.
                            if (ReplacePackLabelType)
                            {
                                if (row["Value"].ToString() == "Pack Label")
                                {
                                    // Delete marks a row filled by the adapter as deleted rather
                                    // than taking it out of Rows. This is why deleting inside the
                                    // foreach does not break the enumeration.
                                    row.Delete();
                                }
                            }
                            else
                            {
                                if (row["Value"].ToString() == "Pre-Printed Film" || row["Value"].ToString() == "Punnet Label")
                                {
                                    row.Delete();
                                }
                            }
                        }

                        // AcceptChanges removes the rows marked as deleted, so the caller never
                        // sees them.
                        dt.AcceptChanges();
                    }
                }
            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}{2}", e.Message, "\r", "{Control_Data.List}"));
            }

            return dt;
        }

    }


}
