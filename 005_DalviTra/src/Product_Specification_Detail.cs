/*
 * Holds one line of a product specification belonging to a Header: a name, a range flag, minimum
 * and maximum values kept as strings, and a sort order. The line is moved to and from the database
 * through stored procedures. The Guid constructor sets ID and loads the row. Save inserts when ID
 * is Guid.Empty and otherwise updates, taking the ID from ExecuteScalar. List returns all lines
 * for a Header. Save and Delete use Database_Connection.SQLConnection and record in bConnOpen
 * whether it was already open, so they close it only when they opened it, leaving a connection
 * that arrived open as it was.
 */
namespace DalviTra
{
    public class Product_Specification_Detail
    {
        public System.Guid ID;
        /// <summary>
        /// Parent specification header. It is sent only on insert, so Save cannot move an existing
        /// line to another header.
        /// </summary>
        public System.Guid Header;
        public string Name;
        /// <summary>
        /// Stored in the RangedType column on both read and write; the field and column names
        /// differ.
        /// </summary>
        public bool RangeType;
        /// <summary>
        /// MinValue and MaxValue are text, and LoadDetail's ToString turns a NULL column into an
        /// empty string.
        /// </summary>
        public string MinValue;
        public string MaxValue;
        public int SortOrder;

        public Product_Specification_Detail()
        {
        }

