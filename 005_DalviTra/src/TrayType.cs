/*
 * Manages tray type rows (name, product group, accounting code, quantity, hire rate, weight,
 * active flag) through stored procedures. The ID constructor fills the object from the detail
 * procedure. Save inserts when ID is empty or updates otherwise, keeping the returned ID; Delete
 * removes by ID. List returns a table filtered by the active flag. Failures are rethrown with the
 * method name appended.
 */
using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{

    public class TrayType : PritaRia.TrayType
    {

        public TrayType() : base()
        { }

        public TrayType(Guid ID) : base()
        {
            this.ID = ID;
            LoadDetails();
        }

        /// <summary>
        /// Active is always sent as the filter, and AlwaysInclude is passed through as given,
        /// including null. On failure only the message and method name are kept, not the original
        /// exception.
        /// </summary>
        public static DataTable List(Boolean Active, Guid? AlwaysInclude = null)
        {
            DataTable dt = new DataTable("FillTrayTypes");
            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_TRAY_TYPE_List_Select", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@Active", Active);
                sda.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "TrayType.List"));
            }
            return dt;
        }

        #region Fill

        /// <summary>
        /// Copies the detail row into the properties; when no row comes back they keep their
        /// current values. Text, numbers and the flag go through Convert, which turns DBNull into
        /// an empty string for strings but throws for Int32, Decimal and Boolean. The two Guids are
        /// cast directly and throw on NULL.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr = null;
            try
            {
                SqlCommand dcmd = new SqlCommand("rppsp_TRAY_TYPE_Detail_Select", dcon);
                dcmd.Parameters.AddWithValue("@ID", this.ID);
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                dcon.Open();
                dr = dcmd.ExecuteReader();
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        this.Name = Convert.ToString(dr["Name"]);
                        this.ProductGroup = (Guid)dr["ProductGroup"];
                        this.AccountingCode = Convert.ToString(dr["AccountingCode"]);
                        this.Quantity = Convert.ToInt32(dr["Quantity"]);
                        this.TrayHireRate = Convert.ToDecimal(dr["Tray Hire Rate"]);
                        this.Weight = Convert.ToDecimal(dr["Weight"]);
                        this.LastModifiedBy = (Guid)dr["LastModifiedBy"];
                        this.Active = Convert.ToBoolean(dr["Active"]);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "TrayType.LoadDetails"));
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

        #endregion Fill

        #region Delete

        /// <summary>
        /// Deletes by ID, turning SQL Server's constraint conflict error 547 into a message that
        /// the row is still referenced elsewhere.
        /// </summary>
        public void Delete()
        {
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand dcmd = new SqlCommand("rppsp_TRAY_TYPE_Detail_Delete", dcon);
                dcmd.Parameters.AddWithValue("@ID", this.ID);
                dcon.Open();
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                dcmd.ExecuteNonQuery();
            }
            catch (SqlException sqlex)
            {
                if (sqlex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlex);
                }
                else
                {
                    throw new Exception(String.Format("{0}{1}{2}", sqlex.Message, Environment.NewLine, "TrayType.Delete"), sqlex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "TrayType.Delete"), ex);
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

        #endregion Delete

        public void Save()
        {
            SqlCommand dcmd = null;
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (this.ID == Guid.Empty)
                {
                    dcmd = new SqlCommand("rppsp_TRAY_TYPE_Detail_Insert", dcon);
                }
                else
                {
                    dcmd = new SqlCommand("rppsp_TRAY_TYPE_Detail_Update", dcon);
                    dcmd.Parameters.AddWithValue("@ID", this.ID);
                    dcmd.Parameters.AddWithValue("@Quantity", this.Quantity);
                }
                dcmd.Parameters.AddWithValue("@Code", this.Name);
                dcmd.Parameters.AddWithValue("@AccountingCode", this.AccountingCode);
                dcmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                dcmd.Parameters.AddWithValue("@TrayHireRate", this.TrayHireRate);
                dcmd.Parameters.AddWithValue("@Weight", this.Weight);
                dcmd.Parameters.AddWithValue("@Active", this.Active);
                dcmd.Parameters.AddWithValue("@ProductGroup", this.ProductGroup);
                dcon.Open();
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                this.ID = (Guid)dcmd.ExecuteScalar();
            }
            catch (SqlException sqlex)
            {
                // Unique constraint and unique index violations (2627, 2601) are turned into a
                // duplicate message; any other SQL error keeps its text plus the method name.
                if (sqlex.Number == 2627 || sqlex.Number == 2601)
                {
                    throw new Exception("This tray type already exists, please check the inactive tray type list.", sqlex);
                }
                else
                {
                    throw new Exception($"{sqlex.Message}{Environment.NewLine}{"{TrayType.Save}"}", sqlex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "TrayType.Save"), ex);
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

    }

}
