/*
 * Loads, lists, saves and deletes pallet type records through stored procedures, keeping the
 * values on properties inherited from DalviTra_Portable.PalletType. Each call opens its own
 * SqlConnection from Database_Connection and closes it in a finally block. Every failure is
 * rethrown as a plain Exception whose message ends with the method name. The ID picks the path:
 * the ID constructor reads the row at once, Save inserts when ID is Guid.Empty and updates
 * otherwise before taking back the returned ID, and Delete removes the row with that ID.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;
using Guid = System.Guid;

namespace DalviTra
{
    public class PalletType : DalviTra_Portable.PalletType
    {
        #region Variables

        #endregion
        #region Properties

        #endregion

        #region Constructors

        /// <summary>
        /// Leaves ID at Guid.Empty, so a later Save takes the insert path.
        /// </summary>
        public PalletType()
        {
        }

        /// <summary>
        /// ID is set before LoadDetails because the detail query is keyed on it; if no row matches,
        /// the other properties stay unset.
        /// </summary>
        public PalletType(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Fills a table named FillPalletTypes with the procedure's result set; the adapter opens
        /// and closes its own connection.
        /// </summary>
        public static DataTable List()
        {
            var tblPaletTypes = new DataTable("FillPalletTypes");

            try
            {
                var sqlDataAdapter = new SqlDataAdapter("rppsp_PALLET_TYPE_List_Select", Database_Connection.ConnectionString);

                sqlDataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlDataAdapter.Fill(tblPaletTypes);
            }
            catch (Exception error)
            {
                // The rethrown exception carries only the message text plus the method name, not
                // the original exception object.
                throw new Exception($"{error.Message}{Environment.NewLine}PalletType.List");
            }

            return tblPaletTypes;
        }

        protected void LoadDetails()
        {
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader sqlReader = null;

            try
            {
                var command = new SqlCommand("rppsp_PALLET_TYPE_Detail_Select", sqlConnection);
                command.Parameters.AddWithValue("@ID", ID);
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                sqlConnection.Open();

                sqlReader = command.ExecuteReader();

                if (sqlReader.HasRows)
                {
                    // Each row read overwrites every property, so if the procedure returns several
                    // rows the last one wins.
                    while (sqlReader.Read())
                    {
                        Name = Convert.ToString(sqlReader["Name"]);
                        // The direct Guid casts throw on a NULL column, and the handler below
                        // reports that as a load failure.
                        ProductGroup = (Guid)sqlReader["ProductGroup"];
                        AccountingCode = Convert.ToString(sqlReader["AccountingCode"]);
                        Quantity = Convert.ToInt32(sqlReader["Quantity"]);
                        // The source column is Pallet_Hire_rate, spelled differently from the
                        // property.
                        PalletHireRate = Convert.ToDecimal(sqlReader["Pallet_Hire_rate"]);
                        Weight = Convert.ToDecimal(sqlReader["Weight"]);
                        LastModifiedBy = (Guid)sqlReader["LastModifiedBy"];
                    }
                }
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}PalletType.LoadDetails");
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        public void Delete()
        {
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var command = new SqlCommand("rppsp_PALLET_TYPE_Detail_Delete", sqlConnection);
                command.Parameters.AddWithValue("@ID", ID);

                sqlConnection.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;

                command.ExecuteNonQuery();
            }
            catch (SqlException error)
            {
                // SQL Server error 547 is a constraint conflict, raised when other records still
                // reference this pallet type, so it becomes a readable message.
                if (error.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", error);
                }

                throw new Exception($"{error.Message}{Environment.NewLine}PalletType.Delete", error);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}PalletType.Delete", error);
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        public void Save()
        {
            SqlCommand command = null;
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
           

            try
            {
                if (ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_PALLET_TYPE_Detail_Insert", sqlConnection);
                }
                else
                {
                    command = new SqlCommand("rppsp_PALLET_TYPE_Detail_Update", sqlConnection);
                    // Quantity is sent only on update; the insert procedure receives no quantity.
                    command.Parameters.AddWithValue("@ID", ID);
                    command.Parameters.AddWithValue("@Quantity", Quantity);
                }

                // The Name property is passed as the @Code parameter.
                command.Parameters.AddWithValue("@Code", Name);
                command.Parameters.AddWithValue("@AccountingCode", AccountingCode);
                command.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                command.Parameters.AddWithValue("@PalletHireRate", PalletHireRate);
                command.Parameters.AddWithValue("@Weight", Weight);

                sqlConnection.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                // Both procedures must return the record's ID as the first column of the first
                // row. Its text is parsed back into a Guid, so after an insert this object holds
                // its new key and a repeated Save updates.
                ID = new Guid(command.ExecuteScalar().ToString());
            }
            catch (SqlException error)
            {
                // Errors 2627 and 2601 are SQL Server unique-key violations; they are reported as
                // an existing pallet type, and the message sends the user to the inactive pallet
                // type list.
                if (error.Number == 2627 || error.Number == 2601)
                {
                    throw new Exception("This pallet type already exists, please check the inactive pallet type list.", error);
                }

                throw new Exception(
                    $"{error.Message}{Environment.NewLine}" + "{PalletType.Save}", error);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}PalletType.Save", error);
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }
        #endregion
    }

}
