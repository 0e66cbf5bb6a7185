/*
 * Adds database access to the portable QA footer type: loading one footer by ID, listing all
 * footers, saving and deleting. Each instance method opens its own SqlConnection from
 * Database_Connection.ConnectionString and closes it in a finally block. The other classes here
 * use Database_Connection.SQLConnection instead. Save inserts when ID is empty and updates
 * otherwise, sending the footer text and every check-type flag on both paths and taking ID from
 * the procedure's scalar result. SQL errors for duplicates and for linked rows become readable
 * messages; other failures get a location tag after a line break.
 */
namespace DalviTra
{
    #region Namespaces
    using System;
    using System.Data;
    using System.Data.SqlClient;
    #endregion

    public class QA_Footer : DalviTra_Portable.QA_Footer
    {
        #region Constructors

        /// <summary>
        /// Leaves ID empty, so Save will insert.
        /// </summary>
        public QA_Footer()
        {
        }

        /// <summary>
        /// Loads straight away; an ID with no matching row leaves every other field at its default.
        /// </summary>
        public QA_Footer(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }

        #endregion

        #region Methods

        #region Static

        /// <summary>
        /// The adapter gets only the connection string, so it opens and closes a connection of its
        /// own for the Fill.
        /// </summary>
        public static DataTable List()
        {
            DataTable dt = new DataTable("FillQAFooters");

            try
            {
                SqlDataAdapter oDA = new SqlDataAdapter("rppsp_QA_FOOTER_List_Select", Database_Connection.ConnectionString);
                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = CommandType.StoredProcedure;
                oDA.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Footers.List"));
            }

            return dt;
        }

        #endregion

        /// <summary>
        /// Deletes the footer row whose ID matches this instance's ID.
        /// </summary>
        public void Delete()
        {

            SqlConnection Conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_QA_FOOTER_Delete", Conn);
                cmd.Parameters.AddWithValue("@ID", ID);
                Conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // 547 is SQL Server's constraint-conflict error number, treated here as the footer
                // still being referenced from another row.
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Footer.Delete"), ex);;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Footer.Delete"), ex);
            }
            finally
            {
                if (Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }

        /// <summary>
        /// Copies the row returned for ID into the inherited fields.
        /// </summary>
        private void LoadDetails()
        {
            SqlConnection Conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_QA_FOOTER_Details_Select", Conn);
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                Conn.Open();
                SqlDataReader dr = cmd.ExecuteReader();
                // With no row, every field is left untouched.
                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        // These five columns are cast directly and must be non-null. Each of the
                        // six flags below is copied only when its column holds a value; otherwise
                        // the field keeps its current value.
                        QA_Footer_Text = (string)dr["QA_Footer_Text"];
                        LastModified = (DateTime)dr["LastModified"];
                        Default_Footer = (bool)dr["Default_Footer"];
                        ID = (Guid)dr["ID"];
                        LastModifiedBy = (Guid)dr["LastModifiedBy"];
                        if (dr["QAPallet"] != DBNull.Value)
                        {
                            QAPallet = (bool)dr["QAPallet"];
                        }
                        if (dr["RawPallet"] != DBNull.Value)
                        {
                            RawPallet = (bool)dr["RawPallet"];
                        }
                        if (dr["ShelfLife"] != DBNull.Value)
                        {
                            ShelfLife = (bool)dr["ShelfLife"];
                        }
                        if (dr["LabelChecks"] != DBNull.Value)
                        {
                            LabelChecks = (bool)dr["LabelChecks"];
                        }
                        if (dr["HaulageManifest"] != DBNull.Value)
                        {
                            HaulageManifest = (bool)dr["HaulageManifest"];
                        }
                        if (dr["PositiveRelease"] != DBNull.Value)
                        {
                            PositiveRelease = (bool)dr["PositiveRelease"];
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Footer.LoadDetails"));
            }
            finally
            {
                if (Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }

        /// <summary>
        /// Inserts when ID is empty, otherwise updates the row with that ID; either way ID ends up
        /// as the value the procedure returns.
        /// </summary>
        public void Save()
        {
            SqlCommand cmd;
            SqlConnection Conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_QA_FOOTER_Detail_Insert", Conn);
                }
                else
                {
                    cmd = new SqlCommand("rppsp_QA_FOOTER_Detail_Update", Conn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                // Every field is sent on both paths, so an update overwrites all flags with the
                // instance's current values.
                cmd.Parameters.AddWithValue("@QA_Footer_Text", QA_Footer_Text);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.Parameters.AddWithValue("@Default_Footer", Default_Footer);
                cmd.Parameters.AddWithValue("@QAPallet", QAPallet);
                cmd.Parameters.AddWithValue("@RawPallet", RawPallet);
                cmd.Parameters.AddWithValue("@ShelfLife", ShelfLife);
                cmd.Parameters.AddWithValue("@HaulageManifest", HaulageManifest);
                cmd.Parameters.AddWithValue("@LabelChecks", LabelChecks);
                cmd.Parameters.AddWithValue("@PositiveRelease", PositiveRelease);
                Conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // ExecuteScalar gives the first column of the first row, which is turned into text
                // and parsed as a Guid. Both procedures must therefore return the row's ID; no
                // row, or a null value, makes this line throw.
                ID = new Guid(cmd.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique-constraint and unique-index violation
                // numbers.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This qa footer already exists.", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{QA_Footer.Save}"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Footer.Save"), ex);
            }
            finally
            {
                // The connection created above is closed whether Save succeeded or threw.
                if (Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }

        #endregion
    }
}
