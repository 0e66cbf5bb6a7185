/*
 * Reads, inserts and deletes rows that link a customer to a product, using the ID, Customer,
 * Product and LastModifiedBy properties inherited from PritaRia.Customer_Product. The ID
 * constructor sets ID and calls LoadDetails, which replaces all four properties from the returned
 * row. Save always runs the insert procedure and keeps the returned key in ID, which Delete then
 * uses. The two static list methods return DataTables filled by an adapter that opens and closes
 * its own connection. Failures are rethrown as plain Exception carrying the original message plus
 * a location tag, without an inner exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// The class holds one customer-product link at a time; the static methods work without an
    /// instance.
    /// </summary>
    public class Customer_Product : PritaRia.Customer_Product
    {
        public Customer_Product() { }

        //returns a single customer product record
        public Customer_Product(Guid ID)
        {
            //load data
            this.ID = ID;
            // ID is set first because LoadDetails sends it as the only parameter.
            LoadDetails();
        }

        //returns the customer products
        public static DataTable List(Guid CustomerID)
        {
            // The table is returned even when empty.
            DataTable dtTable = new DataTable("FillCustomerProducts");
            try
            {
                SqlDataAdapter sqlAdapter = new SqlDataAdapter("rppsp_CUSTOMER_PRODUCT_List_Select", Database_Connection.ConnectionString);
                sqlAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                // When CustomerID is empty, @CustomerID is left out entirely, so the procedure
                // uses whatever default it declares for that parameter, or fails if it declares
                // none.
                if (CustomerID != Guid.Empty)
                {
                    sqlAdapter.SelectCommand.Parameters.AddWithValue("@CustomerID", CustomerID);
                }

                sqlAdapter.Fill(dtTable);
            }
            catch (Exception e)
            {
                throw new Exception(e.Message + Environment.NewLine + "Customer_Product.List");
            }
            return dtTable;
        }

        /// <summary>
        /// Both keys are always sent, even when empty, unlike List, which omits an empty customer.
        /// </summary>
        public static DataTable List_Selected_Products(Guid Customer, Guid ProductGroup)
        {
            DataTable dtTable = new DataTable("FillProductList");
            try
            {
                SqlDataAdapter sqlAdapter = new SqlDataAdapter("rppsp_CUSTOMER_SELECTED_PRODUCTS_Select", Database_Connection.ConnectionString);
                sqlAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlAdapter.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                sqlAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);

                sqlAdapter.Fill(dtTable);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Customer_Product.List_Selected_Products");
            }
            return dtTable;
        }

        /// <summary>
        /// There is no update branch: every call runs the insert procedure. Saving the same object
        /// twice therefore attempts two inserts, and a duplicate-key error comes back as "This
        /// product already exists."
        /// </summary>
        public void Save()
        {
            SqlCommand sqlCmd;
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                sqlCmd = new SqlCommand("rppsp_CUSTOMER_PRODUCT_Detail_Insert", sqlConn);

                sqlCmd.Parameters.AddWithValue("@Customer", Customer);
                sqlCmd.Parameters.AddWithValue("@Product", Product);
                sqlCmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);

                sqlConn.Open();

                sqlCmd.CommandType = CommandType.StoredProcedure;
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                // The procedure must return the new row's key as its first value; it is parsed
                // through its text form into a Guid.
                ID = new Guid(sqlCmd.ExecuteScalar().ToString());
            }
            catch (SqlException sqlEx)
            {
                // 2627 and 2601 are SQL Server duplicate-key errors and 547 is a constraint
                // conflict. Unlike Customer_Depot.Save, these rethrows do not attach sqlEx, so
                // only the message survives.
                if (sqlEx.Number == 2627 || sqlEx.Number == 2601)
                {
                    throw new Exception("This product already exists.");
                }
                else if (sqlEx.Number == 547)
                {
                    throw new Exception("There has been a foreign key error.");
                }
                else
                {
                    throw new Exception(sqlEx.Message + Environment.NewLine + "{Customer_Product.Save}");
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Customer_Product.Save");
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        /// <summary>
        /// Delete the record if it is safe to do so
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_CUSTOMER_PRODUCT_Delete", sqlConn);
                sqlComm.Parameters.AddWithValue("@ID", ID);

                sqlConn.Open();

                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlComm.ExecuteNonQuery();
            }
            catch (SqlException sqlEx)
            {
                if (sqlEx.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database");
                }
                else
                {
                    throw new Exception(sqlEx.Message + Environment.NewLine + "Customer_Product.Delete");
                }

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Customer_Product.Delete");
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        /// <summary>
        /// Get all details
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_CUSTOMER_PRODUCT_Details_Select", sqlConn);
                sqlComm.Parameters.AddWithValue("@ID", ID);

                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();
                SqlDataReader dr = sqlComm.ExecuteReader();
                if (dr.HasRows == true)
                {
                    while (dr.Read())
                    {
                        // Each value is unboxed directly as a Guid, so a NULL in any of these
                        // columns, including LastModifiedBy, throws and is wrapped below.
                        Product = (Guid)dr["Product"];
                        ID = (Guid)dr["ID"];
                        Customer = (Guid)dr["Customer"];
                        LastModifiedBy = (Guid)dr["LastModifiedBy"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Customer_Products.LoadDetails");
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }
    }
}
