/*
 * Reads and writes one link between a marketing organisation and a haulier through stored
 * procedures, using public fields. The three keyed constructors set ID, the organisation and
 * haulier Guids, or the text value, then call LoadDetails to fill in the rest from the first
 * matching row set. Save sends every writable field and inserts when ID is Guid.Empty or updates
 * otherwise, then takes the returned Guid as the new ID. Delete uses ID alone, and the static List
 * returns one organisation's links as a DataTable. Every method wraps failures in an Exception
 * tagged with its own name.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace DalviTra
{
    public class Marketing_Org_Haulier {

        //Properties
        public Guid ID;
        /// <summary>
        /// Sent on every save and lookup. The constructors other than the default one set it from
        /// their first argument.
        /// </summary>
        public Guid MarketingOrg;
        public Guid Haulier;
        public string MarketingOrg_Haulier;
        /// <summary>
        /// Only LoadDetails fills this, so it must be set before saving a new instance or
        /// Guid.Empty is sent.
        /// </summary>
        public Guid LastModifiedBy;
        /// <summary>
        /// Filled only by LoadDetails; it is not sent on save.
        /// </summary>
        public DateTime LastModified;


        //Constructors
        public Marketing_Org_Haulier() {
        }

        /// <summary>
        /// Loads by key. If no row matches, the instance has ID = UID and default values everywhere
        /// else.
        /// </summary>
        public Marketing_Org_Haulier(Guid UID) {            
            try {
                ID = UID;
                LoadDetails();
            } catch (Exception ex) {
                // The message from LoadDetails already ends with its own tag, so the final message
                // has two tags, for example "m | DalviTra_Marketing_Org_Haulier.LoadDetails |
                // DalviTra.Marketing_Org_Haulier.New".
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Haulier.New"), ex);
            }
           
        }

        public Marketing_Org_Haulier(Guid Org, Guid gudHaulier) {
            try {
                MarketingOrg = Org;
                Haulier = gudHaulier;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Haulier.New"), ex);
            }

        }

        /// <summary>
        /// Looks up by the text value. Haulier stays Guid.Empty and is sent that way.
        /// </summary>
        public Marketing_Org_Haulier(Guid Org, string strHaulier)
        {
            try
            {
                MarketingOrg = Org;
                MarketingOrg_Haulier = strHaulier;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Haulier.New"), ex);
            }

        }

        //Procedures
        public static DataTable List(Guid Marketing_Organisation) {
            // Created outside the try block, so a query with no rows returns an empty table rather
            // than null.
            DataTable dt = new DataTable("dtMarketing_Org_Haulier");
            try {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_MARKETING_ORG_HAULIER_List_Select", Database_Connection.SQLConnection);
                da.SelectCommand.Parameters.AddWithValue("MarketingOrg", Marketing_Organisation);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Fill opens the connection if it is closed and puts it back in its starting state
                // afterwards.
                da.Fill(dt);
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Haulier.New"), ex);
            }

            return dt;
        }

        public void Save() {

            SqlCommand cmd;
            SqlConnection cnn = null;
            try {
                cnn = Database_Connection.SQLConnection;
                // Insert path: no @ID is sent, so the procedure must return the new key.
                if (ID == Guid.Empty) {
                    cmd = new SqlCommand("rppsp_MARKETING_ORG_HAULIER_Detail_Insert", cnn);
                } else {
                    cmd = new SqlCommand("rppsp_MARKETING_ORG_HAULIER_Detail_Update", cnn);
                    // Update path: ID names the row to change.
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                cmd.Parameters.AddWithValue("@Haulier", Haulier);
                cmd.Parameters.AddWithValue("@MarketingOrg_Haulier", MarketingOrg_Haulier);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // Opened only when Closed. The finally block closes it whenever it is Open,
                // including a connection the caller had already opened.
                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                //Impotatnt return from insert statement
                ID = (Guid)cmd.ExecuteScalar();
            } catch (SqlException ex) {
                // SQL Server errors 2627 and 2601 both report a unique-key violation, so both map
                // to the duplicate-haulier message.
                if (ex.Number == 2627 || ex.Number == 2601) {
                    throw new Exception("This haulier already exists", ex);
                } else {
                    throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Haulier.Save"), ex);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Haulier.Save"), ex);
            } finally {
                if (cnn.State == ConnectionState.Open) {
                    // The connection is closed both after success and after an error.
                    cnn.Close();
                }
            }
        }

        public void Delete() {
            SqlConnection cnn = null;
            try {
                cnn = Database_Connection.SQLConnection;
                SqlCommand cmd = new SqlCommand("rppsp_MARKETING_ORG_HAULIER_Detail_Delete", cnn);
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                cmd.ExecuteNonQuery();

            } catch (SqlException ex) {
                // SQL Server error 547 is a constraint conflict. It is shown as "still linked to
                // another record".
                if (ex.Number == 547) {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                } else {
                    // Unlike the other branches, this one puts a line break before the tag instead
                    // of " | ".
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Marketing_Org_Haulier.Delete"), ex);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Haulier.Delete"), ex);
            } finally {
                if (cnn.State == ConnectionState.Open) {
                    cnn.Close();
                }
            }
        }

        //Functions
        protected void LoadDetails() {
            //Local Variables
            SqlCommand cmd;
            SqlConnection cnn = null;
            SqlDataReader dr = null;

            try {
                cnn = Database_Connection.SQLConnection;

                cmd = new SqlCommand("rppsp_MARKETING_ORG_HAULIER_Details_Select", cnn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Sends NULL rather than Guid.Empty when the lookup comes from the
                // organisation-based constructors.
                if (ID == Guid.Empty) {
                    cmd.Parameters.AddWithValue("@ID", DBNull.Value);
                } else {
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                cmd.Parameters.AddWithValue("@Haulier", Haulier);
                // This parameter is named without the underscore that the Save parameter for the
                // same field has.
                cmd.Parameters.AddWithValue("@MarketingOrgHaulier", MarketingOrg_Haulier);

                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                dr = cmd.ExecuteReader();
                // Each row overwrites all the fields, so the last row decides. With zero rows,
                // nothing changes.
                while (dr.Read()) {
                    // The casts need non-null Guid columns. A DBNull throws here and is rethrown
                    // with the LoadDetails tag.
                    ID = (Guid)dr["ID"];
                    MarketingOrg = (Guid)dr["MarketingOrg"];
                    Haulier = (Guid)dr["Haulier"];
                    // A DBNull value becomes an empty string through ToString.
                    MarketingOrg_Haulier = dr["MarketingOrg_Haulier"].ToString();
                    LastModifiedBy = (Guid)dr["LastModifiedBy"];
                    LastModified = Convert.ToDateTime(dr["LastModified"]);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra_Marketing_Org_Haulier.LoadDetails"), ex);
            } finally {
                //always close them, we don't want this laying around.
                if (cnn.State == ConnectionState.Open) {
                    // Closing in finally also covers a failed cast inside the read loop.
                    cnn.Close();
                }
            }
        }

    }
}