        public Product_Specification_Detail(System.Guid UID)
        {
            try
            {
                // ID is set before LoadDetail because the select procedure is keyed on it.
                // Failures are wrapped again with the ".New" tag after the LoadDetails one.
                ID = UID;
                LoadDetail();
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                         oErr.Message,
                                                         "DalviTra.Product_Specification_Detail.New"),
                                           oErr);
            }
        }

        protected void LoadDetail()
        {
            // Uses a new connection of its own, so the Open check below finds it closed, bConnOpen
            // ends up false, and the finally block closes it whenever it was opened.
            System.Data.SqlClient.SqlConnection oConn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            System.Data.SqlClient.SqlDataReader oRS;
            bool bConnOpen = false;

            try
            {
                System.Data.SqlClient.SqlCommand oCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_SPECIFICATION_Detail_Select", oConn);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;
                oCmd.Parameters.AddWithValue("@ID", ID);
                if (oConn.State == System.Data.ConnectionState.Open)
                {
                    bConnOpen = true;
                }
                else
                {
                    bConnOpen = false;
                    oConn.Open();
                }

                oRS = oCmd.ExecuteReader();

                // Each row overwrites the fields. With no rows the object keeps only ID, and the
                // other fields stay at their defaults.
                while (oRS.Read())
                {
                    ID = (System.Guid)oRS["ID"];
                    Header = (System.Guid)oRS["Header"];
                    Name = oRS["Name"].ToString();
                    MinValue = oRS["MinValue"].ToString();
                    MaxValue = oRS["MaxValue"].ToString();
                    // Convert.ToBoolean and Convert.ToInt32 have no DBNull guard, so a NULL
                    // RangedType or sort order fails the load.
                    RangeType = System.Convert.ToBoolean(oRS["RangedType"]);
                    // SqlDataReader falls back to a case-insensitive name match when no exact
                    // match exists, so "SOrtOrder" finds the sort order column.
                    SortOrder = System.Convert.ToInt32(oRS["SOrtOrder"]);
                }
                if (!oRS.IsClosed)
                {
                    oRS.Close();
                }
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra.Product_Specification_Detail.LoadDetails"),
                                                          oErr);
            }
            finally
            {
                if (oConn.State == System.Data.ConnectionState.Open && !bConnOpen)
                {
                    oConn.Close();
                }
            }
        }

        public void Save()
        {
            System.Data.SqlClient.SqlCommand oCmd;
            // The connection from Database_Connection.SQLConnection may arrive open. bConnOpen
            // records that, so the finally block closes it only when Save opened it.
            System.Data.SqlClient.SqlConnection oConn = Database_Connection.SQLConnection;
            bool bConnOpen = false;

            try
            {
                // Guid.Empty selects the insert procedure, which also needs the parent Header. The
                // update is keyed by ID, and the fields below go to both procedures.
                if (ID == System.Guid.Empty)
                {
                    oCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_SPECIFICATION_Detail_Insert", oConn);
                    oCmd.Parameters.AddWithValue("@Header", Header);
                }
                else
                {
                    oCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_SPECIFICATION_Detail_Update", oConn);
                    oCmd.Parameters.AddWithValue("@ID", ID);
                }

                oCmd.Parameters.AddWithValue("@Name", Name);
                oCmd.Parameters.AddWithValue("@RangedType", RangeType);
                oCmd.Parameters.AddWithValue("@MinValue", MinValue);
                oCmd.Parameters.AddWithValue("@MaxValue", MaxValue);
                oCmd.Parameters.AddWithValue("@SortOrder", SortOrder);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;

                if (oConn.State == System.Data.ConnectionState.Open)
                {
                    bConnOpen = true;
                }
                else
                {
                    bConnOpen = false;
                    oConn.Open();
                }

                // Both procedures must return the row's ID as the first column of the first row,
                // because a null result makes this cast throw. On success a new line gets its key,
                // so the next Save updates.
                ID = (System.Guid)oCmd.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException sqlErr)
            {
                // 2627 and 2601 are the SQL Server duplicate-key errors for a unique constraint
                // and a unique index. Both become one readable message.
                if (sqlErr.Number == 2627 || sqlErr.Number == 2601)
                {
                    throw new System.Exception("This Product Specification Detail already exists", sqlErr);
                }
                else
                {
                    throw new System.Exception(string.Format("{0} | {1}",
                                                             sqlErr.Message,
                                                             "DalviTra.Product_Specification_Detail.Save"),
                                                             sqlErr);
                }
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra.Product_Specification_Detail.Save"),
                                                          oErr);
            }
            finally
            {
                if (oConn.State == System.Data.ConnectionState.Open && !bConnOpen)
                {
                    oConn.Close();
                }
            }
        }

        /// <summary>
        /// Header is sent as given, Guid.Empty included, and the returned DataTable has no name,
        /// unlike the List methods of the other classes.
        /// </summary>
        public static System.Data.DataTable List(System.Guid Header)
        {
            System.Data.DataTable oDT = new System.Data.DataTable();

            try
            {
                // Fill opens and closes a connection built from the connection string, so no
                // finally block is needed.
                System.Data.SqlClient.SqlDataAdapter oDA = new System.Data.SqlClient.SqlDataAdapter("rppsp_PRODUCT_SPECIFICATION_Detail_List_Select", Database_Connection.ConnectionString);

                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                oDA.SelectCommand.Parameters.AddWithValue("@Header", Header);

                oDA.Fill(oDT);
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra.Product_Specification_Detail.List"),
                                           oErr);
            }

            return oDT;
        }

        public void Delete()
        {
            System.Data.SqlClient.SqlConnection oConn = null;
            bool bConnOpen = false;

            try
            {
                oConn = Database_Connection.SQLConnection;
                System.Data.SqlClient.SqlCommand oCmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_SPECIFICATION_Detail_Delete", oConn);
                oCmd.Parameters.AddWithValue("@ID", ID);
                oCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                oCmd.CommandType = System.Data.CommandType.StoredProcedure;

                // Delete opens the shared connection only if closed, and closes it afterwards
                // only if Delete opened it.
                bConnOpen = oConn.State == System.Data.ConnectionState.Open;
                if (oConn.State == System.Data.ConnectionState.Closed)
                {
                    oConn.Open();
                }

                oCmd.ExecuteNonQuery();
            }
            catch (System.Data.SqlClient.SqlException sqlErr)
            {
                // 547 is the SQL Server constraint-conflict error, raised when other rows still
                // reference this line. It becomes a readable message, with the SqlException kept
                // as InnerException.
                if (sqlErr.Number == 547)
                {
                    throw new System.Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlErr);
                }
                else
                {
                    throw new System.Exception(string.Format("{0}{1}{2}",
                                                             sqlErr.Message,
                                                             System.Environment.NewLine,
                                                             "DalviTra.Product_Specification_Detail.Delete"),
                                                             sqlErr);
                }
            }
            catch (System.Exception oErr)
            {
                throw new System.Exception(string.Format("{0} | {1}",
                                                          oErr.Message,
                                                          "DalviTra.Product_Specification_Detail.Delete"),
                                                          oErr);
            }
            finally
            {
                if (oConn.State == System.Data.ConnectionState.Open && !bConnOpen)
                {
                    oConn.Close();
                }
            }
        }
    }
}
