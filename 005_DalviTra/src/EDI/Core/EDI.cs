/*
 * Holds one parsed EDI order and turns it into a saved sales order. A reader fills the public
 * fields and lists. ErrorChecker_Orders validates the date, customer, depot, products and
 * quantities, and Generate_SalesOrder runs that check first, then writes a Sales_Order with one
 * detail per line only when the report is empty. Optional settings then create a despatch and a
 * production order. Log and List record and read EDI files through stored procedures, and Clone
 * gives the shallow copy the reader uses to keep each finished order.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using DalviTra;
using DalviTra.Localistaion;
using System.Text;

namespace DalviTra.EDI.Core
{
    /// <summary>
    /// Only the four lists start non-null; string fields such as DepotRAW and OrderNumber stay null
    /// until a record sets them.
    /// </summary>
    public class EDI
    {
        public System.Collections.Generic.List<string> Address = new System.Collections.Generic.List<string>();
        public System.Collections.Generic.List<string> DeliveryComments = new System.Collections.Generic.List<string>();
        public System.Collections.Generic.List<string> OrderComments = new System.Collections.Generic.List<string>();
        public System.Collections.Generic.List<EDI_Line> Lines = new System.Collections.Generic.List<EDI_Line>();

        public enum OrderType
        {
            NewOrder = 1,
            Changed = 2,
            Cancelled = 3
        }

        /// <summary>
        /// This is so once you found an invalid product, we stop from reporting with every order item that has the same product
        /// </summary>
        public static List<string> AlreadyReportedNotSetupProducts = new List<string>();


        /// <summary>
        /// Holds 0, which is no OrderType member, until a type code is recognised.
        /// </summary>
        public OrderType FileType;
        public Guid Supplier;
        public string SupplierRAW;
        public Guid Customer;
        public string CustomerRAW;
        public int FileVersion;
        public Guid Depot;
        public string DepotRAW;
        public string OrderNumber;
        public DateTime DeliveryDate;


        /// <summary>
        /// Convert the V850 Customer Code into a Customer ID
        /// </summary>
        /// <returns></returns>
        public static Guid CustomerID(string Code)
        {
            Customer oCustomer = new Customer(Code);
            return oCustomer.ID;
        }
        /// <summary>
        /// Supplier codes are not mapped, always returns an empty ID
        /// </summary>
        /// <returns></returns>
        public static Guid SupplierID(string Code)
        {
            return Guid.Empty;
        }

        /// <summary>
        /// Convert the V850 Customer Depot Code into a Customer Depot ID
        /// </summary>
        /// <returns></returns>
        public static Guid DepotID(string Code)
        {
            Customer_Depot oDepot = new Customer_Depot(Code);
            return oDepot.ID;
        }

        public KeyValuePair<string, StringBuilder> Generate_SalesOrder(User CurrentUser)
        {
            StringBuilder sbErrorReport = ErrorChecker_Orders();

            // The pair is built before the order is processed but holds the same builder, so the
            // production-order error appended below still reaches the caller.
            KeyValuePair<string, StringBuilder> kvp = new KeyValuePair<string, StringBuilder>(this.CustomerRAW, sbErrorReport);


            if (sbErrorReport.Length == 0) //Only process orders if no errors have been found
            {
                Sales_Order oSalesOrder = new Sales_Order();
                oSalesOrder.ModifiedBy = CurrentUser.ID;
                oSalesOrder.Notes = Strings.EDI_Order_Generated;
                oSalesOrder.OrderDate = DateTime.Now;
                oSalesOrder.ModifiedDate = DateTime.Now;
                // RequiredDate takes the parsed delivery date.
                oSalesOrder.RequiredDate = this.DeliveryDate;
                oSalesOrder.EnteredDate = DateTime.Now;
                oSalesOrder.Status = new Status("NEW", "SalesOrder").ID;
                oSalesOrder.Customer = this.Customer;
                oSalesOrder.Depot = this.Depot;
                oSalesOrder.CustomerRef = this.OrderNumber.ToString();
                oSalesOrder.Save();


                // The header was saved first so its ID exists to link each detail to it.
                foreach (EDI_Line oLine in this.Lines)
                {
                    Sales_Order_Detail oDetail = new Sales_Order_Detail();
                    oDetail.EnteredBy = CurrentUser.ID;
                    oDetail.EnteredDate = DateTime.Now;
                    oDetail.Header = oSalesOrder.ID;
                    oDetail.ModifiedBy = CurrentUser.ID;
                    oDetail.ModifiedDate = DateTime.Now;
                    oDetail.Product = oLine.Product;
                    oDetail.Qty = oLine.Quantity;
                    oDetail.Status = new Status("NEW", "SalesOrder").ID;
                    oDetail.Save();
                }

                // Setting values are compared after ToUpper, so "true" and "True" both switch this
                // on. The manifest setting must hold a valid GUID string, or the Guid constructor
                // throws.
                if (Settings.Setting("Despatch_Auto_Create").ToUpper() == "TRUE")
                {
                    Haulier_Manifest oManifest = new Haulier_Manifest(new Guid(Settings.Setting("Haulier_Manifest_Default")));

                    // The despatch is generated as the "admin.strator" user, not CurrentUser.
                    oSalesOrder.Generate_Despatch(new User("admin.strator"), oManifest, string.Empty, string.Empty);
                }
                if (Settings.Setting("Production_Order_Auto_Create").ToUpper() == "TRUE")
                {
                    // A failed production order comes back as a returned exception rather than a
                    // thrown one. Its text joins the report, but the saved order stays.
                    Exception exProduction = oSalesOrder.Generate_ProductionOrder(CurrentUser);
                    if (exProduction != null)
                    {
                        sbErrorReport.AppendLine(string.Format(Strings.ProductionOrderFailedGenerate, exProduction));
                    }
                }

            }

            // The key is CustomerRAW, so callers can tell which customer each report belongs to.
            return kvp;
        }

        /// <summary>
        /// Check the orders for any missing / errors and report them back to the sender
        /// </summary>
        /// <returns></returns>
        public StringBuilder ErrorChecker_Orders()
        {
            // Several problems can be reported at once, one per line.
            StringBuilder sbError = new StringBuilder();
            // Codes already reported for this order, so each unknown code appears once however
            // many lines use it.
            List<string> reportedInThisOrder = new List<string>();
            try
            {

                // MinValue means no DIN record set a date. The past-date test compares dates only,
                // so today's date passes.
                if (this.DeliveryDate == DateTime.MinValue)
                {
                    sbError.AppendLine(Strings.EDI_Missing_DeliveryDate);
                }
                else
                {
                    if (this.DeliveryDate.Date < DateTime.Now.Date)
                    {
                        sbError.AppendLine(Strings.EDI_Invalid_DeliveryDate);
                    }
                }

                if (this.Customer == Guid.Empty)
                {
                    string strError = string.Format(Strings.EDI_Invalid_Customer, this.CustomerRAW);
                    sbError.AppendLine(strError);
                }

                if (this.Depot == Guid.Empty)
                {
                    string strErrorDepot = string.Format(Strings.EDI_Invalid_CustomerDepot, this.DepotRAW);
                    sbError.AppendLine(strErrorDepot);
                }

                foreach (EDI_Line oLine in Lines)
                {
                    if (oLine.Product == Guid.Empty)
                    {
                        if (reportedInThisOrder.Contains(oLine.ProductCodeRAW) == false)  //If we have already told the EDI client about a Product we dont know about, dont tell them everytime the same problem exists on the Order !
                        {
                            string strProductNotFoundError = string.Format(Strings.EDI_Invalid_Product, oLine.ProductCodeRAW, oLine.ProductName);
                            sbError.AppendLine(strProductNotFoundError);
                            reportedInThisOrder.Add(oLine.ProductCodeRAW);
                            // The static list spans all orders in the process and gets each code
                            // once.
                            if (AlreadyReportedNotSetupProducts.Contains(oLine.ProductCodeRAW) == false)
                            {
                                AlreadyReportedNotSetupProducts.Add(oLine.ProductCodeRAW);
                            }
                        }
                    }
                    else
                    {
                        //We have a valid product so check it can be put into a production order

                        if (Settings.Setting("Production_Order_Auto_Create").ToUpper() == "TRUE")
                        {
                            // Runs only when production orders are created automatically, so a
                            // product that cannot be made is reported before anything is saved.
                            Exception exProduction = Production_Order.CheckProductForProductionOrderErrors(new Product(oLine.Product));

                            if (exProduction != null)
                            {
                                string strProductionError = exProduction.Message;
                                sbError.AppendLine(strProductionError);
                            }

                        }

                    }
                    //check the quantities are valid
                    if (oLine.Quantity < 0)
                    {
                        // Zero passes; only negative quantities are errors, and lines with unknown
                        // products are still checked.
                        sbError.AppendLine(Strings.EDI_Invalid_Quantity);
                    }

                }




            }
            catch (Exception exc)
            {
                // Any exception becomes a line of the report, so the method returns a non-empty
                // report instead of throwing.
                sbError.AppendLine(exc.Message);
            }
            return sbError;
        }

        public static void Log(string FileName, string FileData, Guid Customer, bool Processed, string ErrorMessage)
        {
            // Uses the shared connection object, which is opened here and closed in finally even
            // when the insert fails.
            SqlConnection c = Database_Connection.SQLConnection;

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_EDI_File_Log_Insert", c);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.AddWithValue("@FileName", FileName);
                cmd.Parameters.AddWithValue("@FileData", FileData);
                cmd.Parameters.AddWithValue("@Processed", Processed);
                cmd.Parameters.AddWithValue("@ErrorMessage", ErrorMessage);
                if (Customer == Guid.Empty)
                {
                    // An empty customer ID is stored as NULL.
                    cmd.Parameters.AddWithValue("@Customer", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Customer", Customer);
                }






                c.Open();
                cmd.ExecuteNonQuery();
            }

            catch (Exception exc)
            {
                // The method tag is appended to the message, and the original is kept as the inner
                // exception.
                throw new Exception(exc.Message + Environment.NewLine + "{EDI.EDI_Core.Log}", exc);
            }
            finally
            {
                c.Close();
            }

        }

        /// <summary>
        /// Return a shallow copy of this object
        /// </summary>
        /// <returns></returns>
        public EDI Clone()
        {
            // MemberwiseClone copies field values, so the clone shares the Address, comment and
            // Lines lists with this object.
            EDI oClone = (EDI)this.MemberwiseClone();
            return oClone;
        }

        /// <summary>
        /// Returns a list of all the EDI Files
        /// </summary>
        /// <returns></returns>
        public static DataTable List(bool Processed = false)
        {

            DataTable dt = new DataTable();
            try
            {
                // The adapter opens and closes its own connection from the connection string
                // during Fill, and Processed is passed as @Processed.
                SqlDataAdapter da = new SqlDataAdapter("rppsp_EDI_File_List", Database_Connection.ConnectionString);

                //Select the stored procedure for execution
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                //Populate the stored procedure paramaters
                da.SelectCommand.Parameters.AddWithValue("@Processed", Processed);

                //Fill the datatable throug the adaptor
                da.Fill(dt);

            }
            catch (Exception exc)
            {
                throw exc;
            }

            return dt;
        }

    }
}
