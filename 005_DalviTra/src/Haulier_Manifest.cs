/*
 * Reads, lists, saves, audits and deletes haulier manifest records through stored procedures, and
 * derives pallet facts from the despatches tied to a manifest. The ID constructor fills the
 * inherited fields through LoadDetails. Save and Save_Audit write those fields back and replace ID
 * with the Guid the procedure returns. ListManifestPallets walks from the manifest to its
 * despatches, their details and their pallets, and QACheckManifestPallets and
 * SplitRateBetweenDespatches build on that same walk. The single-record methods use
 * Database_Connection.SQLConnection, open it only when it is closed, close it in finally, and
 * rewrap failures with a method label appended.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Haulier_Manifest : DalviTra_Portable.Haulier_Manifest
    {
        public Haulier_Manifest() { }

        /// <summary>
        /// ID must be set before LoadDetails because the select procedure is keyed on it; if no row
        /// comes back, every other field keeps its default.
        /// </summary>
        public Haulier_Manifest(Guid ID)
        {
            this.ID = ID;

            LoadDetails();
        }

        /// <summary>
        /// Each filter is added only when it has a value, so an omitted argument leaves the stored
        /// procedure's own default in force. Customer, Depot and Haulier also skip Guid.Empty, so
        /// an empty selection acts the same as no filter.
        /// </summary>
        public static DataTable List(bool? Despatched = null, Guid? AllWaysInclude = null, DateTime? DespatchDateFrom = null, DateTime? DespatchDateTo = null, Guid? Customer = null, Guid? Depot = null, Guid? Haulier = null)
        {
            DataTable dt = new DataTable("dtHaulier_Manifests");

            try
            {
                // Fill opens and closes the shared connection itself when it finds it closed, so
                // no explicit Open or Close is needed here.
                System.Data.SqlClient.SqlDataAdapter da = new System.Data.SqlClient.SqlDataAdapter("rppsp_HAULIER_MANIFESTS_List_Select", Database_Connection.SQLConnection);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                if (Despatched.HasValue)
                    da.SelectCommand.Parameters.AddWithValue("@Despatched", Despatched.Value);

                if (AllWaysInclude.HasValue)
                    da.SelectCommand.Parameters.AddWithValue("@AllWaysInclude", AllWaysInclude.Value);

                if (DespatchDateFrom.HasValue)
                    da.SelectCommand.Parameters.AddWithValue("@DespatchDateFrom", DespatchDateFrom.Value.Date);

                if (DespatchDateTo.HasValue)
                    da.SelectCommand.Parameters.AddWithValue("@DespatchDateTo", DespatchDateTo.Value.Date.AddDays(1).AddSeconds(-1));

                if (Customer.HasValue)
                    if (Customer != Guid.Empty)
                        da.SelectCommand.Parameters.AddWithValue("@Customer", Customer.Value);

                if (Depot.HasValue)
                    if (Depot != Guid.Empty)
                        da.SelectCommand.Parameters.AddWithValue("@Depot", Depot.Value);

                if (Haulier.HasValue)
                    if (Haulier != Guid.Empty)
                        da.SelectCommand.Parameters.AddWithValue("@Haulier", Haulier.Value);

                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new System.Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.List"), ex);
            }

            return dt;
        }

        public void Save()
        {
            System.Data.SqlClient.SqlCommand cmd;
            System.Data.SqlClient.SqlConnection dbConn = null;

            try
            {
                dbConn = Database_Connection.SQLConnection;

                if (ID == Guid.Empty)
                    cmd = new System.Data.SqlClient.SqlCommand("rppsp_HAULIER_MANIFEST_Detail_Insert", dbConn);

                else
                {
                    cmd = new System.Data.SqlClient.SqlCommand("rppsp_HAULIER_MANIFEST_Detail_Update", dbConn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                    cmd.Parameters.AddWithValue("@Despatched", Despatched);
                }

                cmd.Parameters.AddWithValue("@Supplier", Supplier);
                cmd.Parameters.AddWithValue("@DespatchDate", DespatchDate);
                cmd.Parameters.AddWithValue("@VehicleReg", VehicleReg);
                cmd.Parameters.AddWithValue("@Trailer", Trailer);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.Parameters.AddWithValue("@Comments", Comments);
                cmd.Parameters.AddWithValue("@Rate", Rate);

                // Signature is sent only when it holds bytes; a null or zero-length array leaves
                // the parameter out, so the procedure's default applies.
                if (Signature != null && Signature.Length > 0)
                    cmd.Parameters.AddWithValue("@Signature", Signature);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                if (dbConn.State == System.Data.ConnectionState.Closed)
                    dbConn.Open();

                // The procedure must return the row's Guid as its first column; the cast fails on
                // anything else. Storing it means a freshly inserted object can be updated or
                // deleted next.
                ID = (Guid)cmd.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                // SQL Server numbers 2627 and 2601 are unique constraint and unique index
                // violations, turned here into a readable duplicate message.
                if (ex.Number == 2627 || ex.Number == 2601)
                    throw new Exception("This haulier manifest already exists", ex);

                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.Save"), ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.Save"), ex);
            }
            finally
            {
                // Closing here returns the shared connection to its closed state whether the call
                // succeeded or threw.
                if (dbConn.State == System.Data.ConnectionState.Open)
                    dbConn.Close();
            }
        }

        /// <summary>
        /// Updates the loading checklist fields (keys, unit, trailer cleanliness, load time,
        /// temperatures) of an existing manifest by ID, along with Despatched and Rate. Unlike
        /// Save, it has no insert path, so it needs a saved ID.
        /// </summary>
        public void Save_Audit()
        {
            System.Data.SqlClient.SqlCommand cmd;
            System.Data.SqlClient.SqlConnection dbConn = null;

            try
            {
                dbConn = Database_Connection.SQLConnection;
                cmd = new System.Data.SqlClient.SqlCommand("rppsp_HAULIER_MANIFEST_Detail_AUDIT_Update", dbConn);

                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.Parameters.AddWithValue("@Despatched", Despatched);
                cmd.Parameters.AddWithValue("@KeysOnHook", KeysOnHook);
                cmd.Parameters.AddWithValue("@UnitPresent", UnitPresent);
                cmd.Parameters.AddWithValue("@TrailerClean", TrailerClean);
                cmd.Parameters.AddWithValue("@TimeLoaded", TimeLoaded);
                cmd.Parameters.AddWithValue("@TrailerTemperatureSetTo", TrailerTemperatureSetTo);
                cmd.Parameters.AddWithValue("@TrailerTemperatureSet", TrailerTemperatureSet);
                cmd.Parameters.AddWithValue("@ProduceTemperature", ProduceTemperature);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.Parameters.AddWithValue("@Rate", Rate);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                if (dbConn.State == System.Data.ConnectionState.Closed)
                    dbConn.Open();

                // As in Save, the procedure has to return a Guid, which overwrites ID.
                ID = (Guid)cmd.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                if (ex.Number == 2627 || ex.Number == 2601)
                    throw new Exception("This haulier manifest already exists", ex);

                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.Save_Audit"), ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.Save_Audit"), ex);
            }
            finally
            {
                if (dbConn.State == System.Data.ConnectionState.Open)
                    dbConn.Close();
            }
        }

        /// <summary>
        /// Removes the row whose ID this object holds, through ExecuteNonQuery, so no result is
        /// read back.
        /// </summary>
        public void Delete()
        {
            System.Data.SqlClient.SqlConnection dbConn = null;

            try
            {
                dbConn = Database_Connection.SQLConnection;

                System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand("rppsp_HAULIER_MANIFEST_Detail_Delete", dbConn);

                cmd.Parameters.AddWithValue("@ID", ID);

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                if (dbConn.State == System.Data.ConnectionState.Closed)
                    dbConn.Open();

                cmd.ExecuteNonQuery();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // Error 547 is SQL Server's constraint conflict, raised when other rows still
                // reference this manifest.
                if (ex.Number == 547)
                    throw new System.Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                else
                    throw new System.Exception(ex.Message + System.Environment.NewLine + "DalviTra.Haulier_Manifest.Delete", ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.Delete"), ex);
            }
            finally
            {
                if (dbConn.State == System.Data.ConnectionState.Open)
                    dbConn.Close();
            }
        }

        /// <summary>
        /// Loops over every returned row, so if the procedure returned several, the last one's
        /// values would win. Required columns are cast directly and throw on DBNull. The checklist
        /// columns and Comments are assigned only when not DBNull, so a null column leaves the
        /// field's previous value in place.
        /// </summary>
        protected void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection dbConn = null;
            System.Data.SqlClient.SqlDataReader dr = null;

            try
            {
                dbConn = Database_Connection.SQLConnection;

                System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand("rppsp_HAULIER_MANIFEST_Detail_Select", dbConn) { CommandTimeout = Database_Connection.GlobalTimeout, CommandType = CommandType.StoredProcedure };

                cmd.Parameters.AddWithValue("@ID", ID);

                if (dbConn.State == System.Data.ConnectionState.Closed)
                    dbConn.Open();

                dr = cmd.ExecuteReader();

                while (dr.Read())
                {
                    ID = (Guid)dr["ID"];
                    ManifestNumber = Convert.ToInt32(dr["ManifestNumber"]);
                    Supplier = (Guid)dr["Supplier"];
                    DespatchDate = Convert.ToDateTime(dr["DespatchDate"]);
                    VehicleReg = Convert.ToString(dr["VehicleReg"]);
                    Trailer = Convert.ToString(dr["Trailer"]);
                    LastModifiedBy = (Guid)dr["LastMofifiedBy"];
                    LastModified = Convert.ToDateTime(dr["LastModified"]);
                    Despatched = Convert.ToBoolean(dr["Despatched"]);

                    if (dr["KeysOnHook"] != System.DBNull.Value)
                        KeysOnHook = Convert.ToBoolean(dr["KeysOnHook"]);

                    if (dr["UnitPresent"] != System.DBNull.Value)
                        UnitPresent = Convert.ToBoolean(dr["UnitPresent"]);

                    if (dr["TrailerClean"] != System.DBNull.Value)
                        TrailerClean = Convert.ToBoolean(dr["TrailerClean"]);

                    if (dr["TimeLoaded"] != System.DBNull.Value)
                        TimeLoaded = Convert.ToDateTime(dr["TimeLoaded"]);

                    if (dr["TrailerTemperatureSet"] != System.DBNull.Value)
                        TrailerTemperatureSet = Convert.ToBoolean(dr["TrailerTemperatureSet"]);

                    if (dr["TrailerTemperatureSetTo"] != System.DBNull.Value)
                        TrailerTemperatureSetTo = Convert.ToDecimal(dr["TrailerTemperatureSetTo"]);

                    if (dr["ProduceTemperature"] != System.DBNull.Value)
                        ProduceTemperature = Convert.ToDecimal(dr["ProduceTemperature"]);

                    if (dr["Comments"] != System.DBNull.Value)
                        Comments = Convert.ToString(dr["Comments"]);

                    // Rate goes through ToString before conversion, so the text form of the column
                    // value is what gets parsed.
                    Rate = Convert.ToDecimal(dr["Rate"].ToString());

                    // Signature is copied only when the column holds bytes, so a null column
                    // leaves any existing Signature untouched.
                    if (dr["Signature"] != null && dr["Signature"] != DBNull.Value)
                        Signature = (Byte[])dr["Signature"];
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.LoadDetails"), ex);
            }
            finally
            {
                if (dbConn.State == System.Data.ConnectionState.Open)
                    dbConn.Close();
            }
        }
        
        /// <summary>
        /// Passes this manifest's ID as Despatch.List's fifth argument. For each returned despatch
        /// it lists the Despatch_Detail rows, and for each detail it lists the Despatch_Pallet
        /// rows. DataTable.Merge adds each pallet table's schema and rows into dt, so the result
        /// starts with no columns and stays empty when nothing is found.
        /// </summary>
        public System.Data.DataTable ListManifestPallets()
        {
            System.Data.DataTable dt = new System.Data.DataTable();
            System.Data.DataTable despatchPallets = new System.Data.DataTable();

            try
            {
                foreach (System.Data.DataRow drD in Despatch.List(null, null, null, null, this.ID).Rows)
                {
                    foreach (System.Data.DataRow drDD in Despatch_Detail.List(new Guid(drD["ID"].ToString())).Rows)
                    {
                        despatchPallets = Despatch_Pallet.List(new Guid(drDD["ID"].ToString()));
                        dt.Merge(despatchPallets);
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.LoadDetails"), ex);
            }

            return dt;
        }
                
        /// <summary>
        /// The RED status of the QA_RAG group is looked up once before the loop. Every pallet row's
        /// Pallet column is then loaded as a Pallet and compared to it. Any match makes the result
        /// false, although the loop still loads the rest. With no pallets at all the result is
        /// true.
        /// </summary>
        public bool QACheckManifestPallets()
        {
            bool qaValid = true;
            Guid redId = new Status("RED", "QA_RAG").ID;

            try
            {
                foreach (DataRow dr in ListManifestPallets().Rows)
                {
                    Pallet plt = new Pallet(new Guid(dr["Pallet"].ToString()));
                    
                    if (plt.QAStatus == redId)
                        qaValid = false;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.QACheckManifestPallets"), ex);
            }

            return qaValid;
        }
        
        /// <summary>
        /// Spreads the manifest's Rate across its despatches in proportion to their pallet counts
        /// and saves each despatch's share as its HaulageCharge.
        /// </summary>
        public void SplitRateBetweenDespatches(DalviTra.User CurrentUser)
        {
            try
            {
                // A zero or negative rate returns quietly, before the despatched check, so nothing
                // is changed and nothing is thrown.
                if (this.Rate <= 0) return;

                if (!this.Despatched) throw new Exception(DalviTra.Localistaion.Strings.ManifestSplitRateFailedNotDesaptched);

                // totalPallets counts pallet rows across all despatches and is the denominator for
                // every share.
                int totalPallets = 0;
                Dictionary<Guid, List<Guid>> despatchPallets = new Dictionary<
                Guid, List<Guid>>();

                DataTable dtDespatches = DalviTra.Despatch.List(null, null, string.Empty, null, this.ID, null, null);
                
                foreach (DataRow drDESPATCH in dtDespatches.Rows)
                {
                    List<Guid> allPallets = new List<Guid>();
                    Guid despatchID = new Guid(drDESPATCH["ID"].ToString());

                    foreach (DataRow drLEG in DalviTra.Despatch_Detail.List(despatchID).Rows)
                    {
                        foreach (DataRow drPLT in DalviTra.Despatch_Pallet.List(new Guid(drLEG["ID"].ToString())).Rows)
                        {
                            Guid plt = new Guid(drPLT["ID"].ToString());
                            allPallets.Add(plt);
                            totalPallets += 1;
                        }

                    }
                    // Despatches with no pallets are left out, so they are not saved here and keep
                    // their existing HaulageCharge.
                    if (allPallets.Count > 0)
                        despatchPallets.Add(despatchID, allPallets);
                }

                // A non-empty dictionary means at least one pallet was counted, so totalPallets is
                // above zero and the division below cannot divide by zero.
                if (despatchPallets.Count > 0)
                {
                //split rate between despatches by their share of the pallets
                foreach (KeyValuePair<Guid, List<Guid>> kvp in despatchPallets)
                    {
                        DalviTra.Despatch d = new Despatch(kvp.Key);

                        // Share = Rate / total × this despatch's count, rounded to 2 places away
                        // from zero. Rate 100 with counts 3 and 6 gives 33.33 and 66.67. Each
                        // share is rounded on its own, so three despatches of 1 pallet each at
                        // Rate 100 get 33.33 apiece, which sums to 99.99.
                        decimal newDespatchRate = Math.Round(this.Rate / (decimal)totalPallets * kvp.Value.Count, 2, MidpointRounding.AwayFromZero);
                        d.HaulageCharge = newDespatchRate;

                        // Each despatch is saved separately under the current user's ID, so a
                        // failure partway through leaves the earlier despatches already updated.
                        d.Save(CurrentUser.ID, false);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Haulier_Manifest.SplitRateBetweenDespatches"), ex);
            }
        }
    }
}
