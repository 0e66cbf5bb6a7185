/*
 * Handles temperature alerts raised for pallets through stored procedures, on members inherited
 * from DalviTra_Portable.Pallet_Temperature_Alert. An alert loads by its own ID or by pallet. Save
 * either inserts a new alert with the reading and fail count, or updates an existing alert's
 * active state, comments and disabling user, and in both cases reads back its ID and active flag.
 * List returns all alerts, and the static Temperature_Log writes a log entry for a pallet without
 * creating an alert object.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using DalviTra.Localistaion;

namespace DalviTra
{
    public class Pallet_Temperature_Alert : DalviTra_Portable.Pallet_Temperature_Alert
    {
        public Pallet_Temperature_Alert()
        {
            
        }

        /// <summary>
        /// ID is set first because LoadDetails sends it as the lookup key.
        /// </summary>
        public Pallet_Temperature_Alert(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }

        /// <summary>
        /// Looks up the alert by pallet; if none is found, ID stays Guid.Empty and a later Save
        /// inserts.
        /// </summary>
        public Pallet_Temperature_Alert(Pallet _Pallet):this()
        {
            Pallet = _Pallet.ID;
            LoadDetails();
        }

        /// <summary>
        /// TemperatureCheckFailCount is sent only on insert and defaults to one; update sends only
        /// state fields, so an existing alert's temperature is not changed here.
        /// </summary>
        public void Save(int TemperatureCheckFailCount = 1)
        {
            SqlCommand command;
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_PALLET_TEMPERATURE_ALERTS_Insert", sqlConnection);

                    command.Parameters.AddWithValue("@Pallet", Pallet);
                    command.Parameters.AddWithValue("@Temperature", Temperature);
                    command.Parameters.AddWithValue("@IsTooHot", IsTooHot);
                    command.Parameters.AddWithValue("@TemperatureCheckFailCount", TemperatureCheckFailCount);
                }
                else
                {
                    command = new SqlCommand("rppsp_PALLET_TEMPERATURE_ALERTS_Update", sqlConnection);

                    command.Parameters.AddWithValue("@ID", ID);
                    command.Parameters.AddWithValue("@CurrentlyActive", CurrentlyActive);
                    command.Parameters.AddWithValue("@Comments", Comments);
                    command.Parameters.AddWithValue("@DisabledBy", DisabledBy);
                }
               

                sqlConnection.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;

                var reader = command.ExecuteReader();
                while (reader.Read())
                {
                    // TryParse writes its out argument even when parsing fails, so an unreadable
                    // ID sets ID to Guid.Empty. ID and CurrentlyActive must be fields, not
                    // properties, to be passed as out.
                    Guid.TryParse(reader["ID"].ToString(), out ID);
                    // An unreadable value sets CurrentlyActive to false; this result column is
                    // named Active, while LoadDetails reads CurrentlyActive.
                    bool.TryParse(reader["Active"].ToString(), out CurrentlyActive);
                }
            }
            catch (SqlException error)
            {
                // SQL Server unique-key errors 2627 and 2601 are reported with the localized
                // Strings.Temperature_Alert_Already_Exists text.
                if (error.Number == 2627 || error.Number == 2601)
                {
                    throw new Exception(Strings.Temperature_Alert_Already_Exists, error);
                }

                throw new Exception($"{error.Message}{Environment.NewLine}" + "{Pallet_Temperature_Alert.Save}", error);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Temperature_Alert.Save", error);
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        public static DataTable List()
        {
            var tblPallet = new DataTable("Pallet_Temperature_Alerts");

            try
            {
                var sqlDataAdapter = new SqlDataAdapter("rppsp_PALLET_TEMPERATURE_ALERTS_List_Select", Database_Connection.ConnectionString);

                sqlDataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlDataAdapter.Fill(tblPallet);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Temperature_Alert.List");
            }

            return tblPallet;
        }

        /// <summary>
        /// Sends whichever of ID and Pallet is set, so one procedure serves both constructors; each
        /// row read overwrites the values, and the last row wins.
        /// </summary>
        private void LoadDetails()
        {
            SqlCommand command;
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                command = new SqlCommand("rppsp_PALLET_TEMPERATURE_ALERT_Details_Select", sqlConnection);

                if (ID != Guid.Empty)
                    command.Parameters.AddWithValue("@ID", ID);

                if (Pallet != Guid.Empty)
                    command.Parameters.AddWithValue("@Pallet", Pallet);

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                sqlConnection.Open();

                var reader = command.ExecuteReader();

                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // The direct casts need exactly int, string, DateTime, decimal and bool
                        // columns and throw on NULL; the column names contain spaces and must
                        // match the procedure's result exactly.
                        PalletNumber = (int)reader["Pallet Number"];
                        Pallet = (Guid)reader["Pallet"];
                        ProductCode = (string)reader["Product Code"];
                        ProductName = (string)reader["Product Name"];
                        DateAlertLogged = (DateTime)reader["Date Alert Logged"];
                        Temperature = (decimal)reader["Temperature On Alert"];
                        PalletQuantity = (decimal)reader["Pallet Quantity"];
                        ID = (Guid)reader["ID"];
                        CurrentlyActive = (bool)reader["CurrentlyActive"];
                    }
                }
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Temperature_Alert.LoadDetails");
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        /// <summary>
        /// Writes one log row for the given pallet; the procedure decides what that row holds.
        /// </summary>
        public static void Temperature_Log(Guid Pallet)
        {
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var command = new SqlCommand("rppsp_PALLET_Temperature_Log_Insert", sqlConnection);

                command.Parameters.AddWithValue("@Pallet", Pallet);

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                sqlConnection.Open();
                command.ExecuteNonQuery();
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Temperature_Alert.Temperature_Log");
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }
    }
}
