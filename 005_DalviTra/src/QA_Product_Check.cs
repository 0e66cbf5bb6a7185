/*
 * Reads and writes product quality checks and their per-attribute detail rows through SQL Server
 * stored procedures. QA_Product_Check keeps a header record in public fields. Its Guid constructor
 * fills those fields through LoadDetails, and Save inserts when ID is Guid.Empty and reads back
 * the new ID and Number, or updates otherwise. QA_Product_Check_Attribute extends the portable
 * attribute type: it loads one detail row either by its own ID or by header plus attribute, and
 * its Save always inserts. Every database call uses Database_Connection.ConnectionString and
 * GlobalTimeout, and failures are rethrown as a new Exception with a location tag appended to the
 * message.
 */
using System;
using System.Collections.Generic;

// Additional Namespaces

using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
	/// <summary>
	/// Header of one quality check. Guid fields left at Guid.Empty mean "not set", and ID doubles
	/// as the insert-or-update switch in Save.
	/// </summary>
	public class QA_Product_Check
	{
		public Guid ID;
		public int Number;
		public DateTime AddedDate;
		public Guid AddedBy;
		public bool Invalidated;
		public DateTime LastModified;
		public Guid LastModifiedBy;
		public string Comments;

		/// <summary>
		/// Pallet and ProductionOrder start as Guid.Empty so that an insert can leave them out
		/// entirely. A check is normally tied to one or the other.
		/// </summary>
		public Guid Pallet = Guid.Empty;
		public Guid ProductionOrder = Guid.Empty;
		public Guid Status;
		public bool FinishedProductCheck;
		/// <summary>
		/// Signature byte arrays stay null when the loaded column is null. Save passes them as they
		/// are.
		/// </summary>
		public byte[] Signature;
      /// <summary>
      /// MaxComputedCount, QualityScore and ComputedCount1 to ComputedCount4 are read with
      /// Convert.ToInt32, so those columns must be non-null numbers.
      /// </summary>
      public int MaxComputedCount;
      public int QualityScore;
      public byte[] SecondSignature;
      public bool ForeignMatter_Straw;
      public bool ForeignMatter_Soil;
      public bool ForeignMatter_Leaf;
      public bool ForeignMatter_Insects;
      public bool ForeignMatter_Other;
      public bool EatingQuality_Sweet;
      public bool EatingQuality_Bland;
      public bool EatingQuality_Watery;
      public bool EatingQuality_Tainted;
      public bool EatingQuality_Acidic;
      public int ComputedCount1;
      public int ComputedCount2;
      public int ComputedCount3;
      public int ComputedCount4;
      /// <summary>
      /// When ReviewCheck is true, Save sends the extra review parameters, and LoadDetails reads
      /// OriginalQACheck.
      /// </summary>
      public bool ReviewCheck;
      public string ReviewComment;
      /// <summary>
      /// Read only for review checks. For other rows it stays Guid.Empty.
      /// </summary>
      public Guid OriginalQACheck;
      public byte[] ReviewSignature;
      public byte[] SecondReviewSignature;
      /// <summary>
      /// OriginalQualityScore and OriginalStatus are loaded when non-null, but Save sends them only
      /// on an update of a review check.
      /// </summary>
      public int OriginalQualityScore;
      public Guid OriginalStatus;
      public decimal Quantity;
      /// <summary>
      /// Set to "Unspecified" by LoadDetails when the column is null, so a loaded check never has a
      /// null Variety.
      /// </summary>
      public string Variety;

		/// <summary>
		/// ID stays Guid.Empty here, so a later Save takes the insert path.
		/// </summary>
		public QA_Product_Check()
		{
			Invalidated = false;
		}

		/// <summary>
		/// If the header select returns no row, every field keeps its default but ID keeps UID. A
		/// later Save would then attempt an update rather than an insert.
		/// </summary>
		public QA_Product_Check(Guid UID)
		{
			try
			{
				ID = UID;
				LoadDetails();
			}
			catch(Exception ex)
			{
				throw new Exception(ex.Message + System.Environment.NewLine + "{QA_Product_Check.New");
			}
		}

		/// <summary>
		/// Returns the checks between DateFrom and DateTo as a table. Each optional filter is added
		/// only when it is supplied, so an omitted filter is simply absent from the call rather
		/// than passed as null.
		/// </summary>
		public static DataTable List(DateTime DateFrom, DateTime DateTo, bool Invalid = false, Guid? ProductGroup = null, Guid? Product = null, Guid? Pallet = null, Production_Order ProductionOrder = null)
		{
			DataTable dt = new DataTable("FillProductChecks");

			SqlDataAdapter da = null;

			try
			{
				da = new SqlDataAdapter("rppsp_QA_PRODUCT_CHECK_List_Select", Database_Connection.ConnectionString);
				// The users encryption key is passed on every call.
				da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
				da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
				da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
				da.SelectCommand.Parameters.AddWithValue("@Invalid", Invalid);
				// A Guid.Empty filter counts as no filter. For example, Pallet = Guid.Empty leaves
				// @Pallet off, the same as passing null.
				if ((Pallet != null) && (Pallet != Guid.Empty))
				{
					da.SelectCommand.Parameters.AddWithValue("@Pallet", Pallet);
				}
				if ((ProductGroup != null) && (ProductGroup != Guid.Empty))
				{
					da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
				}
				if ((Product != null) && (Product != Guid.Empty) && (Product != null))
				{
					da.SelectCommand.Parameters.AddWithValue("@Product", Product);
				}
				// The order is passed as its ID, with no Guid.Empty test, unlike the Guid filters
				// above.
				if (ProductionOrder != null)
				{
					da.SelectCommand.Parameters.AddWithValue("@ProductionOrder", ProductionOrder.ID);
				}
				da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
				da.SelectCommand.CommandType = CommandType.StoredProcedure;
				// Fill opens and closes the adapter's own connection, so there is nothing to close
				// here.
				da.Fill(dt);
			}
			catch (Exception messages)
			{
				throw new Exception(messages.Message + Environment.NewLine + "QA_Product_Check.List");
			}

			return dt;
		}

      /// <summary>
      /// Lists the checks returned by the amber procedure.
      /// </summary>
      public static DataTable AmberList(Guid? ProductGroup = null)
      {
         DataTable dt = new DataTable("FillAmberChecks");

         try
         {
            SqlDataAdapter da = new SqlDataAdapter("rppsp_QA_PRODUCT_CHECK_AMBER_List", Database_Connection.ConnectionString);
            // Unlike List, @ProductGroup is always added, even when ProductGroup is null.
            da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
            da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
            da.SelectCommand.CommandType = CommandType.StoredProcedure;
            da.Fill(dt);
         }
         catch (Exception e)
         {
            throw new Exception(e.Message + Environment.NewLine + "QA_Product_Check.AmberList");
         }
         return dt;
      }

      /// <summary>
      /// Runs the header select for ID and copies the row into the fields. If several rows come
      /// back, the loop overwrites the fields with each one, so the last row wins.
      /// </summary>
      protected void LoadDetails()
		{
			SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);
			SqlDataReader r = null;

			try
			{
				SqlCommand cmd = new SqlCommand("rppsp_QA_PRODUCT_CHECK_Header_Select", cnn);

				cmd.Parameters.AddWithValue("@ID", ID);
				cmd.CommandTimeout = Database_Connection.GlobalTimeout;
				cmd.CommandType = CommandType.StoredProcedure;
				cnn.Open();
				r = cmd.ExecuteReader();

				if (r.HasRows)
				{
					while (r.Read())
					{
						// Status, AddedBy and LastModifiedBy below are cast straight to Guid, so
						// those columns must never be null or the load throws.
						ID = (Guid)r["ID"];
						Number = (int)r["Number"];
						if (r["Pallet"] != DBNull.Value)
						{
                     this.Pallet = (Guid)r["Pallet"];
						}
						if (r["ProductionOrder"] != DBNull.Value)
						{
							ProductionOrder = (Guid)r["ProductionOrder"];
						}
					    this.Status = (Guid)r["Status"];
						Invalidated = Convert.ToBoolean(r["Invalidated"]);
						// Convert.ToString turns a DBNull Comments or ReviewComment into an empty
						// string, not null.
						Comments = Convert.ToString(r["Comments"]);
						AddedBy = (Guid)r["AddedBy"];
						AddedDate = Convert.ToDateTime(r["AddedDate"]);
						LastModifiedBy = (Guid)r["LastModifiedBy"];
						LastModified = Convert.ToDateTime(r["LastModified"]);
						FinishedProductCheck = Convert.ToBoolean(r["FinishedProductCheck"]);
                  MaxComputedCount = Convert.ToInt32(r["MaxComputedCount"]);
                  QualityScore = Convert.ToInt32(r["QualityScore"]);
                  ComputedCount1 = Convert.ToInt32(r["ComputedCount1"]);
                  ComputedCount2 = Convert.ToInt32(r["ComputedCount2"]);
                  ComputedCount3 = Convert.ToInt32(r["ComputedCount3"]);
                  ComputedCount4 = Convert.ToInt32(r["ComputedCount4"]);
                  ReviewCheck = Convert.ToBoolean(r["ReviewCheck"]);
                  ReviewComment = Convert.ToString(r["ReviewComment"]);
                  Quantity = Convert.ToDecimal(r["Quantity"]);

                  // OriginalQACheck is read only when ReviewCheck is set, so the column may be
                  // null on ordinary checks.
                  if (ReviewCheck)
                  {
                     OriginalQACheck = (Guid)r["OriginalQACheck"];
                  }

                  // Each nullable column below is copied only when present. Otherwise the field
                  // keeps its current value: null for arrays, false for flags.
                  if (r["Signature"] != DBNull.Value)
						{
							Signature = (byte[])r["Signature"];
						}
                  if (r["SecondSignature"] != DBNull.Value)
                  {
                     SecondSignature = (byte[])r["SecondSignature"];
                  }
                  if (r["ForeignMatter_Soil"] != DBNull.Value)
						{
							ForeignMatter_Soil = Convert.ToBoolean(r["ForeignMatter_Soil"]);
						}
						if (r["ForeignMatter_Straw"] != DBNull.Value)
						{
							ForeignMatter_Straw = Convert.ToBoolean(r["ForeignMatter_Straw"]);
						}
						if (r["ForeignMatter_Leaf"] != DBNull.Value)
						{
							ForeignMatter_Leaf = Convert.ToBoolean(r["ForeignMatter_Leaf"]);
						}
						if (r["ForeignMatter_Insects"] != DBNull.Value)
						{
							ForeignMatter_Insects = Convert.ToBoolean(r["ForeignMatter_Insects"]);
						}
						if (r["ForeignMatter_Other"] != DBNull.Value)
						{
							ForeignMatter_Other = Convert.ToBoolean(r["ForeignMatter_Other"]);
						}
						if (r["EatingQuality_Sweet"] != DBNull.Value)
						{
							EatingQuality_Sweet = Convert.ToBoolean(r["EatingQuality_Sweet"]);
						}
						if (r["EatingQuality_Bland"] != DBNull.Value)
						{
							EatingQuality_Bland = Convert.ToBoolean(r["EatingQuality_Bland"]);
						}
						if (r["EatingQuality_Watery"] != DBNull.Value)
						{
							EatingQuality_Watery = Convert.ToBoolean(r["EatingQuality_Watery"]);
						}
						if (r["EatingQuality_Tainted"] != DBNull.Value)
						{
							EatingQuality_Tainted = Convert.ToBoolean(r["EatingQuality_Tainted"]);
						}
						if (r["EatingQuality_Acidic"] != DBNull.Value)
						{
							EatingQuality_Acidic = Convert.ToBoolean(r["EatingQuality_Acidic"]);
						}
                  if (r["ReviewSignature"] != DBNull.Value)
                  {
                     ReviewSignature = (byte[])r["ReviewSignature"];
                  }
                  if (r["SecondReviewSignature"] != DBNull.Value)
                  {
                     SecondReviewSignature = (byte[])r["SecondReviewSignature"];
                  }
                  if (r["OriginalQualityScore"] != DBNull.Value)
                  {
                     // Unboxed directly rather than through Convert.ToInt32, so the column must
                     // arrive as an int.
                     OriginalQualityScore = (int)r["OriginalQualityScore"];
                  }
                  if (r["OriginalStatus"] != DBNull.Value)
                  {
                     OriginalStatus = (Guid)r["OriginalStatus"];
                  }
                  if (r["Variety"] != DBNull.Value)
                  {
                     Variety = Convert.ToString(r["Variety"]);
                  }
                  else
                  {
                     Variety = "Unspecified";
                  }
               }
				}

				return;
			}
			catch (Exception ex)
			{
				// Return a message for the calling procedure/function to handle
				throw new Exception(ex.Message + Environment.NewLine + "{QA_Product_Check.LoadDetails");
			}
			finally
			{
				// Close the database connection
				if (cnn.State == System.Data.ConnectionState.Open)
				{
					// Runs on success and failure alike. Closing the connection also ends the open
					// reader.
					cnn.Close();
				}
			}
		}

		public void Save(User CurrentUser)
		{
			SqlCommand cmd = null;
			SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);

			try
			{
				// Check is this is an insert or update transaction
				// Guid.Empty value indicates an empty field
				if (ID == Guid.Empty)
				{
					cmd = new SqlCommand("rppsp_QA_PRODUCT_CHECK_Header_Insert", cnn);
					// Pallet and ProductionOrder are sent only when set.
					if (this.Pallet != Guid.Empty)
					{
                  cmd.Parameters.AddWithValue("@Pallet", this.Pallet);
					}
					if (ProductionOrder != Guid.Empty)
					{
						cmd.Parameters.AddWithValue("@ProductionOrder", ProductionOrder);
					}
					cmd.Parameters.AddWithValue("@Comments", Comments);
					cmd.Parameters.AddWithValue("@FinishedProductCheck", FinishedProductCheck);
					cmd.Parameters.AddWithValue("@Signature", Signature);
               cmd.Parameters.AddWithValue("@MaxComputedCount", MaxComputedCount);
               cmd.Parameters.AddWithValue("@SecondSignature", SecondSignature);
					cmd.Parameters.AddWithValue("@ForeignMatter_Soil", ForeignMatter_Soil);
					cmd.Parameters.AddWithValue("@ForeignMatter_Straw", ForeignMatter_Straw);
					cmd.Parameters.AddWithValue("@ForeignMatter_Leaf", ForeignMatter_Leaf);
					cmd.Parameters.AddWithValue("@ForeignMatter_Insects", ForeignMatter_Insects);
					cmd.Parameters.AddWithValue("@ForeignMatter_Other", ForeignMatter_Other);
					cmd.Parameters.AddWithValue("@EatingQuality_Sweet", EatingQuality_Sweet);
					cmd.Parameters.AddWithValue("@EatingQuality_Bland", EatingQuality_Bland);
					cmd.Parameters.AddWithValue("@EatingQuality_Watery", EatingQuality_Watery);
					cmd.Parameters.AddWithValue("@EatingQuality_Tainted", EatingQuality_Tainted);
					cmd.Parameters.AddWithValue("@EatingQuality_Acidic", EatingQuality_Acidic);
                  cmd.Parameters.AddWithValue("@ComputedCount1", ComputedCount1);
                  cmd.Parameters.AddWithValue("@ComputedCount2", ComputedCount2);
                  cmd.Parameters.AddWithValue("@ComputedCount3", ComputedCount3);
                  cmd.Parameters.AddWithValue("@ComputedCount4", ComputedCount4);
                  cmd.Parameters.AddWithValue("@ReviewCheck", ReviewCheck);
                  // Only a review check supplies its own AddedDate and OriginalQACheck on insert.
                  if (ReviewCheck)
                  {
                     cmd.Parameters.AddWithValue("@AddedDate", AddedDate);
                  }
                  if (ReviewCheck)
                  {
                     cmd.Parameters.AddWithValue("@OriginalQACheck", OriginalQACheck);
                  }
                  cmd.Parameters.AddWithValue("@Variety", Variety);
                  cmd.Parameters.AddWithValue("@Quantity", Quantity);
				}
				else
				{
					// The update sends only ID, the invalid flag, the shared score and status
					// fields, and the review fields. Comments, flags, counts and signatures cannot
					// be changed through this path.
					cmd = new SqlCommand("rppsp_QA_PRODUCT_CHECK_Header_Update", cnn);
					cmd.Parameters.AddWithValue("@ID", ID);
					cmd.Parameters.AddWithValue("@Invalid", Invalidated);
                  if (ReviewCheck)
                  {
                     cmd.Parameters.AddWithValue("@OriginalStatus", OriginalStatus);
                     cmd.Parameters.AddWithValue("@OriginalQualityScore", OriginalQualityScore);
                     cmd.Parameters.AddWithValue("@ReviewSignature", ReviewSignature);
                     cmd.Parameters.AddWithValue("@SecondReviewSignature", SecondReviewSignature);
                  }
               }
            // These parameters follow the branch because both the insert and the update procedures
            // take them.
            cmd.Parameters.AddWithValue("@QualityScore", QualityScore);
            cmd.Parameters.AddWithValue("@Status", this.Status);
				cmd.Parameters.AddWithValue("@AddedBy", CurrentUser.ID);
            if (ReviewCheck)
            {
               cmd.Parameters.AddWithValue("@ReviewComment", ReviewComment);
            }
            cnn.Open();
				cmd.CommandTimeout = Database_Connection.GlobalTimeout;
				cmd.CommandType = CommandType.StoredProcedure;
				// A reader is used because the insert returns the new ID and Number as a row.
				SqlDataReader r = cmd.ExecuteReader();

				// Get back the new ID and Number if this is an insert
				if (ID == Guid.Empty)
				{
					while (r.Read())
					{
						ID = (Guid)r["ID"];
						// Number must come back as a decimal, or the unboxing cast throws. For
						// example, 42m becomes 42.
						Number = Convert.ToInt32((decimal)r["Number"]);
					}
				}

				return;
			}
			catch (SqlException sqlx)
			{
				// SQL Server errors 2627 and 2601 are unique-constraint and unique-index
				// violations, so a duplicate check gets a plain message. Other SQL errors keep
				// their own text.
				if (sqlx.Number == 2627 | sqlx.Number == 2601)
				{
					throw new Exception("This QA Check already exists.", sqlx);
				}else
				{
					throw new Exception(sqlx.Message + Environment.NewLine + "{QA_Product_Check.Save}", sqlx);
				}
			}
			catch (Exception ex)
			{
				// Return a message to the calling procedure/function to handle
				throw new Exception(ex.Message + Environment.NewLine + "{QA_Product_Check.Save}", ex);
			}
			finally
			{
				// Close the database connection
				if (cnn.State == ConnectionState.Open)
				{
					// The connection is closed whether Save returns or throws.
					cnn.Close();
				}
			}
		}

      /// <summary>
      /// Counts checks, optionally filtered by pallet and order. A null argument leaves its
      /// parameter off the call, so with both null the procedure receives no filter.
      /// </summary>
      public static int Count(Pallet Pallet = null, Production_Order Order = null)
      {
         SqlCommand cmd = null;
         SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);
         try
         {
            cmd = new SqlCommand("rppsp_QA_PRODUCT_CHECK_Count_Select", cnn);
            cmd.CommandTimeout = Database_Connection.GlobalTimeout;
            cmd.CommandType = CommandType.StoredProcedure;

            if (Order != null)
            {
                cmd.Parameters.AddWithValue("@ProductionOrder", Order.ID);
            }
            if (Pallet != null)
            {
               cmd.Parameters.AddWithValue("@Pallet", Pallet.ID);
            }
            if (cnn.State == ConnectionState.Closed)
            {
                cnn.Open();
            }
            // The scalar is unboxed straight to int, so the procedure must return a non-null int.
            return (int)cmd.ExecuteScalar();

         }
         catch (Exception ex)
         {
            // Return a message to the calling procedure/function to handle
            throw new Exception(ex.Message + Environment.NewLine + "{QA_Product_Check.Save}");
         }
         finally
         {
            // Close the database connection
            if (cnn.State == ConnectionState.Open)
            {
               cnn.Close();
            }
         }
      }
   }

   /// <summary>
   /// A detail row of a check, with its fields inherited from the portable base class.
   /// </summary>
   public class QA_Product_Check_Attribute : DalviTra_Portable.QA_Product_Check_Attribute
	{

		public QA_Product_Check_Attribute()
		{
		}

		/// <summary>
		/// Loads by the detail row's own ID. Header and Attribute stay empty and go to the
		/// procedure as DBNull.
		/// </summary>
		public QA_Product_Check_Attribute(Guid UID)
		{
			try
			{
				base.ID = UID;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(ex.Message + Environment.NewLine + "{QA_Product_Check_Attribute.New");
			}
		}

		/// <summary>
		/// Loads the row for this attribute on the given check. ID stays Guid.Empty, so it is sent
		/// as DBNull and the lookup goes by header and attribute.
		/// </summary>
		public QA_Product_Check_Attribute(QA_Product_Check Check, Guid AttributeID)
		{
			try
			{
				base.Header = Check.ID;
				base.Attribute = AttributeID;
				LoadDetails();
			}
			catch (Exception ex)
			{
				throw new Exception(ex.Message + Environment.NewLine + "{QA_Product_Check_Attribute.New");
			}
		}

		/// <summary>
		/// Each Guid.Empty key is sent as DBNull rather than as an empty Guid, so only the keys
		/// that are set take part in the lookup.
		/// </summary>
		protected void LoadDetails()
		{
			SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);

			try
			{
				SqlCommand cmd = new SqlCommand("rppsp_QA_PRODUCT_CHECK_Detail_Select", cnn);

				if (base.ID == Guid.Empty)
				{
					cmd.Parameters.AddWithValue("@ID", System.DBNull.Value);
				}
				else
				{
					cmd.Parameters.AddWithValue("@ID", base.ID);
				}
				if (base.Header == Guid.Empty)
				{
					cmd.Parameters.AddWithValue("@Header", System.DBNull.Value);
				}
				else
				{
					cmd.Parameters.AddWithValue("@Header", base.Header);
				}
				if (base.Attribute == Guid.Empty)
				{
					cmd.Parameters.AddWithValue("@Attribute", System.DBNull.Value);
				}
				else
				{
					cmd.Parameters.AddWithValue("@Attribute", base.Attribute);
				}

				cmd.CommandTimeout = Database_Connection.GlobalTimeout;
				cmd.CommandType = CommandType.StoredProcedure;
				cnn.Open();
				SqlDataReader r = cmd.ExecuteReader();

				// With no matching row the fields keep the values set before the call.
				if (r.HasRows)
				{
					while (r.Read())
					{
						// Guids are parsed from their string form. A null column gives an empty
						// string, and new Guid then throws a FormatException.
						base.ID = new Guid(r["ID"].ToString());
						base.Header = new Guid(r["Header"].ToString());
						base.Attribute = new Guid(r["Attribute"].ToString());
						base.Value = Convert.ToString(r["Value"]);
						base.Status = new Guid(r["Status"].ToString());
						base.Comments = Convert.ToString(r["Comments"]);
						base.AddedBy = new Guid(r["AddedBy"].ToString());
						base.AddedDate = Convert.ToDateTime(r["AddedDate"]);
						// Convert.ToString turns a null component value into an empty string.
						base.ComponentValue1 = Convert.ToString(r["ComponentValue1"]);
						base.ComponentValue2 = Convert.ToString(r["ComponentValue2"]);
						// BinaryData is left as it was when the column is null.
						if (r["BinaryData"] != DBNull.Value)
						{
							base.BinaryData = (byte[])r["BinaryData"];
						}
					}
				}

				return;
			}
			catch (Exception ex)
			{
				// Return a message for the calling procedure/function to handle
				throw new Exception(ex.Message + Environment.NewLine + "{QA_Product_Check_Attribute.LoadDetails");
			}
			finally
			{
				// Close the database connection
				if (cnn.State == System.Data.ConnectionState.Open)
				{
					cnn.Close();
				}
			}
		}

		/// <summary>
		/// Lists every detail row of the check whose header ID is QACheck.
		/// </summary>
		public static DataTable List(Guid QACheck)
		{
			DataTable dt = new DataTable("Attributes");

			try
			{
				SqlDataAdapter da = new SqlDataAdapter("rppsp_QA_PRODUCT_CHECK_Detail_List", Database_Connection.ConnectionString);
				da.SelectCommand.Parameters.AddWithValue("@QACheck", QACheck);
				da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
				da.SelectCommand.CommandType = CommandType.StoredProcedure;
				da.Fill(dt);
			}
			catch (Exception messages)
			{
				throw new Exception(messages.Message + Environment.NewLine + "QA_Product_Check_Attribute.List");
			}

			return dt;
		}

		/// <summary>
		/// Always runs the insert procedure, even for a row that was loaded. Saving it again either
		/// adds a row or, on a duplicate key, throws "already exists".
		/// </summary>
		public void Save(User CurrentUser)
		{
			SqlCommand cmd;
			SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);

			try
			{
				cmd = new SqlCommand("rppsp_QA_PRODUCT_CHECK_Detail_Insert", cnn);
				cmd.Parameters.AddWithValue("@Header", base.Header);
				cmd.Parameters.AddWithValue("@Attribute", base.Attribute);
				cmd.Parameters.AddWithValue("@Value", base.Value);
				cmd.Parameters.AddWithValue("@Status", base.Status);
				cmd.Parameters.AddWithValue("@Comments", base.Comments);
				cmd.Parameters.AddWithValue("@BinaryData", base.BinaryData);

				cmd.Parameters.AddWithValue("@AddedBy", CurrentUser.ID);
				// A null component value is sent as an empty string, matching what LoadDetails
				// produces for a null column.
				if (base.ComponentValue1 == null)
				{
					cmd.Parameters.AddWithValue("@ComponentValue1", string.Empty);
				}
				else
				{
					cmd.Parameters.AddWithValue("@ComponentValue1", base.ComponentValue1);
				}

				if (base.ComponentValue2 == null)
				{
					cmd.Parameters.AddWithValue("@ComponentValue2", string.Empty);
				}
				else
				{
					cmd.Parameters.AddWithValue("@ComponentValue2", base.ComponentValue2);
				}

				cnn.Open();
				cmd.CommandTimeout = Database_Connection.GlobalTimeout;
				cmd.CommandType = CommandType.StoredProcedure;
				// The procedure returns the new row's ID as a scalar. It is parsed through its
				// string form, so a null result throws and leaves ID unchanged.
				base.ID = new Guid(cmd.ExecuteScalar().ToString());

				return;
			}
			catch (SqlException sqlx)
			{
				// Same duplicate-key mapping as the header Save: errors 2627 and 2601 become
				// "already exists".
				if (sqlx.Number == 2627 | sqlx.Number == 2601)
				{
					throw new Exception("This QA Detail Check already exists.", sqlx);
				}else
				{
					throw new Exception(sqlx.Message + Environment.NewLine + "{QA_Product_Check_Attribute.Save}", sqlx);
				}
			}
			catch (Exception ex)
			{
				// Return a message to the calling procedure/function to handle
				throw new Exception(ex.Message + Environment.NewLine + "{QA_Product_Check_Attribute.Save}", ex);
			}
			finally
			{
				// Close the database connection
				if (cnn.State == ConnectionState.Open)
				{
					// The connection is closed whether the insert succeeds or throws.
					cnn.Close();
				}
			}
		}
	}
}
