/*
 * Reads and writes one link between a marketing organisation and a depot through stored
 * procedures. It also carries a Customer Guid that is saved with the link and read back from it.
 * The constructors set lookup keys and call LoadDetails. Save chooses insert or update by whether
 * ID is Guid.Empty and stores the Guid the procedure returns back into ID. Delete works by ID, and
 * the static List returns one organisation's rows as a DataTable. All instance methods share
 * Database_Connection.SQLConnection, opening it only when Closed and closing it in finally, and
 * every error is wrapped with a method tag after " | ".
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace DalviTra
{
    public class Marketing_Org_Depot {
        /// <summary>
        /// Guid.Empty means "not yet stored". Save inserts in that case and updates otherwise.
        /// </summary>
        public Guid ID;
        public Guid MarketingOrg;
        public Guid Depot;
        public string MarketingOrg_Depot;
        /// <summary>
        /// Nothing in this class sets this except LoadDetails, so it must be assigned before saving
        /// a new instance.
        /// </summary>
        public Guid LastModifiedBy;
        /// <summary>
        /// Read back by LoadDetails only; Save never sends it.
        /// </summary>
        public DateTime LastModified;
        public Guid Customer;

        //Constructors
        public Marketing_Org_Depot() {
        }

        /// <summary>
        /// Looks the row up by key. When nothing matches, ID keeps UID and the other fields stay at
        /// their defaults.
        /// </summary>
        public Marketing_Org_Depot(Guid UID) {
            try {
                ID = UID;
                LoadDetails();
            } catch (Exception ex) {
                // The inner message already ends with the LoadDetails tag, so the final text
                // carries both tags one after the other.
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Depot.New"), ex);
            }

        }

        public Marketing_Org_Depot(Guid Org, Guid gudDepot) {
            try {
                MarketingOrg = Org;
                Depot = gudDepot;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Depot.New"), ex);
            }

        }

        /// <summary>
        /// Looks the row up by the text value. Depot and Customer stay Guid.Empty.
        /// </summary>
        public Marketing_Org_Depot(Guid Org, string strDepot) {
            try {
                MarketingOrg = Org;
                MarketingOrg_Depot = strDepot;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Depot.New"), ex);
            }

        }

        //Procedures
        public static DataTable List(Guid Marketing_Organisation) {
            // Built before the try block so that a successful call with no matching rows returns
            // an empty table.
            DataTable dt = new DataTable("dtMarketing_Org_Depot");
            try {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_MARKETING_ORG_DEPOT_List_Select", Database_Connection.SQLConnection);
                da.SelectCommand.Parameters.AddWithValue("MarketingOrg", Marketing_Organisation);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Fill opens a closed connection itself and closes it again when it finishes.
                da.Fill(dt);
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Depot.New"), ex);
            }

            return dt;
        }

        public void Save() {

            SqlCommand cmd;
            SqlConnection cnn = null;
            try {
                cnn = Database_Connection.SQLConnection;
                // Insert path: no @ID is passed, so the key has to come back from the procedure.
                if (ID == Guid.Empty) {
                    cmd = new SqlCommand("rppsp_MARKETING_ORG_DEPOT_Detail_Insert", cnn);
                } else {
                    cmd = new SqlCommand("rppsp_MARKETING_ORG_DEPOT_Detail_Update", cnn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                cmd.Parameters.AddWithValue("@Depot", Depot);
                cmd.Parameters.AddWithValue("@MarketingOrg_Depot", MarketingOrg_Depot);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                // Unlike the other links, this save passes the customer as well, so it should be
                // set before calling Save.
                cmd.Parameters.AddWithValue("@Customer", Customer);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // Opened only when Closed. The finally block closes it if it is Open, even when
                // the caller opened it first.
                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                //Impotatnt return from insert statement
                ID = (Guid)cmd.ExecuteScalar();
            } catch (SqlException ex) {
                // SQL Server errors 2627 and 2601 are unique-constraint and unique-index
                // violations. Both are reported as a duplicate depot.
                if (ex.Number == 2627 || ex.Number == 2601) {
                    throw new Exception("This depot already exists", ex);
                } else {
                    throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Depot.Save"), ex);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Depot.Save"), ex);
            } finally {
                // The connection is closed on both the success and the error path.
                if (cnn.State == ConnectionState.Open) {
                    cnn.Close();
                }
            }
        }

        public void Delete() {
            SqlConnection cnn = null;
            try {
                cnn = Database_Connection.SQLConnection;
                SqlCommand cmd = new SqlCommand("rppsp_MARKETING_ORG_DEPOT_Detail_Delete", cnn);
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                cmd.ExecuteNonQuery();

            } catch (SqlException ex) {
                // SQL Server error 547, a constraint conflict, is turned into a message saying the
                // row is still referenced.
                if (ex.Number == 547) {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                } else {
                    // This message is joined with a bare "\n", not Environment.NewLine and not " |
                    // " as the other branches are.
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, "\n", "Marketing_Org_Depot.Delete"), ex);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Depot.Delete"), ex);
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

                cmd = new SqlCommand("rppsp_MARKETING_ORG_DEPOT_Details_Select", cnn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // The procedure gets NULL instead of Guid.Empty when the lookup uses organisation
                // and depot or the text value.
                if (ID == Guid.Empty) {
                    cmd.Parameters.AddWithValue("@ID", DBNull.Value);
                } else {
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                cmd.Parameters.AddWithValue("@Depot", Depot);
                // The parameter name here has no underscore, unlike the Save parameter for the
                // same field.
                cmd.Parameters.AddWithValue("@MarketingOrgDepot", MarketingOrg_Depot);

                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                dr = cmd.ExecuteReader();
                // Every row overwrites all the fields, so the last row wins. With no rows, the
                // constructor's values remain.
                while (dr.Read()) {
                    // A DBNull in any of the Guid columns makes the cast throw, and the error is
                    // rethrown with the LoadDetails tag.
                    ID = (Guid)dr["ID"];
                    MarketingOrg = (Guid)dr["MarketingOrg"];
                    Depot = (Guid)dr["Depot"];
                    // DBNull becomes an empty string through ToString.
                    MarketingOrg_Depot = dr["MarketingOrg_Depot"].ToString();
                    LastModifiedBy = (Guid)dr["LastModifiedBy"];
                    LastModified = Convert.ToDateTime(dr["LastModified"]);
                    // This read needs a "Customer" column in the result set; otherwise the indexer
                    // throws.
                    Customer = (Guid)dr["Customer"];
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra_Marketing_Org_Depot.LoadDetails"), ex);
            } finally {
                //always close them, we don't want this laying around.
                if (cnn.State == ConnectionState.Open) {
                    cnn.Close();
                }
            }
        }
    }
}
