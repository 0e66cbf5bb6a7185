/*
 * Loads and saves a pallet's time-machine record through stored procedures. An instance is filled
 * either by its record ID or by its pallet number. Each constructor stores that key first and then
 * calls the matching loader, which reads the key back from the field. Save sends the pallet and
 * booked-in date and keeps the ID the procedure returns. Every database call rethrows failures as
 * a new Exception whose message ends with a method tag.
 */
namespace DalviTra
{
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using Newtonsoft.Json;
    using Newtonsoft.Json.Linq;

    public class Pallet_Time_Machine
    {
        public Pallet_Time_Machine(Guid UID)
        {
            try
            {
                // ID must be assigned before LoadDetails runs, because LoadDetails sends this.ID
                // as the @Pallet key.
                ID = UID;
                this.LoadDetails();
            }
            catch (Exception ex)
            {
                // The rethrown message is the original message, a newline and the constructor tag,
                // and no inner exception is attached.
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Pallet_Time_Machine.New(Guid)}"));
            }
        }

        public Pallet_Time_Machine(Int32 PalletNumber)
        {
            try
            {
                // The pallet number is set before LoadDetails2, which sends it as @PalletNumber
                // and then overwrites it with the value the database returns.
                this.PalletNumber = PalletNumber;
                this.LoadDetails2();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Pallet_Time_Machine.New(Guid)}"));
            }
        }

        // Constructs a new, empty instance of [Pallet_Time_Machine]
        public Pallet_Time_Machine()
        {
        }

        /// <summary>
        /// Looks up by this.ID. Each row returned overwrites Pallet, PalletNumber and
        /// LastModifiedDate, so with several rows the last one wins, and with none the fields keep
        /// their previous values.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection conn = null;
            SqlDataReader rdr = null;

            try
            {
                conn = Database_Connection.SQLConnection;
                SqlCommand cmd = new SqlCommand("rppsp_PALLET_TIME_MACHINE_Detail_Select", conn);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.Parameters.AddWithValue("@Pallet", this.ID);                              

                // The connection is opened only when it is closed, so one that is already open is
                // used as it is.
                if (conn.State == System.Data.ConnectionState.Closed)
                {
                    conn.Open();
                }

                rdr = cmd.ExecuteReader();

                while (rdr.Read())
                {
                    this.Pallet = (Guid)rdr["Pallet"];
                    this.PalletNumber = Convert.ToInt32(rdr["PalletNumber"]);
                    // LastModifiedDate is filled from the EnteredDate column.
                    this.LastModifiedDate = Convert.ToDateTime(rdr["EnteredDate"]);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Pallet_Time_Machine.LoadDetails"), ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Looks up by PalletNumber instead of ID. It fills Pallet, PalletNumber and TimeMachined
        /// but leaves ID and LastModifiedDate untouched.
        /// </summary>
        protected void LoadDetails2()
        {
            SqlConnection conn = null;
            SqlDataReader rdr = null;

            try
            {
                conn = Database_Connection.SQLConnection;
                var cmd = new SqlCommand("rppsp_PALLET_TIME_MACHINE_Detail_Select2", conn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.AddWithValue("@PalletNumber", this.PalletNumber);

                if (conn.State == System.Data.ConnectionState.Closed)
                {
                    conn.Open();
                }

                rdr = cmd.ExecuteReader();

                while (rdr.Read())
                {
                    this.Pallet= (Guid)rdr["Pallet"];
                    this.PalletNumber = Convert.ToInt32(rdr["PalletNumber"]);

                    // A NULL TimeMachined column leaves the field at its current value, which is
                    // false on a fresh instance.
                    if (rdr["TimeMachined"] != DBNull.Value)
                    {
                        this.TimeMachined = (bool)rdr["TimeMachined"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Pallet_Time_Machine.LoadDetails2"), ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        // ********************************************************************************
        public void Save()
        {
            // Only Pallet and BookedInDate are sent, and the scalar the procedure returns becomes
            // the new ID.
            SqlCommand cmd;
            SqlConnection conn = null;

            try
            {
                conn = Database_Connection.SQLConnection;
                cmd = new SqlCommand("rppsp_PALLET_TIME_MACHINE_Detail_Update", conn);

                cmd.Parameters.AddWithValue("@Pallet", this.Pallet);
                cmd.Parameters.AddWithValue("@BookInDate", this.BookedInDate);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (conn.State == System.Data.ConnectionState.Closed)
                {
                    conn.Open();
                }

                // The unboxing cast requires a Guid result, so a NULL or differently typed scalar
                // throws and is rewrapped by the general catch below.
                this.ID = (Guid)cmd.ExecuteScalar();


            }
            catch (SqlException ex)
            {
                // SQL Server errors 2627 (unique constraint) and 2601 (unique index) both mean a
                // duplicate row, which is reported here as an existing date.
                if (ex.Number == 2627 | ex.Number == 2601)
                {
                    throw new Exception("This date already exists", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Pallet_Time_Machine.Save"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Pallet_Time_Machine.Save"), ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Record key read by LoadDetails and replaced by Save.
        /// </summary>
        public Guid ID;

        /// <summary>
        /// Pallet key filled by both loaders and sent by Save.
        /// </summary>
        public Guid Pallet;

        public int PalletNumber;

        public DateTime LastModifiedDate;

        /// <summary>
        /// Set only by the caller and sent by Save, and neither loader reads it back.
        /// </summary>
        public DateTime BookedInDate;

        /// <summary>
        /// Filled only by LoadDetails2, and only when the column is not NULL.
        /// </summary>
        public Boolean TimeMachined;
    }
}
