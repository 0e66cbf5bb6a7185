using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
	/// <summary>
	/// Class used for Marketing organisations Products
	/// </summary>
	public class Marketing_Org_Product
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
		/// FK (THE_PRODUCT_GROUP_SUB) Used to identify product use
		/// </summary>
		public Guid Product;

		/// <summary>
		/// string product name e.g H50
		/// </summary>
		public string MarketingOrg_Product;

		/// <summary>
		/// gud FK (USERS) Used to identity last user implementing changes
		/// </summary>
		public Guid LastModifiedBy;

		/// <summary>
		/// dtm - Used to identify last date and time changes where made.
		/// </summary>
		public DateTime LastModified;

        /// <summary>
        /// The product group ID
        /// </summary>
        public Guid ProductGroup;

        /// <summary>
        /// Default Class Constructor
        /// </summary>
        public Marketing_Org_Product()
		{

		}

		/// <summary>
		/// Class Constructor
		/// </summary>
		/// <param name="UID">guid ID used and loaded to create instance of this object class</param>
		public Marketing_Org_Product(Guid UID)
		{
			// Wraps any load failure with the class and constructor name appended, keeping the
			// original as the inner exception.
			try
			{
				// With only ID set, the lookup goes by ID; MarketingOrg and Product stay empty and
				// the name stays null until the row is read.
				ID = UID;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Product.New"), ex);
			}
		}

		/// <summary>
		/// Class Constructor
		/// </summary>
		/// <param name="Org">FK (Team_Entity) Marketing organisation</param>
		/// <param name="gudProduct">FK (THE_PRODUCT_GROUP_SUB) ProductGroup_Sub_ID</param>
		public Marketing_Org_Product(Guid Org, Guid gudProduct)
		{
			// Loads by organisation and product pair; ID stays empty, so LoadDetails sends a null
			// @ID. If no row matches, ID stays empty and a later Save inserts.
			try
			{
				MarketingOrg = Org;
				Product = gudProduct;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Product.New"), ex);
			}

		}

		/// <summary>
		/// Class Constructor
		/// </summary>
		/// <param name="Org">FK (Team_Entity) Marketing org</param>
		/// <param name="strProduct">str Product name</param>
		public Marketing_Org_Product(Guid Org, string strProduct)
		{
			// Loads by organisation and product name; Product is sent as an empty Guid, so
			// matching depends on the stored procedure.
			try
			{
				MarketingOrg = Org;
				MarketingOrg_Product = strProduct;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Product.New"), ex);
			}

		}

		/// <summary>
		/// Method returns the Marketing Org Products of a Marketing Org
		/// </summary>
		/// <param name="Marketing_Organisation">FK (Team_Entity) Marketing Organisation</param>
		/// <returns>Datatable of Marketing Organisation Product</returns>
		public static DataTable List(Guid Marketing_Organisation)
		{
			DataTable dt = new DataTable("dtMarketing_Org_Product");
			try
			{
				// Uses the shared connection from Database_Connection; Fill opens and closes it
				// itself if it is closed.
				SqlDataAdapter da = new SqlDataAdapter("rppsp_MARKETING_ORG_PRODUCT_List_Select", Database_Connection.SQLConnection);
				da.SelectCommand.Parameters.AddWithValue("MarketingOrg", Marketing_Organisation);
				da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; da.SelectCommand.CommandType = CommandType.StoredProcedure;
				da.Fill(dt);
			}
			catch (Exception ex)
			{
				// The label reads "New" although this is List, so error text names the
				// constructor.
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Product.New"), ex);
			}
			return dt;
		}



		/// <summary>
		/// Deletes Marketing_Org_Product fromc current instance
		/// </summary>
		public void Delete()
		{
			SqlConnection SQLConn = null;

			try
			{
				// The shared connection is reused, so it is closed in finally only if this method
				// found it open or opened it.
				SQLConn = Database_Connection.SQLConnection;
				SqlCommand SQLComm = new SqlCommand("rppsp_MARKETING_ORG_PRODUCT_Detail_Delete", SQLConn);
				SQLComm.Parameters.AddWithValue("@ID", ID);
				SQLComm.CommandTimeout = Database_Connection.GlobalTimeout; SQLComm.CommandType = CommandType.StoredProcedure; if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
				SQLComm.ExecuteNonQuery();
			}
			catch (SqlException SQLExc)
			{
				// SQL Server error 547 is a constraint conflict; here a foreign key still points
				// at this row, so the user gets a plain message.
				if (SQLExc.Number == 547)
					throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQLExc);
				else
					throw new Exception(string.Format("{0}{1}{2}", SQLExc.Message, Environment.NewLine, "Marketing_Org_Product.Delete"), SQLExc);
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Product.Delete"), ex);
			}
			finally
			{
				// If the getter throws, SQLConn stays null and this line raises a
				// NullReferenceException that hides the first error.
				if (SQLConn.State == ConnectionState.Open)
					SQLConn.Close();
			}
		}

		/// <summary>
		/// Used to insert Marketing_Org_Product current instance
		/// </summary>
		public void Save()
		{
			SqlCommand SQLComm;
			SqlConnection SQLConn = null;
			try
			{
				SQLConn = Database_Connection.SQLConnection;
				// An empty ID means a new row; otherwise the update procedure is called with @ID.
				if (ID == Guid.Empty)
					SQLComm = new SqlCommand("rppsp_MARKETING_ORG_PRODUCT_Detail_Insert", SQLConn);
				else
				{
					SQLComm = new SqlCommand("rppsp_MARKETING_ORG_PRODUCT_Detail_Update", SQLConn);
					SQLComm.Parameters.AddWithValue("@ID", ID);
				}

				SQLComm.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
				SQLComm.Parameters.AddWithValue("@Product", Product);
				SQLComm.Parameters.AddWithValue("@MarketingOrg_Product", MarketingOrg_Product);
				SQLComm.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                SQLComm.Parameters.AddWithValue("@ProductGroup", ProductGroup);

                SQLComm.CommandTimeout = Database_Connection.GlobalTimeout; SQLComm.CommandType = CommandType.StoredProcedure; if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
				// Both procedures must return the row ID as their first column; a null or non-Guid
				// result makes the cast throw.
				ID = (Guid)SQLComm.ExecuteScalar();

			}
			catch (SqlException SQLExc)
			{
				// Errors 2627 and 2601 are unique key and unique index violations, reported as a
				// duplicate product.
				if (SQLExc.Number == 2627 || SQLExc.Number == 2601)
					throw new Exception("This product already exists", SQLExc);
				else
					throw new Exception(string.Format("{0} | {1}", SQLExc.Message, "DalviTra.Marketing_Org_Product.Save"), SQLExc);
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Marketing_Org_Product.Save"), ex);
			}
			finally
			{
				if (SQLConn.State == ConnectionState.Open)
					SQLConn.Close();
			}
		}

		/// <summary>
		/// Load Marketing_Org_Product details for the current instance
		/// </summary>
		protected void LoadDetails()
		{
			SqlCommand SQLComm; SqlConnection SQLConn = null;
			SqlDataReader reader = null;

			try
			{
				SQLConn = Database_Connection.SQLConnection;
				SQLComm = new SqlCommand("rppsp_MARKETING_ORG_PRODUCT_Details_Select", SQLConn);
				SQLComm.CommandTimeout = Database_Connection.GlobalTimeout; SQLComm.CommandType = CommandType.StoredProcedure;
				// An empty ID is sent as NULL so the procedure can match on the other keys
				// instead.
				if (ID == Guid.Empty) SQLComm.Parameters.AddWithValue("@ID", DBNull.Value);
				else SQLComm.Parameters.AddWithValue("@ID", ID);
				SQLComm.Parameters.AddWithValue("@MarketingOrg", MarketingOrg);
				SQLComm.Parameters.AddWithValue("@Product", Product);
				SQLComm.Parameters.AddWithValue("@MarketingOrgProduct", MarketingOrg_Product);
				if (SQLConn.State == ConnectionState.Closed) SQLConn.Open();
				reader = SQLComm.ExecuteReader();
				// If several rows come back, the last one read wins; with none, the fields keep
				// the values set before the call.
				while (reader.Read())
				{
					// Guid casts throw InvalidCastException on a DBNull column; only the name goes
					// through ToString, which turns NULL into an empty string.
					ID = (Guid)reader["ID"];
					MarketingOrg = (Guid)reader["MarketingOrg"];
					Product = (Guid)reader["Product"];
					ProductGroup = (Guid)reader["ProductGroup"];
					MarketingOrg_Product = reader["MarketingOrg_Product"].ToString();
					LastModifiedBy = (Guid)reader["LastModifiedBy"];
					LastModified = Convert.ToDateTime(reader["LastModified"]);
				}
			}
			catch (Exception ex)
			{
				throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Marketing_Org_Product.LoadDetails"), ex);
			}
			finally
			{
				if (SQLConn.State == ConnectionState.Open)
					SQLConn.Close();
			}
		}
	}
}
