/*
 * Reads and writes one link between a marketing organisation and a customer through stored
 * procedures, using public fields. The constructors set the lookup keys and call LoadDetails to
 * fill in the other fields. Save inserts a row while ID is still Guid.Empty and updates it
 * otherwise, Delete removes the row by ID, and the static List returns every link for one
 * organisation as a DataTable. Each instance method gets its connection from
 * Database_Connection.SQLConnection, opens it only when it is Closed and closes it in finally.
 * Every failure is rethrown as a plain Exception that keeps the original as InnerException.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace DalviTra
{
    public class Marketing_Org_Customer {
        /// <summary>
        /// Stays Guid.Empty until LoadDetails or Save sets it. Save reads Empty as "insert" and any
        /// other value as "update", then replaces it with the Guid returned by the procedure.
        /// </summary>
        public Guid ID;
        public Guid MarketingOrg;
        public Guid Customer;
        public string MarketingOrg_Customer;
        /// <summary>
        /// Only LoadDetails sets this, so a new instance sends Guid.Empty on Save unless the caller
        /// assigns it first.
        /// </summary>
        public Guid LastModifiedBy;
        /// <summary>
        /// LoadDetails reads this field but Save never sends it.
        /// </summary>
        public DateTime LastModified;

        //Constructors
        public Marketing_Org_Customer() {
        }

        /// <summary>
        /// Looks the row up by key. If no row comes back, the instance keeps ID = UID and every
        /// other field at its default.
        /// </summary>
        public Marketing_Org_Customer(Guid UID) {
            try {
                ID = UID;
                LoadDetails();
            } catch (Exception ex) {
                // Tags stack from layer to layer. An inner message m from LoadDetails ends up as
                // "m | DalviTra_Marketing_Org_Customer.LoadDetails |
                // DalviTra.Marketing_Org_Customer.New".
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Customer.New"), ex);
            }

        }

        public Marketing_Org_Customer(Guid Org, Guid gudCustomer) {
            try {
                MarketingOrg = Org;
                Customer = gudCustomer;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Customer.New"), ex);
            }

        }

        /// <summary>
        /// Same lookup, but by the text value. Customer stays Guid.Empty and is sent that way.
        /// </summary>
        public Marketing_Org_Customer(Guid Org, string strCustomer) {
            try {
                MarketingOrg = Org;
                MarketingOrg_Customer = strCustomer;
                LoadDetails();
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Customer.New"), ex);
            }

        }

        //Procedures
        public static DataTable List(Guid Marketing_Organisation) {
            // The table is created before the try block, so a call that succeeds with zero rows
            // still returns an empty named table.
            DataTable dt = new DataTable("dtMarketing_Org_Customer");
            try {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_MARKETING_ORG_CUSTOMER_List_Select", Database_Connection.SQLConnection);
                da.SelectCommand.Parameters.AddWithValue("MarketingOrg", Marketing_Organisation);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                // If the connection is closed, Fill opens it itself and leaves it in the state it
                // found it.
                da.Fill(dt);
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Customer.New"), ex);
            }

            return dt;
        }

        public void Save() {

            SqlCommand cmd;
            SqlConnection cnn = null;
            try {
                cnn = Database_Connection.SQLConnection;
                // Insert path: no @ID is sent, so the insert procedure must create the key and
                // return it.
                if (ID == Guid.Empty) {
                    cmd = new SqlCommand("rppsp_MARKETING_ORG_CUSTOMER_Detail_Insert", cnn);
                } else {
                    cmd = new SqlCommand("rppsp_MARKETING_ORG_CUSTOMER_Detail_Update", cnn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                cmd.Parameters.AddWithValue("@Customer", Customer);
                cmd.Parameters.AddWithValue("@MarketingOrg_Customer", MarketingOrg_Customer);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // The connection is opened only when Closed, but the finally block closes it
                // whenever it is Open, even if the caller opened it beforehand.
                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                //Impotatnt return from insert statement
                ID = (Guid)cmd.ExecuteScalar();
            } catch (SqlException ex) {
                // SQL Server errors 2627 (unique or primary key constraint) and 2601 (duplicate
                // key in a unique index) both mean the link already exists, so they share one
                // readable message.
                if (ex.Number == 2627 || ex.Number == 2601) {
                    throw new Exception("This customer already exists", ex);
                } else {
                    throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Customer.Save"), ex);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Customer.Save"), ex);
            } finally {
                // Runs on success and on failure alike, so no path leaves the connection open.
                if (cnn.State == ConnectionState.Open) {
                    cnn.Close();
                }
            }
        }

        public void Delete() {
            SqlConnection cnn = null;
            try {
                cnn = Database_Connection.SQLConnection;
                SqlCommand cmd = new SqlCommand("rppsp_MARKETING_ORG_CUSTOMER_Detail_Delete", cnn);
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                cmd.ExecuteNonQuery();

            } catch (SqlException ex) {
                // Error 547 is SQL Server's constraint-conflict error. Delete treats it as "still
                // referenced elsewhere".
                if (ex.Number == 547) {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                } else {
                    // This branch joins the parts with a line break instead of " | ", giving m, a
                    // newline, then "Marketing_Org_Customer.Delete".
                    throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Marketing_Org_Customer.Delete"), ex);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Customer.Delete"), ex);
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

                cmd = new SqlCommand("rppsp_MARKETING_ORG_CUSTOMER_Details_Select", cnn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Guid.Empty is mapped to DBNull, so the procedure gets NULL rather than an
                // all-zero Guid when only the other keys are known.
                if (ID == Guid.Empty) {
                    cmd.Parameters.AddWithValue("@ID", DBNull.Value);
                } else {
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
                cmd.Parameters.AddWithValue("@Customer", Customer);
                // This parameter is named without the underscore that Save uses for the same
                // field.
                cmd.Parameters.AddWithValue("@MarketingOrgCustomer", MarketingOrg_Customer);

                if (cnn.State == ConnectionState.Closed) {
                    cnn.Open();
                }

                dr = cmd.ExecuteReader();
                // Each row overwrites every field, so the last row wins. With no rows, the values
                // the constructor set stay as they are.
                while (dr.Read()) {
                    // These casts need non-null values. A DBNull in any Guid column throws here
                    // and comes back as the LoadDetails error.
                    ID = (Guid)dr["ID"];
                    MarketingOrg = (Guid)dr["MarketingOrg"];
                    Customer = (Guid)dr["Customer"];
                    // ToString turns a DBNull text value into an empty string instead of throwing.
                    MarketingOrg_Customer = dr["MarketingOrg_Customer"].ToString();
                    LastModifiedBy = (Guid)dr["LastModifiedBy"];
                    // Convert is used here instead of a direct cast, so any IConvertible column
                    // value becomes a DateTime.
                    LastModified = Convert.ToDateTime(dr["LastModified"]);
                }
            } catch (Exception ex) {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra_Marketing_Org_Customer.LoadDetails"), ex);
            } finally {
                //always close them, we don't want this laying around.
                if (cnn.State == ConnectionState.Open) {
                    cnn.Close();
                }
            }
        }

    }
}
