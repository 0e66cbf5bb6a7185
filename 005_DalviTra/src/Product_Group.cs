/*
 * Reads and writes product groups through SQL Server stored procedures, adding database access to
 * the portable Product_Group, whose properties hold the group's values. The ID and code
 * constructors set one key and call LoadDetails to fill the properties from a single row. The
 * static ProductGroups overloads return groups as DataTables. Save inserts or updates depending on
 * whether ID is Guid.Empty and stores the ID the procedure returns, and Delete removes the row for
 * ID. Each method opens its own connection from Database_Connection.ConnectionString, closes it in
 * a finally block, and rethrows failures as a plain Exception with a method tag appended to the
 * message.
 */
namespace DalviTra {
    using System;

    using System.Data.SqlClient;
    using System.Data;

    public class Product_Group : DalviTra_Portable.Product_Group {
        /// <summary>
        /// Leaves ID at Guid.Empty, so calling Save on an object built this way runs the insert
        /// procedure.
        /// </summary>
        public Product_Group() { }

        /// <summary>
        /// ID is set before LoadDetails because LoadDetails chooses its lookup key from ID; when no
        /// row matches, the properties keep their defaults and no error is raised.
        /// </summary>
        public Product_Group(Guid GroupID) {
            this.ID = GroupID;
            LoadDetails();
        }

        /// <summary>
        /// ID stays Guid.Empty on this path, so LoadDetails sends DBNull for the ID parameter and
        /// the code is the only key that carries a value.
        /// </summary>
        public Product_Group(string Code) {
            GroupCode = Code;
            LoadDetails();
        }

        /// <summary>
        /// Every filter is added to the command even when it is null, which differs from the plot
        /// overload below. Fill opens and closes the adapter's connection itself, and the rows come
        /// back in a table named FillProductGroups.
        /// </summary>
        public static DataTable ProductGroups(bool? RawMaterial = null, bool? Packaging = null, Guid? AlwaysInclude = null, bool? Enabled = null) {
            DataTable dt = new DataTable("FillProductGroups");

            try {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PRODUCT_GROUP_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@RawMaterial", RawMaterial);
                da.SelectCommand.Parameters.AddWithValue("@Packaging", Packaging);
                da.SelectCommand.Parameters.AddWithValue("@AlwaysInlcude", AlwaysInclude);
                da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                da.Fill(dt);
            } catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "ProductGroup.StockGroups"); }

