/*
 * Writes one override log entry through rppsp_OVERRIDE_LOG_Insert from the fields inherited from
 * DalviTra_Portable.Override. The new identifier the procedure returns is stored in ID.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
	/// <summary>
	/// Class containing methods used to save override info to database
	/// </summary>
	public class Override : DalviTra_Portable.Override
	{
		/// <summary>
		/// Save override
		/// </summary>
		/// <param name="User"></param>
		public void Save(User User)
		{
			SqlCommand SQLComm;
			SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);
			try
			{
				SQLComm = new SqlCommand("rppsp_OVERRIDE_LOG_Insert", SQLConn);
				SQLComm.Parameters.AddWithValue("@LoggedBy", LoggedBy);
				SQLComm.Parameters.AddWithValue("@Program", Program);
				SQLComm.Parameters.AddWithValue("@Process", Process);
				SQLComm.Parameters.AddWithValue("@Event", EventName);
				SQLComm.Parameters.AddWithValue("@Reason", Reason);
				SQLConn.Open();
				SQLComm.CommandType = CommandType.StoredProcedure;
				// The result is converted through its string form, so the procedure may return
				// either a Guid or its text.
				ID = new Guid(SQLComm.ExecuteScalar().ToString());
			}
			catch (Exception ex)
			{
				// The method name goes on a new line after the message.
				throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Override.Save"));
			}
			finally
			{
				if (SQLConn.State == ConnectionState.Open)
					SQLConn.Close();
			}
		}
	}
}
