/*
 * Loads, lists, saves and deletes supplier records through stored procedures, and judges a
 * supplier's accreditations. Constructing with an ID reads the row into the inherited properties.
 * Save inserts when ID is Guid.Empty and updates otherwise, then stores the ID the procedure
 * returns, so the object refers to its row afterwards. The list, detail and save calls all pass
 * Encryption.Key_Suppliers, but Delete does not. Each method opens and closes its own connection,
 * and some SQL errors are rethrown with messages about duplicate or linked records.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Supplier : DalviTra_Portable.Supplier
    {
        /// <summary>
        /// ID is set first because LoadDetails reads this.ID; if no row matches, every other
        /// property keeps the value it had before the call.
        /// </summary>
        public Supplier(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }
        public Supplier() : base()
        {
        }

        /// <summary>
        /// Enabled is always sent. Produce, Haulier and Gang narrow the list only when true: null
        /// and false both send DBNull, so Produce = false does not ask for non-produce suppliers.
        /// AlwaysInclude is added only when it is not Guid.Empty.
        /// </summary>
        public static DataTable List(bool Enabled, bool? Produce = null, bool? Haulier = null, Guid AlwaysInclude = default(Guid), bool? Gang = null)
        {
            DataTable Result = new DataTable("FillSuppliers");
            SqlDataAdapter da = null;
            try
            {
                da = new SqlDataAdapter("rppsp_SUPPLIER_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                if (!((Produce != null)) || !Produce.Value)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Produce", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Produce", Produce);
                }
                if (!((Haulier != null)) || !Haulier.Value)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Haulier", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Haulier", Haulier);
                }
                if (!((Gang != null)) || !Gang.Value)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Gang", DBNull.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Gang", Gang);
                }
                if (!Guid.Empty.Equals(AlwaysInclude))
                {
                    da.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude);
                }
                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Suppliers);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(Result);
            }
            catch (Exception EX2)
            {
                // The tag here has no braces, unlike the SQL-error tag in Save.
                throw new Exception(EX2.Message + Environment.NewLine + "Supplier.List");
            }
            return Result;
        }
        /// <summary>
        /// Fills the inherited properties from rppsp_SUPPLIER_Detail_Select for this.ID. If several
        /// rows come back the last one wins, and with none nothing changes. Text columns pass
        /// through Convert.ToString, which turns a database NULL into an empty string, while the
        /// Boolean and decimal columns are converted directly.
        /// </summary>
        protected void LoadDetails()
        {
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader R = null;
            try
            {
                SqlCommand a = new SqlCommand("rppsp_SUPPLIER_Detail_Select", Con);

                a.Parameters.AddWithValue("@ID", this.ID);
                a.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Suppliers);

                a.CommandTimeout = Database_Connection.GlobalTimeout;
                a.CommandType = CommandType.StoredProcedure;

                Con.Open();

                R = a.ExecuteReader();
                if (R.HasRows)
                {
                    while (R.Read())
                    {
                        AccountCode = Convert.ToString(R["AccountCode"]);
                        ID = (Guid)R["ID"];
                        Name = Convert.ToString(R["Name"]);
                        AddressLine1 = Convert.ToString(R["AddressLine1"]);
                        AddressLine2 = Convert.ToString(R["AddressLine2"]);
                        City = Convert.ToString(R["City"]);
                        County = Convert.ToString(R["County"]);
                        Country = Convert.ToString(R["Country"]);
                        PostCode = Convert.ToString(R["PostCode"]);
                        Telephone = Convert.ToString(R["Telephone"]);
                        MainContact = Convert.ToString(R["MainContact"]);
                        MainContactEmail = Convert.ToString(R["MainContactEmail"]);
                        AccountsContact = Convert.ToString(R["AccountsContact"]);
                        AccountsEmail = Convert.ToString(R["AccountsEmail"]);
                        Enabled = Convert.ToBoolean(R["Enabled"]);
                        Haulier = Convert.ToBoolean(R["Haulier"]);
                        Produce = Convert.ToBoolean(R["Produce"]);
                        AccountingCode = Convert.ToString(R["AccountingCode"]);
                        HomeGrown = Convert.ToBoolean(R["HomeGrown"]);
                        Gang = Convert.ToBoolean(R["Gang"]);
                        GangOnCost = Convert.ToDecimal(R["GangOnCost"]);

                        // A NULL default country or region becomes Guid.Empty, the same value Save
                        // turns back into DBNull, so an empty value round-trips unchanged.
                        if (R["DefaultProduceCountry"] != DBNull.Value)
                        {
                            ProduceCountry = (Guid)R["DefaultProduceCountry"];
                        }
                        else
                        {
                            ProduceCountry = Guid.Empty;
                        }

                        if (R["DefaultProduceRegion"] != DBNull.Value)
                        {
                            ProduceRegion = (Guid)R["DefaultProduceRegion"];
                        }
                        else
                        {
                            ProduceRegion = Guid.Empty;
                        }

                        // ManifestEmail is set only when present, so a NULL leaves whatever value
                        // the object already held.
                        if (R["ManifestEmail"] != DBNull.Value)
                        {
                            ManifestEmail = Convert.ToString(R["ManifestEmail"]);
                        }
                    }
                }
            }
            catch (Exception EX)
            {
                throw new Exception(EX.Message + Environment.NewLine + "Supplier.LoadDetails");
            }
            finally
            {
                if (Con.State == ConnectionState.Open)
                {
                    Con.Close();
                }
            }
        }
        /// <summary>
        /// Removes the row for this.ID; the object keeps its ID and properties afterwards.
        /// </summary>
        public void Delete()
        {
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand a = new SqlCommand("rppsp_Supplier_Detail_Delete", Con);
                a.Parameters.AddWithValue("@ID", this.ID);

                Con.Open();

                a.CommandTimeout = Database_Connection.GlobalTimeout; a.CommandType = CommandType.StoredProcedure;

                a.ExecuteNonQuery();
            }
            catch (SqlException SQL_EX)
            {
                // SQL Server error 547 is a constraint conflict. It is reported as the record
                // being linked elsewhere, with the original SqlException kept as InnerException.
                if (SQL_EX.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQL_EX);
                }
                throw new Exception(SQL_EX.Message + Environment.NewLine + "Supplier.Delete", SQL_EX);
            }
            catch (Exception EX)
            {
                throw new Exception(EX.Message + Environment.NewLine + "Supplier.Delete", EX);
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
        }
        public void Save()
        {
            SqlCommand a = null;
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (this.ID == Guid.Empty)
                {
                    a = new SqlCommand("rppsp_SUPPLIER_Detail_Insert", Con);
                }
                else
                {
                    a = new SqlCommand("rppsp_SUPPLIER_Detail_Update", Con);
                    a.Parameters.AddWithValue("@ID", this.ID);
                }
                a.Parameters.AddWithValue("@Code", this.AccountCode);
                a.Parameters.AddWithValue("@Name", this.Name);
                a.Parameters.AddWithValue("@Enabled", this.Enabled);
                a.Parameters.AddWithValue("@AddressLine1", this.AddressLine1);
                a.Parameters.AddWithValue("@AddressLine2", this.AddressLine2);
                a.Parameters.AddWithValue("@City", this.City);
                a.Parameters.AddWithValue("@County", this.County);
                a.Parameters.AddWithValue("@Country", this.Country);
                a.Parameters.AddWithValue("@PostCode", this.PostCode);
                a.Parameters.AddWithValue("@Telephone", this.Telephone);
                a.Parameters.AddWithValue("@MainContact", this.MainContact);
                a.Parameters.AddWithValue("@MainContactEmail", this.MainContactEmail);
                a.Parameters.AddWithValue("@AccountsContact", this.AccountsContact);
                a.Parameters.AddWithValue("@AccountsEmail", this.AccountsEmail);
                a.Parameters.AddWithValue("@Haulier", this.Haulier);
                a.Parameters.AddWithValue("@Produce", this.Produce);
                a.Parameters.AddWithValue("@AccountingCode", this.AccountingCode);
                a.Parameters.AddWithValue("@HomeGrown", this.HomeGrown);
                a.Parameters.AddWithValue("@Gang", this.Gang);
                a.Parameters.AddWithValue("@GangOnCost", this.GangOnCost);
                // LastModifiedBy is sent as it stands; LoadDetails never reads it back.
                a.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);

                if (!Guid.Empty.Equals(this.ProduceCountry))
                {
                    a.Parameters.AddWithValue("@ProduceCountry", this.ProduceCountry);
                }
                else
                {
                    a.Parameters.AddWithValue("@ProduceCountry", DBNull.Value);
                }

                if (!Guid.Empty.Equals(this.ProduceRegion))
                {
                    a.Parameters.AddWithValue("@ProduceRegion", this.ProduceRegion);
                }
                else
                {
                    a.Parameters.AddWithValue("@ProduceRegion", DBNull.Value);
                }

                a.Parameters.AddWithValue("@ManifestEmail", this.ManifestEmail);

                a.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Suppliers);

                // All parameters are built before the connection opens, so an error while building
                // them happens with no connection open.
                Con.Open();

                a.CommandTimeout = Database_Connection.GlobalTimeout;
                a.CommandType = CommandType.StoredProcedure;

                // Both procedures must return the row's ID as the first column of the first row.
                // The cast replaces this.ID, so after an insert the object refers to the new row
                // and a second Save updates it.
                this.ID = (Guid)a.ExecuteScalar();
            }
            catch (SqlException SQL_EX)
            {
                // Errors 2627 and 2601 are SQL Server unique-key violations and are reported as an
                // existing supplier; this message carries no inner exception.
                if ((SQL_EX.Number == 2627) || (SQL_EX.Number == 2601))
                {
                    throw new Exception("This supplier already exists, please check the inactive supplier list.");
                }
                throw new Exception(SQL_EX.Message + Environment.NewLine + "{Supplier.Save}", SQL_EX);
            }
            catch (Exception EX)
            {
                throw new Exception(EX.Message + Environment.NewLine + "Supplier.Save", EX);
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
        }

        /// <summary>
        /// Starts at "WARNING"; an active accreditation in date makes it "PASS" and any that fails
        /// makes it "FAIL". With no active accreditations, or only ones within their grace days,
        /// the result stays "WARNING".
        /// </summary>
        public String EvaluateAccreditations()
        {
            try
            {
                String retval = string.Empty;
                // Grace widens each date by that many days; with Grace = 7, an End Date of 1 March
                // does not fail until 8 March.
                int Grace = Convert.ToInt32(Settings.Setting("SupplierGracePeriod", false));
                DateTime now = DateTime.Now;
                // Grace also goes to Accreditation.List, which supplies the rows with the Active,
                // Start Date and End Date columns read below.
                DataTable ds = Accreditation.List(this.ID, Grace);

                retval = "WARNING";

                foreach (DataRow d in ds.Rows)
                {
                    // Inactive rows are skipped, so they never change the result.
                    if (Convert.ToBoolean(d["Active"]) == true)
                    {
                        // An accreditation whose end date plus grace has passed fails, whatever
                        // other rows say. Once retval is FAIL no later row can set PASS, because
                        // the PASS branch requires WARNING.
                        if (Convert.ToDateTime(d["End Date"]).AddDays(Grace) < now)
                        {
                            retval = "FAIL";
                        }
                        else
                        {
                            // A row that has not started even after subtracting grace also fails.
                            // With Grace = 7 and now at 1 March, a row starting 10 March gives 3
                            // March, which is later than now, so it fails. A row starting 6 March
                            // gives 27 February, which is not later, so it falls through.
                            if (Convert.ToDateTime(d["Start Date"]).AddDays(-Grace) > now)
                            {
                                if (Convert.ToDateTime(d["End Date"]).AddDays(Grace) > now)
                                {
                                    retval = "FAIL";
                                }
                            }
                            else if (retval == "WARNING" && Convert.ToDateTime(d["Start Date"]) <= now && Convert.ToDateTime(d["End Date"]) >= now)
                            {
                                // PASS needs the row to be in date with no grace applied, and it
                                // only replaces WARNING. In the 6 March example the start is after
                                // now, so the result stays WARNING, which is the within-grace
                                // case.
                                retval = "PASS";
                            }
                        }
                    }
                }
                return retval;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Supplier.EvaluateAccreditations", ex);
            }
        }
    }
}
