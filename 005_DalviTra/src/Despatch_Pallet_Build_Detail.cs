/*
 * Loads, saves, deletes and lists the product quantity lines of a despatch pallet build through
 * SQL Server stored procedures, on top of the portable Despatch_Pallet_Build_Detail base class.
 * The Guid constructor sets ID and calls LoadDetails, and Save inserts or updates according to
 * whether ID is empty, then stores the returned Guid. List returns every detail line for one
 * pallet build header. Each method opens its own connection and closes it in a finally block.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra
{
    public class Despatch_Pallet_Build_Detail : DalviTra_Portable.Despatch_Pallet_Build_Detail
    {
        public Despatch_Pallet_Build_Detail()
        { }

        /// <summary>
        /// Wraps any load failure a second time, so a failed select reads like "message |
        /// Despatch_Pallet_Build_Detail.Select | Despatch_Pallet_Build_Detail(Guid)".
        /// </summary>
        public Despatch_Pallet_Build_Detail(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "Despatch_Pallet_Build_Detail(Guid)"),ex);
            }
        }

        /// <summary>
        /// Each column is read with a direct cast, so the database types must match exactly
        /// (uniqueidentifier, int, datetime), and a NULL in any of them throws.
        /// </summary>
        private void LoadDetails()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQLCmd = new SqlCommand("rppsp_DESPATCH_PALLET_BUILD_Detail_Select", SQLConn);
                SQLCmd.Parameters.AddWithValue("@ID", ID);
                SQLCmd.CommandType = CommandType.StoredProcedure;
                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLConn.Open();
                SqlDataReader SQLReader = SQLCmd.ExecuteReader();

                // No rows leaves the fields untouched; with several rows, the last one read wins.
                while (SQLReader.Read())
                {
                    this.Header = (Guid)SQLReader["Header"];
                    this.Product = (Guid)SQLReader["Product"];
                    this.Quantity = (int)SQLReader["Quantity"];
                    this.CreatedDate = (DateTime)SQLReader["CreatedDate"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "Despatch_Pallet_Build_Detail.Select"), ex);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }


        /// <summary>
        /// Header and Product are sent only on insert; an update changes just Quantity, so a saved
        /// line cannot be moved to another header or product through this method.
        /// </summary>
        public void Save(User CurrentUser)
        {
           

                SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);
                try
                {
                    SqlCommand SQLSavCmd;

                    if (this.ID == Guid.Empty)
                    {
                        SQLSavCmd = new SqlCommand("rppsp_DESPATCH_PALLET_BUILD_Detail_Insert", SQLConn);
                        SQLSavCmd.Parameters.AddWithValue("@Header", this.Header);
                        SQLSavCmd.Parameters.AddWithValue("@Product", this.Product);
                    }
                    else
                    {
                        SQLSavCmd = new SqlCommand("rppsp_DESPATCH_PALLET_BUILD_Detail_Update", SQLConn);
                        SQLSavCmd.Parameters.AddWithValue("@ID", this.ID);
                    }

                    // Quantity is sent on both paths, because it is the one field an update can
                    // change.
                    SQLSavCmd.Parameters.AddWithValue("@Quantity", this.Quantity);

                    SQLSavCmd.CommandType = CommandType.StoredProcedure;
                    SQLSavCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                    SQLConn.Open();
                    // The returned Guid becomes ID, so the next Save on this object updates the
                    // line instead of inserting a second one.
                    this.ID = (Guid)SQLSavCmd.ExecuteScalar();
                    return;
                }
                catch (SqlException ex)
                {
                    // Unique key or index violations (2627, 2601) and constraint conflicts (547)
                    // get localized messages; other database errors keep their own text tagged
                    // with the method name.
                    if (ex.Number == 2627 || ex.Number == 2601)
                    {
                        throw new Exception(DalviTra.Localistaion.Strings.Pallet_Number_Exists, ex);
                    }
                    else if (ex.Number == 547)
                    {
                        throw new Exception(DalviTra.Localistaion.Strings.Foreign_Key_Error, ex);
                    }
                    else
                    {
                        throw new Exception(string.Format("{0} | {1}", ex.Message, "Despatch_Pallet_Build_Detail_Save"), ex);
                    }
                }
                catch (Exception ex)
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "Despatch_Pallet_Build_Detail.Save"), ex);
                }
                finally
                {
                    if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
                }
            
        }

        /// <summary>
        /// Deletes the line with the current ID; this object's fields are left as they were
        /// afterwards.
        /// </summary>
        public void Delete()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQLSavCmd = new SqlCommand("rppsp_DESPATCH_PALLET_BUILD_Detail_Delete", SQLConn);
                SQLSavCmd.Parameters.AddWithValue("@ID", this.ID);

                SQLSavCmd.CommandType = CommandType.StoredProcedure;
                SQLSavCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLConn.Open();
                SQLSavCmd.ExecuteNonQuery();
                return;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "Despatch_Pallet_Build_Detail.Delete"), ex);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }


        /// <summary>
        /// Takes the header object and uses only its ID, so Header must not be null; the lines come
        /// back in a table named "DT_Pallet_Build_Detail".
        /// </summary>
        public static DataTable List(Despatch_Pallet_Build Header)
        {
            DataTable DT_Pallet_Build_Detail = new DataTable("DT_Pallet_Build_Detail");

            try
            {
                SqlDataAdapter SQLAdap = new SqlDataAdapter("rppsp_DESPATCH_PALLET_BUILD_Detail_List",
                                                            Database_Connection.ConnectionString);

                SQLAdap.SelectCommand.Parameters.AddWithValue("@Header", Header.ID);
                SQLAdap.SelectCommand.CommandType = CommandType.StoredProcedure;
                SQLAdap.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLAdap.Fill(DT_Pallet_Build_Detail);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "Despatch_Pallet_Build_Detail.List"), ex);
            }
            return DT_Pallet_Build_Detail;
        }
    }
}
