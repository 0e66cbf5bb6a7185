/*
 * Keeps site records in step with SQL Server through stored procedures, extending the portable
 * Site type. Each record holds a code, a name, the last modifier and an optional date for the last
 * completed mass stock run. The ID constructor fills the object through LoadDetails. Save inserts
 * or updates depending on whether ID is empty and stores the ID the procedure returns, Delete
 * removes the current row, and List returns all sites as a DataTable. Delete works on the shared
 * Database_Connection.SQLConnection, while the other methods create their own connection from the
 * connection string.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Site : DalviTra_Portable.Site
    {
        public Site()
        {

        }

        /// <summary>
        /// Loads at once; an ID with no matching row leaves every other property unset, because the
        /// read loop never runs.
        /// </summary>
        public Site(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "New(Guid)"));
            }
        }

        /// <summary>
        /// The adapter is given a closed connection, so Fill opens it and closes it again itself.
        /// </summary>
        public static DataTable List()
        {
            DataTable dtTemp = new DataTable("dtSite");

                SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);


            try
            {
                SqlDataAdapter sqldaTemp = new SqlDataAdapter("rppsp_SITE_List_Select", conTemp);
                
                sqldaTemp.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqldaTemp.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                
                sqldaTemp.Fill(dtTemp);
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Site.New"), exc);
            }
            finally
            {
                conTemp.Close();
            }

            return dtTemp;

        }

        /// <summary>
        /// Deletes the row for the current ID on the shared connection, opening that connection
        /// first if it is closed.
        /// </summary>
        public void Delete()
        {
            SqlConnection conTemp = null; ;

            try
            {
                conTemp = Database_Connection.SQLConnection;
                
                SqlCommand cmdTemp = new SqlCommand("rppsp_SITE_Detail_Delete", conTemp);
                cmdTemp.Parameters.AddWithValue("@ID", ID);
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;
                
                if (conTemp.State == ConnectionState.Closed)
                {
                    conTemp.Open();
                }
                
                cmdTemp.ExecuteNonQuery();
            }
            catch (SqlException exc)
            {
                // Error 547 becomes the linked-record message; other SQL errors keep the server
                // message, a newline and the Site.Delete tag.
                if (exc.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database",exc);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Site.Delete"), exc);
                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Site.Delete"), exc);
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
        /// ID decides between insert and update, and both paths send Code, Name and LastModifiedBy.
        /// The procedure must return the row ID in its first column; that value replaces ID, so the
        /// next Save is an update.
        /// </summary>
        public void Save()
        {
            SqlCommand cmdTemp;

            SqlConnection conTemp = null;

            try
            {
                conTemp = new SqlConnection(Database_Connection.ConnectionString);

                if (ID == Guid.Empty)
                {
                    cmdTemp = new SqlCommand("rppsp_SITE_Detail_Insert", conTemp);
                }
                else
                {
                    cmdTemp = new SqlCommand("rppsp_SITE_Detail_Update", conTemp);
                    cmdTemp.Parameters.AddWithValue("@ID", ID);
                }

                cmdTemp.Parameters.AddWithValue("@Code", Code);
                cmdTemp.Parameters.AddWithValue("@Name", Name);
                cmdTemp.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                // DateTime.MinValue marks an unset date, so in that case the parameter is omitted
                // rather than sent.
                if (MassStockLastComplete != DateTime.MinValue) { cmdTemp.Parameters.AddWithValue("@MassStockLastComplete", MassStockLastComplete); }
                
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;

                if (conTemp.State == ConnectionState.Closed)
                {
                    conTemp.Open();
                }

                ID = (Guid)cmdTemp.ExecuteScalar();
            }
            catch (SqlException exc)
            {
                // Error numbers 2627 and 2601 become "This site already exists"; any other SQL
                // error keeps the server message with the Save tag.
                if(exc.Number == 2627 || exc.Number == 2601)
                {
                    throw new Exception("This site already exists",exc);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Site.Save"), exc);
                }
                
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra.Site.Save"), exc);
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
        /// Name and Code go through ToString, so a NULL becomes an empty string, while ID and
        /// LastModifiedBy are cast directly and throw on NULL. MassStockLastComplete is assigned
        /// only when it is not NULL; otherwise it keeps its current value, which Save treats as no
        /// date when that value is DateTime.MinValue.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection conTemp = null;
            SqlDataReader drTemp = null;

            try
            {
                conTemp = new SqlConnection(Database_Connection.ConnectionString);

                SqlCommand cmdTemp = new SqlCommand("rppsp_SITE_Details_Select", conTemp);
                cmdTemp.Parameters.AddWithValue("@ID", ID);
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;

                if (conTemp.State != ConnectionState.Open)
                {
                    conTemp.Open();
                }

                drTemp = cmdTemp.ExecuteReader();

                while (drTemp.Read())
                {
                    this.ID = (Guid)drTemp["ID"];
                    this.Name = drTemp["Name"].ToString();
                    this.Code = drTemp["Code"].ToString();
                    this.LastModifiedBy = (Guid)drTemp["LastModifiedBy"];

                    if (drTemp["MassStockLastComplete"] != DBNull.Value) { this.MassStockLastComplete = (DateTime)drTemp["MassStockLastComplete"]; }
                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0} | {1}", exc.Message, "DalviTra_Site.LoadDetails"), exc);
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
