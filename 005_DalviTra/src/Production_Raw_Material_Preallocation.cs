/*
 * Reserves a raw-material pallet for a production line and, optionally, a production order,
 * through stored procedures. The Pallet constructor copies the pallet's ID and loads any existing
 * reservation for it. Save inserts a new reservation only while Id is still Guid.Empty, and Delete
 * removes reservations by pallet rather than by Id. List returns the reservations of a production
 * line, optionally narrowed to one order.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Production_Raw_Material_Preallocation : DalviTra_Portable.Production_Raw_Material_Preallocation 
    {
        public Production_Raw_Material_Preallocation()
        {
        }
        /// <summary>
        /// Only objPallet.ID is kept. LoadDetails then fills Id, ProductionLine and ProductionOrder
        /// from that pallet's reservation, or leaves them at their defaults when there is none.
        /// </summary>
        public Production_Raw_Material_Preallocation(Pallet objPallet)
        {
            this.Pallet = objPallet.ID;
            LoadDetails();
        }

        public void LoadDetails()
        {
            SqlCommand sqlCmd;
            SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                sqlCmd = new SqlCommand("rppsp_PRODUCTION_Raw_Material_Preallocation_Select", sqlCon);
                // With Guid.Empty as Pallet, no query runs and the connection is never opened, so
                // the object keeps its current values.
                if (this.Pallet != Guid.Empty)                
                {
                    sqlCmd.Parameters.AddWithValue("@PalletID", this.Pallet);
                    sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                    sqlCon.Open();
                    SqlDataReader reader = sqlCmd.ExecuteReader();

                    if (reader.HasRows)
                    {
                        while (reader.Read())
                        {
                            this.Id = new Guid((reader["ID"].ToString()));
                            this.ProductionLine = new Guid((reader["ProductionLine"].ToString()));
                            // A NULL order column becomes Guid.Empty, which is the value Save
                            // treats as no order and leaves off the insert.
                            if (reader["Order"] != DBNull.Value)
                                this.ProductionOrder = new Guid((reader["Order"].ToString()));
                            else
                                this.ProductionOrder = Guid.Empty;
                            this.Pallet = new Guid((reader["Pallet"].ToString()));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Preallocation.LoadDetails}", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }

        /// <summary>
        /// Insert-only: with Id already set, the method returns without writing. The returned
        /// scalar is parsed as a Guid through its string form and becomes Id, so repeating Save
        /// after a success does nothing.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlCommand sqlCmd;
            SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (Id == Guid.Empty)
                {
                    sqlCmd = new SqlCommand("rppsp_PRODUCTION_Raw_Material_Preallocation_Insert", sqlCon);
                    sqlCmd.Parameters.AddWithValue("@ProductionLine", this.ProductionLine);
                    if (ProductionOrder != Guid.Empty)
                        sqlCmd.Parameters.AddWithValue("@ProductionOrder", this.ProductionOrder);                    
                    sqlCmd.Parameters.AddWithValue("@Pallet", this.Pallet);

                }
                else
                { return; }
                sqlCmd.Parameters.AddWithValue("@AddedBy", CurrentUser.ID);
                sqlCon.Open();
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                Id = new Guid(sqlCmd.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // Unique constraint (2627) and unique index (2601) violations mean a matching
                // reservation is already stored; they get a readable message.
                if (ex.Number == 2627 || ex.Number == 2601)//Duplicate key error?!
                    throw new Exception("This production raw material pre allocation already exists.", ex);
                else
                    throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Preallocation.Save}", ex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Preallocation.Save}", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }

        /// <summary>
        /// ProductionLine is sent in every case. The order filter is added only when a
        /// Production_Order object is passed, using its ID.
        /// </summary>
        public static DataTable List(Guid ProductionLine, Production_Order ProductionOrder = null)
        {
            SqlDataAdapter adapter;
            DataTable tblOrders = new DataTable("tblOrders");

            try
            {
                adapter = new SqlDataAdapter("rppsp_PRODUCTION_Raw_Material_Preallocation_List_Select", Database_Connection.ConnectionString);
                adapter.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                if (ProductionOrder != null)
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductionOrder", ProductionOrder.ID);
                adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                adapter.Fill(tblOrders);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Preallocation.List}", ex);
            }

            return tblOrders;
        }

        /// <summary>
        /// Deletes by Pallet, not Id, so it removes whatever reservations the procedure matches for
        /// that pallet. Id is not cleared afterwards.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand sqlCmd = new SqlCommand("rppsp_PRODUCTION_Raw_Material_Preallocation_Delete", sqlCon);
                sqlCmd.Parameters.AddWithValue("@Pallet", this.Pallet);

                sqlCon.Open();
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                sqlCmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Preallocation.Delete}", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }


    }
}
