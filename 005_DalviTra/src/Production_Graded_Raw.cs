/*
 * Loads and saves the record of one raw pallet taken into a grading header, with its starting,
 * graded and remaining quantities. The ID constructor loads a record through LoadData on a
 * connection of its own. AddPallet fills a new record from a pallet and inserts it through Save,
 * which uses the shared Database_Connection.SQLConnection. Save inserts while ID is empty and
 * updates afterwards, and in both cases takes the ID back from the procedure.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Production_Graded_Raw : DalviTra_Portable.Production_Graded_Raw
    {
        #region "Constructors"
        public Production_Graded_Raw()
        {

        }

        /// <summary>
        /// A missing row leaves only ID set; a load failure is wrapped again with this
        /// constructor's name.
        /// </summary>
        public Production_Graded_Raw(Guid rawGradingID)
        {
            try
            {
                ID = rawGradingID;

                LoadData();
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded_Raw.New";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        #endregion Constructors

        #region "Methods"

        #region "Load"

        protected void LoadData()
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand comm = new SqlCommand("rppsp_PRODUCTION_Graded_Raw_Pallet_Detail_Select", conn);
                comm.CommandTimeout = Database_Connection.GlobalTimeout;
                comm.CommandType = CommandType.StoredProcedure;
                // Only @ID is sent, so ID must be set first; each row read overwrites the fields,
                // and the last row wins.
                comm.Parameters.AddWithValue("@ID", ID);

                conn.Open();

                SqlDataReader oReader = comm.ExecuteReader();
                while (oReader.Read())
                {
                    // Guid columns are parsed from text, so a NULL in any of them throws.
                    // Remaining_Quantity is read here but never sent by Save.
                    ID = new System.Guid(oReader["ID"].ToString());
                    Header = new System.Guid(oReader["Header"].ToString());
                    Pallet = new System.Guid(oReader["Pallet"].ToString());

                    Started_By = new System.Guid(oReader["Started_By"].ToString());
                    Started_Date = (DateTime)oReader["Started_Date"];

                    Last_Modified_By = new System.Guid(oReader["Last_Modified_By"].ToString());
                    Last_Modified = (DateTime)oReader["Last_Modified"];

                    Starting_Quantity = (decimal)oReader["Starting_Quantity"];
                    Graded_Quantity = (decimal)oReader["Graded_Quantity"];
                    Remaining_Quantity = (decimal)oReader["Remaining_Quantity"];
                }
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded_Raw.LoadDetails";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        #endregion Load

        #region "Save"

        /// <summary>
        /// Header must be set before this call, and ID should still be empty so that Save inserts.
        /// Pallet and Starting_Quantity are assigned before the Header check, so when that check
        /// fails the object keeps them. The InvalidOperationException is then wrapped like any
        /// other error.
        /// </summary>
        public void AddPallet(Pallet Pallet, User CurrentUser)
        {
            try
            {
                this.Pallet = Pallet.ID;
                Starting_Quantity = Pallet.CurrentQuantity;

                if (Header == Guid.Empty)
                {
                    // The grading header must be set before a pallet can be added.
                    throw new InvalidOperationException("The grading header has not been set.");
                }

                Save(CurrentUser);
            }
            catch (System.Exception exc)
            {
                string strFunction = "DalviTra.Production_Graded_Raw.AddPallet";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }

        public void Save(User CurrentUser)
        {
            SqlConnection conn = null;
            try
            {
                conn = Database_Connection.SQLConnection;
                bool pOpen = conn.State == ConnectionState.Open;

                SqlCommand comm;

                // Insert sends header, pallet and starting quantity; update sends only the ID.
                // Both send Graded_Quantity and the user as @Last_Modified_By.
                if (ID == Guid.Empty)
                {
                    comm = new SqlCommand("rppsp_PRODUCTION_Graded_Raw_Pallet_Detail_Insert", conn);
                    comm.Parameters.AddWithValue("@Header", Header);
                    comm.Parameters.AddWithValue("@Pallet", Pallet);
                    comm.Parameters.AddWithValue("@Starting_Quantity", Starting_Quantity);

                    // Set in memory only; the procedure is not passed a starting user.
                    Started_By = CurrentUser.ID;
                }
                else
                {
                    comm = new SqlCommand("rppsp_PRODUCTION_Graded_Raw_Pallet_Detail_Update", conn);
                    comm.Parameters.AddWithValue("@ID", ID);
                }

                comm.Parameters.AddWithValue("@Graded_Quantity", Graded_Quantity);

                comm.Parameters.AddWithValue("@Last_Modified_By", CurrentUser.ID);

                if (!pOpen)
                {
                    conn.Open();
                }

                comm.CommandTimeout = Database_Connection.GlobalTimeout;
                comm.CommandType = CommandType.StoredProcedure;

                // Both procedures must return the row's ID as the first column; after an insert
                // this gives the object its new ID, so later saves update.
                this.ID = new Guid(comm.ExecuteScalar().ToString());

                // Updated only after the command succeeds, so a failed save leaves the previous
                // value.
                Last_Modified_By = CurrentUser.ID;
            }
            catch (System.Exception exc)
            {
                // On failure the shared connection is closed, even if the caller had it open; on
                // success it is left open.
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
                string strFunction = "DalviTra.Production_Graded_Raw.Save";

                throw new System.Exception(string.Format(DalviTra_Portable.Localistaion.Strings.Error_Message, exc.Message, strFunction), exc);
            }
        }
        #endregion Save

        #endregion Methods
    }
}
