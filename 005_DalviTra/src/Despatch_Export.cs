namespace DalviTra
{
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// The despatches the accounts export (008_ExportAccounts) lists for sending to the accounts
    /// package: those required between two dates, with their customer, depot, haulier and charge,
    /// and whether their XML file has been written (Despatch.Export sets that).
    /// </summary>
    public static class Despatch_Export
    {
        public static DataTable List(DateTime DateFrom, DateTime DateTo)
        {
            DataTable dt = new DataTable("tblDespatchExport");
            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_DESPATCH_HEADER_EXPORT_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date);
                da.SelectCommand.Parameters.AddWithValue("@CustomerEncryptionKey", Encryption.Key_Customers);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Despatch_Export.List}");
            }
            return dt;
        }
    }
}
