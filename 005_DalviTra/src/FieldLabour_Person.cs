/*
 * Loads one person, or lists people, from the field labour database, sending the partner code from
 * Field_Labour_Header.Partner_Code with every call. The ID constructor fills the inherited
 * properties at once. The class only reads; it has no Save.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra 
{
    public class FieldLabour_Person : DalviTra_Portable.FieldLabour_Person
    {
        public FieldLabour_Person() { }
        public FieldLabour_Person(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }
        protected void LoadDetails()
        {
            // Uses the field labour connection string, not Database_Connection, so the setting
            // FieldLabourConnection decides which database is read.
            SqlConnection objConnection = new SqlConnection(Field_Labour_Header.Connection_String());

            try
            {
                SqlCommand objCommand = new SqlCommand("consp_PEOPLE_Select", objConnection);
                objCommand.Parameters.AddWithValue("@ID", this.ID);
                // The partner code goes with the ID, so the select procedure receives both the ID
                // and the configured partner.
                objCommand.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());

                // The timeout still comes from Database_Connection, although the connection string
                // does not.
                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                objConnection.Open();

                SqlDataReader objReader = objCommand.ExecuteReader();

                // With no matching row nothing is assigned, and ID keeps the value given to the
                // constructor.
                if (objReader.HasRows == true)
                {
                    while (objReader.Read() == true)
                    {
                        this.ID = new Guid(objReader["ID"].ToString());
                        // These direct casts need exact column types (uniqueidentifier, int,
                        // decimal, bit, datetime); a NULL in any of them throws
                        // InvalidCastException, which the catch below rewraps.
                        Partner = (Guid)objReader["Partner"];
                        Number = (int)objReader["Number"];
                        // NULL text columns other than MiddleName become empty strings, because
                        // DBNull.ToString returns an empty string.
                        ExternalNumber = objReader["ExternalNumber"].ToString();
                        Salut = objReader["Salut"].ToString();
                        FirstName = objReader["FirstName"].ToString();
                        // Only MiddleName is guarded: a NULL leaves the property as it was.
                        if (objReader["MiddleName"] != DBNull.Value)
                        {
                            MiddleName = objReader["MiddleName"].ToString();
                        }

                        Surname = objReader["Surname"].ToString();
                        HourlyPayRate = (decimal)objReader["HourlyPayRate"];
                        Salary = (decimal)objReader["Salary"];
                        Enabled = (bool)objReader["Enabled"];

                        LastModified = (DateTime)objReader["LastModified"];
                        PayType = objReader["PayType"].ToString();
                        OvertimePayRate = (decimal)objReader["OvertimePayRate"];
                        NormalHours = (decimal)objReader["NormalHours"];
                        HoursBeforeOvertime_Weekly = (int)objReader["HoursBeforeOvertime_Weekly"];
                        Admin = (bool)objReader["Admin"];
                    }
                }
            }
            catch (Exception objException)
            {
                // Only the message is kept, followed by a newline and the braced method tag.
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.FieldLabour_Person.LoadDetails}"));
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        public static DataTable List(bool Enabled)
        {
            DataTable objTable = new DataTable("tblFieldLabourPeople");

            try
            {
                SqlDataAdapter objAdapter = new SqlDataAdapter("consp_PEOPLE_List", Field_Labour_Header.Connection_String());
                objAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                objAdapter.SelectCommand.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());
                objAdapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);

                // Fill opens and closes its own connection built from the connection string, so
                // nothing is left open here.
                objAdapter.Fill(objTable);
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.FieldLabour_Person.List}"));
            }

            return objTable;
        }
    }
}
