/*
 * Creates and maintains pre-despatch headers, each tied to a customer, a sales order and a
 * despatch, and can build one with its lines from an existing despatch. LoadDetails, Save, Delete
 * and List each run one stored procedure on a connection of their own. Create saves the header
 * first and then, for every despatch detail row, loads that line and saves a matching pre-despatch
 * line pointing at the header's new ID. If any step fails, it deletes the header.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class PreDespatch_Header : DalviTra_Portable.PreDespatch_Header
    {

        public PreDespatch_Header() : base()
        {

        }

        public PreDespatch_Header(Guid _ID) : base()
        {
            // ID goes in before LoadDetails, which sends it as @ID.
            this.ID = _ID;
            LoadDetails();
        }

        //Loads the object properties from the db using the ID supplied.
        private void LoadDetails()
        {
            // Every column is required: a NULL in any Guid column throws InvalidCastException, and
            // Convert.ToInt32 and Convert.ToDateTime also fail on NULL. The rethrown exception
            // keeps the original message text but not the original exception.
            SqlConnection sdc = new SqlConnection( Database_Connection.ConnectionString );
            SqlDataReader sdr = null;
            try 
            {
                 SqlCommand sqlDetail = new SqlCommand( "rppsp_PreDespatch_Header_Select", sdc );
                 sqlDetail.Parameters.AddWithValue( "@ID", this.ID );
                 sqlDetail.CommandTimeout = Database_Connection.GlobalTimeout;
                 sqlDetail.CommandType = CommandType.StoredProcedure;
                 sdc.Open();
                 sdr = sqlDetail.ExecuteReader();
                 if( sdr.HasRows == true ) 
                    {
                        // With several rows, the last one wins; with none, only the given ID is
                        // set.
                        while (sdr.Read()) 
                        {
                              ID = (Guid)sdr["ID"];
                              Number = Convert.ToInt32(sdr["Number"]);
                              LastModified = Convert.ToDateTime(sdr["LastModified"]);
                              LastModifiedBy = (Guid)sdr["LastModifiedBy"];
                              Customer = (Guid)sdr["Customer"];
                              SalesOrder = (Guid)sdr["SalesOrder"];
                              Despatch = (Guid)sdr["Despatch"];
                              
                          }
                    }
                 
            }
            catch (Exception ex) 
            {
                 throw new Exception ( ex.Message + Environment.NewLine + "PreDespatch_Header.LoadDetails");
            }
            finally 
            {
                 if (sdc.State == ConnectionState.Open) 
                   {
                        sdc.Close();
                   }
            }
        }

        //The Save Routine
        public void Save(User CurrentUser)
        {
            SqlCommand sqlPDHSave = null;
            SqlConnection sdc = new SqlConnection( Database_Connection.ConnectionString );
            try 
            {
                // Inserts when ID is Guid.Empty and updates otherwise. LastModifiedBy is sent from
                // the property, so it must be set before the call, as Create does.
                if( ID == Guid.Empty ) 
                { 
                    sqlPDHSave = new SqlCommand( "rppsp_PreDespatch_Header_Insert", sdc );
                } else 
                    {
                        sqlPDHSave = new SqlCommand( "rppsp_PreDespatch_Header_Update", sdc );
                        sqlPDHSave.Parameters.AddWithValue( "@ID", this.ID );
                    }
                  sqlPDHSave.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                  sqlPDHSave.Parameters.AddWithValue("@Customer", this.Customer);
                  sqlPDHSave.Parameters.AddWithValue("@SalesOrder", this.SalesOrder);
                  sqlPDHSave.Parameters.AddWithValue("@Despatch", this.Despatch);

                  sdc.Open();
                  sqlPDHSave.CommandTimeout = Database_Connection.GlobalTimeout;
                  sqlPDHSave.CommandType = CommandType.StoredProcedure;

                  // The scalar is cast straight to Guid, so the procedure must return a
                  // uniqueidentifier. A null or other type throws and ID stays as it was, which
                  // Create relies on when deciding whether to delete.
                  this.ID = (Guid) sqlPDHSave.ExecuteScalar();
                  
            }
            catch ( SqlException ex ) 
            {
                 // 2627 and 2601 are SQL Server's duplicate-key errors; any other SQL error keeps
                 // its own message with the method name appended.
                 if (ex.Number == 2627 || ex.Number == 2601) 
                   {
                        throw new Exception( "This PreDespatch Header already exists.", ex );
                   } else
                     {
                         throw new Exception( ex.Message + Environment.NewLine + "{PreDespatch.Save}", ex );
                     }
            }
            catch ( Exception ex ) 
            {
                 throw new Exception ( ex.Message + Environment.NewLine + "{PreDespatch.Save}", ex);
            }
            finally 
            {
                 if (sdc.State == ConnectionState.Open) 
                   {
                      sdc.Close();
                   }
            }
        }

        //Static List method
        public static DataTable List(Guid? SalesOrder = null, Guid? Despatch = null)
        {
            // Each filter is added only when it has a non-empty value. For example, List(orderId)
            // sends @SalesOrder alone, and List() sends no parameters, leaving the procedure to
            // decide what an unfiltered call returns.
            SqlDataAdapter sdaPDH = null;
            DataTable tblPDH = new DataTable("tblPreDespatch");

            try
            {
                sdaPDH = new SqlDataAdapter("rppsp_PreDespatch_Header_List", Database_Connection.ConnectionString);
                if (SalesOrder.HasValue && SalesOrder.Value != Guid.Empty)
                {
                    sdaPDH.SelectCommand.Parameters.AddWithValue("@SalesOrder", SalesOrder.Value);
                }
                if (Despatch.HasValue && Despatch.Value != Guid.Empty)
                {
                    sdaPDH.SelectCommand.Parameters.AddWithValue("@Despatch", Despatch.Value);
                }

                sdaPDH.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sdaPDH.SelectCommand.CommandType = CommandType.StoredProcedure;

                sdaPDH.Fill(tblPDH);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{PreDespatch.List}");
            }
            return tblPDH;
        }

        //Delete routine

        public void Delete()
        {
            // Removes the row keyed by this.ID. No SQL error number gets special wording here, so
            // every failure carries the raw message with the method name appended.
            SqlConnection sdc = new SqlConnection(Database_Connection.ConnectionString);
            try 
            {
                 SqlCommand sqlPDHDelete = new SqlCommand( "rppsp_PreDespatch_Header_Delete", sdc);
                 sqlPDHDelete.CommandTimeout = Database_Connection.GlobalTimeout;
                 sqlPDHDelete.CommandType = CommandType.StoredProcedure;
                 sqlPDHDelete.Parameters.AddWithValue("@ID", this.ID);
                 sdc.Open();
                 sqlPDHDelete.ExecuteNonQuery();
            }
            catch (Exception ex) 
            {
                 throw new Exception(ex.Message + Environment.NewLine + "{PreDespatch.Delete}");
            }
            finally 
            {
                 if (sdc.State == ConnectionState.Open) 
                  {
                    sdc.Close();
                  }
            }
        }

        //create a PreDespatch from a Despatch

        public static PreDespatch_Header Create(User CurrentUser, Despatch Despatch)
        {
            // Fills the header from the despatch's customer, sales order and ID, with the current
            // user as modifier. The header is saved before any line so that PreDespatchHeader.ID
            // exists for each line's HeaderID.
            PreDespatch_Header PreDespatchHeader = new PreDespatch_Header();
            try
            {
                PreDespatchHeader.Customer = Despatch.Customer;
                PreDespatchHeader.LastModifiedBy = CurrentUser.ID;
                PreDespatchHeader.SalesOrder = Despatch.SalesOrder;
                PreDespatchHeader.Despatch = Despatch.ID;

                PreDespatchHeader.Save(CurrentUser);
                // Each detail row is reloaded as a Despatch_Detail by parsing its ID column as a
                // Guid; for example, a despatch with three detail rows yields one header and three
                // saved lines.
                foreach (DataRow despatchdetail in Despatch_Detail.List(Despatch.ID, Guid.Empty).Rows)
                {
                    Despatch_Detail DespatchLine = new Despatch_Detail(new Guid(despatchdetail["ID"].ToString()));
                    PreDespatch_Line PreDespatchLine = new PreDespatch_Line();
                    PreDespatchLine.HeaderID = PreDespatchHeader.ID;
                    PreDespatchLine.PalletType = DespatchLine.PalletType;
                    PreDespatchLine.Product = DespatchLine.Product;
                    PreDespatchLine.QuantityRequired = DespatchLine.QuantityRequired;
                    // Every new line starts with nothing allocated, whatever the despatch line
                    // holds.
                    PreDespatchLine.QuantityAllocated = 0;
                    PreDespatchLine.SalesLine = DespatchLine.SalesLine;
                    PreDespatchLine.DespatchLine = DespatchLine.ID;
                    PreDespatchLine.TrayType = DespatchLine.TrayType;

                    PreDespatchLine.Save(CurrentUser);
                }

                return PreDespatchHeader;
            }
            catch (Exception ex)
            {
                // A header already saved is deleted again, and its lines with it, so a failed line
                // leaves no half-made pre-despatch behind.
                if (PreDespatchHeader.ID != Guid.Empty)
                {
                    // Save assigns ID only after its procedure returns, so a header whose own Save
                    // failed is not deleted here.
                    PreDespatchHeader.Delete();
                }
                // The rethrown exception keeps the failing step's message text but not the
                // original exception.
                throw new Exception(ex.Message + Environment.NewLine + "{PreDespatch.Create}");
            }
        }


    }
}
