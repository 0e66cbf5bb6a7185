/*
 * Loads, saves and lists label room check records in SQL Server through stored procedures, holding
 * each record's values in public fields. Constructing with an ID calls LoadDetails, which runs the
 * detail procedure and copies each column into a field. Database nulls become null, Guid.Empty,
 * DateTime.MinValue or today's date, depending on the field. Save reads the fields back: an empty
 * ID picks the insert procedure with a short parameter list, and any other ID picks the update
 * procedure with the full list. The Guid the procedure returns becomes the ID, and List returns
 * matching rows as a DataTable.
 */
using System;
using System.Data.SqlClient;

namespace DalviTra
{
   public class Label_Room_Check_Header
   {
      /// <summary>
      /// ID doubles as the insert-or-update switch for Save: Guid.Empty means the record has not
      /// been stored yet. Variety, Region and Country are sent only when non-empty, while Product,
      /// Customer and Grower are always sent.
      /// </summary>
      public Guid ID, Product, Variety, Region, Customer, Grower;
      public int Number, QuantityToPrint, QtyReturned, NumberOfRolls;
      public decimal Section3Chk1Price, Section3Chk2Price, Section3Chk3Price;
      /// <summary>
      /// These non-nullable dates are left at DateTime.MinValue until set or loaded. Several of
      /// them are read by LoadDetails without a null check, so the matching columns must hold a
      /// value or the load throws.
      /// </summary>
      public DateTime Section1Date, DepotDeliveryDate, Section1LastModified, FromDate, ToDate, Section3Chk1DepotDate, Section3Chk2DepotDate, Section3Chk3DepotDate, Section3Chk1DisplayUntil, Section3Chk2DisplayUntil, Section3Chk3DisplayUntil, Section3Chk1BestBefore, Section3Chk2BestBefore, Section3Chk3BestBefore;
      /// <summary>
      /// Signature and image bytes are read only when the column is not null, so a null column
      /// leaves whatever array the field already held.
      /// </summary>
      public byte[] Section1Signature, Section2Signature1stLabel, Section2Signature, Section3Chk1Sig, Section3Chk2Sig, Section3Chk3Sig, Section2FirstImage,Section2LastImage;
      public string WherePrinted, Section3Chk1Customer, Section3Chk2Customer, Section3Chk3Customer, Section3Chk1Product, Section3Chk2Product, Section3Chk3Product, Section3Chk1Variety, Section3Chk2Variety, Section3Chk3Variety, Section3Chk1SupplierCode, Section3Chk2SupplierCode, Section3Chk3SupplierCode, Section3Chk1Class, Section3Chk2Class, Section3Chk3Class, Section3Chk1BarCode, Section3Chk2BarCode, Section3Chk3BarCode, Section3Chk1PunnetWeight, Section3Chk2PunnetWeight, Section3Chk3PunnetWeight, Section3Chk1Scan, Section3Chk2Scan, Section3Chk3Scan,InvalidateReason;
      public Guid Section1CompletedBy, LabelType, Status, Country;
      public DateTime StartTime;
      public bool PrePrintedFilmFinalCheck;
      public DateTime TimeOfCheck;
      public bool DoLabelsMatch, Section3Complete, Invalidate;
      public int Section3Chk1NumRolls, Section3Chk2NumRolls, Section3Chk3NumRolls;
      /// <summary>
      /// Null means no answer was given. Save leaves the matching parameter off entirely rather
      /// than sending false, and LoadDetails turns a database null back into null, so an unanswered
      /// value keeps round-tripping as null.
      /// </summary>
      public bool? Section3Chk1AllSame, Section3Chk2AllSame, Section3Chk3AllSame,Section3_FlashLabelsCorrect1,Section3_FlashLabelsCorrect2,Section3_FlashLabelsCorrect3;
      public Guid Label;

      /// <summary>
      /// When the stored value is null, LoadDetails fills this with the current local date at
      /// midnight, so it is never DateTime.MinValue after a load.
      /// </summary>
      public DateTime TimeOfFirstCheck;
      public string Section3Chk1Flash;
      public string Section3Chk2Flash;
      public string Section3Chk3Flash;
      /// <summary>
      /// Only the first check has this flag and the two dates below; Save sends each of them only
      /// when it has a value.
      /// </summary>
      public bool? Section3Chk1DoesLabelScan;
      public DateTime? Section3Chk1PackedDate;
      public DateTime? Section3Chk1HarvestDate;
      public DateTime ReturnRollTime;
      public string Section3FilmReelNumber;

