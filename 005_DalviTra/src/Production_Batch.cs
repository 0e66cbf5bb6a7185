/*
 * Reads, creates, lists and deletes production batch records through stored procedures. A batch is
 * loaded for a production order or for a production line, and the parameterless constructor is for
 * new batches. Save only inserts and takes the number and ID the procedure assigns; Delete removes
 * the row for the current ID. Errors are wrapped in a plain Exception that keeps the original as
 * the inner exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra {
    /// <summary>
    /// Plain public fields; Guid.Empty, zero and DateTime.MinValue mark a batch that has not been
    /// saved or loaded.
    /// </summary>
    public class Production_Batch {
        public Guid ID = Guid.Empty;
        public int Number = 0;
        public Guid AddedBy = Guid.Empty;
        public DateTime AddedDate = DateTime.MinValue;
        public Guid ProductionLine = Guid.Empty;

        public Production_Batch( ) {

        }

        /// <summary>
        /// Loads the batch linked to the given production order.
        /// </summary>
        public Production_Batch( Production_Order ProductionOrder ) {
            LoadDetails( ProductionOrder );
        }

        /// <summary>
        /// Loads the batch for the given production line; the null first argument keeps the order
        /// parameter off the call.
        /// </summary>
        public Production_Batch( Production_Line ProductionLine ) {
            LoadDetails( null, ProductionLine );
        }

        /// <summary>
        /// Each argument adds its parameter only when it is non-null with a non-empty ID; if
        /// neither does, the procedure is called with no parameters. If several rows come back, the
        /// last one's values remain, and with none the fields stay unchanged.
        /// </summary>
        private void LoadDetails( Production_Order ProductionOrder = null, Production_Line ProductionLine = null ) {
            SqlCommand command;
            SqlConnection connection = new SqlConnection( Database_Connection.ConnectionString );

            try {
                command = new SqlCommand( "rppsp_PRODUCTION_BATCH_Select", connection );

                if( ProductionOrder != null && ProductionOrder.ID != Guid.Empty ) {
                    command.Parameters.AddWithValue( "@ProductionOrder", ProductionOrder.ID );
                }

                if( ProductionLine != null && ProductionLine.ID != Guid.Empty ) {
                    command.Parameters.AddWithValue( "@ProductionLine", ProductionLine.ID );
                }

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;

                connection.Open( );

                SqlDataReader reader = command.ExecuteReader( );

                if( reader.HasRows ) {
                    while( reader.Read( ) ) {
                        ID = (Guid)reader[ "ID" ];
                        Number = Convert.ToInt32( reader[ "Number" ].ToString( ) );
                        AddedBy = (Guid)reader[ "AddedBy" ];
                        AddedDate = Convert.ToDateTime( reader[ "AddedDate" ] );
                        this.ProductionLine = (Guid)reader[ "ProductionLine" ];
                    }
                }
            } catch( Exception ex ) {
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Batch.LoadDetails}" ), ex );
            } finally {
                if( connection.State == ConnectionState.Open ) {
                    connection.Close( );
                }
            }
        }

        /// <summary>
        /// Inserts only: a batch with a non-empty ID returns at once without any database call, so
        /// existing batches are never updated here.
        /// </summary>
        public void Save( User CurrentUser ) {
            SqlCommand command = null;
            SqlConnection connection = new SqlConnection( Database_Connection.ConnectionString );
            SqlDataReader reader = null;

            try {
                if( ID == Guid.Empty ) {
                    command = new SqlCommand( "rppsp_PRODUCTION_BATCH_Detail_Insert", connection );
                } else {
                    return;
                }

                command.Parameters.AddWithValue( "@AddedBy", CurrentUser.ID );
                command.Parameters.AddWithValue( "@ProductionLine", ProductionLine );

                connection.Open( );

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                // The insert procedure returns the new batch's Number and ID as a row; AddedDate
                // is taken from the local clock, not from the database.
                reader = command.ExecuteReader( );

                while( reader.Read( ) ) {
                    Number = Convert.ToInt32( reader[ "Number" ] );
                    ID = new Guid( reader[ "ID" ].ToString( ) );
                    AddedDate = DateTime.Now;
                }
            } catch( SqlException ex ) {
                if( ( ex.Number == 2627 ) || ( ex.Number == 2601 ) ) {
                    throw new Exception( "This production batch already exists.", ex );
                }

                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Batch.Save}" ), ex );
            } catch( Exception ex ) {
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "{Production_Batch.Save}" ), ex );
            } finally {
                if( connection.State == ConnectionState.Open ) {
                    connection.Close( );
                }
            }
        }

        /// <summary>
        /// Both bounds are optional; null or DateTime.MinValue leaves that parameter off the call.
        /// </summary>
        public static DataTable List(DateTime? DateFrom = null, DateTime? DateTo = null) {
            DataTable _oT = new DataTable( "FillProductionBatches" );
            SqlDataAdapter _oA = null;

            try {
                _oA = new SqlDataAdapter( "rppsp_PRODUCTION_BATCH_List_Select", Database_Connection.ConnectionString );
                _oA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                _oA.SelectCommand.CommandType = CommandType.StoredProcedure;

                if (DateFrom != null && DateFrom > DateTime.MinValue)
                {
                    _oA.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value.Date);
                }

                if (DateTo != null && DateTo > DateTime.MinValue)
                {
                    // DateTo is widened to the last second of its day, so a DateTo of any
                    // afternoon becomes 23:59:59 on that day and the whole day is included;
                    // DateFrom is cut back to midnight.
                    _oA.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Value.Date.AddDays(1).AddSeconds(-1));
                }

                _oA.Fill( _oT );
            } catch( Exception ex ) {
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Production_Batch.List" ), ex );
            }

            return _oT;
        }

        /// <summary>
        /// Deletes the row for the current ID; error 547 means other records still reference the
        /// batch.
        /// </summary>
        public void Delete() {
            SqlConnection connection = new SqlConnection( Database_Connection.ConnectionString );

            try {
                SqlCommand c = new SqlCommand( "rppsp_PRODUCTION_BATCH_Delete", connection );
                c.Parameters.AddWithValue( "@ID", ID );

                connection.Open();

                c.CommandTimeout = Database_Connection.GlobalTimeout;
                c.CommandType = CommandType.StoredProcedure;
                c.ExecuteNonQuery();
            } catch( SqlException ex ) {
                if( ex.Number == 547 ) {
                    throw new Exception( "Unable to delete this record because it is has been used and linked to another record in the database", ex );
                }

                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Production_Batch.Delete" ), ex );
            } catch( Exception ex ) {
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Production_Batch.Delete" ), ex );
            } finally {
                if( connection.State == ConnectionState.Open ) {
                    connection.Close();
                }
            }
        }
    }
}
