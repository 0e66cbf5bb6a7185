/*
 * Links pallets to despatch lines: each row records which pallet sits on which line, at what
 * position, and who allocated it. Instances are loaded by row ID, which also fetches the
 * despatched pallet count for the line, or by pallet. They are saved through insert or update
 * procedures and deleted by ID. RemovePallet_FromDespatch takes a pallet off its highest-numbered
 * despatch and returns it to stock. It then recomputes the status of each affected sales order
 * line, and of the sales order, from the quantities still despatched.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;

using PritaRia.Structures;
using DalviTra.Localistaion;

namespace DalviTra
{
    public class Despatch_Pallet : DalviTra_Portable.Despatch_Pallet
    {
        public Despatch_Pallet() 
        {
        }

        /// <summary>
        /// Looks the row up by pallet. LoadDetails also sends the still-empty ID, and the pallet
        /// count is not loaded on this path.
        /// </summary>
        public Despatch_Pallet(Pallet objPallet)
		{
			try
			{
				this.Pallet = objPallet.ID;

				LoadDetails();
			}
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Pallet.New}");
            }
        }

		public Despatch_Pallet(Guid ID)
		{
			try
			{
				this.ID = ID;
                // LineID starts equal to ID so that Count has a value to send. When LoadDetails
                // finds the row, it replaces LineID with the row's real line before Count runs.
                this.LineID = ID;

                LoadDetails();

                Count();
			}
			catch (Exception Ex)
			{
				throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Pallet.New}");
			}
		}

		public void Save(User CurrentUser)
		{
			SqlCommand Command = null;
			SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);

			try
			{
				// Only an insert sends the line, pallet and allocating user; an update sends
				// Position alone besides the ID.
				if (this.ID == Guid.Empty)
				//New so do an insert
				{
					Command = new SqlCommand("rppsp_DESPATCH_PALLET_Detail_Insert", Connection);
					Command.Parameters.AddWithValue("@Line", this.LineID);
					Command.Parameters.AddWithValue("@Pallet", this.Pallet);
					Command.Parameters.AddWithValue("@AllocatedBy", CurrentUser.ID);
				}
				else
				//Existing so do an update.
				{
					Command = new SqlCommand("rppsp_DESPATCH_PALLET_Detail_Update", Connection);
					Command.Parameters.AddWithValue("@ID", this.ID);
				}

				Command.Parameters.AddWithValue("@Position", this.Position);

				Connection.Open();

				Command.CommandType = CommandType.StoredProcedure;
				Command.CommandTimeout = Database_Connection.GlobalTimeout;

				// The procedure returns the row ID, which is how a newly inserted row gets its ID.
				this.ID = (Guid)Command.ExecuteScalar();

				// AllocatedBy and AllocatedTime are set from the caller and the local clock after
				// both insert and update. They are not read back from the database.
				this.AllocatedBy = CurrentUser.ID;
				this.AllocatedTime = DateTime.Now;


			}
			catch (SqlException Ex)
			{
				if (Ex.Number == 2627 || Ex.Number == 2601) throw new Exception("This despatch pallet already exists.", Ex);
				
				throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Pallet.Save}", Ex);
			}
			catch (Exception Ex)
			{
				throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Pallet.Save}", Ex);
			}
			finally
			{
				if (Connection.State == ConnectionState.Open) Connection.Close();
			}
		}

		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
		//STATIC FUNCTIONS
        public static DataTable List(Guid? LineID = null, Guid? Pallet = null)
        {
            DataTable Fill = new DataTable("FillDespatchPallet");
            SqlDataAdapter Data = null;
            
            try
            {
                Data = new SqlDataAdapter("rppsp_DESPATCH_PALLET_List_Select", Database_Connection.ConnectionString);

                Data.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                Data.SelectCommand.CommandType = CommandType.StoredProcedure;
                // A null or empty filter is left out of the call. List(null, palletId) is how
                // RemovePallet_FromDespatch finds every despatch row for a pallet.
                if (LineID.HasValue && LineID.Value != Guid.Empty) Data.SelectCommand.Parameters.AddWithValue("@LineID", LineID.Value);
                if (Pallet.HasValue && Pallet.Value != Guid.Empty) Data.SelectCommand.Parameters.AddWithValue("@Pallet", Pallet.Value);

                Data.Fill(Fill);
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + "Despatch_Pallet.List");
            }

            return Fill;
        }

		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		//INSTANCE FUNCTIONS
		protected void Count()
		{
			SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);
			SqlDataReader Reader = null;

			try
			{
				SqlCommand Command = new SqlCommand("rppsp_DESPATCH_PALLET_Count_Select", Connection);
				// Uses LineID, not ID, so the caller must have set LineID first.
				Command.Parameters.AddWithValue("@LineID", this.LineID);

				Command.CommandType = CommandType.StoredProcedure;
				Command.CommandTimeout = Database_Connection.GlobalTimeout;

				Connection.Open();
				Reader = Command.ExecuteReader();

				if (Reader.HasRows)
					while (Reader.Read())
					{
						// A NULL count is stored as 0; if no row is returned, the field keeps its
						// previous value.
						if (Reader["NumberOfPalletsDespatched"] != DBNull.Value) this.NumberOfDespatchedpallets = Convert.ToInt32(Reader["NumberOfPalletsDespatched"]);
						else this.NumberOfDespatchedpallets = 0;
					}
			}
			catch (Exception Ex)
			{
				throw new Exception(Ex.Message + Environment.NewLine + "Despatch_Pallet.Count");
			}
			finally
			{
				if (Connection.State == ConnectionState.Open) Connection.Close();
			}
		}

		protected void LoadDetails()
		{
			SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);
			SqlDataReader Reader = null;

			try
			{
				SqlCommand Command = new SqlCommand("rppsp_DESPATCH_PALLET_Detail_Select", Connection);
				Command.Parameters.AddWithValue("@ID", this.ID);
				Command.Parameters.AddWithValue("@Pallet", this.Pallet);

				Command.CommandType = CommandType.StoredProcedure;
				Command.CommandTimeout = Database_Connection.GlobalTimeout;

				Connection.Open();
				Reader = Command.ExecuteReader();

				// Every row overwrites the fields, so the last row wins. With no rows, the object
				// keeps the keys it was given.
				while (Reader.Read())
				{
					this.ID = (Guid)Reader["ID"];
					this.Pallet = (Guid)Reader["Pallet"];
					// Position, the Guid columns and AllocatedTime are converted directly, so a
					// NULL in any of them throws and is rethrown with the method tag.
					this.Position = (int)Reader["Position"];
					this.LineID = (Guid)Reader["LineID"];
					this.AllocatedBy = (Guid)Reader["AllocatedBy"];
                    this.AllocatedTime = Convert.ToDateTime(Reader["AllocatedTime"]);
				}
			}
			catch (Exception Ex)
			{
				throw new Exception(Ex.Message + Environment.NewLine + "Despatch_Pallet.LoadDetails");
			}
			finally
			{
				if (Connection.State == ConnectionState.Open) Connection.Close();
			}
		}

		public void Delete()
		{
			try
			{
                // Delegates to the static overload, which does nothing for an empty ID.
                Delete(this.ID);
			}
			catch (Exception Ex)
			{
				throw new Exception(Ex.Message + Environment.NewLine + "Despatch_Pallet.Delete");
			}
		}
        public static void Delete(Guid DespatchPallet)
        {
            SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);
            
            try
            {
                // An unsaved row has nothing to delete, so an empty ID returns before the
                // connection is opened.
                if (DespatchPallet == Guid.Empty) return;

                SqlCommand Command = null;
                
                Command = new SqlCommand("rppsp_DESPATCH_PALLET_Detail_Delete", Connection);
                Command.Parameters.AddWithValue("@DespatchPallet", DespatchPallet);

                Connection.Open();

                Command.CommandTimeout = Database_Connection.GlobalTimeout;

                Command.CommandType = CommandType.StoredProcedure;
                Command.ExecuteNonQuery();
            }
            catch (SqlException Ex)
            {
                if (Ex.Number == 2627 || Ex.Number == 2601) throw new Exception("This despatch pallet cannot be deleted.", Ex);

                throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Pallet.Delete}", Ex);
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Pallet.Delete}", Ex);
            }
            finally
            {
                if (Connection.State == ConnectionState.Open) Connection.Close();
            }
        }
        public static StringResult RemovePallet_FromDespatch(User CurrentUser, Pallet Pallet)
        {
            StringResult Return = new StringResult();
            
            try
            {

                Product Product_ = new Product(Pallet.Product);

                Despatch_Pallet Despatch_Pallet_ = new Despatch_Pallet();
                // Finds every despatch pallet row for this pallet, since a pallet can appear on
                // more than one despatch.
                DataTable List = Despatch_Pallet.List(null, Pallet.ID);
                // With several rows, the one whose despatch has the highest Number is taken,
                // reached through each row's line to its detail header. For example, rows on
                // despatches numbered 12 and 15 select the row on 15. On a tie the first row read
                // is kept, because the test is strictly greater. NumberHolder starts at 0, so
                // despatches numbered 0 or below are never chosen.
                if (List.Rows.Count > 1)
                {
                    int NumberHolder = 0;
                    Guid DespatchID = Guid.Empty;
                    foreach (DataRow Line in List.Rows)
                    {
                        Guid LineID;
                        if (Line["LineID"] != null && Guid.TryParse(Line["LineID"].ToString(), out LineID))
                        {
                            Despatch Despatch_ = new Despatch(new Despatch_Detail(LineID).HeaderID);
                            if (Despatch_.Number > NumberHolder)
                            {
                                NumberHolder = Despatch_.Number;
                                Guid.TryParse(Line["ID"].ToString(), out DespatchID);
                            }
                        }
                    }
                    Despatch_Pallet_ = new Despatch_Pallet(DespatchID);
                }
                else if (List.Rows.Count == 1)
                {
                    // Exactly one row is loaded directly. With none, the empty Despatch_Pallet
                    // made above stays in place and fails the ID check below.
                    Despatch_Pallet_ = new Despatch_Pallet(new Guid(List.Rows[0]["ID"].ToString()));
                }

                if (Despatch_Pallet_.ID == Guid.Empty)
                {
                    Return.Result = "This pallet is not on a despatch";
                    Return.Errored = true;
                    return Return;
                }

                // Follows the pallet row to its line, the line to its detail, and the detail to
                // its despatch header. A despatch in COMPLETE status blocks removal.
                Despatch Details = new Despatch(new Despatch_Detail(Despatch_Pallet_.LineID).HeaderID);
                if (Details.Status == new Status("COMPLETE", "DESPATCH").ID)
                {
                    Return.Result = "This pallet has been despatched and cannot be moved!";
                    Return.Errored = true;
                    return Return;
                }
                
                // The QA release lines and the despatch pallet row are deleted before the pallet
                // is saved. A failed pallet save below therefore returns its message with those
                // deletions already made.
                QA_Positive_Release_Detail_Pallet.DeleteAllLinesForPallet(Pallet);
                
                Despatch_Pallet_.Delete();
                
                Pallet.Status = new Status("ONSTOCK", "PALLET").ID;
                
                WELTERA_Functions.Save_Return_Struct Save = Pallet.Save(CurrentUser.ID, false, false);
                
                if (Save.Status == WELTERA_Functions.Save_Return_Status.Failed)
                {
                    Return.Result = Save.Message;
                    Return.Errored = true;
                    return Return;
                }
                
                
                Pallet.Log(CurrentUser, "Pallet has been removed from despatch", "Un-Despatched", "");

                Sales_Order_Detail Detail = new Sales_Order_Detail();
                List<Guid> PalletList = new List<Guid>();
                // A pallet whose Product matches the Mixed_Product_Code setting, compared as
                // upper-cased text, stands for several original pallets, and each of those is
                // processed. Any other pallet is processed alone.
                if (Pallet.Product.ToString().ToUpper() == Settings.Setting("Mixed_Product_Code", false).ToUpper())
                {
                    foreach (DataRow Pallet_Mixed_ in Pallet_Mixed.List(Pallet.ID).Rows)
                    {
                        PalletList.Add(new Guid(Pallet_Mixed_["Original Pallet"].ToString()));
                    }
                }
                else
                {
                    PalletList.Add(Pallet.ID);
                }

                foreach (Guid pallet in PalletList)
                {
                    Pallet Pallet_ = new Pallet(pallet);
                    // Takes the despatch's detail rows and keeps those whose Product column equals
                    // this pallet's product name. Single quotes are doubled so the name stays
                    // valid inside the DataTable.Select filter.
                    foreach (DataRow Line in Despatch_Detail.List(Details.ID).Select(string.Format("[Product] = '{0}'", new Product(Pallet_.Product).Name.Replace("'", "''"))))
                    {
                        //Update the Sales Order Detail Line now.
                        Detail = new Sales_Order_Detail(new Despatch_Detail(new Guid(Line["ID"].ToString())).SalesLine);
                        DataTable Unlapped = new DataTable();
                        Unlapped = Despatch_Detail.ListDespatchLines(Detail.ID);

                        decimal Quantity = 0M;
                        decimal Quantity2 = 0M;
                        Quantity = Detail.Qty;
                        // Sums DespatchedQuantity over every despatch detail of this sales line;
                        // the column must hold decimal values for the cast to work.
                        foreach (DataRow dr in Unlapped.Rows)
                        {
                            Quantity2 = (decimal)dr["DespatchedQuantity"] + Quantity2;
                        }

                        // The status follows the total: 0 gives NEW, more than 0 but below Qty
                        // gives PROGRESS, and exactly Qty gives COMPLETE. For example, with Qty
                        // 10, a total of 4 gives PROGRESS and 10 gives COMPLETE. A total of 12
                        // matches no branch, so the loaded status is saved unchanged.
                        if (Quantity2 == 0M) //New
                        {
                            Detail.Status = new Status("NEW", "SalesOrder").ID;
                        }

                        if (Quantity2 > 0 && Quantity > Quantity2)
                        {
                            Detail.Status = new Status("PROGRESS", "SalesOrder").ID;
                        }
                        else if (Quantity2 > 0 && Quantity2 == Quantity)
                        {
                            Detail.Status = new Status("COMPLETE", "SalesOrder").ID;
                        }

                        Detail.Save();
                    }
                }
                //Then need to Mark as Complete or reopen the Sales Order as affected.
                Sales_Order SOrder = new Sales_Order(Detail.Header, false);
                Status New = new Status("NEW", "SalesOrder");
                Status Progress = new Status("PROGRESS", "SalesOrder");
                Status Complete = new Status("COMPLETE", "SalesOrder");
                Status Holder = null;
                // Rolls the line statuses up to the order. All COMPLETE gives COMPLETE and all NEW
                // gives NEW; any mix, or any other status, gives PROGRESS and stops the scan. For
                // example, COMPLETE, COMPLETE, NEW becomes PROGRESS at the third line.
                foreach (DataRow Lines in Sales_Order_Detail.List(SOrder.ID).Rows)
                {
                    if (Lines["Status"].ToString() == Complete.ID.ToString())
                    {
                        if (Holder != null)
                        {
                            if (Holder.ID != Complete.ID)
                            {
                                Holder = Progress;
                                break;
                            }
                        }
                        Holder = Complete;
                    }
                    else if (Lines["Status"].ToString() == New.ID.ToString())
                    {
                        if (Holder != null)
                        {
                            if (Holder.ID != New.ID)
                            {
                                Holder = Progress;
                                break;
                            }
                        }
                        Holder = New;
                    }
                    else
                    {
                        Holder = Progress;
                        break;
                    }
                }

                // Holder is null only when the order has no lines, and then the order status is
                // not changed.
                if (Holder != null)
                {
                    SOrder.Status = Holder.ID;
                    SOrder.Save();
                }

                Return.Result = "Pallet Removed";
                Return.Errored = false;
                return Return;
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + "{Despatch_Pallet.Delete}", Ex);
            }
        }
    }
}
