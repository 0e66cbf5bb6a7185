/*
 * Maps plot records between the inherited plot properties and SQL Server stored procedures. The
 * four List overloads fill a DataTable. The Guid constructor loads one row into the properties
 * through LoadDetails, Save inserts or updates and writes the returned key back into ID, and
 * Delete removes the row with that ID. Each method builds its own connection from
 * Database_Connection.ConnectionString with Database_Connection.GlobalTimeout, so calls share no
 * connection state. Failures are rethrown as a plain Exception with the method name appended and
 * the original kept as InnerException, except for a few SQL error numbers, which get a readable
 * message instead.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Plot : DalviTra_Portable.Plot
    {
        /// <summary>
        /// Leaves the properties at the base type's defaults; Save on such an object takes the
        /// insert path only while ID equals Guid.Empty.
        /// </summary>
        public Plot() : base()
        {

        }

        public Plot(Guid ID) : base()
        {
            // ID must be set before LoadDetails because LoadDetails sends it as @ID; if no row
            // matches, the object keeps this ID and otherwise stays at its defaults.
            this.ID = ID;
            LoadDetails();
        }

        public Plot(Supplier Supplier) : base()
        {
            // Stores only the supplier's key, so a null Supplier throws NullReferenceException
            // here without any wrapping.
            this.Supplier = Supplier.ID;
        }

        public static DataTable List(Guid Field, Boolean Enabled = false)
        {
            DataTable tblPlot = new DataTable("FillPlots");

            try
            {
                // Given a connection string, the adapter creates its own connection, and Fill
                // opens and closes it, so nothing needs closing here.
                SqlDataAdapter sdaPlot = new SqlDataAdapter("rppsp_PLOT_List_Select", Database_Connection.ConnectionString);
                sdaPlot.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sdaPlot.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                sdaPlot.SelectCommand.Parameters.AddWithValue("@FieldID", Field);
                if (Enabled == true)
                {
                    sdaPlot.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                }

                sdaPlot.Fill(tblPlot);

            }
            catch (Exception ex)
            {
                // The same trailing text is used by all four overloads, so the message tells the
                // caller that a List call failed but not which overload.
                throw new Exception(ex.Message + Environment.NewLine + "Plot.List", ex);
            }
            return tblPlot;
        }

        public static DataTable List(Boolean? Enabled = null)
        {
            DataTable tblPlot = new DataTable("FillPlots");

            try
            {
                SqlDataAdapter sdaPlot = new SqlDataAdapter("rppsp_PLOT_List_Select", Database_Connection.ConnectionString);
                sdaPlot.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sdaPlot.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                if (Enabled.HasValue)
                {
                    sdaPlot.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled.Value);
                }

                sdaPlot.Fill(tblPlot);

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot.List", ex);
            }
            return tblPlot;
        }

        /// <summary>
        /// Both filters are always sent. A null Supplier fails at Supplier.ID and is rethrown
        /// wrapped.
        /// </summary>
        public static DataTable List(Boolean Enabled, Supplier Supplier)
        {
            DataTable tblPlot = new DataTable("tblPlots");

            try
            {
                SqlDataAdapter sdaPlot = new SqlDataAdapter("rppsp_PLOT_List_Select", Database_Connection.ConnectionString);
                sdaPlot.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sdaPlot.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                sdaPlot.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                sdaPlot.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier.ID);

                sdaPlot.Fill(tblPlot);

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot.List", ex);
            }
            return tblPlot;
        }

        public static DataTable List(Boolean Enabled, DateTime StartDate, DateTime EndDate, Guid? FieldID = null, Boolean OwnSupplier = true)
        {
            DataTable tblPlot = new DataTable("FillPlots");

            try
            {
                SqlDataAdapter sdaPlot = new SqlDataAdapter("rppsp_PLOT_Field_List_Select", Database_Connection.ConnectionString);
                sdaPlot.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sdaPlot.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                sdaPlot.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);

                if (FieldID.HasValue)
                {
                    sdaPlot.SelectCommand.Parameters.AddWithValue("@FieldID", FieldID);
                }
                else
                {
                    sdaPlot.SelectCommand.Parameters.AddWithValue("@FieldID", DBNull.Value);
                }


                sdaPlot.SelectCommand.Parameters.AddWithValue("@StartDate", StartDate);
                sdaPlot.SelectCommand.Parameters.AddWithValue("@EndDate", EndDate);
                sdaPlot.SelectCommand.Parameters.AddWithValue("@OwnSupplier", OwnSupplier);

                sdaPlot.Fill(tblPlot);

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot.List", ex);
            }
            return tblPlot;
        }

        /// <summary>
        /// Copies the row returned by the detail procedure into the inherited properties. The
        /// required columns are cast or converted directly, so a NULL in ID, ProductGroupID,
        /// Enabled, either date or Acreage throws InvalidCastException, which is rethrown wrapped.
        /// Code and Name become empty strings on NULL. If several rows come back, the last one
        /// wins; if none do, nothing changes.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlPlotDetail = new SqlCommand("rppsp_PLOT_Detail_Select", sqlConnection);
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
                        Code = Convert.ToString(rdrPlotDetails["Code"]);
                        Name = Convert.ToString(rdrPlotDetails["Name"]);
                        Enabled = Convert.ToBoolean(rdrPlotDetails["Enabled"]);
                        ProductGroupID = (Guid)rdrPlotDetails["ProductGroupID"];
                        StartDate = Convert.ToDateTime(rdrPlotDetails["StartDate"]);
                        EndDate = Convert.ToDateTime(rdrPlotDetails["EndDate"]);
                        Acreage = Convert.ToDecimal(rdrPlotDetails["Acreage"]);

                        // Supplier, FieldID and Variety may be NULL; when they are, the property
                        // keeps its previous value instead of failing the Guid cast.
                        if (rdrPlotDetails["Supplier"] != null && rdrPlotDetails["Supplier"] != DBNull.Value)
                        {
                            this.Supplier = (Guid)rdrPlotDetails["Supplier"];
                        }

                        if (rdrPlotDetails["FieldID"] != null && rdrPlotDetails["FieldID"] != DBNull.Value)
                        {
                            FieldID = (Guid)rdrPlotDetails["FieldID"];
                        }
                        if (rdrPlotDetails["Variety"] != null && rdrPlotDetails["Variety"] != DBNull.Value)
                        {
                            this.Variety = (Guid)rdrPlotDetails["Variety"];
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot.LoadDetails", ex);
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
        /// Removes the row whose key is this.ID; the object's properties are left unchanged.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand sqlPlotDelete = new SqlCommand("rppsp_PLOT_Delete", sqlConnection);
                sqlPlotDelete.Parameters.AddWithValue("@ID", this.ID);

                sqlConnection.Open();
                sqlPlotDelete.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlPlotDelete.CommandType = System.Data.CommandType.StoredProcedure;
                sqlPlotDelete.ExecuteNonQuery();

            }
            catch (SqlException ex)
            {
                // SQL Server raises error 547 for a constraint conflict; here it means other rows
                // still reference this plot, so the caller gets a readable message with the SQL
                // error kept as InnerException.
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "Plot.Delete", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot.Delete", ex);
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
        /// Inserts when ID is Guid.Empty and updates otherwise. In both cases, the procedure's
        /// single returned value is parsed as a Guid and stored in ID, so after a first Save the
        /// next one takes the update path. LastModifiedBy is sent as the object holds it, so the
        /// caller sets it beforehand.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlPlotSave;
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                {
                    sqlPlotSave = new SqlCommand("rppsp_PLOT_Detail_Insert", sqlConnection);
                }
                else
                {
                    sqlPlotSave = new SqlCommand("rppsp_PLOT_Detail_Update", sqlConnection);
                    sqlPlotSave.Parameters.AddWithValue("@ID", this.ID);
                }
                sqlPlotSave.Parameters.AddWithValue("@Code", this.Code);
                sqlPlotSave.Parameters.AddWithValue("@Name", this.Name);
                sqlPlotSave.Parameters.AddWithValue("@Enabled", this.Enabled);
                sqlPlotSave.Parameters.AddWithValue("@ProductGroupID", this.ProductGroupID);
                sqlPlotSave.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                sqlPlotSave.Parameters.AddWithValue("@StartDate", this.StartDate);
                sqlPlotSave.Parameters.AddWithValue("@EndDate", this.EndDate);
                sqlPlotSave.Parameters.AddWithValue("@Acreage", this.Acreage);
                // The three optional links are left out when they equal Guid.Empty, so the
                // procedure gets no value for them; for example, a plot with no variety sends no
                // @Variety parameter at all.
                if (this.FieldID != Guid.Empty)
                {
                    sqlPlotSave.Parameters.AddWithValue("@FieldID", this.FieldID);
                }
                if (this.Variety != Guid.Empty)
                {
                    sqlPlotSave.Parameters.AddWithValue("@Variety", this.Variety);
                }
                if (this.Supplier != Guid.Empty)
                {
                    sqlPlotSave.Parameters.AddWithValue("@Supplier", this.Supplier);
                }
                sqlConnection.Open();
                sqlPlotSave.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlPlotSave.CommandType = System.Data.CommandType.StoredProcedure;

                // Going through ToString and new Guid accepts either a uniqueidentifier or its
                // text form. A null result throws NullReferenceException and a non-Guid string
                // throws FormatException; both are rethrown wrapped, and ID keeps its old value.
                this.ID = new Guid(sqlPlotSave.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's duplicate-key errors for unique constraints and
                // unique indexes, and both are reported as an existing plot, product group and
                // date range combination.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This Plot / Product Group / Date Range combination already exists, please check the inactive plot list.", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{Plot.Save}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Plot.Save", ex);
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
