/*
 * Shrinks stored label-check images: constructing the class runs the whole job at once, through
 * CompressImages to CompressImages_QALabelCheckRoom. On one connection it reads every row of the
 * check header table, and then every row of the additional rolls table. It passes each non-null
 * image through Images.ResizeImage with 500 and writes both image columns back by row ID. Each
 * exception is wrapped with " | " and the method name, with the original kept as InnerException. A
 * failure in the rolls step therefore reads "message | ...CompressImages_QALabelCheckRoom |
 * ...CompressImages | DalviTra.Maintenance_Database.".
 */
using Common_Tasks;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

// This class handles maintenance operations on the database such as label image compression.
namespace DalviTra
{



    public class Maintenance_Database
    {


        /// <summary>
        /// Creating an instance is the trigger for the maintenance run; there is no separate method
        /// to start it.
        /// </summary>
        public Maintenance_Database()
        {
            try
            {
                CompressImages();
            }
            catch (Exception ex) { throw new Exception($"{ex.Message} | {"DalviTra.Maintenance_Database."}", ex); }
        }

        /// <summary>
        /// Call all image related compression functions which require legacy images to be resized
        /// </summary>
        protected void CompressImages()
        {
            try
            {
                CompressImages_QALabelCheckRoom();
            }
            catch (Exception ex) { throw new Exception($"{ex.Message} | {"DalviTra.Maintenance_Database.CompressImages"}", ex); }
        }

        /// <summary>
        /// Retreive all images associated with the check and roll tables, resize the images and write them back to -
        /// - the database.
        /// </summary>
        protected void CompressImages_QALabelCheckRoom()
        {
            // A single connection serves all reads and updates, and it is opened before the try so
            // that an open failure is not wrapped by this method.
            using (var connection = new SqlConnection(Database_Connection.ConnectionString))
            {
                connection.Open();

                try
                {
                    
                    //Update all check image blobs that are related to a roll
                    Dictionary<Guid, KeyValuePair<byte[], byte[]>> checkImages = new Dictionary<Guid, KeyValuePair<byte[], byte[]>>();

                    // All rows are collected before any update, and the reader is closed first. A
                    // connection with an open reader cannot run other commands unless MARS is
                    // enabled.
                    using (SqlDataReader sqldr = new SqlCommand(String.Format("SELECT [ID], [Section2FirstImage], [Section2LastImage] FROM [dbo].[tblLabel_Room_Check_Header]"), connection) { CommandTimeout = Database_Connection.GlobalTimeout }.ExecuteReader())
                    {
                        while (sqldr.Read())
                        {
                            byte[] firstImage = null; if (sqldr["Section2FirstImage"] != DBNull.Value) { firstImage = (byte[])sqldr["Section2FirstImage"]; firstImage = Images.ResizeImage(firstImage, 500); }
                            byte[] lastImage = null; if (sqldr["Section2LastImage"] != DBNull.Value) { lastImage = (byte[])sqldr["Section2LastImage"]; lastImage = Images.ResizeImage(lastImage, 500); }
                            // Dictionary.Add throws if the same ID appears twice, which would stop
                            // the whole run.
                            checkImages.Add(new Guid(sqldr["ID"].ToString()), new KeyValuePair<byte[], byte[]>(firstImage, lastImage));
                        }

                        sqldr.Close();
                    }

                    // Each UPDATE commits on its own with no enclosing transaction, so a failure
                    // partway leaves the earlier rows already rewritten.
                    foreach (KeyValuePair<Guid, KeyValuePair<byte[], byte[]>> pair in checkImages)
                    {
                        SqlCommand sqlcmd = new SqlCommand(String.Format("UPDATE [dbo].[tblLabel_Room_Check_Header] SET [Section2FirstImage] = CONVERT(VARBINARY(MAX), @FirstImage), [Section2LastImage] = CONVERT(VARBINARY(MAX), @LastImage) WHERE [ID] = @ID"), connection);
                        // A null image is written back as database NULL, so a column that was NULL
                        // stays NULL.
                        if (pair.Value.Key == null) { sqlcmd.Parameters.AddWithValue("@FirstImage", DBNull.Value); } else { sqlcmd.Parameters.AddWithValue("@FirstImage", pair.Value.Key); }
                        if (pair.Value.Value == null) { sqlcmd.Parameters.AddWithValue("@LastImage", DBNull.Value); } else { sqlcmd.Parameters.AddWithValue("@LastImage", pair.Value.Value); }
                        sqlcmd.Parameters.AddWithValue("@ID", pair.Key);
                        sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                        sqlcmd.ExecuteNonQuery();
                    }

                    // Now also update the label check room rolls
                    Dictionary<Guid, KeyValuePair<byte[], byte[]>> rollImages = new Dictionary<Guid, KeyValuePair<byte[], byte[]>>();

                    using (SqlDataReader sqldr = new SqlCommand(String.Format("SELECT [ID], [FirstImage], [LastImage] FROM [dbo].[tblLabel_Room_Check_Additional_Rolls]"), connection) { CommandTimeout = Database_Connection.GlobalTimeout }.ExecuteReader())
                    {

                        while (sqldr.Read())
                        {
                            // In the rolls table a zero-length blob is not resized and is written
                            // back as the same empty array.
                            byte[] firstImage = null; if (sqldr["FirstImage"] != DBNull.Value) { firstImage = (byte[])sqldr["FirstImage"]; if (firstImage.Length > 0) { firstImage = Images.ResizeImage(firstImage, 500); } }
                            byte[] lastImage = null; if (sqldr["LastImage"] != DBNull.Value) { lastImage = (byte[])sqldr["LastImage"]; if (lastImage.Length > 0) { lastImage = Images.ResizeImage(lastImage, 500); } }
                            rollImages.Add(new Guid(sqldr["ID"].ToString()), new KeyValuePair<byte[], byte[]>(firstImage, lastImage));
                        }

                        // The reader is closed before the roll updates run, for the same
                        // single-reader reason as the header pass.
                        sqldr.Close();

                        // Update all rolls with newly sized images
                        foreach (KeyValuePair<Guid, KeyValuePair<byte[], byte[]>> pair in rollImages)
                        {
                            SqlCommand sqlcmd = new SqlCommand(String.Format("UPDATE [dbo].[tblLabel_Room_Check_Additional_Rolls] SET [FirstImage] = CONVERT(VARBINARY(MAX), @FirstImage), [LastImage] = CONVERT(VARBINARY(MAX), @LastImage) WHERE [ID] = @ID"), connection);
                            if (pair.Value.Key == null) { sqlcmd.Parameters.AddWithValue("@FirstImage", DBNull.Value); } else { sqlcmd.Parameters.AddWithValue("@FirstImage", pair.Value.Key); }
                            if (pair.Value.Value == null) { sqlcmd.Parameters.AddWithValue("@LastImage", DBNull.Value); } else { sqlcmd.Parameters.AddWithValue("@LastImage", pair.Value.Value); }
                            sqlcmd.Parameters.AddWithValue("@ID", pair.Key);
                            sqlcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                            sqlcmd.ExecuteNonQuery();
                        }
                    }
                }
                catch (Exception ex) { throw new Exception($"{ex.Message} | {"DalviTra.Maintenance_Database.CompressImages_QALabelCheckRoom"}", ex); }
                finally
                {
                    // The using block also disposes the connection; this close makes the release
                    // explicit on both the success and error paths.
                    if (connection.State == ConnectionState.Open) { connection.Close(); }
                }
            }
        }
    }




}
