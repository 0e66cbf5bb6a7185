/*
 * Loads, lists, saves and deletes despatch detail rows through stored procedures, and keeps the
 * matching pre-despatch lines in step whenever a detail is saved. A detail is loaded either by its
 * own ID or by the sales order line it covers, and both paths fill the inherited fields from one
 * reader in LoadDetails. Save inserts when ID is empty and updates otherwise, then takes the ID
 * the procedure returns. It then finds the pre-despatch header for HeaderID and updates or creates
 * its pre-despatch lines, after which Update_PreDespatch passes on the required quantity. Failures
 * are rethrown as a new Exception with a location tag appended to the message.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;


namespace DalviTra
{
	public class Despatch_Detail : DalviTra_Portable.Despatch_Detail
	{
		public Despatch_Detail()
		{
		}
		
		/// <summary>
		/// Loads by primary key; if no row comes back, the fields other than ID keep their
		/// defaults.
		/// </summary>
		public Despatch_Detail(Guid ID)
		{
			this.ID = ID;

			LoadDetails();
		}

		public Despatch_Detail(Sales_Order_Detail Line_)
		{
			this.SalesLine = Line_.ID;

			LoadDetails();
		}

		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
		//STATIC FUNCTIONS

		public static DataTable List(Guid HeaderID, Guid SalesOrderDetail = new Guid())
		{
			// Either filter may be omitted. An empty Guid, which is the default for
			// SalesOrderDetail, leaves that parameter out of the call, so List(id) filters on the
			// header alone.
			DataTable Fill = new DataTable("FillDespatchDetail");
			SqlDataAdapter Data = null;

			try
			{
				Data = new SqlDataAdapter("rppsp_DESPATCH_DETAIL_List_Select", Database_Connection.ConnectionString);

				Data.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
				Data.SelectCommand.CommandType = CommandType.StoredProcedure;
				if (HeaderID != Guid.Empty) Data.SelectCommand.Parameters.AddWithValue("@HeaderID", HeaderID);
				if (SalesOrderDetail != Guid.Empty) Data.SelectCommand.Parameters.AddWithValue("@SalesOrderDetail", SalesOrderDetail);

				Data.Fill(Fill);
			}
			catch (Exception Ex )
			{
				throw new Exception(Ex.Message + Environment.NewLine + "Despatch_Detail.List");
			}

			return Fill;
		}

		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS

		public void Save()
		{
			// Saves as the user loaded by a fixed account name, then follows the full Save(User)
			// path.
			User CurrentUser = new User("admin.strator");
			Save(CurrentUser);
		}
		public void Save(User CurrentUser)
		{
			SqlCommand Command = null;
			SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);

			try
			{
				// An empty ID marks a row not yet stored. Only the insert sends @SalesLine; the
				// update does not send it.
				if (this.ID == Guid.Empty)
				//New so do an insert
				{
					Command = new SqlCommand("rppsp_DESPATCH_DETAIL_Detail_Insert", Connection);
                    Command.Parameters.AddWithValue("@SalesLine", this.SalesLine);
                }
				else
				//Existing so do an update.
				{
					Command = new SqlCommand("rppsp_DESPATCH_DETAIL_Detail_Update", Connection);
					Command.Parameters.AddWithValue("@ID", this.ID);
				}

				Command.Parameters.AddWithValue("@HeaderID", this.HeaderID);
				Command.Parameters.AddWithValue("@Product", this.Product);
				Command.Parameters.AddWithValue("@QuantityRequired", this.QuantityRequired);
				Command.Parameters.AddWithValue("@DespatchedQuantity", this.DespatchedQuantity);
				// An empty pallet or tray type is left out of the call, so the procedure's own
				// default applies.
				if (this.PalletType != Guid.Empty) Command.Parameters.AddWithValue("@PalletType", this.PalletType);
				if (this.TrayType != Guid.Empty) Command.Parameters.AddWithValue("@TrayType", this.TrayType);

				Connection.Open();

				Command.CommandType = CommandType.StoredProcedure;
				Command.CommandTimeout = Database_Connection.GlobalTimeout;

				// Both procedures return the row's ID as a single scalar. On insert this is how
				// the new ID reaches the object, and it is also the ID used below to find the
				// linked pre-despatch lines.
				this.ID = (Guid)Command.ExecuteScalar();

                PreDespatch_Header Header = null;

                // If the list returns several headers, the loop keeps the last one. With none,
                // Header stays null and the whole pre-despatch step is skipped.
                foreach (DataRow Line_ in PreDespatch_Header.List(null, this.HeaderID).Rows)
                {
                    Header = new PreDespatch_Header(new Guid(Line_["ID"].ToString()));
                }

                if (Header != null) 
                {
                    // Looks up the pre-despatch lines already tied to this header and to this
                    // despatch line's ID.
                    DataTable Lines = PreDespatch_Line.List(null, Header.ID, ID);

                    if (Lines.Rows != null && Lines.Rows.Count > 0)
                    {
                        // Existing lines only receive the pallet type, product and tray type;
                        // their links are left as loaded.
                        foreach (DataRow Line in Lines.Rows)
                        {
                            PreDespatch_Line preline = new PreDespatch_Line(new Guid(Line["ID"].ToString()));
                            preline.PalletType = this.PalletType;
                            preline.Product = this.Product;
                            preline.TrayType = this.TrayType;
                            preline.Save(CurrentUser);
                        }
                    }
                    else
                    {
                        // With no linked line yet, a new one is created and tied to this despatch
                        // line, its sales line and the pre-despatch header.
                        PreDespatch_Line preline = new PreDespatch_Line();
                        preline.PalletType = this.PalletType;
                        preline.Product = this.Product;
                        preline.TrayType = this.TrayType;
                        preline.DespatchLine = this.ID;
                        preline.SalesLine = this.SalesLine;
                        preline.HeaderID = Header.ID;
                        preline.Save(CurrentUser);
                    }

                    // Runs after the pallet, product and tray fields are written. It is the only
                    // place here that passes QuantityRequired on to a pre-despatch line.
                    Update_PreDespatch(CurrentUser);
                }
			}
			catch (SqlException Ex)
			{
				// SQL Server errors 2627 and 2601 are unique constraint and unique index
				// violations; both become a readable duplicate message.
				if (Ex.Number == 2627 || Ex.Number == 2601) throw new Exception("This despatch already exists.", Ex);
				
				throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Detail.Save}", Ex);
			}
			catch (Exception Ex)
			{
				throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Detail.Save}", Ex);
			}
			finally
			{
				// The connection opened before the nested pre-despatch saves is closed here,
				// whether Save succeeded or threw.
				if (Connection.State == ConnectionState.Open) Connection.Close();
			}
		}

		protected void LoadDetails()
		{
			SqlCommand Command = null;
			SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);
			SqlDataReader Reader = null;

			try
			{
				Command = new SqlCommand("rppsp_DESPATCH_DETAIL_Detail_Select", Connection);

				// Only non-empty keys are sent, so the caller's choice of constructor decides the
				// lookup: by ID, by sales line, or by both if both are set.
				if (this.ID != Guid.Empty) Command.Parameters.AddWithValue("@ID", this.ID);
				if (this.SalesLine != Guid.Empty) Command.Parameters.AddWithValue("@SalesLine", this.SalesLine);

				Command.CommandType = CommandType.StoredProcedure;
				Command.CommandTimeout = Database_Connection.GlobalTimeout;

				Connection.Open();
				Reader = Command.ExecuteReader();

				// Every returned row overwrites the fields, so the last row wins; with no rows the
				// object is left unchanged.
				if (Reader.HasRows)
					while (Reader.Read())
					{
						this.HeaderID = (Guid)Reader["HeaderID"];
						this.Product = (Guid)Reader["Product"];
						this.ID = (Guid)Reader["ID"];
						this.QuantityRequired = Convert.ToDecimal(Reader["QuantityRequired"]);
						this.DespatchedQuantity = Convert.ToDecimal(Reader["DespatchedQuantity"]);
                        // The PriceExVat column is stored as SalesUnitPrice.
                        this.SalesUnitPrice = Convert.ToDecimal(Reader["PriceExVat"]);
						this.SalesLine = (Guid)Reader["SalesLine"];
						
						// Pallet and tray type are nullable columns. A NULL leaves the current
						// value, which for a fresh object is Guid.Empty.
						if (Reader["PalletType"] != DBNull.Value) this.PalletType = (Guid)Reader["PalletType"];
						if (Reader["TrayType"] != DBNull.Value) this.TrayType = (Guid)Reader["TrayType"];
					}
			}
			catch (Exception Ex)
			{
				throw new Exception(Ex.Message + Environment.NewLine + "Despatch_Details.LoadDetails");
			}
			finally
			{
				if (Connection.State == ConnectionState.Open) Connection.Close();
			}
		}

		public void Delete()
		{
			SqlConnection Connection = null;

			try
			{
				// Uses the shared connection from Database_Connection rather than a new one. It is
				// opened only if closed and is closed again in finally.
				Connection = Database_Connection.SQLConnection;

				SqlCommand Command = new SqlCommand("rppsp_DESPATCH_DETAIL_Detail_Delete", Connection);
				Command.Parameters.AddWithValue("@ID", this.ID);

				Command.CommandType = CommandType.StoredProcedure;
				Command.CommandTimeout = Database_Connection.GlobalTimeout;

				if (Connection.State == ConnectionState.Closed) Connection.Open();

				Command.ExecuteNonQuery();
			}
			catch (SqlException Ex)
			{
				// Error 547 is a constraint conflict, such as another row still referencing this
				// detail.
				if (Ex.Number == 547) throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", Ex);
				
				throw new Exception(Ex.Message + "\n" + "Despatch_Detail.Delete", Ex);
			}
			catch (Exception Ex)
			{
				throw new Exception(Ex.Message + " | " + "DalviTra.Despatch_Detail.Delete", Ex);
			}
			finally
			{
				if (Connection.State == ConnectionState.Open) Connection.Close();
			}
		}
        /// <summary>
        /// Returns every despatch detail row for one sales order line. RemovePallet_FromDespatch
        /// sums their DespatchedQuantity to work out how much of that line is still despatched.
        /// </summary>
        public static DataTable ListDespatchLines(Guid Salesline)
        {
            DataTable Fill = new DataTable("FillDespatchLines");

            try
            {
                SqlDataAdapter Data = new SqlDataAdapter("rppsp_DESPATCH_DETAIL_SALES_LINE_List_Select", Database_Connection.ConnectionString);

                Data.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                Data.SelectCommand.CommandType = CommandType.StoredProcedure;
                Data.SelectCommand.Parameters.AddWithValue("@SalesLine", Salesline);

                Data.Fill(Fill);
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + "Despatch_Detail.List");
            }

            return Fill;
        }


        /// <summary>
        /// Builds a pre-despatch line from this detail, copies QuantityRequired onto it and saves
        /// it as the given user.
        /// </summary>
        public void Update_PreDespatch(User CurrentUser)
        {
            try
            {
                PreDespatch_Line Line_ = new PreDespatch_Line(this);
                Line_.QuantityRequired = this.QuantityRequired;
                Line_.Save(CurrentUser);
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + "{Sales_Order_Header.Update_PreDespatch}");
            }
        }
    }
}
