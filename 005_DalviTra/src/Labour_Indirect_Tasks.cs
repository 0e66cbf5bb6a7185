/*
 * Adds SQL Server storage to the portable labour indirect task type through stored procedures.
 * Both lookup constructors set the search keys and then call LoadDetails, which sends only the
 * keys that are set and copies the matching row onto the inherited properties. Save uses the name
 * and code lookup constructor to enforce a unique name and accounting code, then inserts or
 * updates and keeps the returned ID. List returns a table of tasks, and every method wraps
 * failures with a location tag while keeping the original as the inner exception.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using DalviTra.Localistaion;

namespace DalviTra
{
	public class Labour_Indirect_Tasks : DalviTra_Portable.Labour_Indirect_Tasks
	{
		/// <summary>
		/// Leaves ID at the base type's default; while ID is Guid.Empty, Save runs the insert
		/// procedure.
		/// </summary>
		public Labour_Indirect_Tasks() { }

		/// <summary>
		/// ID is assigned before LoadDetails runs, so if no row matches, the object keeps the
		/// requested ID and base default values for everything else.
		/// </summary>
		public Labour_Indirect_Tasks(Guid _ID)
		{
			try
			{
				ID = _ID;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(String.Format("{0} {1} {2}", ex.Message, Environment.NewLine, "Labour Indirect Tasks(ID)"), ex);
			}
		}

		/// <summary>
		/// Either key may be null or empty; only non-empty keys become parameters, so Save can look
		/// up by name alone or by accounting code alone.
		/// </summary>
		public Labour_Indirect_Tasks(string _Name, string _AccountingCode)
		{
			try
			{
				Name = _Name;
				AccountingCode = _AccountingCode;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(String.Format("{0} {1} {2}", ex.Message, Environment.NewLine, "Labour Indirect Tasks(String, String)"), ex);
			}
		}

		/// <summary>
		/// Loads all the labour indirect tasks details from the database.
		/// </summary>
		private void LoadDetails()
		{
			SqlCommand objComm = null;
			SqlConnection objConn = new SqlConnection(Database_Connection.ConnectionString);
			SqlDataReader objRs = null;
			try
			{
				objComm = new SqlCommand("rppsp_Labour_Indirect_Tasks_Select", objConn);
				// Each filter is optional; which rows come back when several parameters, or none,
				// are sent is decided by the procedure.
				if (ID != Guid.Empty) { objComm.Parameters.AddWithValue("@ID", ID); }
				if (Name != null && Name != string.Empty) { objComm.Parameters.AddWithValue("@Name", Name); }
				if (AccountingCode != null && AccountingCode != string.Empty) { objComm.Parameters.AddWithValue("@AccountingCode", AccountingCode); }
				objComm.CommandTimeout = Database_Connection.GlobalTimeout;
				objComm.CommandType = CommandType.StoredProcedure;
				objConn.Open();
				objRs = objComm.ExecuteReader();
				// Every row read overwrites the properties, so with several matches the last row
				// read wins; with none, the properties keep their prior values.
				while (objRs.Read())
				{
					// Convert.ToString turns DBNull into an empty string, which new Guid rejects
					// with a FormatException that surfaces through the wrapper below.
					ID = new Guid(objRs["ID"].ToString());
					Name = Convert.ToString(objRs["Name"]);
					AccountingCode = Convert.ToString(objRs["AccountingCode"]);
					Enabled = Convert.ToBoolean(objRs["Enabled"]);
					LastModified = Convert.ToDateTime(objRs["LastModified"].ToString());
					LastModifiedBy = new Guid(objRs["LastModifiedBy"].ToString());
					IncludeInCostings = Convert.ToBoolean(objRs["IncludeInCostings"]);
					Export_Labour_ID = Convert.ToString(objRs["Export_Labour_ID"]);
				}
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour Indirect Tasks.LoadDetails"), ex);
			}
			finally
			{
				if (objConn != null)
				{
					if (objConn.State == ConnectionState.Open) { objConn.Close(); }
				}
			}
		}

		/// <summary>
		/// Save the labour indirect task entry.
		/// </summary>
		/// <param name="_CurrentUser">Your Current user object.</param>
		/// <returns>A save result class.</returns>
		public WELTERA_Functions.Save_Return_Struct Save(User _CurrentUser)
		{
			SqlCommand objComm = null;
			SqlConnection objConn = new SqlConnection(Database_Connection.ConnectionString);
			WELTERA_Functions.Save_Return_Struct TmpReturn = new WELTERA_Functions.Save_Return_Struct();
			TmpReturn.Status = WELTERA_Functions.Save_Return_Status.OK;

			try
			{

				// Looks up by name alone. A match whose ID differs from this object's ID means
				// another record owns the name. For example, a new task (ID empty) named like an
				// existing task with ID X fails because X != Guid.Empty. The early return still
				// passes through finally, where the never-opened connection is left alone.
				Labour_Indirect_Tasks TmpObj = new Labour_Indirect_Tasks(Name, null);
				if (TmpObj.ID != Guid.Empty && TmpObj.ID != ID) { TmpReturn.Status = WELTERA_Functions.Save_Return_Status.Failed; TmpReturn.Message = Strings.LabourIndirectTaskNameNotUnique; return TmpReturn; }

				// A blank accounting code is not checked, so any number of tasks may share an
				// empty code.
				if (AccountingCode != null && AccountingCode != string.Empty)
				{
					TmpObj = new Labour_Indirect_Tasks(null, AccountingCode);
					if (TmpObj.ID != Guid.Empty && TmpObj.ID != ID) { TmpReturn.Status = WELTERA_Functions.Save_Return_Status.Failed; TmpReturn.Message = Strings.LabourIndirectTaskAccountingCodeNotUnique; return TmpReturn; }
				}

				// Guid.Empty selects insert; any other ID selects update and is sent as @ID.
				if (ID == Guid.Empty) { objComm = new SqlCommand("rppsp_Labour_Indirect_Tasks_Insert", objConn); }
				else
				{
					objComm = new SqlCommand("rppsp_Labour_Indirect_Tasks_Update", objConn);
					objComm.Parameters.AddWithValue("@ID", ID);
				}
				objComm.Parameters.AddWithValue("@Name", Name);
				objComm.Parameters.AddWithValue("@AccountingCode", AccountingCode);
				objComm.Parameters.AddWithValue("@Enabled", Enabled);
				// The modifier always comes from the caller's user, not from the value loaded
				// earlier.
				objComm.Parameters.AddWithValue("@LastModifiedBy", _CurrentUser.ID);
				objComm.Parameters.AddWithValue("@IncludeInCostings", IncludeInCostings);
				objComm.Parameters.AddWithValue("@Export_Labour_ID", Export_Labour_ID);

				objConn.Open();
				objComm.CommandTimeout = Database_Connection.GlobalTimeout;
				objComm.CommandType = CommandType.StoredProcedure;

				// The procedure's scalar result is parsed as the record key, so after a first
				// insert the object holds its new ID and a second Save on it runs an update.
				ID = new Guid(objComm.ExecuteScalar().ToString());
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour Indirect Tasks.Save"), ex);
			}
			finally
			{
				if (objConn.State == ConnectionState.Open) { objConn.Close(); }
			}

			// Status is still OK here; both failure paths return earlier with a localised message.
			return TmpReturn;
		}

		/// <summary>
		/// List the labour indirect tasks.
		/// </summary>
		/// <param name="Enabled">Only return present tasks?</param>
		/// <param name="AlwaysInclude">Specify an enabled to the list.</param>
		/// <returns>A datatable.</returns>
		public static DataTable List(bool Enabled, Guid? AlwaysInclude = null)
		{
			// SqlDataAdapter opens and closes its own connection during Fill, so no finally block
			// is needed.
			DataTable TmpDataTable = new DataTable();
			SqlDataAdapter objAdapt = null;
			try
			{
				objAdapt = new SqlDataAdapter("rppsp_Labour_Indirect_Tasks_List", Database_Connection.ConnectionString);
				objAdapt.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
				objAdapt.SelectCommand.CommandType = CommandType.StoredProcedure;
				objAdapt.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
				objAdapt.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
				// Sent only when it has a non-empty value; otherwise the procedure's default for
				// @AlwaysInclude applies.
				if (AlwaysInclude != null && AlwaysInclude != Guid.Empty) { objAdapt.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude); }
				objAdapt.Fill(TmpDataTable);
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour Indirect Tasks.List"), ex);
			}
			return TmpDataTable;
		}
	}
}
