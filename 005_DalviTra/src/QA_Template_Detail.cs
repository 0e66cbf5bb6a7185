/*
 * Reads and writes quality-check templates through stored procedures: template headers, the detail
 * lines under them and the types of check a header can belong to. Detail rows point at a header
 * through Header, and headers point at a check type through CheckType. Each record class with a
 * Guid constructor copies the key into ID and fills the other fields through LoadDetails. Save
 * picks insert or update by whether ID is Guid.Empty and then stores the key the database returns.
 * Static List methods fill a DataTable. Failures are rethrown with a location tag added to the
 * message, and known SQL Server error numbers get friendlier text.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// One detail line of a check template. It holds how a value is entered (data type, decimal
    /// places, number limits), the colour-band thresholds, and flags that Save and LoadDetails pass
    /// to and from the database unchanged.
    /// </summary>
    public class QA_Template_Detail
    {
        /// <summary>
        /// Guid.Empty marks a record not yet stored, which makes Save run the insert procedure;
        /// after a save it holds the key returned by the database.
        /// </summary>
        public Guid ID;
        public Guid Header;
        public string Name;
        public string DataType;
        public int DecimalPlaces;
        public Guid LastModifiedBy;
        public DateTime LastModified;
        public bool Enabled;
        /// <summary>
        /// The four Status_ values are paired min/max bounds per colour. This class passes them
        /// through as decimals and never compares them, so any ordering rule between them lives
        /// outside this code.
        /// </summary>
        public decimal Status_GreenMinValue;
        public decimal Status_GreenMaxValue;
        public decimal Status_AmberMinValue;
        public decimal Status_AmberMaxValue;
        public bool AffectsRAGResult;
        public bool Mandatory;
        public int MinNumber;
        public int MaxNumber;
        public string BooleanFailsRAGOn;
        public int SortOrder;
        public string LevelOfCheck;

        public QA_Template_Detail()
        {

        }

        /// <summary>
        /// If the select returns no row, every field except ID keeps its default, so a caller
        /// cannot tell a missing record from an empty one by this constructor alone.
        /// </summary>
        public QA_Template_Detail(Guid UID)
        {
            try
            {
                this.ID = UID;
                this.LoadDetails();
            }
            catch (Exception ex)
            {
                // The original exception stays attached as InnerException; only the message gains
                // the location tag, for example "X | DalviTra.QA_Template_Detail.New".
                throw new Exception(string.Format("{0} | {1}", ex.Message,"DalviTra.QA_Template_Detail.New"), ex);
            }
      
        }

        #region Static

        /// <summary>
        /// Lists the details of one header. Enabled defaults to true, and AnsweredOnCheck is
        /// optional.
        /// </summary>
        public static DataTable List(Guid Header,bool Enabled=true,Guid? AnsweredOnCheck=null)
        {
            DataTable dt = new DataTable("dtQA_Check_Detail");

            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_QA_CHECK_TEMPLATE_DETAIL_List", Database_Connection.SQLConnection);
                sda.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                sda.SelectCommand.Parameters.AddWithValue("@Header", Header);

                // When AnsweredOnCheck has no value, the parameter is left out entirely rather
                // than sent as DBNull, so the procedure falls back to its own handling of an
                // absent argument.
                if (AnsweredOnCheck.HasValue==true)
                    sda.SelectCommand.Parameters.AddWithValue("@AnsweredOnCheck", AnsweredOnCheck);

                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;                
                // SqlDataAdapter.Fill opens the connection if it is closed and returns it to its
                // previous state afterwards, which is why no explicit Open or Close appears here.
                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message,"DalviTra.QA_Template_Detail.List"), ex);
            }

            return dt;
        }

        #endregion
          
        #region Instance
        /// <summary>
        /// Inserts when ID is Guid.Empty and updates otherwise, then replaces ID with the key the
        /// procedure returns. An update therefore ends with ID set to whatever the procedure
        /// selects back.
        /// </summary>
        public void Save()
        {
            SqlConnection con = null;
            try
            {
               
                con = Database_Connection.SQLConnection;

                #region command
                SqlCommand cmd;

                if (this.ID == Guid.Empty)
                    cmd = new SqlCommand("rppsp_QA_CHECK_TEMPLATE_DETAIL_Insert", con);
                else
                {
                    cmd = new SqlCommand("rppsp_QA_CHECK_TEMPLATE_DETAIL_Update", con); cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                // Everything from here on is sent for both insert and update. Only @ID differs
                // between the two paths.
                cmd.Parameters.AddWithValue("@Header", this.Header);             
                cmd.Parameters.AddWithValue("@Name", this.Name);
                cmd.Parameters.AddWithValue("@DataType", this.DataType);
                cmd.Parameters.AddWithValue("@DecimalPlaces", this.DecimalPlaces);
                cmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                cmd.Parameters.AddWithValue("@Enabled", this.Enabled);
                cmd.Parameters.AddWithValue("@Status_GreenMinValue", this.Status_GreenMinValue);
                cmd.Parameters.AddWithValue("@Status_GreenMaxValue", this.Status_GreenMaxValue);
                cmd.Parameters.AddWithValue("@Status_AmberMinValue",this.Status_AmberMinValue);
                cmd.Parameters.AddWithValue("@Status_AmberMaxValue", this.Status_AmberMaxValue);
                cmd.Parameters.AddWithValue("@AffectsRAGResult", this.AffectsRAGResult);
                cmd.Parameters.AddWithValue("@MinNumber", this.MinNumber);
                cmd.Parameters.AddWithValue("@MaxNumber", this.MaxNumber);
                cmd.Parameters.AddWithValue("@BooleanFailsOn", this.BooleanFailsRAGOn);
                cmd.Parameters.AddWithValue("@SortOrder", this.SortOrder);
                cmd.Parameters.AddWithValue("@Mandatory", this.Mandatory);
                // Sent exactly as the caller left it; an unset field goes out as DateTime.MinValue
                // because LoadDetails never fills it.
                cmd.Parameters.AddWithValue("@LastModified", this.LastModified);
                cmd.Parameters.AddWithValue("@LevelOfCheck", this.LevelOfCheck);

                cmd.CommandTimeout=Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;

                #endregion

                // Opens only a closed connection, so a connection that is already open is reused
                // as it is.
                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                // ExecuteScalar returns the first column of the first row. The unboxing cast needs
                // that value to be a uniqueidentifier; a null result throws
                // NullReferenceException, which the general catch below wraps.
                this.ID = (Guid)cmd.ExecuteScalar();


            }
            catch (SqlException ex)
            {
                // Violation of uniqueness constraint
                if (ex.Number == (2627) || ex.Number == (2601))
                {
                    throw new Exception("This template detail already exists", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Template_Details.Save"), ex);
                }
                
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Template_Details.Save"), ex);
            }
            finally
            {
                // Closes only when the connection is open, so a connection that never opened is
                // left alone.
                if (con.State == System.Data.ConnectionState.Open)
                    con.Close();
            }
        }

        /// <summary>
        /// Deletes the row whose key is in ID. ID is sent even when it is Guid.Empty.
        /// </summary>
        public void Delete()
        {
            SqlConnection con = null;

            try
            {

                con = Database_Connection.SQLConnection;

                #region command
                SqlCommand cmd = new SqlCommand("rppsp_QA_CHECK_TEMPLATE_DETAIL_Delete", con);

                cmd.Parameters.AddWithValue("@ID", this.ID);

                cmd.CommandTimeout=Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;
                #endregion

                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                cmd.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                //// Foreign Key violation
                if (ex.Number == (547))
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message,Environment.NewLine,"QA_Template_Detail.Delete"),ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Qa_Template_Detail.Delete"), ex);
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                    con.Close();
            }
        }


        /// <summary>
        /// Looks the record up by ID and overwrites the fields with the columns it returns.
        /// </summary>
        public void LoadDetails()
        {
            SqlConnection con = Database_Connection.SQLConnection;
          
            try
            {
                #region command
                SqlCommand cmd =
                  new SqlCommand("rppsp_QA_CHECK_TEMPLATE_DETAIL_Select", con);

                cmd.CommandTimeout=Database_Connection.GlobalTimeout;
                cmd.CommandType=CommandType.StoredProcedure;

                cmd.Parameters.AddWithValue("ID", this.ID);
                #endregion

                if (con.State==ConnectionState.Closed)
                    con.Open();

                SqlDataReader dr=cmd.ExecuteReader();
                // Every returned row is copied in, so if several rows come back the last one wins.
                // If none come back, the fields keep their earlier values.
                while (dr.Read())
                {
                    this.ID = (Guid)dr["ID"];
                    this.Header = (Guid)dr["Header"];
                    // Direct casts throw InvalidCastException on DBNull, so each column read in
                    // this loop must be non-null for the load to succeed.
                    this.Name = (string)dr["Name"];
                    this.DataType = (string)dr["DataType"];
                    this.DecimalPlaces = (int)dr["DecimalPlaces"];
                    this.Enabled = (bool)dr["Enabled"];
                    this.Status_AmberMaxValue = (Decimal)dr["Status_AmberMaxValue"];
                    this.Status_AmberMinValue = (Decimal)dr["Status_AmberMinValue"];
                    this.Status_GreenMaxValue = (Decimal)dr["Status_GreenMaxValue"];
                    this.Status_GreenMinValue = (Decimal)dr["Status_GreenMinValue"];
                    this.AffectsRAGResult = (bool)dr["AffectsRAGResult"];
                    this.Mandatory = (bool)dr["Mandatory"];
                    this.MinNumber = (int)dr["MinNumber"];
                    this.MaxNumber = (int)dr["MaxNumber"];
                    // LastModified and LastModifiedBy are not read here, so after a load they keep
                    // whatever they held before, and Save sends those values back.
                    this.LevelOfCheck = (string)dr["LevelOfCheck"];
                    this.BooleanFailsRAGOn = (string)dr["BooleanFailsOn"];
                    this.SortOrder = (int)dr["SortOrder"];
                }

            }
            catch (Exception ex)
            {
                // The wrapped exception keeps the original as InnerException, so the SqlException
                // or InvalidCastException can still be inspected.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Template_Details.LoadDetails"), ex);
            }
            finally
            {
                if (con.State == ConnectionState.Open)
                    con.Close();
            }
            
        }
        #endregion
    }

    /// <summary>
    /// A named check template. It belongs to one check type and has an optional report footer;
    /// QA_Template_Detail rows reference it by ID.
    /// </summary>
    public class QA_Template_Header
    {

        public Guid ID;
        public string Name;
        public Guid CheckType;
        public bool Enabled;
        public DateTime LastModified;
        public Guid LastModifiedBy;
        public string ReportFooter;



        public QA_Template_Header()
        {
        }
        /// <summary>
        /// Loads the header for the given key. A failure is rethrown as a new exception whose
        /// message combines the original text and a tag, joined by "||".
        /// </summary>
        public QA_Template_Header(Guid UID)
        {
            try
            {
                this.ID = UID; 
                this.LoadDetails();
            }
            catch (Exception ex)
            {

                throw new Exception(string.Format("{0}||{1}",ex.Message, "DalviTra.QA_Positive_Release_Header.QA_Template_Header"));
            }
        }


        #region Instance
         
        /// <summary>
        /// Lists headers, optionally limited to one check type.
        /// </summary>
        public static DataTable List(Guid? CheckType=null,bool Enabled=true)
        {
                
            DataTable dt = new DataTable("dtQA_Check_Header");

            try
            {

                #region command
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_QA_CHECK_TEMPLATE_HEADER_List", Database_Connection.SQLConnection);

                // Both a null CheckType and Guid.Empty are sent as DBNull, so the procedure cannot
                // tell them apart.
                if (CheckType.HasValue && CheckType!=Guid.Empty)
                    sda.SelectCommand.Parameters.AddWithValue("@CheckType", CheckType);
                else
                    sda.SelectCommand.Parameters.AddWithValue("@CheckType", DBNull.Value);

                sda.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                #endregion

                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Template_Header.List"), ex);
            }

            return dt;
        }

        public void Save()
        {
            SqlConnection con = null;
            try
            {

                con = Database_Connection.SQLConnection;

                #region command
                SqlCommand cmd;

                if (this.ID == Guid.Empty)
                    cmd = new SqlCommand("rppsp_QA_CHECK_TEMPLATE_HEADER_Insert", con);
                else
                {
                    cmd = new SqlCommand("rppsp_QA_CHECK_TEMPLATE_HEADER_Update", con);cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                cmd.Parameters.AddWithValue("@CheckType", this.CheckType);
                cmd.Parameters.AddWithValue("@Enabled", this.Enabled);
                cmd.Parameters.AddWithValue("@Name", this.Name);
                cmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                cmd.Parameters.AddWithValue("@ReportFooter", this.ReportFooter);

                cmd.CommandTimeout=Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;

                #endregion

                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                // The cast needs the procedure to return a uniqueidentifier as the first column; a
                // null result is caught by the general catch and wrapped.
                this.ID = (Guid)cmd.ExecuteScalar();


            }
            catch (SqlException ex)
            { 
                // Violation of uniqueness constraint
                if (ex.Number == (2627) || ex.Number == (2601))
                {
                    throw new Exception("This record already exists", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Template_Header.Save"), ex);
                }
               
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}",ex.Message,"DalviTra.QA_Template_Header.Save"), ex);
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                    con.Close();
            }
        }
      
        /// <summary>
        /// Reads the header by ID. As in the detail load, the last returned row wins and no row
        /// leaves the fields unchanged.
        /// </summary>
        public void LoadDetails()
        {

            SqlConnection con = Database_Connection.SQLConnection;
          
            try
            {

                #region command
                SqlCommand cmd =
                  new SqlCommand("rppsp_QA_CHECK_TEMPLATE_HEADER_Select", con);

                cmd.CommandTimeout=Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;

                cmd.Parameters.AddWithValue("@ID", this.ID);
                #endregion

                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                SqlDataReader dr = cmd.ExecuteReader();
                while (dr.Read())
                {
                    this.ID = (Guid)dr["ID"];
                    this.Name = (string)dr["Name"];
                    this.CheckType = (Guid)dr["CheckType"];
                    this.Enabled = (bool)dr["Enabled"];
                    this.LastModifiedBy = (Guid)dr["LastModifiedBy"];

                    // ReportFooter is the one column here that may be NULL. It becomes an empty
                    // string, so after a row is read the field is never null and a later Save
                    // sends "" rather than DBNull.
                    if (dr["ReportFooter"] == DBNull.Value)
                    {
                        this.ReportFooter = string.Empty;
                    }
                    else
                    {
                        this.ReportFooter = dr["ReportFooter"].ToString();
                    }
                   
                }

            }
            catch(Exception ex)
            {           
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Template_Header.LoadDetails"), ex);
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                    con.Close();
            }
           
        }
        /// <summary>
        /// Deletes by ID. A 547 constraint conflict gets the "linked record" message; every other
        /// error is rethrown with a newline and a tag after the original message.
        /// </summary>
        public void Delete()
        {

            SqlConnection con = null;
          

            try
            {
               
                con = Database_Connection.SQLConnection;

                #region command
                SqlCommand cmd = new SqlCommand("rppsp_QA_CHECK_TEMPLATE_HEADER_Delete", con);

                cmd.Parameters.AddWithValue("@ID", this.ID);

                cmd.CommandTimeout=Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;
                #endregion

                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                cmd.ExecuteNonQuery();
            }
            catch(SqlException ex)
            {
                //// Foreign Key violation
                if (ex.Number == (547))
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Template_Header.Delete"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Template_Header.Delete"), ex);
            }
            finally
            {
                if (con.State == System.Data.ConnectionState.Open)
                    con.Close();
            }
        }

        #endregion
    }

    /// <summary>
    /// A type of check, looked up either by key or by name. This class only loads and lists; it has
    /// no Save or Delete.
    /// </summary>
    public class QA_Types_Of_Check
    {

        public Guid ID;
        public string Name;
        public bool Enabled;

        public QA_Types_Of_Check()
        {
        }
        public QA_Types_Of_Check(Guid UID)
        {
            try
            {
                this.ID = UID;
                this.Name = string.Empty;
                this.LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Types_Of_Check.New"));
            }           
        

        }

        public QA_Types_Of_Check(string Name_)
        {
            try
            {
                this.Name = Name_;
                this.LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Types_Of_Check.New"));
            }

        }


        #region Instance
        protected void LoadDetails()
        {

            SqlConnection con = Database_Connection.SQLConnection;
            SqlCommand cmd;
            SqlDataReader dr;
            bool isOpen = false;
            try
            {
                #region command
                 cmd =
                  new SqlCommand("rppsp_QA_TYPES_OF_CHECK_Select", con);

                cmd.CommandTimeout=Database_Connection.GlobalTimeout;

                cmd.CommandType = CommandType.StoredProcedure;

                if (this.ID == Guid.Empty)
                    cmd.Parameters.AddWithValue("@ID",DBNull.Value);
                else
                      cmd.Parameters.AddWithValue("@ID", this.ID);

                cmd.Parameters.AddWithValue("@Name", this.Name);
                #endregion

                // Remembers whether the connection was already open, so that the finally block
                // closes only a connection this method opened itself.
                isOpen = con.State == System.Data.ConnectionState.Open;

                if (con.State == System.Data.ConnectionState.Closed)
                    con.Open();

                dr = cmd.ExecuteReader();
                while (dr.Read())
                {
                    this.ID = (Guid)dr["ID"];
                    this.Enabled = Convert.ToBoolean(dr["Enabled"]);
                    // Convert.ToString turns a DBNull Name into an empty string instead of
                    // throwing, as a direct cast would.
                    this.Name = Convert.ToString(dr["Name"]);             
                }                                        
                // The reader is closed before leaving. If the connection stays open because the
                // caller had it open, an unclosed reader would block further commands on it.
                dr.Close();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Types_Of_Check.LoadDetails"));
            }
            finally
            {
                // A connection that was open on entry stays open; one opened here is closed.
                if (con.State == System.Data.ConnectionState.Open && isOpen==false)
                    con.Close();

            }

        }
        #endregion

        #region Static

        /// <summary>
        /// Returns every row the procedure yields. It takes no filter and no Enabled argument.
        /// </summary>
        public static DataTable List()
        {
            DataTable dt = new DataTable("dtQA_Types_Of_Check");
            try
            {
                #region command

                SqlDataAdapter sda = new SqlDataAdapter("rppsp_QA_TYPES_OF_CHECK_List", Database_Connection.SQLConnection);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                #endregion
                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}",ex.Message,"DalviTra.QA_Types_Of_Check.List"), ex);
            }

            return dt;
        }

        #endregion

    }
}
