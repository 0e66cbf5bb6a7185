/*
 * Lists and inserts the rows that pair a raw pallet with a produced pallet under a grading header.
 * List fills a table for one header through an adapter that manages its own connection. Save
 * inserts one row on the shared Database_Connection.SQLConnection and reads back its ID.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Production_Graded_Produced : DalviTra_Portable.Production_Graded_Produced
    {
        #region "Methods"

        #region "Load"

        public static DataTable List(Guid Header, bool Summary)
        {
            try
            {
                DataTable dt = new DataTable("dtProduction_Graded_Produced");

                String strSelect;
                if (Summary)
                {
                    strSelect = "rppsp_PRODUCTION_Graded_Produced_Summary_List";
                }
                else
                {
                    strSelect = "rppsp_PRODUCTION_Graded_Produced_List";
                }

                SqlDataAdapter da = new SqlDataAdapter(strSelect, Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@Header", Header);

                da.Fill(dt);

                return dt;
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded_Produced.List";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        #endregion "Load"

        #region "Save"

        public void Save()
        {
            SqlConnection conn = null;
            try
            {
                conn = Database_Connection.SQLConnection;
                // The shared connection is opened only if it is closed, and a successful insert
                // does not close it.
                bool pOpen = conn.State == ConnectionState.Open;

                SqlCommand comm = new SqlCommand("rppsp_PRODUCTION_Graded_Produced_Detail_Insert", conn);
                comm.Parameters.AddWithValue("@Header", Header);
                comm.Parameters.AddWithValue("@RawPallet", Raw_Pallet);
                comm.Parameters.AddWithValue("@ProducedPallet", Produced_Pallet);
                comm.Parameters.AddWithValue("@RawQuantity", Raw_Quantity);
                comm.Parameters.AddWithValue("@ProducedQuantity", Produced_Quantity);

                if (!pOpen)
                {
                    conn.Open();
                }

                comm.CommandTimeout = Database_Connection.GlobalTimeout;
                comm.CommandType = CommandType.StoredProcedure;

                // ExecuteScalar gives the first column of the first row, which must be the new ID;
                // with no row it returns null and this line throws.
                this.ID = new Guid(comm.ExecuteScalar().ToString());
            }
            catch (System.Exception exc)
            {
                // On failure the shared connection is closed, even if it was already open on
                // entry.
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
                string strFunction = "DalviTra.Production_Graded_Produced.Save";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        #endregion "Save"

        public Production_Graded_Produced()
        { }
        #endregion "Methods"
    }
}