        /// <summary>
        /// Leaves ID as Guid.Empty, so the first Save on an object built this way runs the insert
        /// procedure.
        /// </summary>
        public Label_Room_Check_Header() { }

      public Label_Room_Check_Header(Guid UID)
      {
         try
         {
            this.ID = UID;
            LoadDetails();
         }
         catch (Exception ex)
         {
            // The original exception is kept as the inner exception, and its message is prefixed
            // to a tag naming where it was caught.
            throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Label_Room_Check_Header.New"), ex);
         }
      }

      /// <summary>
      /// Runs the list procedure with the date and the invalidated flag as filters and returns the
      /// rows in a DataTable named dtLabelRoomCheckHeader. The result is empty if nothing matches.
      /// </summary>
      public static System.Data.DataTable List(DateTime Section1Date, bool Invalidated)
      {
         System.Data.DataTable dt = new System.Data.DataTable("dtLabelRoomCheckHeader");

         try
         {
            // SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards,
            // so this method does no Open or Close of its own.
            SqlDataAdapter a = new SqlDataAdapter("rppsp_LABEL_ROOM_CHECK_HEADER_List_Select", Database_Connection.SQLConnection);
            a.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
            a.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;

            a.SelectCommand.Parameters.AddWithValue("@Section1Date", Section1Date);
            a.SelectCommand.Parameters.AddWithValue("@Invalidated", Invalidated);
            a.Fill(dt);
         }
         catch (Exception ex)
         {
            throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.New"), ex);
         }

         return dt;
      }
   

