/*
 * Adds database access to the portable consignment supplier entity: a static pallet list and an
 * update-only Save, both going through stored procedures. List fills a DataTable from a procedure
 * keyed by the given ID. Save sends the ID, supplier and modifier to the update procedure and
 * replaces ID with the scalar it returns. Failures are rethrown with a " | " location tag.
 */
using System;
using System.Collections.Generic;

namespace DalviTra
{
    /// <summary>
    /// Add Additional Functionality To DalviTra_Portable.Consignment_Supplier Entity 
    /// </summary>
    public class Consignment_Supplier : DalviTra_Portable.Consignment_Supplier
    {
        #region Constructor

        public Consignment_Supplier() { }

        #endregion
        /// <summary>
        /// List Of Supplier Pallets
        /// </summary>
        /// <returns>System.Data.DataTable</returns>
        public static System.Data.DataTable List(Guid ID)
        {
            var dt = new System.Data.DataTable("dtReturns");

            try
            {
                // The adapter receives the SQLConnection property. Fill opens a closed connection
                // itself and closes it afterwards.
                var dataAdapter = new System.Data.SqlClient.SqlDataAdapter("rppsp_CONSIGNMENT_SUPPLIER_PALLET_List_Select", Database_Connection.SQLConnection);
                dataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dataAdapter.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                // The ID argument is the only filter the list procedure receives.
                dataAdapter.SelectCommand.Parameters.AddWithValue("@ID", ID);
                dataAdapter.Fill(dt);
            }
            catch (System.Exception e)
            {
                // Errors are wrapped with the ".List" tag and keep the original exception.
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Consignment_Supplier.List"), e);
            }

            return dt;
        }

        #region Save

        /// <summary>
        /// Save The Contents Of The Class To The Database
        /// </summary>
        public void Save()
        {
            System.Data.SqlClient.SqlCommand command;
            System.Data.SqlClient.SqlConnection Connection = null;

            try
            {
                // Save opens the SQLConnection property only if it is closed, and closes it in
                // finally.
                Connection = Database_Connection.SQLConnection;

                // There is no insert branch: the update procedure is called whatever the value of
                // ID, including Guid.Empty.
                command = new System.Data.SqlClient.SqlCommand("rppsp_CONSIGNMENT_SUPPLIER_Update", Connection);

                command.Parameters.AddWithValue("@ID", this.ID);
                command.Parameters.AddWithValue("@Supplier", this.Supplier);
                command.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);

                command.CommandType = System.Data.CommandType.StoredProcedure;
                command.CommandTimeout = Database_Connection.GlobalTimeout;

                if (Connection.State == System.Data.ConnectionState.Closed)
                {
                    // The update procedure must return a GUID scalar, which replaces ID. A NULL
                    // result makes the cast throw into the general catch.
                    Connection.Open();
                }

                //return the ID
                this.ID = (Guid)command.ExecuteScalar();
            }

            catch (System.Data.SqlClient.SqlException SQLEx)
            {
                //PK violation
                if (SQLEx.Number == 2627 || SQLEx.Number == 2601)
                {
                    // 2627 and 2601 are SQL Server unique-constraint and unique-index violations,
                    // reported with the message shown.
                    throw new Exception("This return already exists", SQLEx);
                }
                //else throw the encapsulated message below
                throw new System.Exception(string.Format("{0} | {1}", SQLEx.Message, "DalviTra.Customer_Supplier.Save"), SQLEx.InnerException);
            }

            catch (System.Exception e)
            {
                // Other failures carry the tag shown and keep the original exception.
                throw new System.Exception(string.Format("{0} | {1}", e.Message, "DalviTra.Customer_Supplier.Save"), e);
            }
            finally
            {
                // Closes the connection only if it was opened.
                if (Connection.State == System.Data.ConnectionState.Open)
                    Connection.Close();
            }
        }

        #endregion





    }
}
