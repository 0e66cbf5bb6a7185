/*
 * Records which secondary pallet has been merged into a primary pallet, one row per link, and
 * reads those links back through stored procedures. An instance loads either by its own ID or by
 * the primary pallet, both through LoadDetails. Save only ever inserts a new link, and Delete
 * removes one by ID. The static List methods return DataTables of all primary pallets, of one
 * primary pallet's contents, or of links within a date range. The string constants are
 * String.Format templates for user-facing merge, unmerge and split messages.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Guid = System.Guid;

namespace DalviTra
{
    public class Pallet_Mixed
    {
        #region Variables
        /// <summary>
        /// {0} takes the pallet this one was merged with.
        /// </summary>
        public const string Messages_PalletMerged = "This Pallet was Merged with pallet {0}";
        public const string Messages_MultiMixedPalletMerged = "There are multiple mixed pallets selected, you can only select one already merged pallet, " +
            "please unmerges the additionan merged pallets and select there contents";
        public const string Messages_PalletUnMerged = "This Pallet was UnMerged from {0}";
        public const string Messages_PrimaryPalletEmpty = "This Pallet is now empty (Unmerged)";

        /// <summary>
        /// {0} and {1} sit side by side with no space, so any separator must come with the values;
        /// {2} is the pallet receiving the split.
        /// </summary>
        public const string Messages_PalletSplit = "{0}{1} have been removed via a split on to pallet {2}";

        /// <summary>
        /// Key of the link row; Guid.Empty until it is loaded or inserted.
        /// </summary>
        public Guid ID;
        /// <summary>
        /// The pallet others are merged into; also the alternative lookup key for LoadDetails.
        /// </summary>
        public Guid PrimaryPallet;
        public Guid SecondaryPallet;
        public Guid AddedBy;
        public DateTime AddedDate;
        #endregion
        #region Construction
        /// <summary>
        /// Empty link; PrimaryPallet and SecondaryPallet must be set before Save.
        /// </summary>
        public Pallet_Mixed()
        {
        }

        public Pallet_Mixed(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Mixed.New");
            }     
        }

        /// <summary>
        /// Looks up the link by the primary pallet's ID; if none exists, ID stays Guid.Empty and
        /// the object can be filled in and saved as a new link.
        /// </summary>
        public Pallet_Mixed(Pallet PrimaryPallet)
        {
            try
            {
                this.PrimaryPallet = PrimaryPallet.ID;
                LoadDetails();
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Mixed.New");
            }
        }
        #endregion
        #region Methods

        /// <summary>
        /// Sends only the keys that are set, so lookups by ID and by primary pallet share one
        /// procedure; when both are empty no parameters are sent. When several rows match, such as
        /// a primary pallet with more than one secondary, each row overwrites the fields and the
        /// last one read wins.
        /// </summary>
        public void LoadDetails()
        {
            SqlCommand command = null;
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader reader = null;

            try
            {
                command = new SqlCommand("rppsp_PALLET_MIXED_Detail_Select", sqlConnection);

                if (ID != Guid.Empty)
                    command.Parameters.AddWithValue("@ID", ID);

                if (PrimaryPallet != Guid.Empty)
                    command.Parameters.AddWithValue("@PrimaryPallet", PrimaryPallet);

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                sqlConnection.Open();

                reader = command.ExecuteReader();

                while (reader.Read())
                {
                    ID = (Guid)reader["ID"];
                    PrimaryPallet = (Guid)reader["PrimaryPallet"];
                    SecondaryPallet = (Guid)reader["SecondaryPallet"];
                    AddedBy = (Guid)reader["AddedBy"];
                    // AddedDate goes through Convert, while the other columns use direct Guid
                    // casts that throw on NULL.
                    AddedDate = Convert.ToDateTime(reader["AddedDate"]);
                }
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Mixed.LoadDetails");
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        /// <summary>
        /// Inserts the link only when ID is empty; for a stored link it returns at once without
        /// touching the database, so a link is never edited here, only deleted and added again.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlCommand command = null;
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            

            try
            {
                if (ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_PALLET_MIXED_Detail_Insert", sqlConnection);
                    command.Parameters.AddWithValue("@Primary", PrimaryPallet);
                    command.Parameters.AddWithValue("@Secondary", SecondaryPallet);
                }
                else
                    return;

                // CurrentUser is read only on the insert path, so a null user fails only there.
                command.Parameters.AddWithValue("@AddedBy", CurrentUser.ID);
                // AddedDate is set on this object only and is not passed to the procedure.
                AddedDate = DateTime.Now;

                sqlConnection.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;

                // The procedure must return the new link's ID as a uniqueidentifier in the first
                // column of the first row; the direct cast fails for any other type.
                ID = (Guid)command.ExecuteScalar();
            }
            catch (SqlException error)
            {
                // SQL Server unique-key errors 2627 and 2601 are reported as the pallet already
                // being in this mix.
                if (error.Number == 2627 || error.Number == 2601)
                {
                    throw new Exception("This pallet already exists in this mix", error);
                }

                throw new Exception($"{error.Message}{Environment.NewLine}" + "{Pallet_Mixed.Save}", error);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" + "{Pallet_Mixed.Save}", error);
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }
        /// <summary>
        /// The current ID is the only key sent.
        /// </summary>
        public void Delete()
        {
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var command = new SqlCommand("rppsp_PALLET_MIXED_Detail_Delete", sqlConnection);
                command.Parameters.AddWithValue("@ID", ID);

                sqlConnection.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                command.ExecuteNonQuery();
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" +
                    "{Pallet_Mixed.Delete}");
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        /// <summary>
        /// Lists the primary pallets from the mixed pallet data, with no filter.
        /// </summary>
        public static DataTable List()
        {
            var tblPallets = new DataTable("tblMixedPallets");

            try
            {
                var sqlDataAdapter = new SqlDataAdapter("rppsp_PALLET_MIXED_PRIMARY_List_Select", Database_Connection.ConnectionString);

                sqlDataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlDataAdapter.Fill(tblPallets);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Mixed.List");
            }
            return tblPallets;
        }

        public static DataTable List(Guid PrimaryPallet)
        {
            var tblPallets = new DataTable("tblMixedPalletDetail");

            try
            {
                var sqlDataAdapter = new SqlDataAdapter("rppsp_PALLET_MIXED_List_Select", Database_Connection.ConnectionString);

                sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@Pallet", PrimaryPallet);
                sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);

                sqlDataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlDataAdapter.Fill(tblPallets);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Mixed.List(Guid)");
            }
            return tblPallets;
        }

        /// <summary>
        /// Both dates go to the procedure unchanged, so whether the range includes its ends is
        /// decided there.
        /// </summary>
        public static DataTable List2(DateTime DateFrom, DateTime DateTo)
        {
            var tblPallets = new DataTable("tblMixedPalletDetail");

            try
            {
                var sqlDataAdapter = new SqlDataAdapter("rppsp_PALLET_MIXED_List_Select_2", Database_Connection.ConnectionString);

                sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);

                sqlDataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlDataAdapter.Fill(tblPallets);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Mixed.List2(Guid)");
            }
            return tblPallets;
        }
        #endregion
    }
}
