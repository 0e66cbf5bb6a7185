/*
 * Fills the fields inherited from ColdStore from SQL Server and writes them back through stored
 * procedures, alongside listing and deletion. Each constructor sets one key and calls LoadDetails.
 * LoadDetails sends whichever keys are set and then overwrites every field from the returned row,
 * including the key that was not given. Save inserts when ID is Guid.Empty and updates otherwise,
 * then takes the ID the procedure returns. Each instance method opens its own connection and
 * closes it in a finally block, and duplicate or in-use records are reported with readable
 * messages.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    /// <summary>
    /// Adds SQL Server loading, saving, listing and deletion to the DalviTra_Portable cold store. A
    /// record can be loaded by ID or by Code.
    /// </summary>
    public class Coldstore : ColdStore
    {
        #region Constructors

        public Coldstore()
        {
            //Default Constructor
        }

        /// <summary>
        /// Failures already carry the LoadDetails tag and are wrapped again with this constructor's
        /// tag, so the message ends with both tags on separate lines.
        /// </summary>
        public Coldstore(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "New(Guid)");
            }
        }

        public Coldstore(String UCode)
        {
            try
            {
                Code = UCode;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "New(String)");
            }
        }

        #endregion

        #region Private & Protected Methods

        /// <summary>
        /// Each key is sent only when it is set: ID when it is not Guid.Empty, and Code when it is
        /// not an empty string. A null Code is not equal to String.Empty, so it is still added,
        /// with a null value. Every returned row overwrites the fields, ID and Code included, so
        /// after a lookup by Code the instance carries the matching ID. With no row the fields are
        /// unchanged.
        /// </summary>
        protected void LoadDetails()
        {
            SqlCommand Prc = null;
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader DataReader = null;
            try
            {
                Prc = new SqlCommand("rppsp_ColdStore_Header_Detail_Select", DBCon);
                if (ID != Guid.Empty)
                {
                    Prc.Parameters.AddWithValue("@ID", ID);
                }
                if (Code != String.Empty)
                {
                    Prc.Parameters.AddWithValue("@Code", Code);
                }
                Prc.CommandType = System.Data.CommandType.StoredProcedure;
                Prc.CommandTimeout = Database_Connection.GlobalTimeout;
                DBCon.Open();
                DataReader = Prc.ExecuteReader();
                while (DataReader.Read())
                {
                    // ID and Site are parsed from the column's string form, so a DBNull in either
                    // throws and is wrapped by the catch below.
                    ID = new Guid(DataReader["ID"].ToString());
                    Code = Convert.ToString(DataReader["Code"]);
                    Name = Convert.ToString(DataReader["Name"]);
                    Organic = Convert.ToBoolean(DataReader["Organic"]);
                    Enabled = Convert.ToBoolean(DataReader["Enabled"]);
                    Site = new Guid(DataReader["Site"].ToString());
                    // Sensor is optional: on DBNull it is left as it was, and Save likewise sends
                    // @Sensor only when it is not Guid.Empty.
                    if (DataReader["Sensor"] != null && DataReader["Sensor"] != DBNull.Value)
                    {
                        Sensor = new Guid(DataReader["Sensor"].ToString());
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "ColdStore.LoadDetails");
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

        #region Static Methods

        public static System.Data.DataTable List(bool Enabled, Guid? Site = null)
        {
            DataTable dt = new DataTable("FillColdStores");
            SqlDataAdapter Filler = null;
            try
            {
                Filler = new SqlDataAdapter("rppsp_ColdStore_Header_List_Select", Database_Connection.ConnectionString);
                Filler.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                Filler.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                Filler.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                if (Site != null)
                {
                    if (Site != null && Site != Guid.Empty)
                    {
                        Filler.SelectCommand.Parameters.AddWithValue("@Site", Site);
                    }
                }
                Filler.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "ColdStore.List");
            }
            return dt;
        }

        #endregion

        #region Delete

        /// <summary>
        /// Deletes the cold store with the current ID. SQL Server error 547 means other records
        /// still reference it, and it is reported as in use rather than with the raw SQL text.
        /// </summary>
        public void Delete()
        {
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand Prc = new SqlCommand("rppsp_COLD_STORE_Detail_Delete", DBCon);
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
                    throw new Exception(ex.Message + Environment.NewLine + "ColdStore.Delete", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "ColdStore.Delete", ex);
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

        #region Save

        public void Save()
        {
            SqlCommand InsertUpdate = null;
            SqlConnection DBCon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (ID == Guid.Empty)
                {
                    InsertUpdate = new SqlCommand("rppsp_COLDSTORE_HEADER_Detail_Insert", DBCon);
                }
                else
                {
                    InsertUpdate = new SqlCommand("rppsp_COLDSTORE_HEADER_Detail_Update", DBCon);
                    InsertUpdate.Parameters.AddWithValue("@ID", ID);
                }
                InsertUpdate.Parameters.AddWithValue("@Code", Code);
                InsertUpdate.Parameters.AddWithValue("@Name", Name);
                InsertUpdate.Parameters.AddWithValue("@Enabled", Enabled);
                InsertUpdate.Parameters.AddWithValue("@Organic", Organic);
                InsertUpdate.Parameters.AddWithValue("@Site", Site);
                InsertUpdate.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                if (Sensor != Guid.Empty)
                {
                    InsertUpdate.Parameters.AddWithValue("@Sensor", Sensor);
                }
                DBCon.Open();
                InsertUpdate.CommandType = System.Data.CommandType.StoredProcedure;
                InsertUpdate.CommandTimeout = Database_Connection.GlobalTimeout;
                ID = new Guid(InsertUpdate.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique constraint and unique index violations and
                // are reported as an existing cold store. Other SQL errors keep their text and get
                // a tag.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This cold store already exists, please check the inactive cold store list.", ex);
                }
                else
                {
                    throw new Exception(ex.Message + Environment.NewLine + "{ColdStore.Save}", ex);
                }
            }
            catch (Exception ex)
            {
                // Non-SQL failures, such as a null or unparsable returned ID, are wrapped with the
                // tag, and the original is kept as InnerException.
                throw new Exception(ex.Message + Environment.NewLine + "ColdStore.Save", ex);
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
