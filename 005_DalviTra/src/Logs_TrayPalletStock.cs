/*
 * Stores and queries tray/pallet stock log entries through stored procedures. The ID constructor
 * loads one entry via the private LoadDetails, and Save always inserts a new entry and keeps the
 * returned ID. Guid.Empty stands for "no pallet" or "no tray": LoadDetails maps NULL to it, and
 * Save maps it back to NULL. Save refuses an entry with neither set. List sends only the filters
 * the caller supplies, and every failure is rethrown with the method name appended on a new line.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Logs_TrayPalletStock : PritaRia.Logs_TrayPalletStock
    {
        #region CONSTRUCTORS

        public Logs_TrayPalletStock() { }

        public Logs_TrayPalletStock(Guid _ID){

            try
            {
                this.ID = _ID;
                this.LoadDetails();
            }
            catch (Exception ex) { throw ex; }
        }

        #endregion

        #region METHODS

        /// <summary>
        /// Reachable only through the ID constructor. When no row matches, nothing is read and only
        /// the ID set by the constructor remains.
        /// </summary>
        private void LoadDetails()
        {
            SqlConnection sqlconn = new SqlConnection(Database_Connection.ConnectionString);

            SqlDataReader dr = null;

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_Logs_TrayPalletStock_Select", sqlconn);
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                sqlconn.Open();
                dr = cmd.ExecuteReader();

                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        this.ID = new Guid(dr["ID"].ToString());
                        // NULL Pallet or Tray is written as Guid.Empty explicitly, matching the
                        // empty-means-none convention that Save relies on.
                        if (dr["Pallet"] == DBNull.Value) { this.Pallet = Guid.Empty; } else { this.Pallet = new Guid(dr["Pallet"].ToString()); }
                        if (dr["Tray"] == DBNull.Value) { this.Tray = Guid.Empty; } else { this.Tray = new Guid(dr["Tray"].ToString()); }
                        Message = dr["Message"].ToString();
                        Message_Additional = dr["Message_Additional"].ToString();
                        Quantity = Convert.ToInt32(dr["Quantity"].ToString());
                        EnteredBy = new Guid(dr["EnteredBy"].ToString());
                        EnteredDate = Convert.ToDateTime(dr["EnteredDate"].ToString());
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_TrayPalletStock.LoadDetails"}");
            }
            finally
            {
                if (sqlconn.State == ConnectionState.Open) sqlconn.Close();
            }
        }

        /// <summary>
        /// There is no update path: every call runs the insert procedure, so saving the same object
        /// twice creates two rows and ID ends up as the newer one.
        /// </summary>
        public void Save()
        {
            SqlConnection sqlconn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                  
                SqlCommand cmd = new SqlCommand("rppsp_Logs_TrayPalletStock_Insert", sqlconn);
                cmd.Parameters.AddWithValue("@Message", Message);
                cmd.Parameters.AddWithValue("@Message_Additional", Message_Additional);
                cmd.Parameters.AddWithValue("@Quantity", Quantity);
                cmd.Parameters.AddWithValue("@EnteredBy", EnteredBy);

                // Thrown inside the try, so the caller sees "No tray or pallet attached to log"
                // followed by a new line and "Logs_TrayPalletStock.Save". No connection is opened
                // in this case.
                if (Pallet == Guid.Empty && Tray == Guid.Empty) { throw new Exception("No tray or pallet attached to log"); }
                if (Pallet == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Pallet", DBNull.Value); 
                } else
                {
                    cmd.Parameters.AddWithValue("@Pallet", Pallet); 
                }
                if (Tray == Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Tray", DBNull.Value);                 
                } else
                {
                    cmd.Parameters.AddWithValue("@Tray", Tray);
                }

                sqlconn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // The procedure's scalar result is read as the new entry's ID through its string
                // form.
                ID = new Guid(cmd.ExecuteScalar().ToString());
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_TrayPalletStock.Save"}");
            }
            finally 
            {
                if (sqlconn.State == ConnectionState.Open) sqlconn.Close();
            }
        }

        /// <summary>
        /// Every filter is optional. A null argument means that parameter is not sent at all, so
        /// List() with no arguments passes only the encryption key. Dates are sent as given, with
        /// no whole-day widening.
        /// </summary>
        public static DataTable List(Guid? _Pallet = null, Guid? _Tray =null, DateTime? _EnteredDateMin =null, DateTime? _EnteredDateMax =null)
        {
            DataTable dt = new DataTable("Logs_TrayPalletStock");
            SqlDataAdapter sqlda = null;

            try
            {
                sqlda = new SqlDataAdapter("rppsp_Logs_TrayPalletStock_List", Database_Connection.ConnectionString);
                sqlda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sqlda.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);

                //Check if _Pallet or _Tray or both are set
                if (_Pallet != null) { sqlda.SelectCommand.Parameters.AddWithValue("@Pallet", _Pallet); }
                if (_Tray != null) { sqlda.SelectCommand.Parameters.AddWithValue("@Tray", _Tray); }

                //Check it if the return date range is set
                if (_EnteredDateMin != null) { sqlda.SelectCommand.Parameters.AddWithValue("@EnteredDateMin", _EnteredDateMin); }
                if (_EnteredDateMax != null) { sqlda.SelectCommand.Parameters.AddWithValue("@EnteredDateMax", _EnteredDateMax); }

                sqlda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Logs_TrayPalletStock.List"}");
            }

            return dt;
        }

        #endregion
    }
}
