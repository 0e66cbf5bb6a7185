/*
 * Reads haulier records: List returns all of them as a DataTable, and the ID constructor fills one
 * object through LoadDetails. Failures are rethrown as a new Exception whose message is the
 * original text, a newline and a method tag.
 */
using PritaRia;

using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Haulier : DalviTra_Portable.Haulier
    {
        #region Constructors
        public Haulier()
        { }

        /// <summary>
        /// The constructor has no try block of its own, so the exception LoadDetails throws reaches
        /// the caller as it is.
        /// </summary>
        public Haulier(Guid ID)
        {
            this.ID = ID;

            LoadDetails();
        }
        #endregion

        #region Methods

        #region List
        public static DataTable List()
        {
            DataTable dtHaulier = new DataTable("FillHauliers");

            try
            {
                // Passing the connection string makes the adapter create, open and close a
                // connection of its own.
                SqlDataAdapter adapter = new SqlDataAdapter("rppsp_HAULIER_List_Select", Database_Connection.ConnectionString);

                adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                adapter.Fill(dtHaulier);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Haulier.List"));
            }

            return dtHaulier;
        }
        #endregion

        #region LoadDetails
        /// <summary>
        /// Uses its own connection from the connection string, closed in the finally block.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection objConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand objCommand = new SqlCommand("rppsp_HAULIER_Detail_Select", objConnection);

                objCommand.Parameters.AddWithValue("@ID", this.ID);

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;
                objConnection.Open();
                SqlDataReader reader = objCommand.ExecuteReader();
                // When there are no rows the properties stay as they were, including ID. With
                // several rows the last one wins.
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // Convert.ToString turns a DBNull into an empty string, so null text
                        // columns do not throw. ID, by contrast, is cast directly and must arrive
                        // as a uniqueidentifier.
                        AccountCode = Convert.ToString(reader["AccountCode"]);
                        ID = (Guid)reader["ID"];
                        Name = Convert.ToString(reader["Name"]);
                        AccountingCode = Convert.ToString(reader["AccountingCode"]);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Haulier.LoadDetails"));
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        #endregion
        #endregion
    }
}
