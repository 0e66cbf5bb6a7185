/*
 * Adds database storage to the portable external data log type: Save inserts the inherited Data,
 * EnteredBy, Application and AdditionalInfo values through a stored procedure. Unlike the Log
 * helpers, a failure is passed back to the caller wrapped with a location tag.
 */
using System;
using System.Data.SqlClient;

namespace DalviTra
{
	public class Logs_ExternalData : DalviTra_Portable.Logs_ExternalData
	{
		public Logs_ExternalData() { }

		/// <summary>
		/// Save the data to the database log table.
		/// </summary>
		public void Save()
		{
			// This command is replaced inside the try block before it is used.
			SqlCommand TmpComm = new SqlCommand();
			SqlConnection objConn = null;

			try
			{
				objConn = new SqlConnection(Database_Connection.ConnectionString);
				TmpComm = new SqlCommand("rppsp_Logs_ExternalData_Insert", objConn);
				TmpComm.Parameters.AddWithValue("@Data", Data);
				TmpComm.Parameters.AddWithValue("@EnteredBy", EnteredBy);
				TmpComm.Parameters.AddWithValue("@Application", Application);
				TmpComm.Parameters.AddWithValue("@AdditionalInfo", AdditionalInfo);
				TmpComm.CommandTimeout = Database_Connection.GlobalTimeout;
				TmpComm.CommandType = System.Data.CommandType.StoredProcedure;
				if (objConn.State == System.Data.ConnectionState.Closed) { objConn.Open(); }

				// The scalar result is discarded; nothing is read back onto the object.
				TmpComm.ExecuteScalar();
			}
			catch (Exception ex)
			{
				// The new exception carries the message and location only; no inner exception is
				// attached.
				throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Logs_ExternalData.Save"));
			}
			finally
			{
				if (objConn.State == System.Data.ConnectionState.Open) { objConn.Close(); }
			}
		}
	}
}
