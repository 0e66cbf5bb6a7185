/*
 * Reads and writes accreditation rows through SQL Server stored procedures, using the fields
 * inherited from the base accreditation. The ID-taking constructor sets ID and then calls
 * LoadData, which copies the returned row into those fields. Save chooses between insert and
 * update by whether ID is Guid.Empty, then stores the ID the procedure returns, so a new record
 * has its ID after its first save. Delete removes the row for the current ID, and the static List
 * returns a DataTable without building instances. Failures surface as a plain Exception with a
 * method tag appended to the message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using PritaRia;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// Adds SQL Server loading, saving, listing and deletion to the DalviTra_Portable
    /// accreditation. Every instance method opens and closes its own connection.
    /// </summary>
    public class Accreditation : DalviTra_Portable.Accreditation
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Accreditation"/> class.
        /// </summary>
        public Accreditation()
        {//Default Constructor
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="Accreditation"/> class.
        /// </summary>
        /// <param name="_ID">The _ id.</param>
        /// <param name="ReturnCertificate">if set to <c>true</c> [return certificate].</param>
        public Accreditation(Guid _ID, bool ReturnCertificate)
        {
            // ID has to be set before LoadData runs, because the select procedure receives it as
            // @ID.
            ID = _ID;
            if (ReturnCertificate)
                LoadData(true);
            else
                LoadData(false);
        }

        #region Public Methods

        /// <summary>
        /// Calls the select procedure for the current ID and copies each returned row into the
        /// inherited fields, overwriting ID with the value read back. If no row comes back, every
        /// field keeps its earlier value; if several come back, the last row read wins.
        /// ReturnCertificate is only passed on as a procedure parameter. The Certificate column is
        /// still read from every row, so the result must contain that column either way.
        /// </summary>
        public void LoadData(bool ReturnCertificate)
        {
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader DataReader = null;
            try
            {
                SqlCommand SelectAccreditation = new SqlCommand("rppsp_ACCREDITATION_Select", DBCon);
                SelectAccreditation.Parameters.AddWithValue("@ID", ID);
                SelectAccreditation.Parameters.AddWithValue("@ReturnCertificate", ReturnCertificate);
                SelectAccreditation.CommandTimeout = Database_Connection.GlobalTimeout;
                SelectAccreditation.CommandType = System.Data.CommandType.StoredProcedure;
                DBCon.Open();
                DataReader = SelectAccreditation.ExecuteReader();
                if (DataReader.HasRows)
                {
                    while (DataReader.Read())
                    {
                        // ID and Supplier are parsed from the column's string form. A DBNull gives
                        // an empty string, which makes the Guid constructor throw; the catch below
                        // then wraps that error.
                        ID = new Guid(DataReader["ID"].ToString());
                        Supplier = new Guid(DataReader["Supplier"].ToString());
                        // Convert.ToString turns a DBNull Name into an empty string. The date and
                        // Active conversions throw on DBNull, so those columns must always hold
                        // values.
                        Name = Convert.ToString(DataReader["Name"]);
                        StartDate = Convert.ToDateTime(DataReader["Start Date"]);
                        EndDate = Convert.ToDateTime(DataReader["End Date"]);
                        Active = Convert.ToBoolean(DataReader["Active"]);
                        // Logo, Certificate and CertificateFileName are optional. On DBNull the
                        // field is left as it was rather than cleared, so an instance loaded twice
                        // can keep a value from its first load.
                        if (DataReader["Logo"] != null && DataReader["Logo"] != DBNull.Value)
                        {
                            Logo = (byte[])DataReader["Logo"];
                        }
                        if (DataReader["Certificate"] != null && DataReader["Certificate"] != DBNull.Value)
                        {
                            Certificate = (byte[])DataReader["Certificate"];
                        }
                        if (DataReader["CertificateFileName"] != null && DataReader["CertificateFileName"] != DBNull.Value)
                        {
                            CertificateFileName = Convert.ToString(DataReader["CertificateFileName"]);
                        }
                        LastModifiedBy = new Guid(DataReader["LastModifiedBy"].ToString());
                        LastModified = Convert.ToDateTime(DataReader["LastModified"]);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, including a missing column or a bad Guid string, becomes a new
                // Exception: its message is the original text plus a tag on a new line, and the
                // original exception is not attached as InnerException.
                throw new Exception(ex.Message + Environment.NewLine + "Accreditation.LoadDetails");
            }
            finally
            {
                // Close is only called when the connection reached the Open state, so a failure
                // inside Open goes straight to the rethrow.
                if (DBCon.State == ConnectionState.Open)
                {
                    DBCon.Close();
                }
            }
        }

        public void Save()
        {
            SqlCommand InsertUpdate = null;
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (ID == Guid.Empty)
                {
                    InsertUpdate = new SqlCommand("rppsp_ACCREDITATION_Insert", DBCon);
                }
                else
                {
                    InsertUpdate = new SqlCommand("rppsp_ACCREDITATION_Update", DBCon);
                    InsertUpdate.Parameters.AddWithValue("@ID", ID);
                }
                InsertUpdate.Parameters.AddWithValue("@Supplier", this.Supplier);
                InsertUpdate.Parameters.AddWithValue("@Name", Name);
                // .Date drops the time of day, so a StartDate with a 14:30 time is saved as
                // midnight of that day; EndDate is handled the same way.
                InsertUpdate.Parameters.AddWithValue("@StartDate", StartDate.Date);
                InsertUpdate.Parameters.AddWithValue("@EndDate", EndDate.Date);
                InsertUpdate.Parameters.AddWithValue("@Active", Active);
                InsertUpdate.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                // LastModified is stamped from the local clock at save time, not taken from the
                // LastModified field.
                InsertUpdate.Parameters.AddWithValue("@LastModified", DateTime.Now);
                // Logo, Certificate and CertificateFileName are only added when non-null, so a
                // null field is left out of the call instead of being sent as DBNull.
                if (Logo != null)
                {
                    InsertUpdate.Parameters.AddWithValue("@Logo", Logo);
                }
                if (Certificate != null)
                {
                    InsertUpdate.Parameters.AddWithValue("@Certificate", Certificate);
                }
                if (CertificateFileName != null)
                {
                    InsertUpdate.Parameters.AddWithValue("@CertificateFileName", CertificateFileName);
                }
                DBCon.Open();
                InsertUpdate.CommandType = System.Data.CommandType.StoredProcedure;
                InsertUpdate.CommandTimeout = Database_Connection.GlobalTimeout;
                // new Guid(ToString()) accepts the scalar whether it comes back as a
                // uniqueidentifier or as its string form.
                ID = new Guid(InsertUpdate.ExecuteScalar().ToString());
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Accreditations.Save");
            }
            finally
            {
                if (DBCon.State == ConnectionState.Open)
                {
                    DBCon.Close();
                }
            }
        }

        /// <summary>
        /// Runs the delete procedure for the current ID. The instance's fields are not reset
        /// afterwards, so ID still holds the deleted record's value.
        /// </summary>
        public void Delete()
        {
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand Delete = new SqlCommand("rppsp_ACCREDITATION_Delete", DBCon);
                Delete.Parameters.AddWithValue("@ID", ID);
                DBCon.Open();
                Delete.CommandType = System.Data.CommandType.StoredProcedure;
                Delete.CommandTimeout = Database_Connection.GlobalTimeout;
                Delete.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Accreditations.Delete");
            }
            finally
            {
                if (DBCon.State == ConnectionState.Open)
                {
                    DBCon.Close();
                }
            }
        }

        #endregion

        #region Static Methods

        /// <summary>
        /// Fills a new DataTable named dtAccreditation from the list procedure, passing Supplier
        /// and GracePeriod as given, including null. The adapter uses the connection object from
        /// Database_Connection.SQLConnection; Fill opens it if it is closed and restores its
        /// earlier state afterwards.
        /// </summary>
        public static System.Data.DataTable List(Guid? Supplier, int? GracePeriod)
        {
            DataTable dt = new DataTable("dtAccreditation");
            try
            {
                //create a new SQLDataAdapter from the torageProcedure and the Database connection
                SqlDataAdapter Prc = new SqlDataAdapter("rppsp_ACCREDITATION_List_Select", Database_Connection.SQLConnection);
                //Define to the procedure that it is a StorageProcedure
                Prc.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                Prc.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier);
                Prc.SelectCommand.Parameters.AddWithValue("@GracePeriod", GracePeriod);
                Prc.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                //Fill the tabel with the values that it is specified in the StoreageProcedure
                Prc.Fill(dt);
            }
            catch (Exception ex)
            {
                // Unlike the instance methods, this wrap keeps the original exception as
                // InnerException and separates the tag with " | ".
                throw new Exception(ex.Message + " | " + "DalviTra.Accreditation.New", ex);
            }
            return dt;
        }

        #endregion
    }
}
