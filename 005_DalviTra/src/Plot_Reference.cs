/*
 * Persists plot references, which are named records tied to a plot by PlotID and carry an earliest
 * and latest harvest date, through SQL Server stored procedures. The Guid constructor fills the
 * inherited properties via LoadDetails. Save inserts or updates and writes the returned key back
 * into ID, Delete removes the row, and List returns the references of one plot. Each call opens
 * its own connection from the shared connection string and closes it again before returning.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Plot_Reference : DalviTra_Portable.Plot_Reference
    {
        public Plot_Reference() : base()
        {

        }

        public Plot_Reference(Guid ID) : base()
        {
            this.ID = ID;
            LoadDetails();
        }

        /// <summary>
        /// Both filters are always sent, so each call returns references of a single plot for a
        /// single Enabled value. The adapter opens and closes its own connection during Fill.
        /// </summary>
        public static DataTable List(Boolean Enabled, Guid PlotID)
        {
            DataTable tblPlotReference = new DataTable("FillPlotReferences");

            try
            {
                SqlDataAdapter sdaPlotReference = new SqlDataAdapter("rppsp_PLOT_REFERENCE_List_Select", Database_Connection.ConnectionString);
                sdaPlotReference.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sdaPlotReference.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                sdaPlotReference.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                sdaPlotReference.SelectCommand.Parameters.AddWithValue("@PlotID", PlotID);
                sdaPlotReference.Fill(tblPlotReference);

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot.List", ex);
            }
            return tblPlotReference;
        }

        /// <summary>
        /// Every column is read without a NULL check, so a NULL in ID, PlotID, Enabled or either
        /// harvest date throws InvalidCastException and is rethrown wrapped; Name and Reference
        /// become empty strings instead. With several rows, the last one wins.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlPlotDetail = new SqlCommand("rppsp_PLOT_REFERENCE_Detail_Select", sqlConnection);
                sqlPlotDetail.Parameters.AddWithValue("@ID", ID);
                sqlPlotDetail.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlPlotDetail.CommandType = System.Data.CommandType.StoredProcedure;
                sqlConnection.Open();

                SqlDataReader rdrPlotDetails = sqlPlotDetail.ExecuteReader();
                if (rdrPlotDetails.HasRows == true)
                {
                    while (rdrPlotDetails.Read())
                    {
                        ID = (Guid)rdrPlotDetails["ID"];
                        Name = Convert.ToString(rdrPlotDetails["Name"]);
                        Enabled = Convert.ToBoolean(rdrPlotDetails["Enabled"]);
                        Reference = Convert.ToString(rdrPlotDetails["Reference"]);
                        PlotID = (Guid)rdrPlotDetails["PlotID"];
                        EarliestHarvestDate = Convert.ToDateTime(rdrPlotDetails["EarliestHarvestDate"]);
                        LatestHarvestDate = Convert.ToDateTime(rdrPlotDetails["LatestHarvestDate"]);

                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot_Reference.LoadDetails", ex);
            }
            finally
            {
                if (sqlConnection.State == System.Data.ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }

        /// <summary>
        /// Removes the row keyed by this.ID. SQL Server error 547 means another record still uses
        /// this reference and is turned into a readable message, with the SQL error kept inside.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand sqlPlotDelete = new SqlCommand("rppsp_PLOT_REFERENCE_Delete", sqlConnection);
                sqlPlotDelete.Parameters.AddWithValue("@ID", this.ID);

                sqlConnection.Open();
                sqlPlotDelete.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlPlotDelete.CommandType = System.Data.CommandType.StoredProcedure;
                sqlPlotDelete.ExecuteNonQuery();

            }
            catch (SqlException ex)
            {
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "PlotReference.Delete", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "PlotReference.Delete", ex);
            }
            finally
            {
                if (sqlConnection.State == System.Data.ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }

        /// <summary>
        /// Sends every field on each call, choosing insert when ID is Guid.Empty and update
        /// otherwise. The value returned by the procedure becomes ID, so repeated saves update the
        /// same row. LastModifiedBy is sent as held, so the caller sets it first.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlPlotSave;
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                {
                    sqlPlotSave = new SqlCommand("rppsp_PLOT_REFERENCE_Detail_Insert", sqlConnection);
                }
                else
                {
                    sqlPlotSave = new SqlCommand("rppsp_PLOT_REFERENCE_Detail_Update", sqlConnection);
                    sqlPlotSave.Parameters.AddWithValue("@ID", this.ID);
                }
                sqlPlotSave.Parameters.AddWithValue("@Reference", this.Reference);
                sqlPlotSave.Parameters.AddWithValue("@Name", this.Name);
                sqlPlotSave.Parameters.AddWithValue("@Enabled", this.Enabled);
                sqlPlotSave.Parameters.AddWithValue("@PlotID", this.PlotID);
                sqlPlotSave.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                sqlPlotSave.Parameters.AddWithValue("@EarliestHarvestDate", this.EarliestHarvestDate);
                sqlPlotSave.Parameters.AddWithValue("@LatestHarvestDate", this.LatestHarvestDate);
                sqlConnection.Open();
                sqlPlotSave.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlPlotSave.CommandType = System.Data.CommandType.StoredProcedure;

                // The scalar goes through ToString and new Guid, so a null result throws
                // NullReferenceException and a non-Guid string throws FormatException; in either
                // case ID keeps its old value.
                this.ID = new Guid(sqlPlotSave.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // Duplicate-key errors 2627 and 2601 become a plain "already exists" message.
                // Unlike Delete, error 547 on save is worded as a foreign key error.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This plot reference already exists.", ex);
                }
                else if (ex.Number == 547)
                {
                    throw new Exception("There has been a foreign key error.", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{Plot_Reference.Save}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot_Reference.Save", ex);
            }
            finally
            {
                if (sqlConnection.State == System.Data.ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }
    }
}
