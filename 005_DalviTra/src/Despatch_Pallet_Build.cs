/*
 * Persists pallet build records for a despatch, each holding a primary product, a number of
 * products, a quantity, an allergen flag and the creating user. Instances load by ID, are saved
 * through insert or update procedures that return the row ID, and are deleted by ID. The static
 * methods list the builds, and the build products, for one despatch. Failures are rethrown with a
 * location tag and the original exception attached, and duplicate-key and constraint errors on
 * save are replaced by localised messages.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

using PritaRia.Structures;

namespace DalviTra
{
    public class Despatch_Pallet_Build : DalviTra_Portable.Despatch_Pallet_Build
    {
        public Despatch_Pallet_Build()
            : base()
        {
        }
        /// <summary>
        /// Loads by ID; if no row matches, only ID is set and the other fields keep their defaults.
        /// </summary>
        public Despatch_Pallet_Build(Guid UID)
            : base()
        {
            try
            {
                this.ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "Despatch_Pallet_Build(Guid)", ex);
            }
        }

        #region "INSTANCE FUNCTIONS"
        //INSTANCE FUNCTIONS
        //INSTANCE FUNCTIONS
        //INSTANCE FUNCTIONS
        //INSTANCE FUNCTIONS
        //INSTANCE FUNCTIONS
        //INSTANCE FUNCTIONS

        private void LoadDetails()
        {

            // Each method here opens its own connection and closes it in finally, so no connection
            // is held between calls.
            SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand Command = new SqlCommand("rppsp_DESPATCH_PALLET_BUILD_Select", Connection);
                Command.Parameters.AddWithValue("@ID", this.ID);

                Command.CommandType = CommandType.StoredProcedure;
                Command.CommandTimeout = Database_Connection.GlobalTimeout;

                Connection.Open();
                SqlDataReader Reader = Command.ExecuteReader();

                // Each row overwrites the fields, so the last row wins. All columns are cast
                // directly, so a NULL in any of them throws and is rethrown with the method tag.
                while (Reader.Read())
                {
                    this.Despatch = (Guid)Reader["Despatch"];
                    this.PrimaryProduct = (Guid)Reader["PrimaryProduct"];
                    this.NumberOfProducts = (int)Reader["NumberOfProducts"];
                    this.Quantity = (int)Reader["Quantity"];
                    this.AllergenPresent = (bool)Reader["AllergenPresent"];
                    this.CreatedDate = (DateTime)Reader["CreatedDate"];
                    this.CreatedBy = (Guid)Reader["CreatedBy"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "Despatch_Pallet_Build.LoadDetails", ex);
            }
            finally
            {
                if (Connection.State == ConnectionState.Open) Connection.Close();
            }
        }

        public void Save(User CurrentUser)
        {
            SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand Command;

                // An empty ID means insert. Only the insert sends the despatch and the creating
                // user, so the update does not send either.
                if (this.ID == Guid.Empty)
                //New so do an insert
                {
                    Command = new SqlCommand("rppsp_DESPATCH_PALLET_BUILD_Insert", Connection);
                    Command.Parameters.AddWithValue("@Despatch", this.Despatch);
                    Command.Parameters.AddWithValue("@CreatedBy", CurrentUser.ID);
                }
                else
                //Existing so do an update.
                {
                    Command = new SqlCommand("rppsp_DESPATCH_PALLET_BUILD_Update", Connection);
                    Command.Parameters.AddWithValue("@ID", this.ID);
                }

                Command.Parameters.AddWithValue("@PrimaryProduct", this.PrimaryProduct);
                Command.Parameters.AddWithValue("@NumberOfProducts", this.NumberOfProducts);
                Command.Parameters.AddWithValue("@Quantity", this.Quantity);
                Command.Parameters.AddWithValue("@AllergenPresent", this.AllergenPresent);

                Command.CommandType = CommandType.StoredProcedure;
                Command.CommandTimeout = Database_Connection.GlobalTimeout;

                Connection.Open();

                // The returned ID becomes this object's ID. Save does not set CreatedBy or
                // CreatedDate on the object.
                this.ID = (Guid)Command.ExecuteScalar();
            }
            catch (SqlException Ex)
            {
                // Unique key and unique index violations (2627, 2601) map to the pallet-number
                // message. Error 547, a constraint conflict, maps to the foreign key message.
                if (Ex.Number == 2627 || Ex.Number == 2601)
                    throw new Exception(Localistaion.Strings.Pallet_Number_Exists, Ex);
                else if (Ex.Number == 547)
                    throw new Exception(Localistaion.Strings.Foreign_Key_Error, Ex);
                else
                    throw new Exception(Ex.Message + " | " + "Despatch_Pallet_Build.Save", Ex);
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + " | " + "Despatch_Pallet_Build.Save", Ex);
            }
            finally
            {
                if (Connection.State == ConnectionState.Open) Connection.Close();
            }
        }

        public void Delete()
        {

            SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand Command = new SqlCommand("rppsp_DESPATCH_PALLET_BUILD_Delete", Connection);
                // Deletes by ID alone; an empty ID is still sent to the procedure.
                Command.Parameters.AddWithValue("@ID", this.ID);
                Command.CommandType = CommandType.StoredProcedure;
                Command.CommandTimeout = Database_Connection.GlobalTimeout;

                Connection.Open();

                Command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "Despatch_Pallet_Build.Delete", ex);
            }
            finally
            {
                if (Connection.State == ConnectionState.Open) Connection.Close();
            }
        }

        #endregion

        #region "STATIC FUNCTIONS"
        //STATIC FUNCTIONS
        //STATIC FUNCTIONS
        //STATIC FUNCTIONS
        //STATIC FUNCTIONS
        //STATIC FUNCTIONS
        //STATIC FUNCTIONS

        public static DataTable List(Despatch Despatch)
        {
            // Filters by the despatch's ID. A null despatch throws inside the try and is rethrown
            // with the tag.
            DataTable Fill = new DataTable("DT_Pallet_Build");
            
            try
            {
                SqlDataAdapter Data = new SqlDataAdapter("rppsp_DESPATCH_PALLET_BUILD_List", Database_Connection.ConnectionString);

                Data.SelectCommand.Parameters.AddWithValue("@Despatch", Despatch.ID);

                Data.SelectCommand.CommandType = CommandType.StoredProcedure;
                Data.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                Data.Fill(Fill);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "Despatch_Pallet_Build.List", ex);
            }

            return Fill;
        }

        public static DataTable ProductList(Despatch Despatch)
        {
            // Returns the product rows the procedure lists for one despatch, in a table named
            // DTProducts. A null despatch fails the same way as in List.
            DataTable Fill = new DataTable("DTProducts");
            try
            {
                SqlDataAdapter Data = new SqlDataAdapter("rppsp_DESPATCH_PALLET_BUILD_Products_List", Database_Connection.ConnectionString);

                Data.SelectCommand.Parameters.AddWithValue("@Despatch", Despatch.ID);

                Data.SelectCommand.CommandType = CommandType.StoredProcedure;
                Data.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                Data.Fill(Fill);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + " | " + "Despatch_Pallet_Build.ProductList", ex);
            }

            return Fill;
        }

        #endregion
    }
}
