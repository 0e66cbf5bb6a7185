/*
 * Loads, saves, lists, deletes and totals weight samples taken for a shelf-life header, extending
 * the portable Shelf_Life_Samples type with stored procedure calls. A sample is found either by
 * its ID or by its number within a header. LoadDetails sends only the keys that are set, so one
 * select procedure serves both lookups. Save inserts when ID is empty and reads back the new ID;
 * otherwise it updates in place. The static List, GetAverageValueByHeader and
 * GetTotalWeightByHeader each work on the samples of one header and one weight type, and every
 * method opens and closes its own connection.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Shelf_Life_Samples : DalviTra_Portable.Shelf_Life_Samples
    {
        public Shelf_Life_Samples()
        {

        }
       
        public Shelf_Life_Samples(Guid _ID)
        {
            try
            {
                this.ID = _ID;
                LoadDetails();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "New(ID)"));
            }
        }

        /// <summary>
        /// Sets the header and sample number before loading so that LoadDetails filters on them; ID
        /// stays empty until a row is read.
        /// </summary>
        public Shelf_Life_Samples(Guid _HeaderID, int _SampleNumber)
        {
            try
            {
                this.ShelfLifeHeader = _HeaderID;
                this.SampleNumber = _SampleNumber;
                LoadDetails();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "New(Header, Number)"));
            }
        }

        private void LoadDetails()
        {
            SqlCommand cmdTemp = null;
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader drTemp = null;

            try
            {
                cmdTemp = new SqlCommand("rppsp_SHELF_LIFE_SAMPLES_Select", conTemp);
                
                if (ID != Guid.Empty)
                {
                    cmdTemp.Parameters.AddWithValue("@ID", ID);
                }

                if (SampleNumber != 0)
                {
                    cmdTemp.Parameters.AddWithValue("@SampleNumber", SampleNumber);
                }

                if (ShelfLifeHeader != Guid.Empty)
                {
                    cmdTemp.Parameters.AddWithValue("@HeaderID", ShelfLifeHeader);
                }

                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;
                conTemp.Open();
                drTemp = cmdTemp.ExecuteReader();

                // Each row overwrites all five fields, so the last row wins. The direct casts need
                // SampleNumber to be an int, Weight a decimal and the Guid columns non-NULL;
                // otherwise the cast throws and is rewrapped with the LoadDetails tag.
                if (drTemp.HasRows)
                {
                    while (drTemp.Read())
                    {
                        this.ID = (Guid)drTemp["ID"];
                        this.SampleNumber = (int)drTemp["SampleNumber"];
                        this.ShelfLifeHeader = (Guid)drTemp["ShelfLifeHeader"];
                        this.Weight = (decimal)drTemp["Weight"];
                        this.WeightType = (Guid)drTemp["WeightType"];
                    }

                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "LoadDetails"));
            }
            finally
            {
                if (conTemp.State == ConnectionState.Open)
                {
                    conTemp.Close();
                }
            }

        }

        public void Save()
        {
            SqlCommand cmdTemp = null;
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (this.ID == Guid.Empty)
                {
                    cmdTemp = new SqlCommand("rppsp_SHELF_LIFE_SAMPLES_Insert",conTemp);
                }
                else
                {
                    cmdTemp = new SqlCommand("rppsp_SHELF_LIFE_SAMPLES_Update", conTemp);
                    cmdTemp.Parameters.AddWithValue("@ID", this.ID);
                }

                cmdTemp.Parameters.AddWithValue("@ShelfLifeHeader", this.ShelfLifeHeader);
                cmdTemp.Parameters.AddWithValue("@WeightType", this.WeightType);
                cmdTemp.Parameters.AddWithValue("@SampleNumber", this.SampleNumber);
                cmdTemp.Parameters.AddWithValue("@Weight", this.Weight);

                conTemp.Open();
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = System.Data.CommandType.StoredProcedure;

                // The insert procedure returns the new row, and its ID is read back so a later
                // Save on the same object updates instead of inserting again. For an update, no
                // result is read.
                if (this.ID == Guid.Empty)
                {
                    SqlDataReader drTemp = null;
                    drTemp = cmdTemp.ExecuteReader();

                    while (drTemp.Read())
                    {
                        this.ID = (Guid)drTemp["ID"];
                    }
                }
                else
                {
                    cmdTemp.ExecuteNonQuery();
                }
            }
            catch (SqlException exc)
            {
                // Error numbers 2627 and 2601 give "This sample already exists.". Other SQL errors
                // carry the original message plus the Save tag, with the original exception kept
                // as the inner exception.
                if (exc.Number == 2627 || exc.Number == 2601)
                {
                    throw new Exception("This sample already exists.", exc);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Save"), exc);
                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Save"), exc);
            }
            finally
            {
                if (conTemp.State == ConnectionState.Open)
                {
                    conTemp.Close();
                }
            }
        }

        /// <summary>
        /// Both filters are always sent. The result table is named tblSamples and is empty when
        /// nothing matches.
        /// </summary>
        public static DataTable List(Guid _HeaderID, Guid _WeightType)
        {
            DataTable dtTemp = new DataTable("tblSamples");
            
            try
            {
                SqlDataAdapter sqldaTemp = new SqlDataAdapter("rppsp_SHELF_LIFE_SAMPLES_List", Database_Connection.ConnectionString);
                sqldaTemp.SelectCommand.Parameters.AddWithValue("@WeightType", _WeightType);
                sqldaTemp.SelectCommand.Parameters.AddWithValue("@HeaderID",_HeaderID);
                sqldaTemp.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqldaTemp.SelectCommand.CommandType = CommandType.StoredProcedure;
                sqldaTemp.Fill(dtTemp);
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "List"));
            }

            return dtTemp;
        }

        /// <summary>
        /// Removes the row for the current ID. The object's fields are left as they were, so its ID
        /// still holds the removed row's value.
        /// </summary>
        public void Delete()
        {
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmdTemp = new SqlCommand("rppsp_SHELF_LIFE_SAMPLES_Delete", conTemp);
                cmdTemp.Parameters.AddWithValue("@ID",ID);
            
                conTemp.Open();
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;
                cmdTemp.ExecuteNonQuery();
            }
            catch (SqlException exc)
            {
                // Error 547 is reported with the linked-record message; any other SQL error keeps
                // the server message with the Delete tag.
                if (exc.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", exc);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Delete"), exc);
                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Delete"), exc);
            }
            finally
            {
                if (conTemp.State == ConnectionState.Open)
                {
                    conTemp.Close();
                }
            }
        }

        /// <summary>
        /// Returns 0 when the procedure returns no row or a NULL Average, so a header with no
        /// samples of this weight type averages 0 rather than failing. If several rows come back,
        /// the last non-NULL value is kept.
        /// </summary>
        public static decimal GetAverageValueByHeader(Guid _HeaderID, Guid _WeightType)
        {
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            decimal _Average;

            _Average = 0;

            try
            {
                SqlCommand cmdTemp = new SqlCommand("rppsp_SHELF_LIFE_SAMPLES_Avg_Weight", conTemp);
                cmdTemp.Parameters.AddWithValue("@HeaderID", _HeaderID);
                cmdTemp.Parameters.AddWithValue("@WeightType", _WeightType);

                conTemp.Open();
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;
                SqlDataReader drTemp = null;
                drTemp = cmdTemp.ExecuteReader();

                while (drTemp.Read())
                {
                    // The test only skips a NULL value; an Average that is not a decimal still
                    // fails the cast.
                    if (drTemp["Average"] != null && drTemp["Average"] != System.DBNull.Value)
                    {
                        _Average = (decimal)drTemp["Average"];
                    }
                }

            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "GetAverageValueByHeader"));
            }
            finally
            {
                if (conTemp.State == ConnectionState.Open)
                {
                    conTemp.Close();
                }
            }

            return _Average; 
        }

        /// <summary>
        /// Works like the average lookup: the result is 0 when there is no row or the Total is
        /// NULL, and otherwise the last non-NULL Total read.
        /// </summary>
        public static decimal GetTotalWeightByHeader(Guid _HeaderID, Guid _WeightType)
        {
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            decimal _Total;

            _Total = 0;

            try
            {
                SqlCommand cmdTemp = new SqlCommand("rppsp_SHELF_LIFE_SAMPLES_Sum_Weight", conTemp);
                cmdTemp.Parameters.AddWithValue("@HeaderID", _HeaderID);
                cmdTemp.Parameters.AddWithValue("@WeightType", _WeightType);

                conTemp.Open();
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;

                SqlDataReader drTemp = null;

                drTemp = cmdTemp.ExecuteReader();

                while (drTemp.Read())
                {
                    if (drTemp["Total"] != null && drTemp["Total"] != System.DBNull.Value)
                    {
                        _Total = (decimal)drTemp["Total"];
                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "GetTotalWeightByHeader"), exc);
            }
            finally
            {
                if (conTemp.State == ConnectionState.Open)
                {
                    conTemp.Close();
                }
            }

            return _Total;    
        }
    }
}
