/*
 * Reads, lists, saves and deletes QA product attributes, adding data access to a portable base
 * class that holds the fields. The fields include a data type, decimal places, green and amber
 * min/max bounds and RAG flags. Unlike the other classes here, each method builds its own
 * SqlConnection from Database_Connection.ConnectionString and opens it directly. The Guid
 * constructor sets ID and calls LoadDetails, and Save inserts or updates depending on whether ID
 * is Guid.Empty, storing the returned key in ID. One List overload serves attributes of a single
 * product; the other filters by raw and finished material flags and an optional product group.
 */
using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class QA_Product_Attribute : DalviTra_Portable.QA_Product_Attribute
    {
        public QA_Product_Attribute() { }

        /// <summary>
        /// Sets ID and loads at once; there is no try here, so the exception thrown by LoadDetails
        /// reaches the caller unchanged.
        /// </summary>
        public QA_Product_Attribute(Guid _ID)
        {
            ID = _ID;
            LoadDetails();
        }

        /// <summary>
        /// Fills the fields for the current ID. The HasRows test only skips the loop, so with no
        /// row all fields keep their values. Guid columns go through ToString and new Guid, which
        /// accepts a uniqueidentifier or its text form. The decimal bounds and LastModified also go
        /// through ToString before conversion, so they are parsed with the current culture.
        /// </summary>
        public void LoadDetails()
        {
            // Each call gets a connection of its own, closed in finally once it has been opened.
            SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader reader = null;
            try
            {
                //create the command
                SqlCommand command = new SqlCommand("rppsp_QA_ATTRIBUTE_Detail_Select", connection);
                command.Parameters.AddWithValue("@ID", ID);
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;

                //open the connection
                connection.Open();

                //read the data
                reader = command.ExecuteReader();

                //populate the details
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        ID = new Guid(reader["ID"].ToString());
                        Name = Convert.ToString(reader["Name"]);
                        Product = new Guid(reader["Product"].ToString());
                        DataType = Convert.ToString(reader["DataType"]);
                        DecimalPlaces = Convert.ToInt32(reader["DecimalPlaces"]);

                        Enabled = Convert.ToBoolean(reader["Enabled"]);
                        LastModifiedBy = new Guid(reader["LastModifiedBy"].ToString());
                        LastModified = Convert.ToDateTime(reader["LastModified"].ToString());

                        Status_GreenMinValue = Convert.ToDecimal(reader["Status_GreenMinValue"].ToString());
                        Status_GreenMaxValue = Convert.ToDecimal(reader["Status_GreenMaxValue"].ToString());
                        Status_AmberMinValue = Convert.ToDecimal(reader["Status_AmberMinValue"].ToString());
                        Status_AmberMaxValue = Convert.ToDecimal(reader["Status_AmberMaxValue"].ToString());

                        Mandatory = Convert.ToBoolean(reader["Mandatory"]);
                        AffectsRAGResult = Convert.ToBoolean(reader["AffectsRAGResult"]);
                        MinNumber = Convert.ToInt32(reader["MinNumber"]);
                        MaxNumber = Convert.ToInt32(reader["MaxNumber"]);
                        // Two properties come from differently named columns: BooleanFailsRAGOn
                        // from BooleanFailsOn and DespatchableTypeCheck from
                        // DespatchableCheckType. Save sends them under parameter names matching
                        // the properties instead.
                        BooleanFailsRAGOn = Convert.ToString(reader["BooleanFailsOn"]);
                        DespatchableTypeCheck = Convert.ToBoolean(reader["DespatchableCheckType"]);
                        SortOrder = Convert.ToInt32(reader["SortOrder"]);
                        LevelOfCheck = Convert.ToString(reader["LevelOfCheck"]);
                        BooleanFailsToRed = Convert.ToBoolean(reader["BooleanFailstoRed"]);


                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{QA_Product_Attribute.LoadDetails"));
            }
            finally
            {
                //close the connection if it's still open
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Lists attributes for one product, filtered by Enabled, into a DataTable named
        /// FillAttributes. A null DespatchableCheckType is sent as database NULL, while true or
        /// false is sent as given. Fill opens and closes the connection it builds from the
        /// connection string.
        /// </summary>
        public static DataTable List(bool Enabled, Guid Product, bool? DespatchableCheckType = null)
        {
            DataTable List = new DataTable("FillAttributes");
            SqlDataAdapter List_Adapter = null;
            try
            {
                //create a new SQL command to run the stored procedure and returns a list of QA attributes
                List_Adapter = new SqlDataAdapter("rppsp_QA_ATTRIBUTES_List_Select", Database_Connection.ConnectionString);
                List_Adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; List_Adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                List_Adapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                List_Adapter.SelectCommand.Parameters.AddWithValue("@ProductID", Product);

                if (DespatchableCheckType == null)
                    List_Adapter.SelectCommand.Parameters.AddWithValue("@DespatchableCheckType", System.DBNull.Value);
                else
                    List_Adapter.SelectCommand.Parameters.AddWithValue("@DespatchableCheckType", DespatchableCheckType);


                //populate the data table with the list
                List_Adapter.Fill(List);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Attribute.List"));
            }
            //return the list
            return List;
        }

        /// <summary>
        /// Lists attributes not tied to a single product, filtered by Enabled and by the
        /// raw-material and finished-material flags.
        /// </summary>
        public static DataTable List(bool Enabled, bool RawMaterial, bool FinishedMaterial, Guid? ProductGroup = null)
        {
            DataTable List = new DataTable("FIllAttributes");
            SqlDataAdapter List_Adapter = null;

            try
            {
                //create a new SQL command to run the stored procedure and returns a list of QA attributes
                List_Adapter = new SqlDataAdapter("rppsp_QA_ATTRIBUTES_NON_PRODUCTS_List", Database_Connection.ConnectionString);
                List_Adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; List_Adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                List_Adapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                List_Adapter.SelectCommand.Parameters.AddWithValue("@RawMaterial", RawMaterial);
                List_Adapter.SelectCommand.Parameters.AddWithValue("@FinishedMaterial", FinishedMaterial);

                // A null or Guid.Empty ProductGroup leaves @ProductGroup off the command
                // altogether instead of sending NULL; any other value is added.
                if (ProductGroup != Guid.Empty && ProductGroup != null) // if all products are not selected , then we know a specific type has been selcted, so add the product group to the list
                    List_Adapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);

                //populate the data table with the list
                List_Adapter.Fill(List);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Attribute.List"));
            }
            //return the list
            return List;
        }

        /// <summary>
        /// Deletes the attribute with the current ID. CommandType is set after Open but before
        /// ExecuteNonQuery, and only its value at execution time affects the call.
        /// </summary>
        public void Delete()
        {
            SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                //create the sql command and fill with parameters
                SqlCommand command = new SqlCommand("rppsp_QA_ATTRIBUTE_Detail_Delete", connection);
                command.Parameters.AddWithValue("@ID", ID);

                //open the database connection
                connection.Open();

                //set the query and default timeout

                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;

                //execute the stored procedure
                command.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // 547 is SQL Server's constraint-conflict error, raised when other rows still
                // refer to this attribute.
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Attribute.Delete"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Attribute.Delete"), ex);
            }
            finally
            {
                //close the database connection
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }

        public void Save(bool Copy_Mode = false)
        {
            SqlCommand command = null;
            SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (this.ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_QA_ATTRIBUTE_Detail_Insert", connection);
                    command.Parameters.AddWithValue("@Product", this.Product);
                }
                else
                {
                    command = new SqlCommand("rppsp_QA_ATTRIBUTE_Detail_Update", connection);
                    command.Parameters.AddWithValue("@ID", ID);
                }

                command.Parameters.AddWithValue("@Name", this.Name);
                command.Parameters.AddWithValue("@DataType", this.DataType);
                command.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                command.Parameters.AddWithValue("@Enabled", this.Enabled);
                command.Parameters.AddWithValue("@DecimalPlaces", this.DecimalPlaces);
                // The four status bounds are sent under names without the underscore used by the
                // properties and by the columns LoadDetails reads.
                command.Parameters.AddWithValue("@StatusGreenMinValue", this.Status_GreenMinValue);
                command.Parameters.AddWithValue("@StatusGreenMaxValue", this.Status_GreenMaxValue);
                command.Parameters.AddWithValue("@StatusAmberMinValue", this.Status_AmberMinValue);
                command.Parameters.AddWithValue("@StatusAmberMaxValue", this.Status_AmberMaxValue);

                command.Parameters.AddWithValue("@Mandatory", this.Mandatory);
                command.Parameters.AddWithValue("@AffectsRAGResult", this.AffectsRAGResult);
                command.Parameters.AddWithValue("@MinNumber", this.MinNumber);
                command.Parameters.AddWithValue("@MaxNumber", this.MaxNumber);
                command.Parameters.AddWithValue("@BooleanFailsRAGOn", this.BooleanFailsRAGOn);
                command.Parameters.AddWithValue("@DespatchableTypeCheck", this.DespatchableTypeCheck);
                command.Parameters.AddWithValue("@SortOrder", this.SortOrder);
                command.Parameters.AddWithValue("@LevelOfCheck", this.LevelOfCheck);
                command.Parameters.AddWithValue("@BooleanFailsToRed", this.BooleanFailsToRed);


                connection.Open();
                //set the query and default timeout
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;

                //get the newly created ID
                this.ID = new Guid(command.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // For example, when copying attributes with Copy_Mode true and one already exists,
                // the duplicate error is caught and nothing is thrown. ID keeps its value from
                // before the call, because the assignment above never ran.
                if (ex.Number == 2627 || ex.Number == 2601) //check this is a duplication error; in copy mode the duplicate is ignored
                {
                    if (!Copy_Mode)
                    {
                        throw new Exception("This attribute already exists, please check the inactive attribute list.", ex);
                    }
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{QA_Attribute.Save}"), ex);
                }
            }
            catch (Exception ex)
            {
                // Other failures, including a null result from ExecuteScalar reaching ToString,
                // get the plain tagged message.
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Attribute.Save"), ex);
            }
            finally
            {
                //close the database connection
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }
    }
}
