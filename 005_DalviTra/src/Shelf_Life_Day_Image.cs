/*
 * Maps one image row per shelf-life day between a SQL Server table and this object through stored
 * procedures. Each loading constructor sets either the row ID or a header-and-day pair, then calls
 * LoadData, which picks its lookup key by whether ID is still empty. Save uses the same test to
 * choose between insert and update. It writes back the ID the procedure returns, so saving the
 * same object again becomes an update. LoadData borrows the shared connection from
 * Database_Connection, while Save opens a connection of its own.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Shelf_Life_Day_Image
    {
        /// <summary>
        /// Guid.Empty means the row is not known yet: LoadData then searches by Header and Day, and
        /// Save inserts instead of updating.
        /// </summary>
        public Guid ID;
        public Guid Header;
        public int Day;
        public byte[] BinaryData;

        public Shelf_Life_Day_Image()
        {

        }

        public Shelf_Life_Day_Image(Guid UID)
        {
            try
            {
                ID = UID;
                LoadData();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Shelf_Life_Day_Image.New"));
            }
        }

        /// <summary>
        /// Looks the image up by its day within a header; ID stays empty until a row is read, so
        /// LoadData filters on these two values.
        /// </summary>
        public Shelf_Life_Day_Image(Guid HeaderID, int DayNo)
        {
            try
            {
                this.Header = HeaderID;
                this.Day = DayNo;
                LoadData();
            }
            catch(Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Shelf_Life_Day_Image.New"));
            }
        }

        /// <summary>
        /// Every row returned overwrites the four fields, so the last row wins. With no rows the
        /// fields keep what the constructor set; for example, a header-and-day lookup that finds
        /// nothing leaves ID at Guid.Empty.
        /// </summary>
        protected void LoadData()
        {
            SqlCommand cmdData;
            SqlConnection conTemp = Database_Connection.SQLConnection;
            SqlDataReader drData = null;

            bool blClosedConnection = false;

            try
            {
                cmdData = new SqlCommand("rppsp_SHELF_LIFE_DAY_IMAGE_Select", conTemp);

                if (ID == Guid.Empty)
                {
                    cmdData.Parameters.AddWithValue("@Header", Header);
                    cmdData.Parameters.AddWithValue("@Day", Day);
                }
                else
                {
                    cmdData.Parameters.AddWithValue("@ID", ID);
                }

                cmdData.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdData.CommandType = CommandType.StoredProcedure;

                // The connection is shared, so this method opens it, and later closes it, only
                // when it was closed on entry; a connection the caller already had open is left
                // open.
                if (conTemp.State == ConnectionState.Closed)
                {
                    conTemp.Open();
                    blClosedConnection = true;
                }

                drData = cmdData.ExecuteReader();
                
                while (drData.Read())
                {
                    this.ID = new Guid(drData["ID"].ToString());
                    this.Header = new Guid(drData["Header"].ToString());
                    this.Day = Convert.ToInt32(drData["Day"]);
                    // A NULL BinaryData column, as Save writes for no image, loads as null.
                    this.BinaryData = drData["BinaryData"] as byte[];
                }

                drData.Close();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Shelf_Life_Day_Image.LoadData"));
            }
            finally
            {
                if (drData != null)
                {
                    drData.Close();
                }
                if (blClosedConnection)
                {
                    if (conTemp.State == ConnectionState.Open)
                    {
                        conTemp.Close();
                    }
                }
            }
        }

        public void Save()
        {
            SqlCommand cmdData = null;
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Only a new row sends Header and Day; an update sends just the ID and the image,
                // so changing Header or Day on a loaded object is not written.
                if (ID == Guid.Empty)
                {
                    cmdData = new SqlCommand("rppsp_SHELF_LIFE_DAY_IMAGE_Insert", conTemp);
                    cmdData.Parameters.AddWithValue("@Header", Header);
                    cmdData.Parameters.AddWithValue("@Day", Day);
                }
                else
                {
                    cmdData = new SqlCommand("rppsp_SHELF_LIFE_DAY_IMAGE_Update", conTemp);
                    cmdData.Parameters.AddWithValue("@ID", ID);
                }

                // A null array is sent as DBNull so the column is stored as NULL, since a
                // parameter whose value is null counts as not supplied.
                if (BinaryData == null)
                {
                    cmdData.Parameters.AddWithValue("@Binary", DBNull.Value);
                }
                else
                {
                    cmdData.Parameters.AddWithValue("@Binary", BinaryData);
                }

                conTemp.Open();
                cmdData.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdData.CommandType = CommandType.StoredProcedure;
                // Both procedures are read through ExecuteScalar, so each must return the row ID
                // in the first column of its first row; the cast throws if that value is not a
                // Guid.
                this.ID = (Guid)cmdData.ExecuteScalar();
            }
            catch (SqlException exc)
            {
                // Error numbers 2627 and 2601 become the "image already exists for this day"
                // message. Any other SQL error keeps the server message with the method tag, and
                // the original exception stays as the inner exception.
                if (exc.Number == 2627 || exc.Number == 2601)
                {
                    throw new Exception("An image already exists for this day, please check the day and try again.",exc);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Shelf_Life_Day_Image.Save"), exc);
                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Shelf_Life_Day_Image.Save"), exc);
            }
            finally
            {
                if (conTemp.State == ConnectionState.Open)
                {
                    conTemp.Close();
                }
            }
        }


    }
}
