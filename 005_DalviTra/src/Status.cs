/*
 * Looks up, lists and updates status values grouped by a type string, extending the portable
 * Status type with stored procedure access. A status is loaded either by its ID or by its code
 * within a type. LoadDetails sends only the keys that are set, so one select procedure handles
 * both lookups. List returns every status of one type, and Save writes all fields back to an
 * existing row. Each call opens and closes its own connection.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Status : DalviTra_Portable.Status
    {
        public Status(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "{Status.New(Guid)}"));
            }
        }

        /// <summary>
        /// Sets the code and type so that LoadDetails filters on them.
        /// </summary>
        public Status(string strCode, string strType)
        {
            try
            {
                Code = strCode;
                Type = strType;
                LoadDetails();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "{Status.New(String,String)}"));
            }
        }

        public Status()
        {

        }

        protected void LoadDetails()
        {
            SqlCommand cmdTemp = null;
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader drTemp = null;

            try
            {
                cmdTemp = new SqlCommand("rppsp_STATUS_Detail_Select", conTemp);

                // Each key is added only when it differs from the empty value, so a key left empty
                // is not sent at all.
                if (!(ID == Guid.Empty))
                {
                    cmdTemp.Parameters.AddWithValue("@ID", ID);
                }

                if (!(Code == string.Empty))
                {
                    cmdTemp.Parameters.AddWithValue("@Code", Code);
                }

                if (!(Type == String.Empty))
                {
                    cmdTemp.Parameters.AddWithValue("@Type", Type);
                }

                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;
                conTemp.Open();
                drTemp = cmdTemp.ExecuteReader();

                // Every row overwrites all five fields, and the last row wins. SortOrder is cast
                // straight to int and throws on NULL, while Code, Type and Display become empty
                // strings when NULL.
                while (drTemp.Read())
                {
                    this.ID = (Guid)drTemp["ID"];
                    this.Code = Convert.ToString(drTemp["Code"]);
                    this.Type = Convert.ToString(drTemp["Type"]);
                    this.Display = Convert.ToString(drTemp["Display"]);
                    this.SortOrder = (int)drTemp["SortOrder"];
                }
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "{Status.LoadDetails}"));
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
        /// The adapter opens and closes its own connection; a type with no statuses yields an empty
        /// table named tblStatus.
        /// </summary>
        public static DataTable List(string StatusType)
        {
            DataTable dtTemp = new DataTable("tblStatus");

            try
            {
                SqlDataAdapter sqldaTemp = new SqlDataAdapter("rppsp_STATUS_List_Select", Database_Connection.ConnectionString);
                sqldaTemp.SelectCommand.Parameters.AddWithValue("@Type", StatusType);
                sqldaTemp.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqldaTemp.SelectCommand.CommandType = CommandType.StoredProcedure;
                sqldaTemp.Fill(dtTemp);
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "{Status.List}"));
            }
            return dtTemp;
        }

        /// <summary>
        /// Always calls the update procedure, so the object must already carry the ID of an
        /// existing row. All four values are sent, so loading the status before changing one field
        /// keeps the other fields as they were.
        /// </summary>
        public void Save()
        {
            SqlConnection conTemp = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmdTemp = new SqlCommand("rppsp_STATUS_Detail_Update", conTemp);
                cmdTemp.Parameters.AddWithValue("@ID", ID);
                cmdTemp.Parameters.AddWithValue("@Code", Code);
                cmdTemp.Parameters.AddWithValue("@Type", Type);
                cmdTemp.Parameters.AddWithValue("@Display", Display);
                cmdTemp.Parameters.AddWithValue("@SortOrder", SortOrder);
                conTemp.Open();
                cmdTemp.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdTemp.CommandType = CommandType.StoredProcedure;
                cmdTemp.ExecuteNonQuery();
            }
            catch (Exception exc)
            {
                throw new Exception(string.Format("{0}{1}{2}", exc.Message, System.Environment.NewLine, "Status.Save"));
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
