/*
 * Reads, lists and inserts loading bay postings. A posting holds the instructions for one bay on a
 * date: four instruction texts, four customer slots, four depot slots and a depot delivery date.
 * Two List overloads call different procedures. One filters by instruction date and active state;
 * the other lists by date, bay and an audit flag. Save always inserts and keeps the returned ID.
 * Empty Guids and minimum dates are sent as DBNull, and LoadDetails reverses this by leaving
 * fields untouched when their columns are null.
 */
using System;
using System.Data;

namespace DalviTra.External
{
    public class Loading_Bay_Posting : PritaRia.External.Loading_Bay_Posting
    {
        public Loading_Bay_Posting() { }
        /// <summary>
        /// ID is set first because LoadDetails selects the posting by it.
        /// </summary>
        public Loading_Bay_Posting(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            { throw new Exception(ex.Message + " | " + "DalviTra.Loading_Bay_Posting.New", ex); }
        }

        /// <summary>
        /// A null date is sent as DBNull. A given date is cut to midnight by .Date, so 14:30 on 3
        /// March is sent as 00:00 on 3 March. ActiveOnly defaults to false.
        /// </summary>
        public static DataTable List(DateTime? DateOfInstruction = null, bool ActiveOnly = false) 
        {
            try
            {
                DataTable dt = new DataTable("dtLoadingBayPostings");
                System.Data.SqlClient.SqlDataAdapter da = new System.Data.SqlClient.SqlDataAdapter("rppsp_EXTERNAL_LOADING_BAY_POSTING_List", Database_Connection.SQLConnection);

                if(DateOfInstruction == null)
                    da.SelectCommand.Parameters.AddWithValue("@DateOfInstruction", DBNull.Value);
                else
                    da.SelectCommand.Parameters.AddWithValue("@DateOfInstruction", DateOfInstruction.Value.Date);

                da.SelectCommand.Parameters.AddWithValue("@ActiveOnly", ActiveOnly);
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.Fill(dt);
                return dt;
            }
            catch (Exception ex)
            { throw new Exception(ex.Message + " | " + "DalviTra.Loading_Bay_Posting.List", ex); }
        }

        /// <summary>
        /// Audit has no default. A call such as List(true) therefore binds to this overload, while
        /// List() or a call that starts with a date binds to the first one. The date is cut to
        /// midnight in the same way.
        /// </summary>
        public static DataTable List(bool Audit, DateTime? DateOfInstruction = null, Guid? Bay = null)
        {
            try
            {
                DataTable dt = new DataTable("dtLoadingBayPostings");
                System.Data.SqlClient.SqlDataAdapter da = new System.Data.SqlClient.SqlDataAdapter("rppsp_EXTERNAL_LOADING_BAY_POSTING_OFFICE_List", Database_Connection.SQLConnection);

                if (DateOfInstruction == null)
                    da.SelectCommand.Parameters.AddWithValue("@DateOfInstruction", DBNull.Value);
                else
                    da.SelectCommand.Parameters.AddWithValue("@DateOfInstruction", DateOfInstruction.Value.Date);

                // A null Bay or Guid.Empty becomes DBNull.
                if (Bay == null || Bay == Guid.Empty)
                    da.SelectCommand.Parameters.AddWithValue("@Bay", DBNull.Value);
                else
                    da.SelectCommand.Parameters.AddWithValue("@Bay", Bay);

                da.SelectCommand.Parameters.AddWithValue("@Audit", Audit);
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.Fill(dt);
                return dt;
            }
            catch (Exception ex)
            { throw new Exception(ex.Message + " | " + "DalviTra.Loading_Bay_Posting.List", ex); }
        }


