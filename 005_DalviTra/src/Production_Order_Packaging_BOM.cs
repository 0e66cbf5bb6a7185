/*
 * Reads and writes the packaging bill-of-materials lines of a production order through stored
 * procedures. The ID constructor loads one line at once, and List returns all lines for an order
 * as a table. Save inserts when ID is empty, sending the order and packaging, and otherwise
 * updates by ID. In both cases it sends quantity and modifier and stores the ID the procedure
 * returns. Save works on the connection taken from Database_Connection, while LoadDetails and
 * Delete open their own and List lets its adapter manage one. Production_Order.SaveBOM creates an
 * order's lines through a separate procedure.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using DalviTra;

namespace DalviTra
{
    public class Production_Order_Packaging_BOM : DalviTra_Portable.Production_Order_Packaging_BOM
    {
        public Production_Order_Packaging_BOM()
            : base()
        {
        }

        /// <summary>
        /// Loads at construction. When no row matches, the properties keep the values the base
        /// constructor gave them.
        /// </summary>
        public Production_Order_Packaging_BOM(Guid _ID)
            : base()
        {
            this.ID = _ID;
            LoadDetails();

        }

        /// <summary>
        /// Fill opens and closes its own connection. Failures keep the original exception as the
        /// inner exception.
        /// </summary>
        public static DataTable List(Guid ProductionOrder)
        {
            DataTable dt = new DataTable("tblOrders");
            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCTION_ORDER_PACKAGING_BOM_List", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@ProductionOrder", ProductionOrder);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Production_Order_Packaging_BOM.List", ex);
            }
            return dt;
        }


        private void LoadDetails()
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr = null;
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_PACKAGING_BOM_Select", conn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                conn.Open();
                dr = cmd.ExecuteReader();
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        // Columns are cast straight to Guid, so they must come back as non-NULL
                        // uniqueidentifier values. A NULL fails the cast, and the exception is
                        // wrapped below.
                        this.ID = (Guid)dr["ID"];
                        this.ProductionOrder = (Guid)dr["ProductionOrder"];
                        this.Packaging = (Guid)dr["Packaging"];
                        this.Quantity = Convert.ToDecimal(dr["Quantity"]);
                        this.LastModified = Convert.ToDateTime(dr["LastModified"]);
                        this.LastModifiedBy = (Guid)dr["LastModifiedBy"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "Production_Order_Packaging_BOM.LoadDetails", ex);
            }
            finally
            {
                if (conn.State == System.Data.ConnectionState.Open)
                {
                    conn.Close();
                }
            }


        }


        /// <summary>
        /// Deletes by ID with no special handling for rows that are still referenced. Every failure
        /// comes back with the Delete tag.
        /// </summary>
        public void Delete()
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_PACKAGING_BOM_Delete", conn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.AddWithValue("@ID", this.ID);

                conn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "{Production_Order_Packaging_BOM.Delete}");
            }
            finally
            {
                if (conn.State == System.Data.ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }

        public void Save()
        {
            SqlCommand cmd = null;
            SqlConnection conn = null;
            bool opened = false;

            try
            {
                // The connection comes from Database_Connection, so it may already be open; it is
                // opened only when closed. It is closed in finally only if it was opened here.
                conn = Database_Connection.SQLConnection;
       
                // Only the insert sends ProductionOrder and Packaging, so an update changes just
                // the quantity and the recorded user. LastModifiedBy must be set on the object
                // before Save, because no user is passed in.
                if (this.ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_PACKAGING_BOM_DETAIL_Insert", conn);
                    cmd.Parameters.AddWithValue("@ProductionOrder", this.ProductionOrder);
                    cmd.Parameters.AddWithValue("@Packaging", this.Packaging);
                }
                else
                {
                    cmd = new SqlCommand("rppsp_PRODUCTION_ORDER_PACKAGING_BOM_Update", conn);
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                cmd.Parameters.AddWithValue("@Quantity", this.Quantity);
                cmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                if (conn.State == System.Data.ConnectionState.Closed)
                {
                    conn.Open();
                    opened = true;
                }
                // The procedure must return a uniqueidentifier as the first value. The direct cast
                // fails on NULL or on any other type, and ID is replaced on update as well as on
                // insert.
                this.ID = (Guid)cmd.ExecuteScalar();
            }
            catch (SqlException SQLex)
            {
                // Duplicate-key errors 2627 and 2601 become a plain already-exists message.
                if (SQLex.Number == 2627 || SQLex.Number == 2601)
                {
                    throw new Exception("This record already exists", SQLex);
                }
                throw new Exception(SQLex.Message + Environment.NewLine +
                                    "Production_Order_Packaging_BOM.Save" , SQLex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine +
                                    "Production_Order_Packaging_BOM.Save", ex);
            }
            finally
            {
                if (opened && conn.State == System.Data.ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
    }
}
