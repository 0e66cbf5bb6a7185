/*
 * Persists racks belonging to a cold store through stored procedures, adding load, save, delete
 * and list operations to the PritaRia.Rack base type. The Guid constructor copies the key into ID
 * and calls LoadDetails, which fills the inherited fields. Save chooses insert or update by
 * whether ID is Guid.Empty and stores the returned key. Instance methods each open and close their
 * own SqlConnection built from Database_Connection.ConnectionString. List fills a DataTable for
 * one cold store.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using PritaRia;

namespace DalviTra
{
    /// <summary>
    /// The fields (ID, ColdStore, RackNumber, RackName, LastModifiedBy, SortOrder) come from
    /// PritaRia.Rack; this class adds the database operations.
    /// </summary>
    public class Rack : PritaRia.Rack
    {

        public Rack()
        {
        }

        /// <summary>
        /// On failure the exception is replaced by one whose message ends with a newline and
        /// "New(Guid)".
        /// </summary>
        public Rack(Guid UID)
        {
            try
            {
                this.ID = UID;
                this.LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}",ex.Message,Environment.NewLine,"New(Guid)"));
            }
        }

        #region Static

        /// <summary>
        /// Lists the racks of one cold store into a DataTable named "dtRack".
        /// </summary>
        public static DataTable List(Guid ColdStore)
        {
            DataTable dt = new DataTable("dtRack");

            SqlConnection con = Database_Connection.SQLConnection;

            try
            {

                #region command
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_RACK_List_Select", con);
                sda.SelectCommand.Parameters.AddWithValue("@ColdStore", ColdStore);

                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                #endregion

                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message,"DalviTra.Rack.New"), ex);
            }
            finally
            {
                // Fill has already restored the connection's state, and Close on a closed
                // connection does nothing, so this line ends with the connection closed either
                // way.
                con.Close();
            }

            return dt;
        }

        #endregion

       

        #region Instance
        /// <summary>
        /// Each call builds its own connection from the connection string, so it does not depend on
        /// the state of any other connection.
        /// </summary>
        public void Save()
        {
            SqlConnection con = new SqlConnection(Database_Connection.ConnectionString);

            try
            {


                #region command
                SqlCommand cmd;

                // ColdStore is sent only on insert. An update passes no @ColdStore, so a rack's
                // store is set once at creation through this method.
                if (this.ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_RACK_Detail_Insert", con);
                    cmd.Parameters.AddWithValue("@ColdStore", this.ColdStore);
                }
                else
                {
                    cmd = new SqlCommand("rppsp_RACK_Detail_Update", con); cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                cmd.Parameters.AddWithValue("@RackNumber", this.RackNumber);
                cmd.Parameters.AddWithValue("@RackName", this.RackName);
                cmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);             
                cmd.Parameters.AddWithValue("@SortOrder", this.SortOrder);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;

                #endregion

                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                // The cast needs a uniqueidentifier as the first column of the result; for an
                // update this rewrites ID with the value the procedure selects back.
                this.ID = (Guid)cmd.ExecuteScalar();

            }
            catch (SqlException ex)
            {

           

                // Violation of uniqueness constraint
                if (ex.Number == (2627) || ex.Number == (2601))
                {
                    throw new Exception("This rack already exists", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Rack.Save"), ex);
                }
              
            }
            catch (Exception ex)
            {
            throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Rack.Save"), ex);
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                    con.Close();
            }
        }

        public void Delete()
        {

            SqlConnection con = new SqlConnection(Database_Connection.ConnectionString);

            try
            {


                #region command
                SqlCommand cmd = new SqlCommand("rppsp_RACK_Detail_Delete", con);

                cmd.Parameters.AddWithValue("@ID", this.ID);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;

                #endregion

                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                cmd.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {            //// Foreign Key violation
                // 547 covers any constraint conflict, foreign keys included, so every such delete
                // failure gets the "linked record" message.
                if (ex.Number == (547))
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Rack.Delete"), ex);
                }

               
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message,"DalviTra.Rack.Delete"), ex);
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                    con.Close();
            }
        }

        /// <summary>
        /// Reads one rack by ID on a private connection. The last returned row wins, and with no
        /// row the fields stay as they were.
        /// </summary>
        protected void LoadDetails()
        {

            SqlConnection con = null;
            SqlDataReader myDataReader = null;

            try
            {
                con = new SqlConnection(Database_Connection.ConnectionString);

                #region command
                SqlCommand cmd =
                  new SqlCommand("rppsp_RACK_Details_Select", con);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;

                cmd.Parameters.AddWithValue("@ID", this.ID);
                #endregion

                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                myDataReader = cmd.ExecuteReader();
                while (myDataReader.Read())
                {

                    this.ID = (Guid)myDataReader["ID"];
                    // ToString turns a DBNull RackName into an empty string. The remaining columns
                    // are cast directly and throw if NULL.
                    this.RackName = myDataReader["RackName"].ToString();
                    this.RackNumber = (int)myDataReader["RackNumber"];
                    this.ColdStore = (Guid)myDataReader["ColdStore"];
                    this.LastModifiedBy = (Guid)myDataReader["LastModifiedBy"];
                    this.SortOrder = (int)myDataReader["SortOrder"];
                }

            } 
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message,"DalviTra_Rack.LoadDetails"), ex);
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                    con.Close();
            }

        }
        #endregion
    }
}
