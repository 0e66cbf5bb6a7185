/*
 * Loads, looks up, saves and lists named text templates stored in the database. One detail
 * procedure finds a template by ID or by name and fills its value, display text, HTML flag and
 * parameter list. TemplateValue is a one-call lookup that falls back to the name itself. Save
 * inserts a template with no ID and then reloads it, or updates an existing one.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Template : DalviTra_Portable.Template
    {
        /// <summary>
        /// Each constructor sets one key and calls LoadTemplate; if no row matches, only that key
        /// is set and the other properties keep their defaults.
        /// </summary>
        public Template(Guid TemplateID)
        {
            try
            {
                ID = TemplateID;
                LoadTemplate();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Template.New(Guid)}");
            }
        }
        public Template(string TemplateName)
        {
            try
            {
                Name = TemplateName;
                LoadTemplate();
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Template.New(String)}");
            }
        }
        /// <summary>
        ///  Returns the template value corresponding to the name.
        /// </summary>
        /// <param name="TemplateName">String to retrieve template from.</param>
        /// <returns>Returns the Template value</returns>
        public static string TemplateValue(string TemplateName)
        {
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader R = null;
            string result = "";
            try
            {
                SqlCommand a = new SqlCommand("rppsp_TEMPLATE_Detail_ByName_Select", Con);
                a.Parameters.AddWithValue("@Template", TemplateName);

                a.CommandTimeout = Database_Connection.GlobalTimeout;
                a.CommandType = CommandType.StoredProcedure;

                Con.Open();

                R = a.ExecuteReader();

                // A name with no match is returned unchanged, so "Footer" gives "Footer". When
                // rows exist the last row's Value wins, and a NULL Value becomes an empty string.
                if (R.HasRows)
                {
                    while (R.Read())
                    {
                        result = Convert.ToString(R["Value"]);
                    }
                }
                else
                {
                    result = TemplateName;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Template.Template(String)}");
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
            return result;
        }
        /// <summary>
        ///  Loads template from stored database table.
        /// </summary>
        protected void LoadTemplate()
        {
            SqlCommand a = null;
            SqlConnection Con = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader R = null;
            try
            {
                a = new SqlCommand("rppsp_TEMPLATE_Detail_Select", Con);
                // An unset ID is sent as DBNull, so the row is picked by Name; this is how the
                // name constructor and the reload after an insert find their row. Name is always
                // sent.
                if (this.ID != Guid.Empty)
                {
                    a.Parameters.AddWithValue("@ID", this.ID);
                }
                else
                {
                    a.Parameters.AddWithValue("@ID", DBNull.Value);
                }
                a.Parameters.AddWithValue("@Name", this.Name);

                a.CommandTimeout = Database_Connection.GlobalTimeout;
                a.CommandType = CommandType.StoredProcedure;

                Con.Open();

                R = a.ExecuteReader();

                if (R.HasRows)
                {
                    while (R.Read())
                    {
                        Value = Convert.ToString(R["Value"]);
                        // Every property, including ID and Name, is overwritten from the row, so
                        // loading by name also fills ID and loading by ID also fills Name.
                        ID = new Guid(R["ID"].ToString());
                        DisplayText = R["DisplayText"].ToString();
                        IsHTML = Convert.ToBoolean(R["HTML"]);
                        Name = R["Template"].ToString();
                        Parameters = R["Parameters"].ToString();
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Template.LoadTemplate(String)}");
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
        }
        /// <summary>
        /// An insert sends the HTML flag, display text, name and parameter list, while an update
        /// sends only ID and display text, and Value goes to both. Changing Name, IsHTML or
        /// Parameters on a saved template therefore does not reach the stored row.
        /// </summary>
        public void Save()
        {
            SqlCommand a = null;
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                //a template without an ID is created, otherwise it is updated.
                if (this.ID == Guid.Empty)
                {
                    a = new SqlCommand("rppsp_TEMPLATE_Detail_Insert", Con);
                    {
                        a.Parameters.AddWithValue("@HTML", IsHTML);
                        a.Parameters.AddWithValue("@DisplayText", DisplayText);
                        a.Parameters.AddWithValue("@Template", Name);
                        a.Parameters.AddWithValue("@Parameters", Parameters);
                    }
                }
                else
                {
                    a = new SqlCommand("rppsp_TEMPLATE_Detail_Update", Con);
                    {
                        a.Parameters.AddWithValue("@ID", this.ID);
                        a.Parameters.AddWithValue("@DisplayText", DisplayText);
                    }
                }
                a.Parameters.AddWithValue("@Value", Value);

                a.CommandTimeout = Database_Connection.GlobalTimeout;
                a.CommandType = CommandType.StoredProcedure;

                Con.Open();

                // After an insert the template is reloaded by name so the object picks up its new ID
                // and saving it again updates that row.
                a.ExecuteNonQuery();
                if (this.ID == Guid.Empty) { LoadTemplate(); }
            }
            catch (Exception EX)
            {
                throw new Exception(EX.Message + Environment.NewLine + "{Templates.Save}");
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
        }
        /// <summary>
        /// Each read of this property runs the list procedure again and returns a new DataTable, so
        /// nothing is cached between reads.
        /// </summary>
        public static DataTable List
        {
            get
            {
                DataTable dt = new DataTable();
                try
                {
                    SqlDataAdapter da = new SqlDataAdapter("rppsp_TEMPLATE_List_Select", Database_Connection.ConnectionString);
                    {
                        da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                        da.SelectCommand.CommandType = CommandType.StoredProcedure;
                    }

                    da.Fill(dt);
                }
                catch (Exception EX)
                {
                    throw new Exception(EX.Message + Environment.NewLine + "{Templates.List}");
                }
                return dt;
            }
        }
    }
}
