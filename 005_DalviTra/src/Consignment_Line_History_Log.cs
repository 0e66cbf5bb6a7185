/*
 * Records one change to a consignment line by inserting a history row that pairs each existing
 * reference with its new value: preferred customer, field, plot, plot reference, country and
 * region. Save sends every Guid.Empty value as SQL NULL, so an unset reference appears as NULL in
 * the log, and it takes the new row's ID from the procedure's scalar result. Unlike the other
 * consignment classes, it uses the connection from Database_Connection.SQLConnection instead of
 * creating one from the connection string.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// Adds the insert call to the inherited history log record; its properties come from the base
    /// class.
    /// </summary>
    public class Consignment_Line_History_Log : PritaRia.Consignment_Line_History_Log
    {
        #region Constructors

        public Consignment_Line_History_Log() : base()
        {
        }

        #endregion Constructors

        #region Public Methods

        /// <summary>
        /// Inserts the log row and sets ID from the returned value. There is no update path, so
        /// each call runs the insert procedure.
        /// </summary>
        public void Save()
        {
            SqlCommand cmd;
            SqlConnection Conn = null;
            try
            {
                // The connection comes from Database_Connection.SQLConnection rather than being
                // created here, so it may already be open when this method starts.
                Conn = Database_Connection.SQLConnection;
                cmd = new SqlCommand("rppsp_CONSIGNMENT_LINE_HISTORY_LOG_Insert", Conn);
                // Each existing/new pair below follows the same rule: Guid.Empty becomes NULL. For
                // example, moving a line from no plot to a chosen plot sends @ExistingPlot as NULL
                // and @NewPlot with the chosen value.
                if (this.ExistingPreferedCustomer == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ExistingPreferedCustomer", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ExistingPreferedCustomer", this.ExistingPreferedCustomer);
                }

                if (this.NewPreferedCustomer == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@NewPreferedCustomer", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@NewPreferedCustomer", this.NewPreferedCustomer);
                }

                if (this.ExistingField == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ExistingField", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ExistingField", this.ExistingField);
                }

                if (this.NewField == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@NewField", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@NewField", this.NewField);
                }

                if (this.ExistingPlot == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ExistingPlot", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ExistingPlot", this.ExistingPlot);
                }

                if (this.NewPlot == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@NewPlot", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@NewPlot", this.NewPlot);
                }

                if (this.ExistingPlotRef == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ExistingPlotRef", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ExistingPlotRef", this.ExistingPlotRef);
                }

                if (this.NewPlotRef == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@NewPlotRef", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@NewPlotRef", this.NewPlotRef);
                }

                if (this.ExistingCountry == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ExistingCountry", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ExistingCountry", this.ExistingCountry);
                }

                if (this.NewCountry == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@NewCountry", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@NewCountry", this.NewCountry);
                }

                if (this.ExistingRegion == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@ExistingRegion", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ExistingRegion", this.ExistingRegion);
                }

                if (this.NewRegion == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@NewRegion", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@NewRegion", this.NewRegion);
                }

                // The line reference and the modifying user are sent unconditionally, with no
                // Guid.Empty check.
                cmd.Parameters.AddWithValue("@ConsignmentDetailLine", this.Consignment_Detail_Line);
                cmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // Only a Closed connection is opened; a connection in any other state is used as
                // it is.
                if (Conn.State == ConnectionState.Closed)
                {
                    Conn.Open();
                }

                this.ID = (Guid)cmd.ExecuteScalar();
            }
            catch (SqlException sex)
            {
                // Only duplicate-key errors get a user-facing message. Other SQL errors, including
                // constraint conflicts, keep the server text followed by a " | " separator and the
                // qualified method name.
                if (sex.Number == 2627 || sex.Number == 2601)
                {
                    throw new Exception("This consignment history record already exists", sex);
                }
                else
                {
                    throw new Exception(sex.Message + " | " + "DalviTra.Consignment_Line_History_Log.Save", sex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Consignment_Line_History_Log.Save", ex);
            }
            finally
            {
                // Closes the connection whenever it is Open at the end, including one that was
                // already open before Save was called.
                if (Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }

        #endregion Public Methods
    }
}
