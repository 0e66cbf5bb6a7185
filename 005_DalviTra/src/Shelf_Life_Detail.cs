/*
 * Reads, lists and adds check items recorded against a shelf-life header, extending the portable
 * Shelf_Life_Detail type with SQL Server access through stored procedures. The ID constructor
 * loads one item through LoadDetails. Save inserts a new item and stores the returned ID, and List
 * returns every item for a header as a DataTable. Each method opens and closes its own connection
 * from Database_Connection.ConnectionString, so the class keeps no connection state between calls.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Shelf_Life_Detail : DalviTra_Portable.Shelf_Life_Detail
    {
        public Shelf_Life_Detail()
        {

        }

        /// <summary>
        /// Loads straight away; with an ID that matches no row, the object comes back with only ID
        /// set.
        /// </summary>
        public Shelf_Life_Detail(Guid ID_)
        {
            this.ID = ID_;
            LoadDetails();
        }
        /// <summary>
        /// Only inserts: when ID is already set, no command is built and the method returns without
        /// writing anything.
        /// </summary>
        public void Save()
        {
            SqlCommand cmdData;
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                {
                    cmdData = new SqlCommand("rppsp_SHELF_LIFE_DETAILS_Detail_Insert", conTemp);
                    cmdData.Parameters.AddWithValue("@Header", Header);
                    cmdData.Parameters.AddWithValue("@Weight", Weight);
                    cmdData.Parameters.AddWithValue("@Rots", Rots);
                    cmdData.Parameters.AddWithValue("@Colour", Colour);
                    cmdData.Parameters.AddWithValue("@Comments", Comments);
                    cmdData.Parameters.AddWithValue("@LoggedBy", LoggedBy);
                    
                    conTemp.Open();
                    cmdData.CommandTimeout = Database_Connection.GlobalTimeout;
                    cmdData.CommandType = CommandType.StoredProcedure;

                    // The returned scalar is converted through its string form, so the procedure
                    // may return the new ID either as a uniqueidentifier or as text.
                    this.ID = new Guid(cmdData.ExecuteScalar().ToString());
                }
            }
            catch (SqlException exc)
            {
                // Error numbers 2627 and 2601 become the "check item already exists" message. Any
                // other failure keeps the original message followed by a newline and the method
                // tag.
                if (exc.Number == 2627 || exc.Number == 2601)
                {
                    throw new Exception("This check item already exists.", exc);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "{Shelf_Life_Detail.Save}"), exc);
                }
                
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Shelf_Life_Detail.Save"), exc);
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
        /// The adapter opens and closes its own connection from the connection string. A header
        /// with no items gives an empty table named FillCheckItems.
        /// </summary>
        public static DataTable List(Guid HeaderID)
        {
            DataTable dtTemp = new DataTable("FillCheckItems");
            SqlDataAdapter sqldAdapterTemp;

            try
            {
                sqldAdapterTemp = new SqlDataAdapter("rppsp_SHELF_LIFE_DETAILS_Detail_List_Select", Database_Connection.ConnectionString);
                sqldAdapterTemp.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqldAdapterTemp.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                sqldAdapterTemp.SelectCommand.Parameters.AddWithValue("@HeaderID", HeaderID);
                sqldAdapterTemp.Fill(dtTemp);
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Shelf_Life_Detail.List"));
            }

            return dtTemp;
        }

        /// <summary>
        /// ID, CheckNumber, Header, LoggedBy and LoggedOn are read without a NULL test, while
        /// Weight, Comments, Rots and Colour may be NULL. A NULL leaves that property at whatever
        /// value it already had.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmdTemp = new SqlCommand("rppsp_SHELF_LIFE_DETAILS_Detail_Select", conTemp);
                cmdTemp.Parameters.AddWithValue("@ID", ID);
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;
                conTemp.Open();
                SqlDataReader drTemp = cmdTemp.ExecuteReader();

                // With no rows the loop body never runs, and every property except ID keeps its
                // prior value.
                if (drTemp.HasRows)
                {
                    while (drTemp.Read())
                    {
                        this.ID = (Guid)drTemp["ID"];
                        this.CheckNumber = Convert.ToInt32(drTemp["CheckNumber"]);
                        this.Header = (Guid)drTemp["Header"];
                        this.LoggedBy = (Guid)drTemp["LoggedBy"];
                        this.LoggedOn = Convert.ToDateTime(drTemp["LoggedOn"]);

                        if (drTemp["Weight"] != DBNull.Value)
                        {
                            this.Weight = Convert.ToDecimal(drTemp["Weight"]);
                        }

                        if (drTemp["Comments"] != DBNull.Value)
                        {
                            this.Comments = Convert.ToString(drTemp["Comments"]);
                        }

                        if (drTemp["Rots"] != DBNull.Value)
                        {
                            this.Rots = Convert.ToBoolean(drTemp["Rots"]);
                        }

                        if (drTemp["Colour"] != DBNull.Value)
                        {
                            this.Colour = Convert.ToString(drTemp["Colour"]);
                        }

                    }

                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Shelf_Life_Detail.LoadDetails"));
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
