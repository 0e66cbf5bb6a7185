/*
 * Maps a product record to SQL Server stored procedures. Constructors fill the inherited fields
 * through LoadDetails, and the static List overloads return DataTables of products, standard
 * costs, customer-use products and tags. Save and Delete write changes back. LoadDetails picks its
 * lookup key from ID, then ProductCode, then ExternalCode, so a constructor must set the key it
 * wants before calling it. Save(User) inserts or updates depending on whether ID is Guid.Empty and
 * then stores the ID the procedure returns, which later Save() and Delete() calls use. Each
 * database method uses its own connection, and failures are rethrown as a plain Exception, mostly
 * with the method name appended to the message.
 */
using PritaRia;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra {
    /// <summary>
    /// Adds database access to the portable product type; the data fields read and written here are
    /// inherited from it.
    /// </summary>
    public class Product: DalviTra_Portable.Product {
        /// <summary>
        /// Builds a product without touching the database; set the fields and call Save(User) to
        /// insert it.
        /// </summary>
        public Product() {
        }

        /// <summary>
        /// Loads by primary key: LoadDetails sees a non-empty ID and searches by it alone. If no
        /// row matches, the fields keep their current values and no error is raised.
        /// </summary>
        public Product( Guid ProductID ) {
            ID = ProductID;
            LoadDetails( );
        }

        /// <summary>
        /// Loads by product code, or by external code when External is given. ProductCode is
        /// cleared in the external case because LoadDetails tries ProductCode before ExternalCode.
        /// Both paths work only while ID is still Guid.Empty, because a non-empty ID is tried
        /// first.
        /// </summary>
        public Product(string Code_, string External = null) {
            if (External != null) {
                ExternalCode = External;
                ProductCode = null;
            }
            else
            {
                ProductCode = Code_;
            }

            LoadDetails();
        }

        /// <summary>
        /// Main filtered product list; unset filters are passed as DBNull rather than as a value.
        /// </summary>
        public static DataTable List( bool? Enabled, Guid ProductGroup, bool? RAWProducts = null, bool? FinishedProducts = null, bool ProduceOnly = true, Guid? Customer = null, bool? IncludeMixedProduct = true, Guid? AlwaysInclude = null ) {
            DataTable _t = new DataTable( "FillProducts" );
            SqlDataAdapter _da = null;

            try {
                _da = new SqlDataAdapter( "rppsp_PRODUCT_List_Select", Database_Connection.ConnectionString );

                if( !Enabled.HasValue ) {
                    _da.SelectCommand.Parameters.AddWithValue( "@Enabled", DBNull.Value );
                } else {
                    _da.SelectCommand.Parameters.AddWithValue( "@Enabled", Enabled.Value );
                }

                // The customer encryption key is sent on every call, whatever the other filters
                // are.
                _da.SelectCommand.Parameters.AddWithValue("@CustomerEncryptionKey", Encryption.Key_Customers);

                // When both type flags are false and ProduceOnly is false, the type filters go as
                // DBNull and @ProduceOnly and @IncludeMixed are left off the call. Example:
                // List(true, g, false, false, false) sends @RAWProducts = DBNull and no
                // @ProduceOnly. List(true, g, false, null) sends @RAWProducts = false,
                // @FinishedProducts = DBNull, @ProduceOnly = true and @IncludeMixed = true.
                if( ( RAWProducts == false ) && ( FinishedProducts == false ) && !ProduceOnly ) {
                    _da.SelectCommand.Parameters.AddWithValue( "@RAWProducts", DBNull.Value );
                    _da.SelectCommand.Parameters.AddWithValue( "@FinishedProducts", DBNull.Value );
                } else {
                    if( !RAWProducts.HasValue ) {
                        _da.SelectCommand.Parameters.AddWithValue( "@RAWProducts", DBNull.Value );
                    } else {
                        _da.SelectCommand.Parameters.AddWithValue( "@RAWProducts", RAWProducts );
                    }

                    if( !FinishedProducts.HasValue ) {
                        _da.SelectCommand.Parameters.AddWithValue( "@FinishedProducts", DBNull.Value );
                    } else {
                        _da.SelectCommand.Parameters.AddWithValue( "@FinishedProducts", FinishedProducts );
                    }

                    _da.SelectCommand.Parameters.AddWithValue( "@ProduceOnly", ProduceOnly );
                    _da.SelectCommand.Parameters.AddWithValue("@IncludeMixed", IncludeMixedProduct);
                }

                // Guid.Empty means no group was chosen and is sent as DBNull.
                if( ProductGroup == Guid.Empty ) {
                    _da.SelectCommand.Parameters.AddWithValue( "@ProductGroup", DBNull.Value );
                } else {
                    _da.SelectCommand.Parameters.AddWithValue( "@ProductGroup", ProductGroup );
                }

                // A missing customer and Guid.Empty are treated alike and both send DBNull.
                if( !Customer.HasValue || Customer == Guid.Empty ) {
                    _da.SelectCommand.Parameters.AddWithValue("@Customer", DBNull.Value);
                } else {
                    _da.SelectCommand.Parameters.AddWithValue("Customer", Customer);
                }

                // AlwaysInclude is added only when supplied; otherwise the procedure runs without
                // that parameter.
                if (AlwaysInclude.HasValue) {
                    _da.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude);
                }

                // Timeout and command type must be set before Fill, which opens and closes the
                // connection itself.
                _da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                _da.SelectCommand.CommandType = CommandType.StoredProcedure;
                _da.Fill( _t );
            } catch( Exception ex ) {
                // Only the message text is kept, with the method name on the next line; the caught
                // exception is not attached as the inner exception.
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Product.List" ) );
            }

            return _t;
        }

        /// <summary>
        /// Standard-cost list, optionally limited to one product group; null and Guid.Empty both
        /// send DBNull.
        /// </summary>
        public static DataTable List( Guid? ProductGroup = null ) {
            DataTable _t = new DataTable( "FillProducts" );
            SqlDataAdapter _da = null;

            try {
                _da = new SqlDataAdapter( "rppsp_PRODUCT_STANDARD_COSTS_List_Select", Database_Connection.ConnectionString );

                if( ProductGroup == null || ProductGroup == Guid.Empty ) {
                    _da.SelectCommand.Parameters.AddWithValue( "@ProductGroup", DBNull.Value );
                } else {
                    _da.SelectCommand.Parameters.AddWithValue( "@ProductGroup", ProductGroup );
                }

                _da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                _da.SelectCommand.CommandType = CommandType.StoredProcedure;
                _da.Fill( _t );
            } catch( Exception ex ) {
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Product.List" ) );
            }

            return _t;
        }

        /// <summary>
        /// Products for customer use, with no filters. A bare List() call binds here rather than to
        /// List(Guid?), because C# prefers the overload that needs no default arguments.
        /// </summary>
        public static DataTable List() {
            DataTable _t = new DataTable( "FillProducts" );

            try {
                SqlDataAdapter _da = new SqlDataAdapter( "rppsp_PRODUCT_FOR_CUSTOMER_USE_List_Select", Database_Connection.ConnectionString );
                _da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                _da.SelectCommand.CommandType = CommandType.StoredProcedure;

                _da.Fill( _t );
            } catch( Exception ex ) {
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Product.List" ) );
            }

            return _t;
        }

        /// <summary>
        /// Returns the product tags as a table named FillTag.
        /// </summary>
        public static DataTable List_Tags()
        {
            DataTable _t = new DataTable("FillTag");

            try
            {
                SqlDataAdapter _da = new SqlDataAdapter("rppsp_PRODUCT_TAG_List_Select", Database_Connection.ConnectionString);
                _da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                _da.SelectCommand.CommandType = CommandType.StoredProcedure;

                _da.Fill(_t);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Product.List"));
            }

            return _t;
        }

        /// <summary>
        /// Deletes the row whose key is the current ID; the object's fields are left as they are.
        /// </summary>
        public void Delete() {
            SqlConnection connection = new SqlConnection( Database_Connection.ConnectionString );

            try {
                SqlCommand c = new SqlCommand( "rppsp_PRODUCT_Delete", connection );
                c.Parameters.AddWithValue( "@ID", ID );

                connection.Open();

                c.CommandTimeout = Database_Connection.GlobalTimeout;
                c.CommandType = CommandType.StoredProcedure;
                c.ExecuteNonQuery();
            } catch( SqlException ex ) {
                // SQL Server error 547 is a constraint conflict, raised when other rows still
                // reference this product, and is turned into a readable message.
                if( ex.Number == 547 ) {
                    throw new Exception( "Unable to delete this record because it is has been used and linked to another record in the database", ex );
                }

                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Product.Delete" ), ex );
            } catch( Exception ex ) {
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Product.Delete" ), ex );
            } finally {
                // Runs on success and on every error path, so the connection opened above is
                // closed either way.
                if( connection.State == ConnectionState.Open ) {
                    connection.Close();
                }
            }
        }

        /// <summary>
        /// Inserts when ID is Guid.Empty, otherwise updates the row with that ID. CurrentUser must
        /// not be null, because its ID is recorded as the last modifier.
        /// </summary>
        public void Save( User CurrentUser ) {
            SqlCommand command = null;
            SqlConnection connection = new SqlConnection( Database_Connection.ConnectionString );

            try {
                if( ID == Guid.Empty ) {
                    command = new SqlCommand( "rppsp_PRODUCT_Detail_Insert", connection );
                } else {
                    command = new SqlCommand( "rppsp_PRODUCT_Detail_Update", connection );
                    command.Parameters.AddWithValue( "@ID", ID );
                }

                command.Parameters.AddWithValue( "@ProductCode", ProductCode );
                command.Parameters.AddWithValue( "@Name", Name );
                command.Parameters.AddWithValue( "@Enabled", Enabled );
                command.Parameters.AddWithValue( "@Group", ProductGroup );
                command.Parameters.AddWithValue( "@Unit", Unit );
                command.Parameters.AddWithValue( "@UnitOfMeasure", UnitOfMeasure );
                command.Parameters.AddWithValue( "@RawMaterial", RawMaterial );
                command.Parameters.AddWithValue( "@Finished", Finished );
                command.Parameters.AddWithValue( "@Produce", Produce );
                command.Parameters.AddWithValue( "@LastModifiedBy", CurrentUser.ID );
                command.Parameters.AddWithValue( "@AccountingCode", AccountingCode );
                command.Parameters.AddWithValue( "@DefaultTraysPerPallet", DefaultTraysPerPallet );
                command.Parameters.AddWithValue( "@UnitsInTray", UnitsInTray );
                command.Parameters.AddWithValue( "@QARetestDays", QARetestDays );
                command.Parameters.AddWithValue( "@OldStockDays", OldStockDays );
                command.Parameters.AddWithValue( "@BOMPercentage", BOMPercentage );
                command.Parameters.AddWithValue( "@DefaultTrayWeight", DefaultTrayWeight );
                command.Parameters.AddWithValue( "@NominalCode", NominalCode );
                command.Parameters.AddWithValue( "@BelbevikCode", BelbevikCode );
                command.Parameters.AddWithValue( "@Costing_Overhead_Rate_Tray", Costing_Overhead_Rate_Tray );
                command.Parameters.AddWithValue( "@Costing_Transport_Rate_Tray", Costing_Transport_Rate_Tray );
                command.Parameters.AddWithValue( "@Grading_Last_Yield", Grading_Last_Yield );
                command.Parameters.AddWithValue( "@ExternalCode", ExternalCode );
                command.Parameters.AddWithValue( "@WarnBeforeUsingOnTS", WarnBeforeUsingOnTS );
                command.Parameters.AddWithValue("@Tag", Tag);
                command.Parameters.AddWithValue("@ShortName", ShortName);
                command.Parameters.AddWithValue("@ExportStock", ExportStock);

                // Optional references holding Guid.Empty are stored as NULL.
                if( PreferredCustomer == Guid.Empty ) {
                    command.Parameters.AddWithValue( "@PreferredCustomer", DBNull.Value );
                } else {
                    command.Parameters.AddWithValue( "@PreferredCustomer", PreferredCustomer );
                }
           
                if( PalletType == Guid.Empty ) {
                    command.Parameters.AddWithValue( "@PalletType", DBNull.Value );
                } else {
                    command.Parameters.AddWithValue( "@PalletType", PalletType );
                }

                if( TrayType == Guid.Empty ) {
                    command.Parameters.AddWithValue( "@TrayType", DBNull.Value );
                } else {
                    command.Parameters.AddWithValue( "@TrayType", TrayType );
                }
          
                if( VatCode == Guid.Empty ) {
                    command.Parameters.AddWithValue( "@VatCode", DBNull.Value );
                } else {
                    command.Parameters.AddWithValue( "@VatCode", VatCode );
                }
          
                if( Specification == Guid.Empty ) {
                    command.Parameters.AddWithValue( "@Specification", DBNull.Value );
                } else {
                    command.Parameters.AddWithValue( "@Specification", Specification );
                }

                // DefaultColdStore is handled differently: when it is empty the parameter is left
                // off instead of being sent as DBNull.
                if( DefaultColdStore != Guid.Empty ) {
                    command.Parameters.AddWithValue( "@DefaultColdStore", DefaultColdStore );
                }

                command.Parameters.AddWithValue( "@BinProduct", BinProduct );
                command.Parameters.AddWithValue( "@BulkProduct", BulkProduct );


                connection.Open();

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                // The first value the procedure returns is parsed as the row ID, which gives a new
                // product its key. A null result or non-GUID text throws and surfaces through the
                // general catch as a Product.Save error.
                ID = new Guid( command.ExecuteScalar( ).ToString( ) );
                // This is set only after the write succeeds, so a failed save leaves
                // LastModifiedBy unchanged.
                LastModifiedBy = CurrentUser.ID;
            } catch( SqlException ex ) {
                // 2627 and 2601 are SQL Server's duplicate-key errors for unique constraints and
                // unique indexes; 547 is a constraint conflict.
                if( ( ex.Number == 2627 ) || ( ex.Number == 2601 ) ) {
                    throw new Exception( "This product already exists.", ex );
                } else if( ex.Number == 547 ) {
                    throw new Exception( "There has been a foreign key error.", ex );
                }

                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "{Product.Save}" ), ex );
            } catch( Exception ex ) {
                throw new Exception( string.Format( "{0}{1}{2}", ex.Message, Environment.NewLine, "Product.Save" ), ex );
            } finally {
                if( connection.State == ConnectionState.Open ) {
                    connection.Close( );
                }
            }
        }

        /// <summary>
        /// Writes only the overhead and transport standard costs for the current ID. It records the
        /// LastModifiedBy already on the object rather than a passed user. LoadDetails does not set
        /// that field, so assign it or call Save(User) first.
        /// </summary>
        public void Save() {
            SqlCommand command = null;
            SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString);

            try {
                command = new SqlCommand("rppsp_PRODUCT_STANDARD_COSTS_DETAIL_Update", connection);
                command.Parameters.AddWithValue("@ID", ID);
                command.Parameters.AddWithValue( "@Overhead", Costing_Overhead_Rate_Tray );
                command.Parameters.AddWithValue( "@Transport", Costing_Transport_Rate_Tray );
                command.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);

                connection.Open();

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                // ID is replaced with the GUID the procedure returns.
                ID = new Guid(command.ExecuteScalar().ToString());
            } catch (SqlException ex) {
                if ((ex.Number == 2627) || (ex.Number == 2601)) {
                    throw new Exception("This product already exists.", ex);
                } else if (ex.Number == 547) {
                    throw new Exception("There has been a foreign key error.", ex);
                }

                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Product.Save}"), ex);
            } catch (Exception ex) {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Product.Save"), ex);
            } finally {
                if (connection.State == ConnectionState.Open) {
                    connection.Close();
                }
            }
        }

        /// <summary>
        /// Fills the inherited fields from a product row. Exactly one lookup parameter is sent: ID
        /// when it is not empty, else ProductCode when it is not null, else ExternalCode.
        /// </summary>
        protected void LoadDetails() {
            SqlCommand command = null;
            SqlConnection connection = new SqlConnection( Database_Connection.ConnectionString );
            SqlDataReader reader = null;

            try {
                command = new SqlCommand( "rppsp_PRODUCT_Detail_Select", connection );

                if( ID != Guid.Empty) {
                    command.Parameters.AddWithValue("@ProductID", ID);
                } else if (ProductCode != null || ProductCode == string.Empty)
                {
                    command.Parameters.AddWithValue("@Code", ProductCode);
                }
                else
                {
                    command.Parameters.AddWithValue("@ExternalCode", ExternalCode);
                }

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                
                connection.Open();

                reader = command.ExecuteReader( );

                // With no matching row the fields are left as they were and no exception is
                // raised; if several rows come back, the last one's values remain.
                if( reader.HasRows ) {
                    while( reader.Read( ) ) {
                        // ID is overwritten from the row, so a later Save(User) updates this
                        // product instead of inserting a new one.
                        ID = new Guid( reader[ "ID" ].ToString( ) );
                        ProductCode = Convert.ToString( reader[ "ProductCode" ] );
                        Name = Convert.ToString( reader[ "Name" ] );
                        Enabled = Convert.ToBoolean( reader[ "Enabled" ] );
                        // Group and UnitOfMeasure are cast directly, so a NULL in either column
                        // makes the load fail.
                        ProductGroup = (Guid)reader[ "Group" ];
                        // The Units column feeds the Unit field.
                        Unit = Convert.ToDecimal( reader[ "Units" ] );
                        UnitOfMeasure = (Guid)reader[ "UnitOfMeasure" ];
                        RawMaterial = Convert.ToBoolean( reader[ "RawMaterial" ] );
                        Finished = Convert.ToBoolean( reader[ "Finished" ] );
                        Produce = Convert.ToBoolean( reader[ "Produce" ] );
                        DefaultTraysPerPallet = Convert.ToInt32( reader[ "DefaultTraysPerpallet" ] );
                        AccountingCode = Convert.ToString( reader[ "AccountingCode" ] );
                        UnitsInTray = Convert.ToInt32( reader[ "UnitsInTray" ] );
                        QARetestDays = Convert.ToInt32( reader[ "QARetestDays" ] );
                        OldStockDays = Convert.ToInt32( reader[ "OldStockDays" ] );
                        BOMPercentage = Convert.ToBoolean( reader[ "BOMPercentage" ] );
                        DefaultTrayWeight = Convert.ToDecimal( reader[ "DefaultTrayWeight" ] );
                        NominalCode = Convert.ToString( reader[ "NominalCode" ] );
                        BelbevikCode = Convert.ToString( reader["BelbevikCode"]);
                        Costing_Overhead_Rate_Tray = Convert.ToDecimal( reader[ "Costing_Overhead_Rate_Tray" ]);
                        Costing_Transport_Rate_Tray = Convert.ToDecimal( reader[ "Costing_Transport_Rate_Tray" ]);
                        Grading_Last_Yield = Convert.ToDecimal( reader[ "Grading_Last_Yield" ]);
                        // Convert rather than cast, so a NULL ExternalCode is read as an empty
                        // string.
                        ExternalCode = Convert.ToString( reader[ "ExternalCode" ] );
                        WarnBeforeUsingOnTS = Convert.ToBoolean( reader[ "WarnBeforeUsingOnTS" ] );
                        ShortName = Convert.ToString(reader["ShortName"]);
                        ExportStock = Convert.ToBoolean(reader["ExportStock"]);

                        // Nullable references are assigned only when the column has a value; on
                        // NULL the field keeps whatever it held before.
                        if (reader["PreferredCustomer"] != DBNull.Value)
                        {
                            PreferredCustomer = (Guid)reader["PreferredCustomer"];
                        }

                        if( reader[ "PalletType" ] != DBNull.Value ) {
                            PalletType = (Guid)reader[ "PalletType" ];
                        }

                        if( reader[ "TrayType" ] != DBNull.Value ) {
                            TrayType = (Guid)reader[ "TrayType" ];
                        }
                       
                        // Read from the DefaultVatCode column but written back through @VatCode in
                        // Save(User).
                        if( reader[ "DefaultVatCode" ] != DBNull.Value ) {
                            VatCode = (Guid)reader[ "DefaultVatCode" ];
                        }
                       
                        if( reader[ "Specification" ] != DBNull.Value ) {
                            Specification = (Guid)reader[ "Specification" ];
                        }

                        if( reader[ "DefaultColdStore" ] != DBNull.Value ) {
                            DefaultColdStore = (Guid)reader[ "DefaultColdStore" ];
                        }

                        BinProduct = Convert.ToBoolean( reader[ "BinProduct" ] );
                        BulkProduct = Convert.ToBoolean( reader[ "BulkProduct" ] );

                        // A non-NULL Tag column must hold text, since it is cast straight to
                        // string.
                        if (reader["Tag"] != DBNull.Value) {
                            Tag = (string)reader["Tag"];
                        }
                    }
                }
            } catch( Exception oEx ) {
                // Only the message survives; the caught exception is not passed on as the inner
                // exception.
                throw new Exception( string.Format( "{0}{1}{2}", oEx.Message, Environment.NewLine, "Product.LoadDetails" ) );
            } finally {
                if( connection.State == ConnectionState.Open ) {
                    connection.Close( );
                }
            }
        }
    }
}
