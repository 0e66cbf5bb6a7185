/*
 * Loads, lists, saves, reports on and deletes mass stock count records through stored procedures,
 * using the fields inherited from DalviTra_Portable.Mass_Stock_Count. LoadDetails, Save and Delete
 * each build their own SqlConnection from Database_Connection.ConnectionString and close it in a
 * finally block, while List and Report hand the connection string to a SqlDataAdapter. Guid.Empty
 * means "not set" throughout: empty filters are left out of the parameter list, and an empty ID
 * makes Save insert rather than update. Save writes the returned ID back, so a later Save on the
 * same instance updates that row.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
	/// <summary>
	/// Holds no state of its own; ID, ColdStore, Rack, Quantity and the other fields come from the
	/// base class.
	/// </summary>
	public class Mass_Stock_Count : DalviTra_Portable.Mass_Stock_Count
	{
        /// <summary>
        /// Default construtor
        /// </summary>
        public Mass_Stock_Count()
        {
            
        }
        
		/// <summary>
		/// Mass stock count constructor
		/// </summary>
		/// <param name="_ID">Guid</param>
		public Mass_Stock_Count(Guid _ID)
		{
			try
			{
				// ID must be set before LoadDetails, which only sends @ID when it is non-empty.
				ID = _ID;
				LoadDetails();
			}
			catch (Exception ex)
			{
				// The message gets the constructor name appended after a "||" separator.
				throw new Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Mass_Stock_Count.Mass_Stock_Count"));
			}
		}

		/// <summary>
		/// Mass stock count constructor
		/// </summary>
		/// <param name="_ColdStore">Guid</param>
		/// <param name="_Rack">Guid</param>
		public Mass_Stock_Count(Guid _ColdStore = new Guid(), Guid _Rack = new Guid())
		{
			try
			{
				// Both arguments default to Guid.Empty, and LoadDetails omits empty ones, so
				// calling this with no arguments runs the select with no filters at all.
				ColdStore = _ColdStore;
                 Rack = _Rack;

                LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Mass_Stock_Count.Mass_Stock_Count"));
			}
		}

		/// <summary>
		/// Load mass stock count details
		/// </summary>
		public void LoadDetails()
		{
			
			// A new connection per call, so nothing is shared between instances or calls.
			SqlConnection Conn = new SqlConnection(Database_Connection.ConnectionString);
			try
			{
				SqlCommand Comm = new SqlCommand("rppsp_MASS_STOCK_Counts_Select", Conn);
				Comm.CommandTimeout = Database_Connection.GlobalTimeout; Comm.CommandType = CommandType.StoredProcedure;

				if (Conn.State == ConnectionState.Closed)
					Conn.Open();

				// Only non-empty keys become parameters; for example ColdStore set and Rack empty
				// sends just @ColdStore.
				if (ID != Guid.Empty)
					Comm.Parameters.AddWithValue("@ID", ID);
				if (ColdStore != Guid.Empty)
					Comm.Parameters.AddWithValue("@ColdStore", ColdStore);
				if (Rack != Guid.Empty)       
                        Comm.Parameters.AddWithValue("@Rack", Rack);
                if (Conn.State != ConnectionState.Open)
					Conn.Open();
				SqlDataReader DR = Comm.ExecuteReader();

				// Each matching row overwrites the fields, so the instance ends up holding the
				// last row returned; with no rows the fields keep the values set before the call.
				while (DR.Read())
				{
					ID = (Guid)DR["ID"];
					ColdStore = (Guid)DR["ColdStore"];
                    
					DateEntered = (DateTime)DR["DateEntered"];
					EnteredBy = (Guid)DR["EnteredBy"];
					Product = (Guid)DR["Product"];
					Quantity = (int)DR["Quantity"];
					Recounted = (bool)DR["Recounted"];
					Commited = (bool)DR["Commited"];

					// Nullable columns fall back to defaults: Rack and Customer to Guid.Empty,
					// Notes and DepotDay to an empty string, DepotDayDate to null and
					// ForecastQuantityUsed to 0.
					if (DR["Rack"] != DBNull.Value)
						Rack = (Guid)DR["Rack"];
					else
						Rack = Guid.Empty;

					if (DR["Customer"] != DBNull.Value)
						Customer = (Guid)DR["Customer"];
					else
						Customer = Guid.Empty;

					if (DR["Notes"] != DBNull.Value)
						Notes = (string)DR["Notes"];
					else
						Notes = string.Empty;

					if (DR["DepotDay"] != DBNull.Value)
						DepotDay = (string)DR["DepotDay"];
					else
						DepotDay = string.Empty;

					if (DR["DepotDayDate"] != DBNull.Value)
						DepotDayDate = (DateTime)DR["DepotDayDate"];
					else
						DepotDayDate = null;

					if (DR["ForecastQuantityUsed"] != DBNull.Value)
						ForecastQuantityUsed = (decimal)DR["ForecastQuantityUsed"];
					else
						ForecastQuantityUsed = 0M;
				}
			}
			catch (Exception ex)
			{
				// The message gets the method name appended after " | ".
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Mass_Stock_Count.LoadDetails"));
			}
			finally
			{
				if (Conn.State == ConnectionState.Open)
					Conn.Close();
			}
		}

		/// <summary>
		/// Returns a list of mass stock counts
		/// </summary>
		public static DataTable List(Guid Site = new Guid(), Guid ColdStore = new Guid(), Guid Rack = new Guid(), DateTime? DateFrom = null, DateTime? DateToo = null, bool? Comments = null, bool? Commited = null)
		{
			// Every filter is optional, and unset ones are not sent.
			DataTable dt = new DataTable();
			try
			{
				SqlDataAdapter DA = new SqlDataAdapter("rppsp_MASS_STOCK_Counts_List", Database_Connection.ConnectionString);
				if (Site != Guid.Empty)
					DA.SelectCommand.Parameters.AddWithValue("@Site", Site);
				if (ColdStore != Guid.Empty)
					DA.SelectCommand.Parameters.AddWithValue("@ColdStore", ColdStore);
				if (Rack != Guid.Empty)
					DA.SelectCommand.Parameters.AddWithValue("@Rack", Rack);
				// Dates are only sent as a pair; DateFrom without DateToo means no date filter.
				// The second value goes out as @DateTo.
				if (DateFrom != null && DateToo != null)
				{
					DA.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
					DA.SelectCommand.Parameters.AddWithValue("@DateTo", DateToo);
				}
				// A null bool leaves the filter out, while false is still sent as a filter value.
				if (Comments != null)
					DA.SelectCommand.Parameters.AddWithValue("@Comments", Comments);

				if (Commited != null)
					DA.SelectCommand.Parameters.AddWithValue("@Commited", Commited);

				DA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; DA.SelectCommand.CommandType = CommandType.StoredProcedure;
				DA.Fill(dt);
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Mass_Stock_Count.List"));
			}
			return dt;
		}

		/// <summary>
		/// Save mass stock count
		/// </summary>
		public void Save()
		{
			SqlCommand Comm;
			

			SqlConnection Conn = new SqlConnection(Database_Connection.ConnectionString);
			
			try
			{
				// An empty ID selects the insert procedure; otherwise the update procedure is used
				// and receives @ID.
				if (ID == Guid.Empty)
					Comm = new SqlCommand("rppsp_MASS_STOCK_Counts_Insert", Conn);
				else
				{
					Comm = new SqlCommand("rppsp_MASS_STOCK_Counts_Update", Conn);
					Comm.Parameters.AddWithValue("@ID", ID);
				}

				Comm.Parameters.AddWithValue("@ColdStore", ColdStore);

				// An empty Rack is stored as NULL, whereas Customer is sent as given, even when it
				// is Guid.Empty.
				if (Rack != Guid.Empty)
                            Comm.Parameters.AddWithValue("@Rack", Rack);
				else
					Comm.Parameters.AddWithValue("@Rack", DBNull.Value);

				Comm.Parameters.AddWithValue("@Product", Product);
				Comm.Parameters.AddWithValue("@Quantity", Quantity);
				Comm.Parameters.AddWithValue("@EnteredBy", EnteredBy);
				Comm.Parameters.AddWithValue("@Customer", Customer);
				Comm.Parameters.AddWithValue("@Commited", Commited);
				Comm.Parameters.AddWithValue("@Recounted", Recounted);
				
				// Null Notes are sent as an empty string.
				if (Notes != null)
					Comm.Parameters.AddWithValue("@Notes", Notes);
				else
					Comm.Parameters.AddWithValue("@Notes", string.Empty);

				Comm.Parameters.AddWithValue("@DepotDay", DepotDay);

				// A null DepotDayDate is sent as a database NULL.
				if (DepotDayDate != null)
					Comm.Parameters.AddWithValue("@DepotDayDate", DepotDayDate.Value);
				else
					Comm.Parameters.AddWithValue("@DepotDayDate", DBNull.Value);

				Comm.Parameters.AddWithValue("@ForecastQuantityUsed", ForecastQuantityUsed);

				Comm.CommandTimeout = Database_Connection.GlobalTimeout; Comm.CommandType = CommandType.StoredProcedure;
				if (Conn.State == ConnectionState.Closed)
					Conn.Open();
				// The procedure's first returned value is cast to Guid and becomes the instance
				// ID, so later saves update this row.
				ID = (Guid)Comm.ExecuteScalar();
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Mass_Stock_Count.Save"));
			}
			finally
			{
				if (Conn.State == ConnectionState.Open)
					Conn.Close();
			}
		}

		/// <summary>
		/// Report mode
		/// </summary>
		public enum ReportMode
		{
			Summary,
			Detail,
			Depot
		}

		/// <summary>
		/// Report
		/// </summary>
		public static DataTable Report(Mass_Stock_Count.ReportMode Mode, Guid Customer, Guid ColdStore, Guid Site, Guid ProductGroup, DateTime? Date)
		{
			SqlConnection Conn = new SqlConnection(Database_Connection.ConnectionString);
			DataTable dt = new DataTable();
			

			try
			{
				SqlDataAdapter da;

				// Mode picks the procedure. Only Detail also sends @EncryptionKey, taken from
				// Encryption.Key_Users.
				if (Mode == ReportMode.Summary)
					da = new SqlDataAdapter("rppsp_MASS_STOCK_Report_Summary_Select", Database_Connection.ConnectionString);
				else if (Mode == ReportMode.Detail)
				{
					da = new SqlDataAdapter("rppsp_MASS_STOCK_Report_Detail_Select", Database_Connection.ConnectionString);
					da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
				}
				else if (Mode == ReportMode.Depot)
					da = new SqlDataAdapter("rppsp_MASS_STOCK_Report_Summary_ByDepotDay_Select", Database_Connection.ConnectionString);
				else
					da = null;

				if (Site != Guid.Empty)
					da.SelectCommand.Parameters.AddWithValue("@Site", Site);
				if (ColdStore != Guid.Empty)
					da.SelectCommand.Parameters.AddWithValue("@ColdStore", ColdStore);
				if (ProductGroup != Guid.Empty)
					da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
				if (Customer != Guid.Empty)
					da.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
				// Only the day is sent: a value at 14:30 on some day goes out as midnight of that
				// day.
				if (Date != null)
					da.SelectCommand.Parameters.AddWithValue("@Date", Date.Value.Date);

				da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; da.SelectCommand.CommandType = CommandType.StoredProcedure;
				da.Fill(dt);
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0}||{1}", ex.Message, "DalviTra.Mass_Stock_Count.Report"));
			}
			finally
			{
				Conn.Close();
			}
			return dt;
		}

		/// <summary>
		/// Delete mass stock count
		/// </summary>
		public void Delete()
		{
			
			SqlConnection Conn = new SqlConnection(Database_Connection.ConnectionString);

			try
			{
				SqlCommand Comm = new SqlCommand("rppsp_MASS_STOCK_Counts_Delete", Conn);
				Comm.Parameters.AddWithValue("@ID", ID);
				if (Conn.State == ConnectionState.Closed)
					Conn.Open();
				Comm.CommandTimeout = Database_Connection.GlobalTimeout; Comm.CommandType = CommandType.StoredProcedure;
				Comm.ExecuteNonQuery();
			}
			catch (SqlException ex)
			{
				// SQL Server error 547 is a constraint conflict, such as a row still referenced by
				// a foreign key, and is turned into a readable message.
				if (ex.Number == 547)
					throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
				else
					throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Mass_Stock_Count.Delete"), ex);
			}
			catch (Exception ex)
			{
				// Failures other than SqlException are rethrown with the method name after "||".
				throw new Exception(string.Format("{0}||{1}", ex.Message, "Mass_Stock_Count.Delete"), ex);
			}
			finally
			{
				if (Conn.State == ConnectionState.Open)
					Conn.Close();
			}
		}

		
	}
}
