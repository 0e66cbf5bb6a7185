/*
 * Holds one packaging line of a product's bill of materials, with its quantity and active flag,
 * and loads, saves, lists and deletes it through SQL Server stored procedures. The instance
 * methods take their connection from Database_Connection.SQLConnection, open it only when it is
 * closed, and close it in a finally block. The Guid constructor sets ID and calls LoadDetails.
 * Save inserts when ID is Guid.Empty and updates otherwise, then keeps the returned ID. Errors are
 * rethrown with a method tag and the original exception as InnerException.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using PritaRia;

namespace DalviTra
{
    public class Bill_Of_Material_Packaging
    {
        #region Attributes

        /// <summary>
        /// Guid.Empty means the line has not been saved, so Save calls the insert procedure.
        /// </summary>
        public Guid ID;

        public Guid Product;

        public Guid Packaging;

        public decimal Quantity;

        public DateTime LastModified;

        public Guid LastModifiedBy;

        public bool Active;

        #endregion Attributes

        #region Constructors

        public Bill_Of_Material_Packaging()
        {
            //Default Constructor
        }

        /// <summary>
        /// ID must be set before LoadDetails, which selects by it. A load failure is wrapped a
        /// second time here, so the message carries both the LoadDetails tag and this constructor's
        /// tag.
        /// </summary>
        public Bill_Of_Material_Packaging(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra_Bill_Of_Material_Packaging.New", ex);
            }
        }

        #endregion Constructors

        #region Public Methods

        /// <summary>
        /// Reads the row for the current ID using direct casts, so each column must hold exactly
        /// the cast type: a DBNull or a different type throws InvalidCastException. With no row the
        /// fields stay as they were; with several rows the last one's values remain.
        /// </summary>
        public void LoadDetails()
        {
            SqlConnection DBCon = Database_Connection.SQLConnection;
            try
            {
                SqlCommand Prc = new SqlCommand("rppsp_BILL_OF_MATERIAL_PACKAGING_Select", DBCon);
                Prc.CommandType = System.Data.CommandType.StoredProcedure;
                Prc.CommandTimeout = Database_Connection.GlobalTimeout;
                Prc.Parameters.AddWithValue("@ID", ID);
                // Open is only called when the state is Closed, so the method works whether or not
                // the connection is already open; the finally block closes it in both cases.
                if (DBCon.State == System.Data.ConnectionState.Closed)
                {
                    DBCon.Open();
                }
                SqlDataReader DataReader = Prc.ExecuteReader();
                while (DataReader.Read())
                {
                    Active = (bool)DataReader["Active"];
                    LastModified = (DateTime)DataReader["LastModified"];
                    LastModifiedBy = (Guid)DataReader["LastModifiedBy"];
                    Packaging = (Guid)DataReader["Packaging"];
                    Product = (Guid)DataReader["Product"];
                    // The value goes through a Decimal conversion, so a fractional quantity such as
                    // 2.5 keeps its fractional part when it is stored in the decimal field.
                    Quantity = Convert.ToDecimal(DataReader["Quantity"]);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra_Code_Bill_Of_Material_Packaging.LoadDetails", ex);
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
            SqlConnection DBCon = null;
            try
            {
                DBCon = Database_Connection.SQLConnection;
                if (ID == Guid.Empty)
                {
                    InsertUpdate = new SqlCommand("rppsp_BILL_OF_MATERIAL_PACKAGING_Insert", DBCon);
                }
                else
                {
                    InsertUpdate = new SqlCommand("rppsp_BILL_OF_MATERIAL_PACKAGING_Update", DBCon);
                    InsertUpdate.Parameters.AddWithValue("@ID", ID);
                }
                InsertUpdate.Parameters.AddWithValue("@Product", Product);
                InsertUpdate.Parameters.AddWithValue("@Packaging", Packaging);
                InsertUpdate.Parameters.AddWithValue("@Quantity", Quantity);
                InsertUpdate.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                InsertUpdate.Parameters.AddWithValue("@Active", Active);
                InsertUpdate.CommandType = System.Data.CommandType.StoredProcedure;
                InsertUpdate.CommandTimeout = Database_Connection.GlobalTimeout;
                if (DBCon.State == ConnectionState.Closed)
                {
                    DBCon.Open();
                }
                // The scalar is cast straight to Guid, so the procedures must return a
                // uniqueidentifier; a string or null result throws. That exception is not a
                // SqlException, so it leaves Save without being wrapped.
                ID = (Guid)InsertUpdate.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique constraint and unique index violations.
                // Every other SqlException is rethrown with the method tag.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This record already exists", ex);
                }
                throw new Exception(ex.Message + " | " + "DalviTra.Bill_Of_Materials_Packaging.Save", ex);
            }
            finally
            {
                if (DBCon.State == ConnectionState.Open)
                {
                    DBCon.Close();
                }
            }
        }

        #endregion Public Methods

        #region Static Methods

        /// <summary>
        /// Returns the packaging lines of one product in a DataTable named dtBOM. Fill opens the
        /// connection if it is closed and restores its earlier state afterwards.
        /// </summary>
        public static System.Data.DataTable List(Guid Product)
        {
            DataTable dt = new DataTable("dtBOM");
            try
            {
                //create a new SQLDataAdapter from the torageProcedure and the Database connection
                SqlDataAdapter Prc = new SqlDataAdapter("rppsp_BILL_OF_MATERIAL_PACKAGING_List", Database_Connection.SQLConnection);
                Prc.SelectCommand.Parameters.AddWithValue("@Product", Product);
                Prc.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                //Define to the procedure that it is a StorageProcedure
                Prc.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                //Fill the tabel with the values that it is specified in the StoreageProcedure
                Prc.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Bill_Of_Materials_Packaging.List", ex);
            }
            return dt;
        }

        #endregion Static Methods

        #region Delete

        /// <summary>
        /// Deletes the row for the current ID. SQL Server error 547 means another record still
        /// references it and is reported with a readable message; other SQL errors keep their text
        /// and get a tag.
        /// </summary>
        public void Delete()
        {
            SqlConnection DBCon = null;
            try
            {
                DBCon = Database_Connection.SQLConnection;
                SqlCommand Delete = new SqlCommand("rppsp_BILL_OF_MATERIAL_PACKAGING_Delete", DBCon);
                Delete.Parameters.AddWithValue("@ID", ID);
                Delete.CommandType = System.Data.CommandType.StoredProcedure;
                Delete.CommandTimeout = Database_Connection.GlobalTimeout;
                if (DBCon.State == System.Data.ConnectionState.Closed)
                {
                    DBCon.Open();
                }
                Delete.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "Field.Delete", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "DalviTra.Bill_Of_Materials_Packaging.Delete", ex);
            }
            finally
            {
                if (DBCon.State == ConnectionState.Open)
                {
                    DBCon.Close();
                }
            }
        }

        #endregion Delete
    }
}
