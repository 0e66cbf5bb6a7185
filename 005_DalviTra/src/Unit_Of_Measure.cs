/*
 * Loads unit-of-measure rows (name, accounting code, type) through stored procedures: List returns
 * the units for a given Type as a table, and the ID constructor fills one object from the detail
 * procedure.
 */
using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Unit_Of_Measure : PritaRia.Unit_Of_Measure
    {

        public Unit_Of_Measure() : base()
        {
        }

        public Unit_Of_Measure(Guid ID) : base()
        {
            this.ID = ID;
            LoadDetails();
        }

        /// <summary>
        /// Returns the procedure's result table for the given Type; on failure the original
        /// exception is kept as the inner exception.
        /// </summary>
        public static DataTable List(string Type)
        {
            DataTable dt = new DataTable("FillUOM"); ;
            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_PRODUCT_UOM_List_Select", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@Type", Type);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Product.ListUOM"), ex);
            }
            return dt;
        }

        #region Fill

        /// <summary>
        /// Copies the detail row into Name, ID, AccountingCode and Type, overwriting ID with the
        /// stored value. With no rows the object keeps its current values. A NULL in any column
        /// makes its cast throw, which is wrapped with the method name.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand dcmd = new SqlCommand("rppsp_PRODUCT_UOM_Detail_Select", dcon);
                dcmd.Parameters.AddWithValue("@ID", this.ID);
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                dcon.Open();
                SqlDataReader dr = dcmd.ExecuteReader();
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        this.Name = (string)dr["Name"];
                        this.ID = (Guid)dr["ID"];
                        this.AccountingCode = (string)dr["AccountingCode"];
                        this.Type = (string)dr["Type"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Unit_Of_Measure.LoadDetails"), ex);
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

        #endregion Fill
    }
}
