/*
 * Holds one bill-of-material line and reads and writes it through SQL Server stored procedures. A
 * line links a product to an optional material, with units, a waste factor, a product group and a
 * produce percentage. The constructors set a key and call LoadDetails, which fills the fields from
 * the details procedure. Save inserts or updates depending on whether ID is Guid.Empty and keeps
 * the ID that comes back. The static methods return DataTables for the main list, for the
 * materials of a product group and for the lines of one product, and BOMExists checks for a
 * matching line. SQL Server duplicate-key and constraint errors are turned into readable messages.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;

namespace DalviTra
{
    public class Bill_Of_Material
    {
        #region Class Attributes

        /// <summary>
        /// Primary key. Guid.Empty marks a line that has not been saved yet, which makes Save
        /// insert it.
        /// </summary>
        public Guid ID;

        public Guid Product;

        /// <summary>
        /// Guid.Empty means no material: Save and BOMExists send DBNull for it, and LoadDetails
        /// leaves the field unchanged when the column is DBNull.
        /// </summary>
        public Guid Material;

        public decimal Units;

        public decimal WasteFactor;

        public Guid LastModifiedBy;

        public Guid ProductGroup;

        public decimal ProducePercentage;

        #endregion

        #region Constructors

        public Bill_Of_Material()
        {
            //Default Constructor
        }

        /// <summary>
        /// ID is set first because LoadDetails looks the line up by ID.
        /// </summary>
        public Bill_Of_Material(Guid BomID)
        {
            ID = BomID;
            LoadDetails();
        }

        public Bill_Of_Material(Product FinishedProduct)
        {
            Product = FinishedProduct.ID;
            LoadDetails();
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Returns the lines from the list procedure in a DataTable named FillBoms, optionally
        /// narrowed by Group. The adapter opens and closes its own connection, built from the
        /// connection string.
        /// </summary>
        public static System.Data.DataTable MainList(Guid? Group = null)
        {
            DataTable dt = new DataTable("FillBoms");
            SqlDataAdapter Filler = null;
            try
            {

                Filler = new SqlDataAdapter("rppsp_BOM_List_Select", Database_Connection.ConnectionString);
                Filler.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                Filler.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                // This is a lifted comparison: a null Group is not equal to Guid.Empty, so null
                // still adds @Group, with a null value. Only an explicit Guid.Empty leaves the
                // parameter out.
                if (Group != Guid.Empty)
                {
                    Filler.SelectCommand.Parameters.AddWithValue("@Group", Group);
                }
                Filler.Fill(dt);


            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Bill_Of_Material.List");
            }
            return dt;
        }

        /// <summary>
        /// Returns the materials for one product group as a DataTable named FillRawMaterial;
        /// ProductGroup is always sent, Guid.Empty included.
        /// </summary>
        public static System.Data.DataTable MaterialList(Guid ProductGroup)
        {
            DataTable dt = new DataTable("FillRawMaterial");
            try
            {
                SqlDataAdapter Filler = new SqlDataAdapter("rppsp_BOM_Material_List_Select", Database_Connection.ConnectionString);
                Filler.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                Filler.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                Filler.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                Filler.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Bill_Of_Material.MaterialList");
            }
            return dt;
        }

        /// <summary>
        /// Returns the lines of one product; ProductID is always sent, Guid.Empty included.
        /// </summary>
        public static System.Data.DataTable List(Guid ProductID)
        {
            DataTable dt = new DataTable("FillBoms");
            try
            {
                SqlDataAdapter Filler = new SqlDataAdapter("rppsp_BOM_Product_List_Select", Database_Connection.ConnectionString);
                Filler.SelectCommand.Parameters.AddWithValue("@ProductID", ProductID);
                Filler.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                Filler.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                Filler.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Bill_Of_Material.List");
            }
            return dt;
        }

        /// <summary>
        /// Reports whether the exists procedure returns any row for the given product, material and
        /// group. Result becomes false only when the result set has no rows. With rows, the loop
        /// just reads through them and sets true each time. A Guid.Empty material is sent as
        /// DBNull, the same way Save sends a missing material.
        /// </summary>
        public static bool BOMExists(Guid Product, Guid Material, Guid ProductGroup)
        {
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            SqlCommand Prc = null;
            SqlDataReader DataReader = null;
            bool Result = true;
            try
            {
                Prc = new SqlCommand("rppsp_BOM_Exists_Select", DBCon);
                Prc.CommandType = CommandType.StoredProcedure;
                Prc.CommandTimeout = Database_Connection.GlobalTimeout;
                Prc.Parameters.AddWithValue("@Product", Product);
                if (Material == Guid.Empty)
                {
                    Prc.Parameters.AddWithValue("@Material", DBNull.Value);
                }
                else
                {
                    Prc.Parameters.AddWithValue("@Material", Material);
                }
                Prc.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                DBCon.Open();
                DataReader = Prc.ExecuteReader();
                if (DataReader.HasRows)
                {
                    while (DataReader.Read())
                    {
                        Result = true;
                    }
                }
                else
                {
                    Result = false;
                }
            }
            catch (Exception ex)
            {
                // Any failure, including a connection error, becomes an Exception with a tag
                // appended, so an error never comes back as a false result.
                throw new Exception(ex.Message + Environment.NewLine + "Bill_Of_Material.BOMExists");
            }
            finally
            {
                if (DBCon.State == ConnectionState.Open)
                {
                    DBCon.Close();
                }
            }
            return Result;
        }

        #endregion

        #region Private & Protected Methods

        /// <summary>
        /// Fills Material, Units, WasteFactor, ProductGroup and ProducePercentage from the details
        /// procedure for the current ID. Product, ID and LastModifiedBy are never read back. With
        /// no row every field keeps its value; with several rows the last one wins.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader DataReader = null;
            try
            {
                SqlCommand Prc = new SqlCommand("rppsp_BOM_Details_Select", DBCon);
                Prc.Parameters.AddWithValue("@BOMID", ID);
                Prc.CommandType = System.Data.CommandType.StoredProcedure;
                DBCon.Open();
                Prc.CommandTimeout = Database_Connection.GlobalTimeout;
                DataReader = Prc.ExecuteReader();
                if (DataReader.HasRows)
                {
                    while (DataReader.Read())
                    {
                        // Material is only overwritten when the column is not DBNull, so on a
                        // fresh instance it stays Guid.Empty for a line without a material.
                        if (DataReader["Material"] != DBNull.Value)
                        {
                            Material = new Guid(DataReader["Material"].ToString());
                        }
                        // Convert.ToDecimal throws on DBNull, so these columns must hold values.
                        // ProductGroup likewise fails when it is parsed from DBNull's empty
                        // string.
                        Units = Convert.ToDecimal(DataReader["Units"]);
                        WasteFactor = Convert.ToDecimal(DataReader["WasteFactor"]);
                        ProductGroup = new Guid(DataReader["ProductGroup"].ToString());
                        ProducePercentage = Convert.ToDecimal(DataReader["ProducePercentage"]);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Bill_Of_Material.LoadDetails");
            }
            finally
            {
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
                    InsertUpdate = new SqlCommand("rppsp_BOM_Detail_Insert", DBCon);
                }
                else
                {
                    InsertUpdate = new SqlCommand("rppsp_BOM_Detail_Update", DBCon);
                    InsertUpdate.Parameters.AddWithValue("@ID", ID);
                }
                InsertUpdate.Parameters.AddWithValue("@ProductID", Product);
                InsertUpdate.Parameters.AddWithValue("@Units", Units);
                InsertUpdate.Parameters.AddWithValue("@WasteFactor", WasteFactor);
                InsertUpdate.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                InsertUpdate.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                InsertUpdate.Parameters.AddWithValue("@ProducePercentage", ProducePercentage);
                if (Material == Guid.Empty)
                {
                    InsertUpdate.Parameters.AddWithValue("@MaterialID", DBNull.Value);
                }
                else
                {
                    InsertUpdate.Parameters.AddWithValue("@MaterialID", Material);
                }
                DBCon.Open();
                InsertUpdate.CommandType = System.Data.CommandType.StoredProcedure;
                InsertUpdate.CommandTimeout = Database_Connection.GlobalTimeout;
                // new Guid(ToString()) accepts the scalar either as a uniqueidentifier or as its
                // string form. A null scalar throws a non-SQL exception, which lands in the
                // general catch.
                ID = new Guid(InsertUpdate.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // SQL Server errors 2627 and 2601 are unique constraint and unique index
                // violations and are reported as a duplicate line. Error 547 is a constraint
                // conflict, such as a foreign key value with no match.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This BOM already exists for this product.", ex);
                }
                else if (ex.Number == 547)
                {
                    throw new Exception("There has been a foreign key error.", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{Bill_Of_Material.Save}", ex);
                }
            }
            catch (Exception ex)
            {
                // Non-SQL failures, such as a bad returned ID, are wrapped with the method tag,
                // and the original is kept as InnerException.
                throw new Exception(ex.Message + Environment.NewLine + "Bill_Of_Material.Save", ex);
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

        #region Delete

        /// <summary>
        /// Deletes the line with the current ID. SQL Server error 547 means another record still
        /// refers to it, and it is turned into a message saying the record is in use.
        /// </summary>
        public void Delete()
        {
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand Prc = new SqlCommand("rppsp_BOM_Delete", DBCon);
                Prc.Parameters.AddWithValue("@ID", ID);
                DBCon.Open();
                Prc.CommandType = System.Data.CommandType.StoredProcedure;
                Prc.CommandTimeout = Database_Connection.GlobalTimeout;
                Prc.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "Bill_Of_Material.Delete", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Bill_Of_Material.Delete", ex);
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
    }
}
