/*
 * Reads and writes one link between a marketing organisation and a pallet type through stored
 * procedures, using public fields. The keyed constructors set the ID, the organisation and
 * pallet-type Guids, or the text value, then call LoadDetails. Save decides between insert and
 * update by whether ID is Guid.Empty and always stores the returned Guid in ID. Delete removes the
 * row by ID, and the static List returns one organisation's rows as a DataTable. Every instance
 * method takes its connection from Database_Connection.SQLConnection, opens it only when Closed
 * and closes it in finally.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Marketing_Org_PalletType {
        /// <summary>
        /// Guid.Empty until a row is loaded or saved. Save uses it to choose between insert and
        /// update.
        /// </summary>
        public Guid ID;
        public Guid MarketingOrg;
        public Guid PalletType;
        public string MarketingOrg_Pallet;
        /// <summary>
        /// LoadDetails is the only place that sets this, so a new instance must have it assigned
        /// before Save.
        /// </summary>
        public Guid LastModifiedBy;
        /// <summary>
        /// Filled by LoadDetails; Save does not send it.
        /// </summary>
        public DateTime LastModified;

        public Marketing_Org_PalletType() {
        }

        /// <summary>
        /// Loads by key. With no matching row, only ID holds a value afterwards.
        /// </summary>
        public Marketing_Org_PalletType(Guid UID) {
            try {
                ID = UID;
                LoadDetails();
            } catch (Exception ex) {
                // The inner LoadDetails message already carries its own tag, so this adds a second
                // tag after it.
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_PalletType.New"), ex);
            }

        }

        public Marketing_Org_PalletType(Guid Org, Guid gudPalletType) {
            try {
                MarketingOrg = Org;
                PalletType = gudPalletType;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_PalletType.New"), ex);
            }
        }

        /// <summary>
        /// Looks up by the text value. PalletType stays Guid.Empty.
        /// </summary>
        public Marketing_Org_PalletType(Guid Org, string strPalletType) {
            try {
                MarketingOrg = Org;
                MarketingOrg_Pallet = strPalletType;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_PalletType.New"), ex);
            }
        }

        public static DataTable List(Guid MarketingOrg) {
            // Created before the try block, so a successful call with no rows returns an empty
            // table.
            var dt = new DataTable("dtMarketing_Org_PalletType");
            try {
                // The object initializer sets the timeout and the command type on the adapter's
                // own SelectCommand.
                var da = new SqlDataAdapter("rppsp_MARKETING_ORG_PALLETTYPE_List_Select", Database_Connection.SQLConnection) {
                    SelectCommand = {
                        CommandTimeout = Database_Connection.GlobalTimeout,
                        CommandType = CommandType.StoredProcedure
                    }
                };
                da.SelectCommand.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                // Fill opens a closed connection and closes it again when it is done.
                da.Fill(dt);
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_PalletType.New"), ex);
            }

            return dt;
        }

        public void Delete() {
            SqlConnection cnn = null;
            try {
                cnn = Database_Connection.SQLConnection;
                var cmd = new SqlCommand("rppsp_MARKETING_ORG_PALLETTYPE_Detail_Delete", cnn);
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }
                cmd.ExecuteNonQuery();
            } 
            catch (SqlException ex) {
                // SQL Server error 547 (a constraint conflict) is reported as the row still being
                // in use.
                if (ex.Number == 547) {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                } else {
                    // This branch puts a line break before the tag instead of " | ".
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Marketing_Org_PalletType.Delete"), ex);
                }
            } 
            catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_PalletType.Delete"), ex);
            } 
            finally {
                if (cnn.State == ConnectionState.Open) {
                    cnn.Close();
                }
            }
        }

        public void Save() {
            SqlCommand cmd;
            SqlConnection cnn = null;
            try {
                cnn = Database_Connection.SQLConnection;
                // Insert path: no @ID is sent, so the key has to come back from the procedure.
                if (ID == Guid.Empty) {
                    cmd = new SqlCommand("rppsp_MARKETING_ORG_PALLETTYPE_Detail_Insert", cnn);
                } else {
                    cmd = new SqlCommand("rppsp_MARKETING_ORG_PALLETTYPE_Detail_Update", cnn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                cmd.Parameters.AddWithValue("@PalletType", PalletType);
                cmd.Parameters.AddWithValue("@MarketingOrg_Pallet", MarketingOrg_Pallet);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // Opened only when Closed. The finally block closes it if it is Open, even when
                // the caller opened it.
                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }
                // The first column of the first result row becomes the new ID on both paths. The
                // cast requires that value to be a Guid.
                ID = (Guid)cmd.ExecuteScalar();
            } catch (SqlException ex) {
                // SQL Server errors 2627 and 2601 are unique-key violations, so both are reported
                // as a duplicate pallet.
                if (ex.Number == 2627 || ex.Number == 2601) {
                    throw new Exception("This pallet already exists", ex);
                } else {
                    throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_PalletType.Save"), ex);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_PalletType.Save"), ex);
            } finally {
                if (cnn.State == ConnectionState.Open) {
                    cnn.Close();
                }
            }
        }

        protected void LoadDetails() {
            SqlCommand cmd;
            SqlConnection cnn = null;
            SqlDataReader dr = null;

            try {
                cnn = Database_Connection.SQLConnection;

                cmd = new SqlCommand("rppsp_MARKETING_ORG_PALLETTYPE_Details_Select", cnn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // The procedure gets NULL rather than Guid.Empty when the lookup is by
                // organisation and pallet type or by the text value.
                if (ID == Guid.Empty) {
                    cmd.Parameters.AddWithValue("@ID", DBNull.Value);
                } else {
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                cmd.Parameters.AddWithValue("@PalletType", PalletType);
                // The parameter name differs from the Save parameter for the same field.
                cmd.Parameters.AddWithValue("@MarketingOrgPalletType", MarketingOrg_Pallet);

                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                dr = cmd.ExecuteReader();
                // Every row overwrites all the fields, so the last row wins. With no rows, the
                // constructor's values remain.
                while (dr.Read()) {
                    // A DBNull in any Guid column makes these casts throw, and the error comes
                    // back with the LoadDetails tag.
                    ID = (Guid)dr["ID"];
                    MarketingOrg = (Guid)dr["MarketingOrg"];
                    PalletType = (Guid)dr["PalletType"];
                    // ToString turns DBNull into an empty string.
                    MarketingOrg_Pallet = dr["MarketingOrg_Pallet"].ToString();
                    LastModifiedBy = (Guid)dr["LastModifiedBy"];
                    LastModified = Convert.ToDateTime(dr["LastModified"]);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra_Marketing_Org_PalletType.LoadDetails"), ex);
            } finally {
                if (cnn.State == ConnectionState.Open) {
                    cnn.Close();
                }
            }
        }
    }
}
