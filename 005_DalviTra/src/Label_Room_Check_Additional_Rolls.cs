/*
 * Reads, writes and lists additional roll check records tied to a header row, using stored
 * procedures and the properties inherited from the portable base class. The ID constructor sets ID
 * and then calls LoadDetails, which copies the selected row into those properties. Save inserts
 * when ID is Guid.Empty and updates otherwise, then keeps the ID the procedure returns. List is
 * static and returns a header's rows as a DataTable without building objects. Each method rethrows
 * failures as a new Exception whose message is the original message, "||", and a label for the
 * method.
 */
namespace DalviTra
{
    public class Label_Room_Check_Additional_Rolls : DalviTra_Portable.Label_Room_Check_Additional_Rolls
    {
        /// <summary>
        /// Leaves the properties as the base class sets them, so a later Save inserts only if ID is
        /// still Guid.Empty.
        /// </summary>
        public Label_Room_Check_Additional_Rolls() { }

        public Label_Room_Check_Additional_Rolls(System.Guid _ID)
        {
            try
            {
                // ID has to be set first because the select procedure is keyed by it.
                ID = _ID;
                LoadDetails();
            }
            catch (System.Exception ex)
            {
                // Only the message text is carried over, joined by "||" to a label naming this
                // constructor.
                throw new System.Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Label_Room_Check_Additional_Rolls.New(Guid ID)"));
            }
        }