        /// <summary>
        /// There is no update branch, so saving a posting that was loaded issues another insert,
        /// and the ID returned by it replaces the current ID.
        /// </summary>
        public void Save()
        {
            System.Data.SqlClient.SqlCommand cm;
            System.Data.SqlClient.SqlConnection cn = null;
            try
            {
                cn = Database_Connection.SQLConnection;

                cm = new System.Data.SqlClient.SqlCommand("rppsp_EXTERNAL_LOADING_BAY_POSTING_Detail_Insert", cn);

                cm.Parameters.AddWithValue("@Bay", Bay);
                cm.Parameters.AddWithValue("Instructions1", Instructions1);
                cm.Parameters.AddWithValue("Instructions2", Instructions2);
                cm.Parameters.AddWithValue("Instructions3", Instructions3);
                cm.Parameters.AddWithValue("Instructions4", Instructions4);
                cm.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);

                // DateTime.MinValue.Date equals DateTime.MinValue, the value of an unset DateTime,
                // so an unset instruction date goes as DBNull; any other value is sent with its
                // time part.
                if (DateOfInstruction != DateTime.MinValue.Date)
                    cm.Parameters.AddWithValue("@DateOfInstruction", DateOfInstruction);
                else
                    cm.Parameters.AddWithValue("@DateOfInstruction", DBNull.Value);

                // Guid.Empty means the slot is unused. Each of the eight customer and depot slots
                // is sent as DBNull in that case, so the column stays null instead of holding the
                // empty Guid.
                if (Customer1 != Guid.Empty)
                    cm.Parameters.AddWithValue("@Customer1", Customer1);
                else
                    cm.Parameters.AddWithValue("@Customer1", DBNull.Value);

                if (Customer2 != Guid.Empty)
                    cm.Parameters.AddWithValue("@Customer2", Customer2);
                else
                    cm.Parameters.AddWithValue("@Customer2", DBNull.Value);

                if (Customer3 != Guid.Empty)
                    cm.Parameters.AddWithValue("@Customer3", Customer3);
                else
                    cm.Parameters.AddWithValue("@Customer3", DBNull.Value);

                if (Customer4 != Guid.Empty)
                    cm.Parameters.AddWithValue("@Customer4", Customer4);
                else
                    cm.Parameters.AddWithValue("@Customer4", DBNull.Value);

                if (Depot1 != Guid.Empty)
                    cm.Parameters.AddWithValue("@Depot1", Depot1);
                else
                    cm.Parameters.AddWithValue("@Depot1", DBNull.Value);

                if (Depot2 != Guid.Empty)
                    cm.Parameters.AddWithValue("@Depot2", Depot2);
                else
                    cm.Parameters.AddWithValue("@Depot2", DBNull.Value);

                if (Depot3 != Guid.Empty)
                    cm.Parameters.AddWithValue("@Depot3", Depot3);
                else
                    cm.Parameters.AddWithValue("@Depot3", DBNull.Value);

                if (Depot4 != Guid.Empty)
                    cm.Parameters.AddWithValue("@Depot4", Depot4);
                else
                    cm.Parameters.AddWithValue("@Depot4", DBNull.Value);

                // The delivery date is compared on its date part only, so any time on the minimum
                // day counts as unset and goes as DBNull.
                if (DepotDeliveryDate.Date == DateTime.MinValue.Date)
                    cm.Parameters.AddWithValue("@DepotDeliveryDate", DBNull.Value);
                else
                    cm.Parameters.AddWithValue("@DepotDeliveryDate", DepotDeliveryDate);

                cm.CommandType = System.Data.CommandType.StoredProcedure;

                if (cn.State == System.Data.ConnectionState.Closed)
                    cn.Open();

                // The procedure must return the new row's ID; the unboxing cast fails on a null or
                // non-Guid result.
                ID = (Guid)cm.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // Errors 2627 and 2601 are unique-key violations and are reported as a
                // duplicate-instruction message.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This loading bay instruction already exists", ex);
                }
                throw new Exception(ex.Message + " | " + "DalviTra.Loading_Bay_Posting.Save", ex);
            }
            catch (Exception ex)
            { throw new Exception(ex.Message + " | " + "DalviTra.Loading_Bay_Posting.Save", ex); }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }
            }
        }

        /// <summary>
        /// Opens its own connection and reads every row returned, so the last row wins; when no row
        /// comes back, all fields keep their current values.
        /// </summary>
        protected void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                System.Data.SqlClient.SqlCommand cm = new System.Data.SqlClient.SqlCommand("rppsp_EXTERNAL_LOADING_BAY_POSTING_Detail_Select", cn);
                cm.Parameters.AddWithValue("@ID", ID);

                cm.CommandType = System.Data.CommandType.StoredProcedure;

                cn.Open();
                System.Data.SqlClient.SqlDataReader dr = cm.ExecuteReader();

                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        // Bay is read without a DBNull check. A null Bay gives empty text, which
                        // Guid cannot parse, and the whole load throws.
                        Bay = new Guid(dr["Bay"].ToString());

                        // Null optional columns are skipped, so each such field keeps the value it
                        // had before the load.
                        if (dr["Depot1"] != DBNull.Value)
                            Depot1 = new Guid(dr["Depot1"].ToString());

                        if (dr["Depot2"] != DBNull.Value)
                            Depot2 = new Guid(dr["Depot2"].ToString());

                        if (dr["Depot3"] != DBNull.Value)
                            Depot3 = new Guid(dr["Depot3"].ToString());

                        if (dr["Depot4"] != DBNull.Value)
                            Depot4 = new Guid(dr["Depot4"].ToString());

                        if (dr["Instructions1"] != DBNull.Value)
                            Instructions1 = (string)dr["Instructions1"];

                        if (dr["Instructions2"] != DBNull.Value)
                            Instructions2 = (string)dr["Instructions2"];

                        if (dr["Instructions3"] != DBNull.Value)
                            Instructions3 = (string)dr["Instructions3"];

                        if (dr["Instructions4"] != DBNull.Value)
                            Instructions4 = (string)dr["Instructions4"];

                        // DateOfInstruction is read before DepotDeliveryDate because the fallback
                        // at the end of the row copies it.
                        if (dr["DateOfInstruction"] != DBNull.Value)
                            DateOfInstruction = (DateTime)dr["DateOfInstruction"];

                        ID = new Guid(dr["ID"].ToString());
                        LastModifiedBy = new Guid(dr["LastModifiedBy"].ToString());
                        LastModified = (DateTime)dr["LastModified"];

                        if (dr["Customer1"] != DBNull.Value)
                            Customer1 = new Guid(dr["Customer1"].ToString());

                        if (dr["Customer2"] != DBNull.Value)
                            Customer2 = new Guid(dr["Customer2"].ToString());

                        if (dr["Customer3"] != DBNull.Value)
                            Customer3 = new Guid(dr["Customer3"].ToString());

                        if (dr["Customer4"] != DBNull.Value)
                            Customer4 = new Guid(dr["Customer4"].ToString());

                        // A null delivery date takes the instruction date, so a posting for 3
                        // March without a delivery date loads with 3 March. Saving it again then
                        // sends 3 March rather than DBNull.
                        if (dr["DepotDeliveryDate"] != DBNull.Value)
                            DepotDeliveryDate = (DateTime)dr["DepotDeliveryDate"];
                        else
                            DepotDeliveryDate = DateOfInstruction;

                    }
                }
                    
            }
            catch (Exception ex)
            {
                // Only the message and label survive this rethrow; no inner exception is attached.
                throw new Exception(ex.Message + Environment.NewLine + "DalviTra.Loading_Bay_Posting.LoadDetails");
            }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                {
                    cn.Close();
                }
            }
        }
    }
}
