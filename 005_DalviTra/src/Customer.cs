/*
 * Loads, lists, saves and deletes customer records through stored procedures, passing the customer
 * encryption key to the load, list and save procedures. The constructors differ only in how the
 * record is found: by ID, or by an EDI reference sent as both company code and GLN. Both end in
 * LoadDetails, which copies the row into the inherited properties and turns NULLs in most optional
 * columns into empty strings or Guid.Empty. Save inserts when ID is Guid.Empty and updates
 * otherwise, then stores the ID it gets back, so a loaded or newly saved object takes the update
 * path on its next Save.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Customer : DalviTra_Portable.Customer
    {
        #region Constructors

        public Customer()
            : base()
        {
        }

        public Customer(Guid CustomerID)
            : base()
        {
            this.ID = CustomerID;
            this.LoadDetails();
        }

        public Customer(string EDIReference)
            : base()
        {
            this.EDICompanyCode = EDIReference;
            this.EDICompanyGLN = EDIReference;
            this.LoadDetails();
        }

        #endregion

        #region Methods

        protected void LoadDetails()
        {
            SqlCommand sqlCommand = null;

            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            SqlDataReader dr = null;

            try
            {
                sqlCommand = new SqlCommand("rppsp_CUSTOMER_Detail_Select", conn);

                // Guid.Empty means no ID is known yet, so the parameter is sent as DB NULL instead
                // of as an all-zero Guid.
                if (ID == Guid.Empty)
                {
                    sqlCommand.Parameters.AddWithValue("@CustomerID", DBNull.Value);
                }
                else
                {
                    sqlCommand.Parameters.AddWithValue("@CustomerID", ID);
                }

                // Save and List send the same Encryption.Key_Customers value to their procedures.
                sqlCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);
                sqlCommand.Parameters.AddWithValue("@EDICompanyCode", EDICompanyCode);
                sqlCommand.Parameters.AddWithValue("@EDICompanyGLN", EDICompanyGLN);

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                conn.Open();

                dr = sqlCommand.ExecuteReader();

                // Each row read overwrites every property, so the last row wins. With no rows the
                // object keeps its constructor values, including Guid.Empty after an EDI lookup.
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {

                        AccountCode = Convert.ToString(dr["AccountCode"]);
                        // Taking ID from the row matters after an EDI lookup: the object then
                        // carries the stored ID, so a later Save goes to the update procedure.
                        ID = (Guid)dr["ID"];
                        Name = Convert.ToString(dr["Name"]);
                        AddressLine1 = Convert.ToString(dr["AddressLine1"]);
                        AddressLine2 = Convert.ToString(dr["AddressLine2"]);
                        City = Convert.ToString(dr["City"]);
                        County = Convert.ToString(dr["County"]);
                        Country = Convert.ToString(dr["Country"]);
                        PostCode = Convert.ToString(dr["PostCode"]);
                        Telephone = Convert.ToString(dr["Telephone"]);
                        MainContact = Convert.ToString(dr["MainContact"]);
                        MainContactEmail = Convert.ToString(dr["MainContactEmail"]);
                        AccountsContact = Convert.ToString(dr["AccountsContact"]);
                        AccountsEmail = Convert.ToString(dr["AccountsEmail"]);                        
                        Enabled = Convert.ToBoolean(dr["Enabled"]);

                        ExternalAccountingCode = Convert.ToString(dr["AccountingCode"]);
                        UseBestBefore = Convert.ToBoolean(dr["UseBestBefore"]);
                        UseDisplayUntil = Convert.ToBoolean(dr["UseDisplayUntil"]);
                        UseJulian = Convert.ToBoolean(dr["UseJulianDate"]);
                        Sales_Invoice_By_Depot= Convert.ToBoolean(dr["Sales_Invoice_By_Depot"]);

                        // NULLs in these optional text columns become string.Empty, so after a row
                        // is read none of these properties is null.
                        if (dr["PackerCode"] != DBNull.Value)
                        {
                            PackerCode = Convert.ToString(dr["PackerCode"]);
                        }
                        else
                        {
                            PackerCode = string.Empty;
                        }

                        if (dr["SupplierCode"] != DBNull.Value)
                        {
                            SupplierCode = Convert.ToString(dr["SupplierCode"]);
                        }
                        else
                        {
                            SupplierCode = string.Empty;
                        }

                        if (dr["EDICompanyCode"] != DBNull.Value)
                        {
                            EDICompanyCode = Convert.ToString(dr["EDICompanyCode"]);
                        }
                        else
                        {
                            EDICompanyCode = string.Empty;
                        }

                        if (dr["EDICompanyGLN"] != DBNull.Value)
                        {
                            EDICompanyGLN = Convert.ToString(dr["EDICompanyGLN"]);
                        }
                        else
                        {
                            EDICompanyGLN = string.Empty;
                        }

                        // RollingDays is the one nullable column here with no fallback. When it is
                        // NULL, the property keeps the value it had before the row was read.
                        if (dr["RollingDays"] != DBNull.Value)
                        {
                            RollingDays = Convert.ToInt32(dr["RollingDays"]);
                        }

                        if (dr["PalletLabel"] != DBNull.Value)
                        {
                            PalletLabel = Convert.ToString(dr["PalletLabel"]);
                        }
                        else
                        {
                            PalletLabel = string.Empty;
                        }

                        LabelRoomHidePackedDate = Convert.ToBoolean(dr["LabelRoomHidePackedDate"]);
                        LabelRoomHideHarvestDate = Convert.ToBoolean(dr["LabelRoomHideHarvestDate"]);

                        if (dr["Sales_Invoice_Frequency"] != DBNull.Value)
                        {
                            this.Sales_Invoice_Frequency = (Guid)dr["Sales_Invoice_Frequency"];
                        }
                        else
                        {
                            this.Sales_Invoice_Frequency = Guid.Empty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Customer.LoadDetails");
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Lists customers by the Enabled flag. AllwaysInclude is added as a parameter whenever it
        /// is not null, so Guid.Empty is still sent, because only null is checked.
        /// </summary>
        public static DataTable List(bool Enabled, Guid? AllwaysInclude=null)
        {
            var dt = new DataTable("FillCustomers");


            SqlDataAdapter da = null;

            try
            {
                da = new SqlDataAdapter("rppsp_CUSTOMER_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);

                if(AllwaysInclude != null)
                 da.SelectCommand.Parameters.AddWithValue("@AllwaysInclude", AllwaysInclude.Value);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Customer.Customers");
            }

            return dt;
        }

        public void Save()
        {
            SqlCommand sqlCommand = null;

            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Guid.Empty selects the insert procedure, which gets no @ID. Any other ID selects
                // the update procedure and is sent with it. For example, new Customer() saves by
                // insert, and a Customer loaded by ID saves by update.
                if (ID == Guid.Empty)
                {
                    sqlCommand = new SqlCommand("rppsp_CUSTOMER_Detail_Insert", conn);
                }
                else
                {
                    sqlCommand = new SqlCommand("rppsp_CUSTOMER_Detail_Update", conn);
                    sqlCommand.Parameters.AddWithValue("@ID", this.ID);
                }

                sqlCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);
                sqlCommand.Parameters.AddWithValue("@AccountCode", AccountCode);
                sqlCommand.Parameters.AddWithValue("@Name", Name);
                sqlCommand.Parameters.AddWithValue("@AddressLine1", AddressLine1);
                sqlCommand.Parameters.AddWithValue("@AddressLine2", AddressLine2);
                sqlCommand.Parameters.AddWithValue("@City", City);
                sqlCommand.Parameters.AddWithValue("@County", County);
                sqlCommand.Parameters.AddWithValue("@Country", Country);
                sqlCommand.Parameters.AddWithValue("@PostCode", PostCode);
                sqlCommand.Parameters.AddWithValue("@Telephone", Telephone);
                sqlCommand.Parameters.AddWithValue("@MainContact", MainContact);
                sqlCommand.Parameters.AddWithValue("@Email", MainContactEmail);
                sqlCommand.Parameters.AddWithValue("@AccountsContact", AccountsContact);
                sqlCommand.Parameters.AddWithValue("@AccountsEmail", AccountsEmail);
                sqlCommand.Parameters.AddWithValue("@Enabled", Enabled);
                // LastModifiedBy is sent on every save but is not read back by LoadDetails.
                sqlCommand.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                sqlCommand.Parameters.AddWithValue("@AccountingCode", ExternalAccountingCode);
                sqlCommand.Parameters.AddWithValue("@UseBestBefore", UseBestBefore);
                sqlCommand.Parameters.AddWithValue("@UseDisplayUntil", UseDisplayUntil);
                sqlCommand.Parameters.AddWithValue("@UseJulian", UseJulian);
                sqlCommand.Parameters.AddWithValue("@PackerCode", PackerCode);
                sqlCommand.Parameters.AddWithValue("@SupplierCode", SupplierCode);
                sqlCommand.Parameters.AddWithValue("EDICompanyCode", EDICompanyCode);
                sqlCommand.Parameters.AddWithValue("EDICompanyGLN", EDICompanyGLN);
                sqlCommand.Parameters.AddWithValue("@RollingDays", RollingDays);                
                sqlCommand.Parameters.AddWithValue("@LabelRoomHidePackedDate", LabelRoomHidePackedDate);
                sqlCommand.Parameters.AddWithValue("@LabelRoomHideHarvestDate", LabelRoomHideHarvestDate);
                sqlCommand.Parameters.AddWithValue("@PalletLabel", PalletLabel);
                sqlCommand.Parameters.AddWithValue("@Sales_Invoice_By_Depot", Sales_Invoice_By_Depot);
                // Guid.Empty is sent as DB NULL, which mirrors LoadDetails turning a NULL
                // frequency into Guid.Empty, so the value survives a load and save round trip.
                if (this.Sales_Invoice_Frequency == Guid.Empty)
                {
                    sqlCommand.Parameters.AddWithValue("@Sales_Invoice_Frequency", DBNull.Value);
                }
                else
                {
                    sqlCommand.Parameters.AddWithValue("@Sales_Invoice_Frequency", this.Sales_Invoice_Frequency);
                }

                conn.Open();

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                // The scalar result of either procedure is parsed as a Guid and stored. After a
                // first insert the object holds the new ID, and its next Save goes to the update
                // procedure.
                ID = new Guid(sqlCommand.ExecuteScalar().ToString());
            }
            catch (SqlException SQLex)
            {
                // 2627 and 2601 are SQL Server's duplicate-key errors, and 547 is a constraint
                // conflict. Each becomes a short message, with the SqlException kept as
                // InnerException.
                if (SQLex.Number == 2627 || SQLex.Number == 2601)
                {
                    throw new Exception("This customer already exists.", SQLex);
                }
                else if (SQLex.Number == 547)
                {
                    throw new Exception("There has been a foreign key error.", SQLex);
                }
                else
                {
                    throw new Exception(SQLex.Message + Environment.NewLine + "{Customer.Save}", SQLex);
                }
            }
            catch (Exception ex)
            {
               throw new Exception(ex.Message + Environment.NewLine + "Customer.Save", ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Deletes by this.ID, so ID must be set first. A 547 error, raised when other rows still
        /// reference the customer, becomes a readable message.
        /// </summary>
        public void Delete()
        {
            var conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var sqlCommand = new SqlCommand("rppsp_CUSTOMER_Delete", conn);

                // inputs
                sqlCommand.Parameters.AddWithValue("@ID",this.ID);

                conn.Open();

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlCommand.ExecuteNonQuery();
            }
            catch (SqlException SQLex)
            {
                if (SQLex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQLex);
                }
                else
                {
                    throw new Exception(SQLex.Message + Environment.NewLine + "Customer.Delete", SQLex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Customer.Delete", ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// The AccountCode argument, not the property of the same name, is sent to the procedure,
        /// so the result does not depend on which customer this object holds.
        /// </summary>
        public bool AccountCodeExists(string AccountCode)
        {
            var conn = new SqlConnection(Database_Connection.ConnectionString);

            SqlDataReader dr = null;

            // Both branches below assign Exist, and a failure throws instead of returning, so this
            // starting value of true is never what comes back.
            bool Exist = true;

            try
            {
                var sqlCommand = new SqlCommand("rppsp_CUSTOMER_Exists_Select", conn);

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlCommand.Parameters.AddWithValue("AccountCode", AccountCode);

                conn.Open();
                dr = sqlCommand.ExecuteReader();

                // Existence depends only on whether the procedure returns any row; none of the
                // row's columns are read.
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        Exist = true;
                    }
                }
                else
                {
                    Exist = false;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Customer.AccountCodeExists");
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }

            return Exist;
        }

        #endregion
    }
}