      #region Save
      /// <summary>
      /// Builds one stored procedure call from the current fields, runs it with ExecuteScalar and
      /// stores the returned Guid in ID. After a successful insert, ID is no longer empty, so
      /// calling Save again on the same object runs the update procedure.
      /// </summary>
      public void Save()
      {
         SqlCommand c;

         SqlConnection cn = null;

         try
         {
            cn = Database_Connection.SQLConnection;

            // The insert path sends only the first-stage fields plus the shared parameters added
            // after the branch; QtyReturned, the section 3 fields and the invalidation fields are
            // not sent on insert.
            if (this.ID == Guid.Empty)
            {

               c = new SqlCommand("rppsp_LABEL_ROOM_CHECK_HEADER_Insert", cn);
               c.Parameters.AddWithValue("@QuantityToPrint", this.QuantityToPrint);
               c.Parameters.AddWithValue("@NumberOfRolls", this.NumberOfRolls);
               c.Parameters.AddWithValue("@Section2Signature1stLabel", this.Section2Signature1stLabel);
                // The last image is sent only when it holds at least one byte; a null or
                // zero-length array leaves the parameter off.
                if (this.Section2LastImage != null && Section2LastImage.Length > 0) c.Parameters.AddWithValue("@Section2LastImage", this.Section2LastImage);
               c.Parameters.AddWithValue("@Section2FirstImage", this.Section2FirstImage);
               c.Parameters.AddWithValue("@StartTime", this.StartTime);
               c.Parameters.AddWithValue("@TimeOfFirstCheck",this.TimeOfFirstCheck);
               c.Parameters.AddWithValue("@PrePrintedFilmFinalCheck",this.PrePrintedFilmFinalCheck);
               c.Parameters.AddWithValue("@TimeOfCheck", this.TimeOfCheck);
               c.Parameters.AddWithValue("@DoLabelsMatch", this.DoLabelsMatch);


            }
            else
            {
               // The update path sends the full set of fields, keyed by @ID.
               c = new SqlCommand("rppsp_LABEL_ROOM_CHECK_HEADER_Update", cn);

               c.Parameters.AddWithValue("@ID", this.ID);
               c.Parameters.AddWithValue("@QtyReturned", this.QtyReturned);
               // DateTime.MinValue is the unset marker, and it is sent as DBNull rather than as a
               // date. LoadDetails maps a stored null to DateTime.MinValue, so loading and then
               // saving a check keeps this column null.
               if (ReturnRollTime > DateTime.MinValue) c.Parameters.AddWithValue("@ReturnRollTime", this.ReturnRollTime);
               else c.Parameters.AddWithValue("@ReturnRollTime", DBNull.Value);
               c.Parameters.AddWithValue("@StartTime", this.StartTime);
               c.Parameters.AddWithValue("@PrePrintedFilmFinalCheck",this.PrePrintedFilmFinalCheck);
               c.Parameters.AddWithValue("@TimeOfFirstCheck",this.TimeOfFirstCheck);
               // Same MinValue-to-DBNull rule as ReturnRollTime above. On the insert path
               // TimeOfCheck is sent as it stands, with no such check.
               if (TimeOfCheck > DateTime.MinValue) c.Parameters.AddWithValue("@TimeOfCheck", this.TimeOfCheck);
               else c.Parameters.AddWithValue("@TimeOfCheck", DBNull.Value);
               c.Parameters.AddWithValue("@DoLabelsMatch", this.DoLabelsMatch);
               c.Parameters.AddWithValue("@Section1Signature", this.Section1Signature);
               c.Parameters.AddWithValue("@Section2Signature1stLabel", this.Section2Signature1stLabel);
               c.Parameters.AddWithValue("@Section2LastImage", this.Section2LastImage);
               c.Parameters.AddWithValue("@Section2FirstImage", this.Section2FirstImage);
               c.Parameters.AddWithValue("@Section3Chk1Variety", this.Section3Chk1Variety);
               c.Parameters.AddWithValue("@Section3Chk2Variety", this.Section3Chk2Variety);
               c.Parameters.AddWithValue("@Section3Chk3Variety", this.Section3Chk3Variety);
               c.Parameters.AddWithValue("@Section3Chk1Customer", this.Section3Chk1Customer);
               c.Parameters.AddWithValue("@Section3Chk2Customer", this.Section3Chk2Customer);
               c.Parameters.AddWithValue("@Section3Chk3Customer", this.Section3Chk3Customer);
               c.Parameters.AddWithValue("@Section3Chk1Product", this.Section3Chk1Product);
               c.Parameters.AddWithValue("@Section3Chk2Product", this.Section3Chk2Product);
               c.Parameters.AddWithValue("@Section3Chk3Product", this.Section3Chk3Product);
               c.Parameters.AddWithValue("@Section3Chk1DepotDate", this.Section3Chk1DepotDate);
               c.Parameters.AddWithValue("@Section3Chk2DepotDate", this.Section3Chk2DepotDate);
               c.Parameters.AddWithValue("@Section3Chk3DepotDate", this.Section3Chk3DepotDate);
               c.Parameters.AddWithValue("@Section3Chk1DisplayUntil", this.Section3Chk1DisplayUntil);
               c.Parameters.AddWithValue("@Section3Chk2DisplayUntil", this.Section3Chk2DisplayUntil);
               c.Parameters.AddWithValue("@Section3Chk3DisplayUntil", this.Section3Chk3DisplayUntil);
               c.Parameters.AddWithValue("@Section3Chk1BestBefore", this.Section3Chk1BestBefore);
               c.Parameters.AddWithValue("@Section3Chk2BestBefore", this.Section3Chk2BestBefore);
               c.Parameters.AddWithValue("@Section3Chk3BestBefore", this.Section3Chk3BestBefore);
               c.Parameters.AddWithValue("@Section3Chk1Price", this.Section3Chk1Price);
               c.Parameters.AddWithValue("@Section3Chk2Price", this.Section3Chk2Price);
               c.Parameters.AddWithValue("@Section3Chk3Price", this.Section3Chk3Price);
               c.Parameters.AddWithValue("@Section3Chk1SupplierCode", this.Section3Chk1SupplierCode);
               c.Parameters.AddWithValue("@Section3Chk2SupplierCode", this.Section3Chk2SupplierCode);
               c.Parameters.AddWithValue("@Section3Chk3SupplierCode", this.Section3Chk3SupplierCode);
               c.Parameters.AddWithValue("@Section3Chk1Class", this.Section3Chk1Class);
               c.Parameters.AddWithValue("@Section3Chk2Class", this.Section3Chk2Class);
               c.Parameters.AddWithValue("@Section3Chk3Class", this.Section3Chk3Class);
               c.Parameters.AddWithValue("@Section3Chk1BarCode", this.Section3Chk1BarCode);
               c.Parameters.AddWithValue("@Section3Chk2BarCode", this.Section3Chk2BarCode);
               c.Parameters.AddWithValue("@Section3Chk3BarCode", this.Section3Chk3BarCode);
               c.Parameters.AddWithValue("@Section3Chk1PunnetWeight", this.Section3Chk1PunnetWeight);
               c.Parameters.AddWithValue("@Section3Chk2PunnetWeight", this.Section3Chk2PunnetWeight);
               c.Parameters.AddWithValue("@Section3Chk3PunnetWeight", this.Section3Chk3PunnetWeight);
               c.Parameters.AddWithValue("@Section3Chk1Scan", this.Section3Chk1Scan);
               c.Parameters.AddWithValue("@Section3Chk2Scan", this.Section3Chk2Scan);
               c.Parameters.AddWithValue("@Section3Chk3Scan", this.Section3Chk3Scan);
               // The fields are named NumRolls but the procedure parameters are named NoOfRolls;
               // LoadDetails reads the NoOfRolls columns back into the same fields.
               c.Parameters.AddWithValue("@Section3Chk1NoOfRolls", this.Section3Chk1NumRolls);
               c.Parameters.AddWithValue("@Section3Chk2NoOfRolls", this.Section3Chk2NumRolls);
               c.Parameters.AddWithValue("@Section3Chk3NoOfRolls", this.Section3Chk3NumRolls);
               // Each nullable answer is added only when it has a value. For example, if only the
               // first of the three AllSame fields is true, only @Section3Chk1AllSame is sent and
               // the other two are not sent at all.
               if (Section3Chk1AllSame.HasValue) c.Parameters.AddWithValue("@Section3Chk1AllSame", this.Section3Chk1AllSame);
               if (Section3Chk2AllSame.HasValue) c.Parameters.AddWithValue("@Section3Chk2AllSame", this.Section3Chk2AllSame);
               if (Section3Chk3AllSame.HasValue) c.Parameters.AddWithValue("@Section3Chk3AllSame", this.Section3Chk3AllSame);
                c.Parameters.AddWithValue("@Section3FilmReelNumber", this.Section3FilmReelNumber);
                c.Parameters.AddWithValue("@Section3Chk1Sig", this.Section3Chk1Sig);
               c.Parameters.AddWithValue("@Section3Chk2Sig", this.Section3Chk2Sig);
               c.Parameters.AddWithValue("@Section3Chk3Sig", this.Section3Chk3Sig);
               c.Parameters.AddWithValue("@Section3Complete", this.Section3Complete);
               c.Parameters.AddWithValue("@Invalidate", this.Invalidate);
               c.Parameters.AddWithValue("@InvalidateReason", this.InvalidateReason);
               c.Parameters.AddWithValue("@QuantityToPrint", this.QuantityToPrint);
               c.Parameters.AddWithValue("@NumberOfRolls", this.NumberOfRolls);
               c.Parameters.AddWithValue("@Section3Chk1Flash", this.Section3Chk1Flash);
               c.Parameters.AddWithValue("@Section3Chk2Flash", this.Section3Chk2Flash);
               c.Parameters.AddWithValue("@Section3Chk3Flash", this.Section3Chk3Flash);
               if (Section3_FlashLabelsCorrect1.HasValue) c.Parameters.AddWithValue("@Section3_FlashLabelsCorrect1", this.Section3_FlashLabelsCorrect1);
               if (Section3_FlashLabelsCorrect2.HasValue) c.Parameters.AddWithValue("@Section3_FlashLabelsCorrect2", this.Section3_FlashLabelsCorrect2);
               if (Section3_FlashLabelsCorrect3.HasValue) c.Parameters.AddWithValue("@Section3_FlashLabelsCorrect3", this.Section3_FlashLabelsCorrect3);
               // This one passes .Value, the plain bool, while the neighbouring nullable fields
               // are passed boxed. Both paths send the same bool once HasValue is true.
               if (Section3Chk1DoesLabelScan.HasValue) c.Parameters.AddWithValue("@Section3Chk1DoesLabelScan", Section3Chk1DoesLabelScan.Value);
               if (Section3Chk1HarvestDate.HasValue) c.Parameters.AddWithValue("@Section3Chk1HarvestDate", Section3Chk1HarvestDate);
               if (Section3Chk1PackedDate.HasValue) c.Parameters.AddWithValue("@Section3Chk1PackedDate", Section3Chk1PackedDate);
            }
            
            // Parameters from here on are shared by both procedures, so they are added after the
            // branch, whichever command was created.
            c.Parameters.AddWithValue("@Status", this.Status);
            c.Parameters.AddWithValue("@Section2Signature", this.Section2Signature);
           // An empty Guid here means no selection was made, and the parameter is omitted rather
           // than sent as the all-zero Guid. Label below follows the same rule.
           if (this.Variety != Guid.Empty) c.Parameters.AddWithValue("@Variety", this.Variety);
           if (this.Region != Guid.Empty) c.Parameters.AddWithValue("@Region", this.Region);
           if (this.Country != Guid.Empty) c.Parameters.AddWithValue("@Country", this.Country);
           c.Parameters.AddWithValue("@Customer", this.Customer);
           c.Parameters.AddWithValue("@Section1Date", this.Section1Date);
           c.Parameters.AddWithValue("@Product", this.Product);
           c.Parameters.AddWithValue("@DepotDeliveryDate", this.DepotDeliveryDate);
           c.Parameters.AddWithValue("@Grower", this.Grower);
           c.Parameters.AddWithValue("@WherePrinted", this.WherePrinted);
           c.Parameters.AddWithValue("@Section1CompletedBy", this.Section1CompletedBy);
           c.Parameters.AddWithValue("@LabelType", this.LabelType);
           if (this.Label != Guid.Empty) c.Parameters.AddWithValue("@Label", this.Label);
            c.CommandTimeout = Database_Connection.GlobalTimeout;
            c.CommandType = System.Data.CommandType.StoredProcedure;

            // The connection is opened only if it is closed, and the finally block closes it only
            // if it is open.
            if (cn.State == System.Data.ConnectionState.Closed)
            {
               cn.Open();
            }

            // Both procedures must return the record's Guid as the first column of the first row.
            // Any other result fails the cast, and the error is wrapped by the general catch
            // below.
            this.ID = (Guid)c.ExecuteScalar();
         }
         catch (SqlException ex)
         {
            // SQL Server raises 2627 for a unique or primary key constraint violation and 2601 for
            // a duplicate key in a unique index. Both are reported with one readable message, and
            // the SqlException is kept as the inner exception.
            if (ex.Number == 2627 || ex.Number == 2601)
            {
               throw new Exception("This check already exists", ex);
            }
            throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Label_Room_Check_Header.Save"), ex);
         }
         catch (Exception ex)
         {
            throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Label_Room_Check_Header.Save"), ex);
         }
         finally
         {
            // Runs on success and on failure, so a failed call still closes the connection it
            // opened.
            if (cn.State == System.Data.ConnectionState.Open)
            {
               cn.Close();
            }
         }
      }
      #endregion

