using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
	/// <summary>
	/// Class used for Marketing organisations Tray types
	/// </summary>
	public class Marketing_Org_TrayType
	{

		/// <summary>
		/// PK gud identifier
		/// </summary>
		public Guid ID;

		/// <summary>
		/// FK (Team_Entity) Market Organisation
		/// </summary>
		public Guid MarketingOrg;

		/// <summary>
		/// FK Used to identify the tray type
		/// </summary>
		public Guid TrayType;

		/// <summary>
		/// string tray name used by the marketing organisation
		/// </summary>
		public string MarketingOrg_Tray;

		/// <summary>
		/// gud FK (USERS) Used to identity last user implementing changes
		/// </summary>
		public Guid LastModifiedBy;

		/// <summary>
		/// dtm - Used to identify last date and time changes where made.
		/// </summary>
		public DateTime LastModified;


        /// <summary>
        /// Default Class Constructor
        /// </summary>
        public Marketing_Org_TrayType()
		{

		}

		/// <summary>
		/// Class Constructor
		/// </summary>
		/// <param name="UID">guid ID used and loaded to create instance of this object class</param>
		public Marketing_Org_TrayType(Guid UID)
		{
			// Wraps any load failure with the class and constructor name appended, keeping the
			// original as the inner exception.
			try
			{
				// With only ID set, the lookup goes by ID; MarketingOrg and TrayType stay empty
				// until the row is read.
				ID = UID;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_TrayType.New"), ex);
			}
		}

		/// <summary>
		/// Class Constructor
		/// </summary>
		/// <param name="Org">FK (Team_Entity) Marketing organisation</param>
		/// <param name="gudTrayType">FK Tray type</param>
		public Marketing_Org_TrayType(Guid Org, Guid gudTrayType)
		{
			// Loads by organisation and tray type pair; ID stays empty, so a null @ID is sent. If
			// no row matches, a later Save inserts.
			try
			{
				MarketingOrg = Org;
				TrayType = gudTrayType;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_TrayType.New"), ex);
			}

		}

		/// <summary>
		/// Class Constructor
		/// </summary>
		/// <param name="Org">FK (Team_Entity) Marketing org</param>
		/// <param name="strTrayType">str Tray name</param>
		public Marketing_Org_TrayType(Guid Org, string strTrayType)
		{
			// Loads by organisation and tray name; TrayType is sent as an empty Guid.
			try
			{
				MarketingOrg = Org;
				MarketingOrg_Tray = strTrayType;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_TrayType.New"), ex);
			}

		}

		/// <summary>
		/// Method returns the Marketing Org Tray types of a Marketing Org
		/// </summary>
		/// <param name="Marketing_Organisation">FK (Team_Entity) Marketing Organisation</param>
		/// <returns>Datatable of Marketing Organisation Tray types</returns>
		public static DataTable List(Guid Marketing_Organisation)
		{
			DataTable dt = new DataTable("dtMarketing_Org_TrayType");
			try
			{
				SqlDataAdapter da = new SqlDataAdapter("rppsp_MARKETING_ORG_TRAYTYPE_List_Select", Database_Connection.SQLConnection);
				da.SelectCommand.Parameters.AddWithValue("MarketingOrg", Marketing_Organisation);
				da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; da.SelectCommand.CommandType = CommandType.StoredProcedure;
				da.Fill(dt);
			}
			catch (Exception ex)
			{
				// The label reads "New" although this is List.
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_TrayType.New"), ex);
			}
			return dt;
		}



		/// <summary>
		/// Deletes Marketing_Org_TrayType fromc current instance
		/// </summary>
		public void Delete()
		{
			SqlConnection SQLConn = null;

			try
			{
				SQLConn = Database_Connection.SQLConnection;
				SqlCommand SQLComm = new SqlCommand("rppsp_MARKETING_ORG_TRAYTYPE_Detail_Delete", SQLConn);
				SQLComm.Parameters.AddWithValue("@ID", ID);
				SQLComm.CommandTimeout = Database_Connection.GlobalTimeout; SQLComm.CommandType = CommandType.StoredProcedure; if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
				SQLComm.ExecuteNonQuery();
			}
			catch (SqlException SQLExc)
			{
				// Error 547 is a constraint conflict: the tray type is still referenced by another
				// row.
				if (SQLExc.Number == 547)
					throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQLExc);
				else
					throw new Exception(string.Format("{0}{1}{2}", SQLExc.Message, Environment.NewLine, "Marketing_Org_TrayType.Delete"), SQLExc);
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_TrayType.Delete"), ex);
			}
			finally
			{
				// If the connection getter throws, SQLConn is null and this line raises a
				// NullReferenceException.
				if (SQLConn.State == ConnectionState.Open)
					SQLConn.Close();
			}
		}

		/// <summary>
		/// Used to insert Marketing_Org_TrayType current instance
		/// </summary>
		public void Save()
		{
			SqlCommand SQLComm;
			SqlConnection SQLConn = null;
			try
			{
				SQLConn = Database_Connection.SQLConnection;
				// An empty ID means insert; otherwise update by @ID.
				if (ID == Guid.Empty)
					SQLComm = new SqlCommand("rppsp_MARKETING_ORG_TRAYTYPE_Detail_Insert", SQLConn);
				else
				{
					SQLComm = new SqlCommand("rppsp_MARKETING_ORG_TRAYTYPE_Detail_Update", SQLConn);
					SQLComm.Parameters.AddWithValue("@ID", ID);
				}

				SQLComm.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
				SQLComm.Parameters.AddWithValue("@TrayType", TrayType);
				SQLComm.Parameters.AddWithValue("@MarketingOrg_Tray", MarketingOrg_Tray);
				SQLComm.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);

				SQLComm.CommandTimeout = Database_Connection.GlobalTimeout; SQLComm.CommandType = CommandType.StoredProcedure; if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
				// The procedure must return the row ID as a Guid in the first column, or the cast
				// throws.
				ID = (Guid)SQLComm.ExecuteScalar();

			}
			catch (SqlException SQLExc)
			{
				// Errors 2627 and 2601 are unique key and unique index violations, reported as a
				// duplicate tray.
				if (SQLExc.Number == 2627 || SQLExc.Number == 2601)
					throw new Exception("This tray already exists", SQLExc);
				else
					throw new Exception(string.Format("{0} | {1}", SQLExc.Message, "DalviTra.Marketing_Org_TrayType.Save"), SQLExc);
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_TrayType.Save"), ex);
			}
			finally
			{
				if (SQLConn.State == ConnectionState.Open)
					SQLConn.Close();
			}
		}

		/// <summary>
		/// Load Marketing_Org_TrayType details for the current instance
		/// </summary>
		protected void LoadDetails()
		{
			SqlCommand SQLComm; SqlConnection SQLConn = null;
			SqlDataReader reader = null;

			try
			{
				SQLConn = Database_Connection.SQLConnection;
				SQLComm = new SqlCommand("rppsp_MARKETING_ORG_TRAYTYPE_Details_Select", SQLConn);
				SQLComm.CommandTimeout = Database_Connection.GlobalTimeout; SQLComm.CommandType = CommandType.StoredProcedure;
				// An empty ID is sent as NULL so the other keys drive the match.
				if (ID == Guid.Empty) SQLComm.Parameters.AddWithValue("@ID", DBNull.Value);
				else SQLComm.Parameters.AddWithValue("@ID", ID);
				SQLComm.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
				SQLComm.Parameters.AddWithValue("@TrayType", TrayType);
				// The parameter name here is @MarketingOrgTrayType, while Save sends
				// @MarketingOrg_Tray.
				SQLComm.Parameters.AddWithValue("@MarketingOrgTrayType", MarketingOrg_Tray);
				if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
				reader = SQLComm.ExecuteReader();
				// If several rows come back, the last one read wins.
				while (reader.Read())
				{
					ID = (Guid)reader["ID"];
					MarketingOrg = (Guid)reader["MarketingOrg"];
					TrayType = (Guid)reader["TrayType"];
					MarketingOrg_Tray = reader["MarketingOrg_Tray"].ToString();
					LastModifiedBy = (Guid)reader["LastModifiedBy"];
					LastModified = Convert.ToDateTime(reader["LastModified"]);
				}
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Marketing_Org_TrayType.LoadDetails"), ex);
			}
			finally
			{
				if (SQLConn.State == ConnectionState.Open)
					SQLConn.Close();
			}
		}
	}
}