            return dt;
        }

        /// <summary>
        /// Limits the list to one plot. Optional parameters are added only when they carry a value,
        /// so a null or empty AlwaysInlcude and a null Enabled are not sent to the procedure at
        /// all.
        /// </summary>
        public static DataTable ProductGroups(Guid PlotID, Guid? AlwaysInlcude = null, bool? Enabled = null) {
            DataTable dt = new DataTable("FillProductGroups");
            SqlDataAdapter da = null;

            try {
                da = new SqlDataAdapter("rppsp_PRODUCT_GROUP_Plot_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@PlotId", PlotID);
                // Both null and Guid.Empty count as no value here, so an empty GUID is never
                // passed as a real ID.
                if (AlwaysInlcude != Guid.Empty && AlwaysInlcude != null) da.SelectCommand.Parameters.AddWithValue("@AlwaysInlcude", AlwaysInlcude);
                if (Enabled != null) da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                da.Fill(dt);
            } catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "ProductGroup.ProductGroups"); }

            return dt;
        }

        /// <summary>
        /// Deletes the row whose key is the current ID; the object's properties are left unchanged
        /// afterwards.
        /// </summary>
        public void Delete() {
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);

            try {
                System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_GROUP_Delete", cn);
                cmd.Parameters.AddWithValue("@ID", this.ID);

                // The timeout and command type are set after the connection is opened; they only
                // need to be in place before ExecuteNonQuery runs.
                cn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            } catch (System.Data.SqlClient.SqlException sqlex) {
                // SQL Server error 547 is a constraint conflict, so it is reported as the group
                // still being referenced by other records. Every other SQL error keeps its own
                // message plus the method tag, and both paths keep the original as the inner
                // exception.
                if (sqlex.Number == 547) {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlex);
                } else {
                    throw new Exception(sqlex.Message + Environment.NewLine + "ProductGroup.Delete", sqlex);
                }
            } catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "ProductGroup.Delete", ex); } finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }

        public void Save() {
            System.Data.SqlClient.SqlCommand cmd = null;
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);            

            try {
               
                if (this.ID == Guid.Empty) {
                    cmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_GROUP_Detail_Insert", cn);
                } else {
                    cmd = new System.Data.SqlClient.SqlCommand("rppsp_PRODUCT_GROUP_Detail_Update", cn);
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                cmd.Parameters.AddWithValue("@ProductGroupCode", this.GroupCode);
                cmd.Parameters.AddWithValue("@Name", this.Name);
                cmd.Parameters.AddWithValue("@Produce", Produce);
                cmd.Parameters.AddWithValue("@RawMaterial", RawMaterial);
                cmd.Parameters.AddWithValue("@Packaging", Packaging);
                cmd.Parameters.AddWithValue("@Enabled", Enabled);
                cmd.Parameters.AddWithValue("@CommonDenominator", CommonDenominator);
                cmd.Parameters.AddWithValue("@Yield", Yield);        
                cmd.Parameters.AddWithValue("@Export_Labour_ID", Export_Labour_ID);
                cmd.Parameters.AddWithValue("@ExternalAccountingCode", ExternalAccounting_Code);

                // A CommonDenominatorUnit of Guid.Empty means no unit and is written as NULL
                // rather than as the all-zero GUID.
                if (CommonDenominatorUnit != Guid.Empty) {
                    cmd.Parameters.AddWithValue("@CommonDenominatorUnit", CommonDenominatorUnit);
                } else {
                    cmd.Parameters.AddWithValue("@CommonDenominatorUnit", DBNull.Value);
                }

                // The nullable temperature thresholds are written as NULL when unset, so the
                // stored value distinguishes no threshold from zero.
                if (TemperatureThreshold_Max.HasValue) {
                    cmd.Parameters.AddWithValue("@Temperature_Max", TemperatureThreshold_Max);
                } else {
                    cmd.Parameters.AddWithValue("@Temperature_Max", DBNull.Value);
                }

                if (TemperatureThreshold_Min.HasValue) {
                    cmd.Parameters.AddWithValue("@Temperature_Min", TemperatureThreshold_Min);
                } else {
                    cmd.Parameters.AddWithValue("@Temperature_Min", DBNull.Value);
                }

                cn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Expects the procedure to return the row's ID in the first column of the first
                // row and parses its string form back into a Guid. After an insert the object
                // therefore holds the new ID, and a second Save on the same object runs the update
                // procedure instead.
                this.ID = new Guid(cmd.ExecuteScalar().ToString());
            } catch (SqlException sqlex) {
                // SQL Server reports 2627 for a unique constraint and 2601 for a unique index, and
                // both are surfaced as a duplicate group. Error 547 is a constraint conflict, and
                // any other SQL error keeps its message with the method tag.
                if (sqlex.Number == 2627 || sqlex.Number == 2601) {
                    throw new Exception("This product group already exists.", sqlex);
                } else if (sqlex.Number == 547) { throw new Exception("There has been a foreign key error.", sqlex);
                } else throw new Exception(sqlex.Message + Environment.NewLine + "{Product_Group.Save}", sqlex);               
            } catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "Product_Group.Save", ex); 
            } finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }

        /// <summary>
        /// Uses only its argument and reads no fields of the instance. It returns true when the
        /// procedure yields at least one row and false when it yields none; the loop only reads
        /// through the rows, and every row sets the same true value.
        /// </summary>
        public bool ProductGroupExists(string ProductGroupCode) {
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            System.Data.SqlClient.SqlDataReader dr = null;
            bool rslt = true;

            try {
                SqlCommand cmd = new SqlCommand("rppsp_PRODUCT_GROUP_Exists_Select", cn);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.AddWithValue("ProductGroupCode", ProductGroupCode);
                cn.Open();
                dr = cmd.ExecuteReader();

                if (dr.HasRows) { while (dr.Read()) { rslt = true; } } else { rslt = false; }

            } catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "ProductGroup.StockGroupExists"); } finally { if (cn.State == ConnectionState.Open) cn.Close(); }
            return rslt;
        }

        protected void LoadDetails() {
            System.Data.SqlClient.SqlCommand cmd = null;
            System.Data.SqlClient.SqlConnection cn = new System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString);
            System.Data.SqlClient.SqlDataReader dr = null;

            try {
                cmd = new SqlCommand("rppsp_PRODUCT_GROUP_Details_Select", cn);

                if (this.ID == Guid.Empty) {
                    cmd.Parameters.AddWithValue("@GroupCode", DBNull.Value);
                } else {
                    cmd.Parameters.AddWithValue("@GroupCode", this.ID);
                }

                cmd.Parameters.AddWithValue("@Code", this.GroupCode);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cn.Open();
                dr = cmd.ExecuteReader();

                if (dr.HasRows) {
                    while (dr.Read()) {
                        // Overwrites ID from the row, so an object loaded by code gains its real
                        // ID and a later Save runs the update procedure.
                        this.ID = new Guid(dr["ID"].ToString());
                        GroupCode = Convert.ToString(dr["GroupCode"]);
                        Name = Convert.ToString(dr["Name"]);
                        Produce = Convert.ToBoolean(dr["Produce"]);
                        RawMaterial = Convert.ToBoolean(dr["RawMaterial"]);
                        Packaging = Convert.ToBoolean(dr["Packaging"]);
                        SystemValue = Convert.ToBoolean(dr["SystemValue"]);
                        Enabled = Convert.ToBoolean(dr["Enabled"]);
                        Export_Labour_ID = Convert.ToString(dr["Export_Labour_ID"]);
                        Yield = Convert.ToDecimal(dr["Yield"]);
                        ExternalAccounting_Code = Convert.ToString(dr["ExternalAccountingCode"]);

                        // The optional columns are assigned only when they are not NULL, so a NULL
                        // leaves the property at its current value. The other columns are
                        // converted without a DBNull check.
                        if (dr["CommonDenominator"] != null && dr["CommonDenominator"] != DBNull.Value) 
                            CommonDenominator = Convert.ToDecimal(dr["CommonDenominator"]);

                        if (dr["CommonDenominatorUnit"] != null && dr["CommonDenominatorUnit"] != DBNull.Value) 
                            CommonDenominatorUnit = new Guid(dr["CommonDenominatorUnit"].ToString());                        

                        // The temperature columns are unboxed straight to decimal, so this relies
                        // on the column value being a SQL decimal.
                        if (dr["Temperature_Max"] != null && dr["Temperature_Max"] != DBNull.Value)
                            TemperatureThreshold_Max = (decimal)dr["Temperature_Max"];

                        if (dr["Temperature_Min"] != null && dr["Temperature_Min"] != DBNull.Value)
                            TemperatureThreshold_Min = (decimal)dr["Temperature_Min"];
                    }
                } 
            } catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "ProductGroups.LoadDetails");
            } finally { if (cn.State == ConnectionState.Open) cn.Close(); }
        }        
    }
}
