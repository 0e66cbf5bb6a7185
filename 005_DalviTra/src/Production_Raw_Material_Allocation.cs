/*
 * Records how much of a raw-material pallet went into a finished pallet for a production order,
 * together with BOM units, wastage, checkweigher figures, batch and produced quantity. These rows
 * are written and read through stored procedures. Save only inserts: an object whose ID is already
 * set is left untouched and never updated. List searches by any combination of ID, pallets, batch
 * and order, and the static Delete removes one row by ID.
 */
using DalviTra.Localistaion;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// Unlike the other entities here, this class has no base type and keeps its state in public
    /// fields, which Save sends to the insert procedure.
    /// </summary>
    public class Production_Raw_Material_Allocation
    {
        //Member variables
        public Guid ID;
        public Guid Order;
        public Guid RawPallet;
        public Guid FinishedPallet;
        public decimal Amount;
        public decimal BOMUnits;
        public decimal Wastage;
        public decimal ProducedQty;
        public Guid Batch;
        public decimal Checkweigher_Units;
        public decimal Checkweigher_Wastage;

        //Methods
        public Production_Raw_Material_Allocation()
        {
        }

        /// <summary>
        /// Inserts the allocation when ID is Guid.Empty. With an ID already set it returns before
        /// opening the connection, so nothing is written. CurrentUser.ID is recorded as the adder.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlCommand sqlCmd = null;
            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                {
                    sqlCmd = new SqlCommand("rppsp_PRODUCTION_Raw_Material_Usage_Insert", sqlCon);
                    sqlCmd.Parameters.AddWithValue("@Order", this.Order);
                    sqlCmd.Parameters.AddWithValue("@RawPallet", this.RawPallet);
                    sqlCmd.Parameters.AddWithValue("@ProducedPallet", this.FinishedPallet);
                    sqlCmd.Parameters.AddWithValue("@BOMUnits", this.BOMUnits);
                    sqlCmd.Parameters.AddWithValue("@Wasteage", this.Wastage);
                    sqlCmd.Parameters.AddWithValue("@ProducedQty", this.ProducedQty);
                    sqlCmd.Parameters.AddWithValue("@Batch", this.Batch);
                    sqlCmd.Parameters.AddWithValue("@Checkweigher_Units", this.Checkweigher_Units);
                    sqlCmd.Parameters.AddWithValue("@Checkweigher_Wastage", this.Checkweigher_Wastage);
                }
                else
                {
                    return;
                }
                // Amount and AddedBy come after the branch but are reached only on the insert
                // path, since the other path has already returned.
                sqlCmd.Parameters.AddWithValue("@Amount", this.Amount);
                sqlCmd.Parameters.AddWithValue("@AddedBy", CurrentUser.ID);

                sqlCon.Open();
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                // The result is parsed through its string form, so it can be a Guid or any text
                // the Guid constructor accepts. A null result throws here and surfaces as a
                // wrapped Exception.
                this.ID = new Guid(sqlCmd.ExecuteScalar().ToString());            
            }
            catch (System.Data.SqlClient.SqlException ex)
            {                
                // 2627 and 2601 are SQL Server's unique constraint and unique index violations;
                // they are reported as the allocation already existing.
                if(ex.Number == 2627 || ex.Number == 2601)//Duplicate key error?!
                    throw new Exception("This production raw material allocation already exists.", ex);
                else
                    throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Allocation.Save}", ex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Allocation.Save}", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }

        /// <summary>
        /// Each Guid argument is an optional filter: Guid.Empty leaves that parameter off the
        /// command, so passing Guid.Empty for all five sends none. Fill opens and closes the
        /// connection it builds from the connection string.
        /// </summary>
        public static DataTable List(Guid ID, Guid RawPallet, Guid FinishedPallet, Guid Batch, Guid ProductionOrder)
        {
            SqlDataAdapter adapter = null;
            DataTable tblRawMaterialAllocation = new DataTable("tblHistory");

            try
            {
                adapter = new SqlDataAdapter("rppsp_PRODUCTION_Raw_Material_Usage_List_Select", Database_Connection.ConnectionString);
                if (ID != Guid.Empty)
                    adapter.SelectCommand.Parameters.AddWithValue("@ID", ID);
                if (RawPallet != Guid.Empty)
                    adapter.SelectCommand.Parameters.AddWithValue("@RawPallet", RawPallet);
                if (FinishedPallet != Guid.Empty)
                    adapter.SelectCommand.Parameters.AddWithValue("@FinishedPallet", FinishedPallet);
                if (Batch != Guid.Empty)
                    adapter.SelectCommand.Parameters.AddWithValue("@Batch", Batch);
                if (ProductionOrder != Guid.Empty)
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductionOrder", ProductionOrder);
                adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                adapter.Fill(tblRawMaterialAllocation);                
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Allocation.List}", ex);
            }

            return tblRawMaterialAllocation;
        }

        /// <summary>
        /// Removes one allocation by ID. Number 547, a SQL Server constraint conflict, becomes a
        /// message that the record is still linked elsewhere.
        /// </summary>
        public static void Delete(Guid ID)
        {
            SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString );

            try
            {
                SqlCommand sqlCmd = new SqlCommand("rppsp_PRODUCTION_Raw_Material_Useage_Delete", sqlCon);
                sqlCmd.Parameters.AddWithValue("@ID", ID);

                sqlCon.Open();
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = (System.Data.CommandType.StoredProcedure);
                sqlCmd.ExecuteNonQuery();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {                
               if (ex.Number == 547)//// Foreign Key violation
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                else
                    throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Allocation.Delete}", ex);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + System.Environment.NewLine + "{Production_Raw_Material_Allocation.Delete}", ex);
            }
            finally
            {
                if (sqlCon.State == System.Data.ConnectionState.Open)
                    sqlCon.Close();
            }
        }
    }
}
