/*
 * Stores what a finished pallet is made of: each row ties a pallet to a raw pallet, a supplier, an
 * optional production batch and a percentage, held on properties from
 * DalviTra_Portable.Pallet_Source. Instances load by their own ID or by the finished pallet. Save
 * inserts, or for a stored row changes only the percentage. AddPalletSourceToChildPallets walks a
 * pallet tree from Pallet.Children and copies each parent's source rows onto children that have
 * none, using List to test and read rows and Save to write them. Delete removes all source rows of
 * one pallet in one call.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Pallet_Source : DalviTra_Portable.Pallet_Source
    {
        #region Constructors

        public Pallet_Source()
        {            
        }

        /// <summary>
        /// ID is set first because LoadData picks its lookup key by whether ID is empty.
        /// </summary>
        public Pallet_Source(Guid ID_)
        {
            try
            {
                ID = ID_;
                LoadData();
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" + "{Pallet_Source.New}");
            }
        }

        /// <summary>
        /// Loads by finished pallet; with several source rows, only the last one read stays on the
        /// object.
        /// </summary>
        public Pallet_Source(Pallet FinishedPallet)
        {
            try
            {
                Pallet = FinishedPallet.ID;
                LoadData();
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" +
                    "{Pallet_Source.New(Pallet)}");
            }
        }

        #endregion

        #region Methods

        protected void LoadData()
        {
            SqlCommand command = null;
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader reader = null;

            try
            {
                command = new SqlCommand("rppsp_PALLET_SOURCE_DATA_Select", sqlConnection);

                if (ID == Guid.Empty)
                {
                    command.Parameters.AddWithValue("@FinishedPallet", Pallet);
                    command.Parameters.AddWithValue("@ID", DBNull.Value);
                }
                else
                {
                    command.Parameters.AddWithValue("@ID", ID);
                    command.Parameters.AddWithValue("@FinishedPallet", DBNull.Value);
                }

                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                sqlConnection.Open();

                reader = command.ExecuteReader();

                // With no rows nothing is assigned, and the object keeps the keys it was given.
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        ID = (Guid)reader["ID"];
                        Pallet = (Guid)reader["Pallet"];
                        RawPallet = (Guid)reader["RawPallet"];
                        Supplier = (Guid)reader["Supplier"];
                        Percentage = Convert.ToDecimal(reader["Percentage"]);

                        // ProductionBatch is optional; a NULL column leaves the property as it was
                        // instead of failing the cast.
                        if (reader["ProductionBatch"] != DBNull.Value)
                            ProductionBatch = (Guid)reader["ProductionBatch"];
                    }
                }
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" + "{Pallet_Source.LoadData}");
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        /// <summary>
        /// Returns all source rows for one pallet; AddPalletSourceToChildPallets treats an empty
        /// result as a pallet with no sources yet.
        /// </summary>
        public static DataTable List(Guid Pallet)
        {
            var tblSourcePallets = new DataTable("tblSourcePallets");

            try
            {
                var sqlDataAdapter = new SqlDataAdapter("rppsp_PALLET_SOURCE_DATA_List", Database_Connection.ConnectionString);

                sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@Pallet", Pallet);

                sqlDataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlDataAdapter.Fill(tblSourcePallets);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" + "{Pallet_Source.List}");
            }

            return tblSourcePallets;
        }

        /// <summary>
        /// Update sends only ID and Percentage, so the pallet, raw pallet, supplier and batch of a
        /// stored row are not changed here.
        /// </summary>
        public void Save()
        {
            SqlCommand command = null;
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_PALLET_SOURCE_DATA_Insert", sqlConnection);

                    // An empty batch is left out of the call rather than sent as Guid.Empty.
                    if (ProductionBatch != Guid.Empty)
                        command.Parameters.AddWithValue("@ProductionBatch", ProductionBatch);
                        
                    command.Parameters.AddWithValue("@Pallet", Pallet);
                    command.Parameters.AddWithValue("@RawPallet", RawPallet);
                    command.Parameters.AddWithValue("@Supplier", Supplier);
                }
                else
                {
                    command = new SqlCommand("rppsp_PALLET_SOURCE_DATA_Update", sqlConnection);
                    command.Parameters.AddWithValue("@ID", ID);
                }

                command.Parameters.AddWithValue("@Percentage", Percentage);

                sqlConnection.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;

                SqlDataReader sqlReader = null;
                // Both procedures are read as returning rows with an ID column; each row
                // overwrites ID, and with no rows ID keeps its previous value.
                sqlReader = command.ExecuteReader();

                while (sqlReader.Read())
                {
                    ID = (Guid)sqlReader["ID"];
                }
            }
            catch (SqlException error)
            {
                // SQL Server unique-key errors 2627 and 2601 are reported as the data already
                // existing.
                if (error.Number == 2627 || error.Number == 2601)
                {
                    throw new Exception("This data already exists.", error);
                }
                
                throw new Exception($"{error.Message}{Environment.NewLine}" + "{Pallet_Source.Save}", error);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" +
                    "{Pallet_Source.Save}", error);
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }

        /// <summary>
        /// Takes a table of pallets with an ID column. For each pallet it loads the children and
        /// gives every child without source rows a copy of each of the parent's rows, with the same
        /// percentage, batch, raw pallet and supplier. For example, a parent with rows 60% supplier
        /// A and 40% supplier B gives a bare child two new rows, 60% A and 40% B. It then recurses
        /// on the children table, so grandchildren copy from rows just saved for their parent;
        /// recursion stops at a level with no children.
        /// </summary>
        public static void AddPalletSourceToChildPallets(DataTable Pallets)
        {
            try
            {
                foreach (DataRow dr in Pallets.Rows)
                {
                    var Parent = new Pallet(new Guid(dr["ID"].ToString()));
                    var Children = Parent.Children();

                    foreach (DataRow dr_child in Children.Rows)
                    {
                        // A child that already has any source row is skipped, but the recursion
                        // below still descends into it.
                        if (List(new Guid(dr_child["ID"].ToString())).Rows.Count == 0)
                        {
                            // The parent's rows are queried again for every child that needs them.
                            foreach (DataRow dr_ParentPS in List(Parent.ID).Rows)
                            {
                                var child = new Pallet_Source()
                                {
                                    Pallet = new Guid(dr_child["ID"].ToString()),
                                    Percentage = Convert.ToDecimal(dr_ParentPS["Percentage"]),
                                    ProductionBatch = dr_ParentPS["ProductionBatch"] == DBNull.Value
                                        ? Guid.Empty
                                        : new Guid(dr_ParentPS["ProductionBatch"].ToString()),
                                    RawPallet = new Guid(dr_ParentPS["RawPallet"].ToString()),
                                    Supplier = new Guid(dr_ParentPS["Supplier"].ToString())
                                };

                                // The new object's ID is Guid.Empty, so Save inserts.
                                child.Save();
                            }
                        }                  
                    }

                    // This check only skips an empty recursive call; an empty table would loop
                    // zero times anyway.
                    if (Children.Rows.Count != 0)
                    {
                        AddPalletSourceToChildPallets(Children);
                    }
                }


            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" + 
                    "{Pallet_Source.AddPalletSourceToChildPallets}");
            }
        }

        /// <summary>
        /// Deletes by pallet rather than by row ID, so all of that pallet's source rows go in one
        /// call.
        /// </summary>
        public static void Delete(Pallet Pallet)
        {
            var sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                var command = new SqlCommand("rppsp_PALLET_SOURCE_DATA_Delete", sqlConnection);
                command.Parameters.AddWithValue("@Pallet", Pallet.ID);

                sqlConnection.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                command.ExecuteNonQuery();
            }
            catch (SqlException error)
            {
                // Error 547 is a SQL Server constraint conflict, raised when other records still
                // reference these rows.
                if (error.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is " +
                        "has been used and linked to another record in the database", error);
                }

                throw new Exception($"{error.Message}{Environment.NewLine}Pallet_Source.Delete", error);
            }
            catch (Exception error)
            {
                throw new Exception($"{error.Message}{Environment.NewLine}" +
                    "{Pallet_Source.Delete}");
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                    sqlConnection.Close();
            }
        }
        #endregion
    }
}