      #region Load
      /// <summary>
      /// Runs the detail procedure for the current ID and copies the row into the fields. The loop
      /// overwrites the fields for each row returned, so with several rows the last one wins, and
      /// with none every field except ID keeps its earlier value.
      /// </summary>
      protected void LoadDetails()
      {
         /*
            Declare all connections
            */
         SqlConnection cn = null;
         SqlDataReader dr = null;

         try
         {
            cn = Database_Connection.SQLConnection;

            SqlCommand c = new SqlCommand("rppsp_LABEL_ROOM_CHECK_HEADER_Detail_Select", cn);
            c.CommandTimeout = Database_Connection.GlobalTimeout;
            c.CommandType = System.Data.CommandType.StoredProcedure;

            // ID must be set before this call; the constructor does that.
            c.Parameters.AddWithValue("@ID", this.ID);


            if (cn.State == System.Data.ConnectionState.Closed)
            {
               cn.Open();
            }


            dr = c.ExecuteReader();

            // Fields are assigned in three ways below: unconditionally, which throws on a database
            // null; only when not null, which leaves the old value; or with an explicit fallback
            // such as null, Guid.Empty, MinValue or today.
            while (dr.Read())
            {
               // Casting a database null to Guid, or passing it to Convert.ToInt32, ToDateTime,
               // ToDecimal or ToBoolean, throws InvalidCastException. So the unguarded columns in
               // this block must never be null, or the whole load fails.
               ID = (Guid)dr["ID"];
               Number = Convert.ToInt32(dr["Number"]);
               Section1Date = Convert.ToDateTime(dr["Section1Date"]);
               Product = (Guid)dr["Product"];
               Customer = (Guid)dr["Customer"];
               DepotDeliveryDate = Convert.ToDateTime(dr["DepotDeliveryDate"]);
               QuantityToPrint = Convert.ToInt32(dr["QuantityToPrint"]);
               NumberOfRolls = Convert.ToInt32(dr["NumberOfRolls"]);
               Grower = (Guid)dr["Grower"];
               QtyReturned = Convert.ToInt32(dr["QtyReturned"]);
               WherePrinted = Convert.ToString(dr["WherePrinted"]);
               Section1CompletedBy = (Guid)dr["Section1CompletedBy"];
               Section1LastModified = Convert.ToDateTime(dr["Section1LastModified"]);
               StartTime = Convert.ToDateTime(dr["StartTime"]);
               TimeOfCheck = Convert.ToDateTime(dr["TimeOfCheck"]);
               // A null flag leaves the field as it was, which is false on a newly constructed
               // object.
               if (dr["PrePrintedFilmFinalCheck"]!= null && dr["PrePrintedFilmFinalCheck"] != DBNull.Value) PrePrintedFilmFinalCheck = Convert.ToBoolean(dr["PrePrintedFilmFinalCheck"]);
               if (dr["TimeOfFirstCheck"] != null && dr["TimeOfFirstCheck"] != DBNull.Value) TimeOfFirstCheck = Convert.ToDateTime(dr["TimeOfFirstCheck"]);
               else TimeOfFirstCheck = System.DateTime.Now.Date;
               // A missing return time becomes DateTime.MinValue, not today's midnight. Save
               // then sends DBNull for it.
               if(dr["ReturnRollTime"] != null && dr["ReturnRollTime"] != DBNull.Value) ReturnRollTime = Convert.ToDateTime(dr["ReturnRollTime"]);
               else ReturnRollTime = DateTime.MinValue;

               if (dr["DoLabelsMatch"] != null && dr["DoLabelsMatch"] != DBNull.Value) DoLabelsMatch = Convert.ToBoolean(dr["DoLabelsMatch"]);
               // The null check matters here because casting DBNull to byte[] throws. A null
               // column leaves the field unchanged.
               if (dr["Section1Signature"] != DBNull.Value)
               {
                  Section1Signature = (byte[])dr["Section1Signature"];
               }
               if (dr["Section2Signature1stLabel"] != DBNull.Value)
               {
                  Section2Signature1stLabel = (byte[])dr["Section2Signature1stLabel"];
               }

               if (dr["LabelType"] != DBNull.Value) LabelType = (Guid)dr["LabelType"];
               if (dr["Variety"] != DBNull.Value) Variety = (Guid)dr["Variety"];
               if (dr["Region"] != DBNull.Value) Region = (Guid)dr["Region"];
               if (dr["Country"] != DBNull.Value) Country = (Guid)dr["Country"];
               // Label and Status are reset to Guid.Empty on null, unlike LabelType, Variety,
               // Region and Country, which keep their previous value.
               if (dr["Label"] != DBNull.Value) Label = (Guid)dr["Label"];
               else Label = Guid.Empty;
               if (dr["Section2Signature"] != DBNull.Value) Section2Signature = (byte[])dr["Section2Signature"];
               if (dr["Section2FirstImage"] != DBNull.Value) Section2FirstImage = (byte[])dr["Section2FirstImage"];
                if (dr["Section2LastImage"] != DBNull.Value) Section2LastImage = (byte[])dr["Section2LastImage"];
                // Text columns are copied only when not null, so a null column leaves the string
                // field at its previous value, which is null on a new object.
                if (dr["Section3Chk1Customer"] != DBNull.Value) Section3Chk1Customer = Convert.ToString(dr["Section3Chk1Customer"]);
               if (dr["Section3Chk2Customer"] != DBNull.Value) Section3Chk2Customer = Convert.ToString(dr["Section3Chk2Customer"]);
               if (dr["Section3Chk3Customer"] != DBNull.Value) Section3Chk3Customer = Convert.ToString(dr["Section3Chk3Customer"]);
               if (dr["Section3Chk1Product"] != DBNull.Value) Section3Chk1Product = Convert.ToString(dr["Section3Chk1Product"]);
               if (dr["Section3Chk2Product"] != DBNull.Value) Section3Chk2Product = Convert.ToString(dr["Section3Chk2Product"]);
               if (dr["Section3Chk3Product"] != DBNull.Value) Section3Chk3Product = Convert.ToString(dr["Section3Chk3Product"]);
               if (dr["Section3Chk1Variety"] != DBNull.Value) Section3Chk1Variety = Convert.ToString(dr["Section3Chk1Variety"]);
               if (dr["Section3Chk2Variety"] != DBNull.Value) Section3Chk2Variety = Convert.ToString(dr["Section3Chk2Variety"]);
               if (dr["Section3Chk3Variety"] != DBNull.Value) Section3Chk3Variety = Convert.ToString(dr["Section3Chk3Variety"]);
               // The nine section 3 dates and the three prices below are read without null checks,
               // so these columns must always hold values.
               Section3Chk1DepotDate = Convert.ToDateTime(dr["Section3Chk1DepotDate"]);
               Section3Chk2DepotDate = Convert.ToDateTime(dr["Section3Chk2DepotDate"]);
               Section3Chk3DepotDate = Convert.ToDateTime(dr["Section3Chk3DepotDate"]);
               Section3Chk1DisplayUntil = Convert.ToDateTime(dr["Section3Chk1DisplayUntil"]);
               Section3Chk2DisplayUntil = Convert.ToDateTime(dr["Section3Chk2DisplayUntil"]);
               Section3Chk3DisplayUntil = Convert.ToDateTime(dr["Section3Chk3DisplayUntil"]);
               Section3Chk1BestBefore = Convert.ToDateTime(dr["Section3Chk1BestBefore"]);
               Section3Chk2BestBefore = Convert.ToDateTime(dr["Section3Chk2BestBefore"]);
               Section3Chk3BestBefore = Convert.ToDateTime(dr["Section3Chk3BestBefore"]);
               Section3Chk1Price = Convert.ToDecimal(dr["Section3Chk1Price"]);
               Section3Chk2Price = Convert.ToDecimal(dr["Section3Chk2Price"]);
               Section3Chk3Price = Convert.ToDecimal(dr["Section3Chk3Price"]);
               if (dr["Section3Chk1SupplierCode"] != DBNull.Value) Section3Chk1SupplierCode = Convert.ToString(dr["Section3Chk1SupplierCode"]);
               if (dr["Section3Chk2SupplierCode"] != DBNull.Value) Section3Chk2SupplierCode = Convert.ToString(dr["Section3Chk2SupplierCode"]);
               if (dr["Section3Chk3SupplierCode"] != DBNull.Value) Section3Chk3SupplierCode = Convert.ToString(dr["Section3Chk3SupplierCode"]);
               if (dr["Section3Chk1Class"] != DBNull.Value) Section3Chk1Class = Convert.ToString(dr["Section3Chk1Class"]);
               if (dr["Section3Chk2Class"] != DBNull.Value) Section3Chk2Class = Convert.ToString(dr["Section3Chk2Class"]);
               if (dr["Section3Chk3Class"] != DBNull.Value) Section3Chk3Class = Convert.ToString(dr["Section3Chk3Class"]);
               if (dr["Section3Chk1BarCode"] != DBNull.Value) Section3Chk1BarCode = Convert.ToString(dr["Section3Chk1BarCode"]);
               if (dr["Section3Chk2BarCode"] != DBNull.Value) Section3Chk2BarCode = Convert.ToString(dr["Section3Chk2BarCode"]);
               if (dr["Section3Chk3BarCode"] != DBNull.Value) Section3Chk3BarCode = Convert.ToString(dr["Section3Chk3BarCode"]);
               if (dr["Section3Chk1PunnetWeight"] != DBNull.Value) Section3Chk1PunnetWeight = Convert.ToString(dr["Section3Chk1PunnetWeight"]);
               if (dr["Section3Chk2PunnetWeight"] != DBNull.Value) Section3Chk2PunnetWeight = Convert.ToString(dr["Section3Chk2PunnetWeight"]);
               if (dr["Section3Chk3PunnetWeight"] != DBNull.Value) Section3Chk3PunnetWeight = Convert.ToString(dr["Section3Chk3PunnetWeight"]);
               if (dr["Section3Chk1Scan"] != DBNull.Value) Section3Chk1Scan = Convert.ToString(dr["Section3Chk1Scan"]);
               if (dr["Section3Chk2Scan"] != DBNull.Value) Section3Chk2Scan = Convert.ToString(dr["Section3Chk2Scan"]);
               if (dr["Section3Chk3Scan"] != DBNull.Value) Section3Chk3Scan = Convert.ToString(dr["Section3Chk3Scan"]);
               // The roll counts are likewise unguarded and must be non-null integers.
               Section3Chk1NumRolls = Convert.ToInt32(dr["Section3Chk1NoOfRolls"]);
               Section3Chk2NumRolls = Convert.ToInt32(dr["Section3Chk2NoOfRolls"]);
               Section3Chk3NumRolls = Convert.ToInt32(dr["Section3Chk3NoOfRolls"]);

                // A database null sets these back to null explicitly, so a reload clears an
                // earlier answer instead of keeping it.
                if (dr["Section3_FlashLabelsCorrect1"] != DBNull.Value) Section3_FlashLabelsCorrect1 = Convert.ToBoolean(dr["Section3_FlashLabelsCorrect1"]);
                else Section3_FlashLabelsCorrect1 = null;
                if (dr["Section3_FlashLabelsCorrect2"] != DBNull.Value) Section3_FlashLabelsCorrect2 = Convert.ToBoolean(dr["Section3_FlashLabelsCorrect2"]);
                else Section3_FlashLabelsCorrect2 = null;
                if (dr["Section3_FlashLabelsCorrect3"] != DBNull.Value) Section3_FlashLabelsCorrect3 = Convert.ToBoolean(dr["Section3_FlashLabelsCorrect3"]);
                else Section3_FlashLabelsCorrect3 = null;



                if (dr["Section3Chk1AllSame"] != DBNull.Value) Section3Chk1AllSame = Convert.ToBoolean(dr["Section3Chk1AllSame"]);
               else Section3Chk1AllSame = null;
               if (dr["Section3Chk2AllSame"] != DBNull.Value) Section3Chk2AllSame = Convert.ToBoolean(dr["Section3Chk2AllSame"]);
               else Section3Chk2AllSame = null;
               if (dr["Section3Chk3AllSame"] != DBNull.Value) Section3Chk3AllSame = Convert.ToBoolean(dr["Section3Chk3AllSame"]);
               else Section3Chk3AllSame = null;
               if (dr["Section3Chk1Sig"] != DBNull.Value)
               {
                  Section3Chk1Sig = (byte[])dr["Section3Chk1Sig"];
               }
               if (dr["Section3Chk2Sig"] != DBNull.Value) Section3Chk2Sig = (byte[])dr["Section3Chk2Sig"];
               if (dr["Section3Chk3Sig"] != DBNull.Value) Section3Chk3Sig = (byte[])dr["Section3Chk3Sig"];
               // Section3Complete and Invalidate are required non-null columns; a null in either
               // throws during the load.
               Section3Complete = Convert.ToBoolean(dr["Section3Complete"]);
               Invalidate = Convert.ToBoolean(dr["Invalidate"]);
               if (dr["InvalidateReason"] != DBNull.Value) InvalidateReason = Convert.ToString(dr["InvalidateReason"]);
               if (dr["Status"] != DBNull.Value) Status = (Guid)dr["Status"]; else Status = Guid.Empty;
               if (dr["Section3Chk1Flash"] != DBNull.Value) Section3Chk1Flash = Convert.ToString(dr["Section3Chk1Flash"]);
               if (dr["Section3Chk2Flash"] != DBNull.Value) Section3Chk2Flash = Convert.ToString(dr["Section3Chk2Flash"]);
               if (dr["Section3Chk3Flash"] != DBNull.Value) Section3Chk3Flash = Convert.ToString(dr["Section3Chk3Flash"]);
               // The value is converted through its string form, so it must read as True or False,
               // in any letter case and with surrounding spaces allowed; any other text throws a
               // FormatException.
               if (dr["Section3Chk1DoesLabelScan"] != DBNull.Value) Section3Chk1DoesLabelScan = Convert.ToBoolean(dr["Section3Chk1DoesLabelScan"].ToString());
               else Section3Chk1DoesLabelScan = null;
               // Unlike DoesLabelScan above, a null packed or harvest date leaves the field
               // unchanged instead of setting it to null.
               if (dr["Section3Chk1PackedDate"] != DBNull.Value) Section3Chk1PackedDate = Convert.ToDateTime(dr["Section3Chk1PackedDate"]);
               if (dr["Section3Chk1HarvestDate"] != DBNull.Value) Section3Chk1HarvestDate = Convert.ToDateTime(dr["Section3Chk1HarvestDate"]);
               if (dr["Section3FilmReelNumber"] != DBNull.Value) Section3FilmReelNumber = Convert.ToString(dr["Section3FilmReelNumber"]);

            }



         }
         catch (Exception ex)
         {
            // Errors are wrapped in the same way as in Save, and the constructor wraps them again
            // with its own tag.
            throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Label_Room_Check_Header.LoadDetails"), ex);
         }
         finally
         {
            // Closing the connection here happens whether the read succeeded or threw.
            if (cn.State == System.Data.ConnectionState.Open)
            {
               cn.Close();
            }

         }
      }
      #endregion
   }
}