        public void LoadDetails()
        {
            // Each call opens its own connection, and the finally block closes it.
            System.Data.SqlClient.SqlConnection gcon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            try
            {
                string sql = "rppsp_Label_Room_Check_Additional_Rolls_Select";

                System.Data.SqlClient.SqlCommand com = new System.Data.SqlClient.SqlCommand(sql, gcon);
                com.CommandTimeout = Database_Connection.GlobalTimeout;
                com.CommandType = System.Data.CommandType.StoredProcedure;

                if (gcon.State == System.Data.ConnectionState.Closed)
                {
                    gcon.Open();
                }

                com.Parameters.AddWithValue("@ID", ID);

                if (gcon.State != System.Data.ConnectionState.Open)
                    gcon.Open();

                System.Data.SqlClient.SqlDataReader dr = com.ExecuteReader();

                // If several rows come back, the properties end up with the last row's values. If
                // no row comes back, the properties keep their earlier values and ID stays as
                // passed.
                while (dr.Read())
                {
                    // Direct casts throw if a column holds DBNull or another type, and the catch
                    // below wraps that error.
                    ID = (System.Guid)dr["ID"];
                    HeaderID = (System.Guid)dr["HeaderID"];
                    SortOrder = (int)dr["SortOrder"];
                    HourlyCheck = (bool)dr["HourlyCheck"];
                    FirstRollNumber = (int)dr["FirstRollNumber"];
                    // Column and property names differ here: FirstTimeRollStarted maps to
                    // FirstRollStarted, and LastTimeRollStarted maps to LastRollStarted further
                    // down.
                    FirstRollStarted = (System.DateTime)dr["FirstTimeRollStarted"];
                    FirstTimeOfCheck = (System.DateTime)dr["FirstTimeOfCheck"];
                    FirstSameAsFirstRoll = (bool)dr["FirstSameAsFirstRoll"];
                    FirstFullRoll = (bool)dr["FirstFullRoll"];
                    // Image and signature columns may be NULL. In that case the property is not
                    // assigned and keeps whatever it held before this load.
                    if (dr["FirstImage"] != null && dr["FirstImage"] != System.DBNull.Value) 
                    {
                        FirstImage = (byte[])dr["FirstImage"];
                    }
                    if (dr["FirstSignature"] != null && dr["FirstSignature"] != System.DBNull.Value)
                    {
                        FirstSignature = (byte[])dr["FirstSignature"];
                    }
                    FirstSignatureComplete = (bool)dr["FirstSignatureComplete"];
                    LastRollNumber = (int)dr["LastRollNumber"];
                    LastRollStarted = (System.DateTime)dr["LastTimeRollStarted"];
                    LastTimeOfCheck = (System.DateTime)dr["LastTimeOfCheck"];
                    LastSameAsFirstRoll = (bool)dr["LastSameAsFirstRoll"];
                    LastFullRoll = (bool)dr["LastFullRoll"];
                    if (dr["LastImage"] != null && dr["LastImage"] != System.DBNull.Value)
                    {
                        LastImage = (byte[])dr["LastImage"];
                    }
                    if (dr["LastSignature"] != null && dr["LastSignature"] != System.DBNull.Value)
                    {
                        LastSignature = (byte[])dr["LastSignature"];
                    }
                    Complete = (bool)dr["Complete"];
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Label_Room_Check_Additional_Rolls.LoadDetails"));
            }
            finally
            {
                // The connection is closed only when it is open, so a connection that never opened
                // does not cause a second error here.
                if (gcon.State == System.Data.ConnectionState.Open)
                    gcon.Close();
            }
        }

        public void Save()
        {

            System.Data.SqlClient.SqlConnection gcon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            try
            {
                System.Data.SqlClient.SqlCommand com;

                // Guid.Empty marks a record that is not yet stored. An insert sends HeaderID to
                // attach the row, while an update sends only ID, so HeaderID cannot change through
                // Save.
                if (ID == System.Guid.Empty)
                {
                    com = new System.Data.SqlClient.SqlCommand("rppsp_Label_Room_Check_Additional_Rolls_Insert", gcon);
                    com.Parameters.AddWithValue("@HeaderID", HeaderID);
                }
                else
                {
                    com = new System.Data.SqlClient.SqlCommand("rppsp_Label_Room_Check_Additional_Rolls_Update", gcon);
                    com.Parameters.AddWithValue("@ID", ID);
                }
                // The remaining parameters are the same for insert and update.
                com.Parameters.AddWithValue("@SortOrder", SortOrder);
                com.Parameters.AddWithValue("@HourlyCheck", HourlyCheck);
                com.Parameters.AddWithValue("@FirstRollNumber", FirstRollNumber);
                com.Parameters.AddWithValue("@FirstTimeRollStarted", FirstRollStarted);
                com.Parameters.AddWithValue("@FirstTimeOfCheck", FirstTimeOfCheck);
                com.Parameters.AddWithValue("@FirstSameAsFirstRoll", FirstSameAsFirstRoll);
                com.Parameters.AddWithValue("@FirstFullRoll", FirstFullRoll);
                com.Parameters.AddWithValue("@FirstImage", FirstImage);
                com.Parameters.AddWithValue("@FirstSignature", FirstSignature);
                com.Parameters.AddWithValue("@FirstSignatureComplete", FirstSignatureComplete);
                com.Parameters.AddWithValue("@LastRollNumber", LastRollNumber);
                com.Parameters.AddWithValue("@LastTimeRollStarted", LastRollStarted);
                com.Parameters.AddWithValue("@LastTimeOfCheck", LastTimeOfCheck);
                com.Parameters.AddWithValue("@LastSameAsFirstRoll", LastSameAsFirstRoll);
                com.Parameters.AddWithValue("@LastFullRoll", LastFullRoll);
                com.Parameters.AddWithValue("@LastImage", LastImage);
                com.Parameters.AddWithValue("@LastSignature", LastSignature);
                com.Parameters.AddWithValue("@Complete", Complete);


                // The connection opens only after all parameters are built, and the command's
                // timeout and type are set before it runs.
                gcon.Open();
                com.CommandTimeout = Database_Connection.GlobalTimeout;
                com.CommandType = System.Data.CommandType.StoredProcedure;

                // The procedure must return the row's Guid as the first column of its first row.
                // After an insert, this new ID makes the next Save run an update instead of a
                // second insert.
                ID = (System.Guid)com.ExecuteScalar();
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Label_Room_Check_Additional_Rolls.Save"));
            }
            finally
            {
                if (gcon.State == System.Data.ConnectionState.Open)
                    gcon.Close();
            }

        }

        /// <summary>
        /// Static and stateless: it needs only the header's ID.
        /// </summary>
        public static System.Data.DataTable List(System.Guid _HeaderID)
        {
            System.Data.DataTable dt = new System.Data.DataTable();
            try
            {
                // Given a connection string, the adapter opens and closes its own connection
                // during Fill.
                System.Data.SqlClient.SqlDataAdapter da = new System.Data.SqlClient.SqlDataAdapter("rppsp_Label_Room_Check_Additional_Rolls_List", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@HeaderID", _HeaderID);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Label_Room_Check_Additional_Rolls.Last"));
            }
            // Returns an empty table when the header has no rows.
            return dt;
        }
    }
}
