/*
 * Moves sales data between the system's own records and XML files, and between local disk and an
 * FTP server. GenerateXML reads a despatch with its sales order, details and pallets, maps each
 * customer, depot, haulier, product and tray type to the marketing organisation's codes, and
 * serialises one XML_Despatch file per despatch number. ImportSalesOrderXML goes the other way: it
 * deserialises a JD Edwards order file into Header and builds new or updated Sales_Order and
 * Sales_Order_Detail objects in memory. It saves them only once every order has been mapped, and
 * can then email a summary. The static FTP helpers each open one passive FtpWebRequest and share
 * no state with the rest of the class.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Windows.Forms;
using System.Xml.Serialization;
using DalviTra.XML_Automation.JDEdwards_DV910;

namespace DalviTra.XML_Automation
{
    public class XML_Transfer
    {
        #region Constructors

        public XML_Transfer()
        {
        }

        #endregion

        #region Despatch

        /// <summary>
        /// Writes the despatch as XML into SaveFileLocation, named after the despatch number; for
        /// example, folder C:\Out and despatch 1042 give C:\Out\1042.xml. It throws if any required
        /// marketing organisation mapping is missing.
        /// </summary>
        public void GenerateXML(Despatch Despatch, String SaveFileLocation)
        {
            try
            {
                // Appends a trailing backslash so the file name can be concatenated directly
                // below. A path that already ends in one is left as it is.
                if (!SaveFileLocation.EndsWith(@"\"))
                {
                    SaveFileLocation = $@"{SaveFileLocation}\";
                }

                if (!Directory.Exists(SaveFileLocation))
                {
                    Directory.CreateDirectory(SaveFileLocation);
                }

                var SaveLocation = $@"{SaveFileLocation}{Despatch.Number}.xml";
                // Any earlier file for the same despatch is deleted before the lookups run. If a
                // later step throws, no file for this number remains.
                if (File.Exists(SaveLocation))
                {
                    File.Delete(SaveLocation);
                }

                XmlSerializer x = new XmlSerializer(typeof(XML_Despatch));
                // The writer is opened only after the lookups, just before serialising.

                var XML_Despatch = new XML_Despatch();

                // Every code written to the file belongs to the sales order's marketing
                // organisation, so every later mapping lookup is keyed on SO.MarketingOrg.
                var SO = new Sales_Order(Despatch.SalesOrder, false);
                var MOC = new Marketing_Org_Customer(SO.MarketingOrg, Despatch.Customer);
                var MOD = new Marketing_Org_Depot(SO.MarketingOrg, Despatch.Depot);
                var MOH = new Marketing_Org_Haulier(SO.MarketingOrg, Despatch.Haulier);

                // The non-short-circuit | evaluates all three checks, and any single unmapped ID
                // aborts the export.
                if ((MOC.ID == Guid.Empty | MOD.ID == Guid.Empty | MOH.ID == Guid.Empty))
                {
                    throw new Exception("The customer, depot, or haulier is not assigned to a Marketing Organisation for order importing");
                }

                XML_Despatch.Customer = MOC.MarketingOrg_Customer;
                XML_Despatch.Depot = MOD.MarketingOrg_Depot;
                XML_Despatch.SalesOrder = SO.MarketingOrgPO;
                XML_Despatch.RequestDate = SO.RequiredDate;
                XML_Despatch.DespatchDate = Convert.ToDateTime(Despatch.DespatchDate);
                XML_Despatch.Haulier = MOH.MarketingOrg_Haulier;
                XML_Despatch.Supplier_DespatchID = Despatch.ID;
                XML_Despatch.Supplier_DespatchNo = Despatch.Number;
                XML_Despatch.Supplier_SalesNo = SO.Number;


                // Walks each despatch detail and then the pallets on it. DDetails is searched
                // again later to find the sales line for products on merged pallets.
                var DDetails = Despatch_Detail.List(Despatch.ID);
                foreach (DataRow DDRow in DDetails.Rows)
                {
                    // Rows whose ID is null are skipped together with all their pallets.
                    if (DDRow["ID"] != DBNull.Value)
                    {
                        var DD = new Despatch_Detail((Guid)DDRow["ID"]);
                        var DPs = Despatch_Pallet.List(DD.ID);
                        foreach (DataRow DPRow in DPs.Rows)
                        {
                            // The own-supplier account from settings is the default for pallets
                            // that did not arrive on a consignment.
                            var Supplier = new Supplier(new Guid(Settings.Setting("OwnSupplier", false)));
                            var DP = new Despatch_Pallet((Guid)DPRow["ID"]);
                            var SOD = new Sales_Order_Detail(DD.SalesLine);
                            var Pallet = new Pallet(DP.Pallet);
                            var TT = new TrayType(DD.TrayType);
                            var MOTT = new Marketing_Org_TrayType(SO.MarketingOrg, TT.ID);

                            DataTable PalletShrinkedTable = new DataTable();
                            // Pallet_Mixed rows list the original pallets combined into this one.
                            // No rows means a single-product pallet, which yields one XML entry;
                            // otherwise one entry is written for each original pallet.
                            PalletShrinkedTable = Pallet_Mixed.List(Pallet.ID);

                            //All products are the same
                            if (PalletShrinkedTable.Rows.Count == 0)
                            {
                                XML_Despatch_Pallets XML_DP = new XML_Despatch_Pallets();
                                // For a single-product pallet, the product, quantity and source
                                // all come from the despatched pallet itself, so PalletNo and
                                // SourcePallet carry the same number.
                                var MOP = new Marketing_Org_Product(SO.MarketingOrg, Pallet.Product);
                                if ((MOP.ID == Guid.Empty))
                                {
                                    throw new Exception("The one of the Products is not assigned to a Marketing Organisation for order importing");
                                }

                                if (TT.Name == null) TT.Name = String.Empty;

                                // Uses the import line number of the sales line this despatch
                                // detail fulfils, which links the entry back to the order line it
                                // was imported from.
                                XML_DP.LineNumber = SOD.ImportLineNo;
                                XML_DP.PalletNo = Pallet.Number;
                                XML_DP.Supplier_PalletID = Pallet.ID;
                                XML_DP.ProductCode = MOP.MarketingOrg_Product;
                                XML_DP.Quantity = Pallet.CurrentQuantity;
                                XML_DP.SourcePallet = Pallet.Number;
                                XML_DP.TrayType = TT.Name;
                                XML_DP.TrayTypeNo = MOTT.MarketingOrg_Tray;
                                XML_DP.Supplier_SourcePallet = Pallet.ID;
                                // A pallet with no consignment header is credited to the own
                                // supplier; otherwise the supplier account comes from the
                                // consignment the pallet arrived on.
                                if (Pallet.ConsignmentHeader == Guid.Empty)
                                {
                                    XML_DP.Supplier = Supplier.AccountCode;
                                }
                                else
                                {
                                    var Con = new Consignment(Pallet.ConsignmentHeader);
                                    XML_DP.Supplier = new Supplier(Con.Supplier).AccountCode;
                                }
                                XML_Despatch.Pallets.Add(XML_DP);
                            }
                            else
                            {
                                foreach (DataRow DataRowPalletShrinked in PalletShrinkedTable.Rows)
                                {
                                    XML_Despatch_Pallets XML_DP = new XML_Despatch_Pallets();
                                    // Each row's Original Pallet column gives one source pallet.
                                    // Its product, quantity and number describe this entry, while
                                    // PalletNo still names the merged pallet being despatched.
                                    var PalletOriginal = new Pallet((Guid)DataRowPalletShrinked["Original Pallet"]);
                                    var MOP = new Marketing_Org_Product(SO.MarketingOrg, PalletOriginal.Product);

                                    // An unmapped product, or a tray type that loaded with an
                                    // empty ID, aborts the whole export.
                                    if ((MOP.ID == Guid.Empty | TT.ID == Guid.Empty))
                                    {
                                        throw new Exception("The one of the Products or TrayTypes is not assigned to a Marketing Organisation for order importing");
                                    }

                                    //if sales order line product match the pallet
                                    if (PalletOriginal.Product == DD.Product)
                                    {
                                        XML_DP.LineNumber = SOD.ImportLineNo;
                                    }
                                    else
                                    {
                                        //sales order line product doesn't match the pallet,find right sales order line
                                        var foundRows = DDetails.Select($"[Product] = '{PalletOriginal.Product}'");
                                        // The first despatch detail with the same product supplies
                                        // the sales line; if none matches, the entry gets line
                                        // number 0. For example, a merged pallet despatched on a
                                        // line for product A but holding product B takes B's line
                                        // when this despatch has one.
                                        if (foundRows.Count() > 0)
                                        {
                                            var DosDD = new Despatch_Detail((Guid)foundRows[0]["ID"]);
                                            XML_DP.LineNumber = new Sales_Order_Detail(DosDD.SalesLine).ImportLineNo;
                                        }
                                        else XML_DP.LineNumber = default(Int32);
                                    }


                                    XML_DP.PalletNo = Pallet.Number;
                                    XML_DP.Supplier_PalletID = Pallet.ID;
                                    XML_DP.ProductCode = MOP.MarketingOrg_Product;
                                    // Uses the original pallet's current quantity, not the merged
                                    // pallet's total.
                                    XML_DP.Quantity = PalletOriginal.CurrentQuantity;
                                    XML_DP.SourcePallet = PalletOriginal.Number;
                                    XML_DP.TrayType = TT.Name;
                                    XML_DP.TrayTypeNo = MOTT.MarketingOrg_Tray;
                                    XML_DP.Supplier_SourcePallet = PalletOriginal.ID;

                                    // Applies the same supplier rule as for single-product
                                    // pallets, but to the original pallet's consignment.
                                    if (PalletOriginal.ConsignmentHeader == Guid.Empty)
                                    {
                                        XML_DP.Supplier = Supplier.AccountCode;
                                    }
                                    else
                                    {
                                        var S = new Supplier(new Consignment(PalletOriginal.ConsignmentHeader).Supplier);
                                        XML_DP.Supplier = S.AccountCode;
                                    }

                                    XML_Despatch.Pallets.Add(XML_DP);

                                }


                            }
                        }
                    }
                }

                // Serialising happens only after every pallet has been built, so a thrown lookup
                // writes no file.
                using (TextWriter writer = new StreamWriter(SaveLocation))
                {
                    x.Serialize(writer, XML_Despatch);
                    writer.Close();
                }


            }
            catch (Exception ex)
            {
                // Every failure, including missing mappings and file errors, is rethrown with the
                // method name appended to the message and the original kept as the inner
                // exception.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.XML_Transfer.GenerateXML(Sales_Order)"), ex);
            }
        }

        #endregion

        #region SalesOrder

        /// <summary>
        /// Parses an order file for MarketingOrg, creates or updates the matching sales orders and
        /// their lines, saves them, and returns each order with its lines. Only the
        /// R554211X_91B100T format is read. For any other root the result is empty, nothing is
        /// saved and no email goes out, because the summary text stays empty.
        /// </summary>
        public Dictionary<Sales_Order, List<Sales_Order_Detail>> ImportSalesOrderXML(User CurrentUser, String XMLFileLocation, Marketing_Org MarketingOrg)
        {
            StringBuilder EmailBody = new StringBuilder();
            var NewSalesOrders = new Dictionary<Sales_Order, List<Sales_Order_Detail>>();
            var NewSalesOrderDetails = new List<Sales_Order_Detail>();

            // Gives status NEW of the SALESORDER kind to every new order and every new line.
            var StatusNew = new Status("NEW", "SALESORDER");
            try
            {
                // The comparison is upper-cased, so the configured root matches in any letter
                // case.
                if (MarketingOrg.XMLRoot.ToUpper() == "R554211X_91B100T")
                {
                    // Takes the root element name from the file name, using its first two
                    // underscore-separated parts; for example, R554211X_91B100T_00123.xml gives
                    // R554211X_91B100T. A file name without an underscore fails on
                    // FileNameParts[1] and is reported through the outer catch.
                    var FileNameParts = Path.GetFileNameWithoutExtension(XMLFileLocation).ToString().Split('_').ToList();
                    XmlRootAttribute xRoot = new XmlRootAttribute($"{FileNameParts[0]}_{FileNameParts[1]}");
                    xRoot.Namespace = "http://www.schemas.e1.oracle.com";
                    // This root replaces the XmlRoot attribute on Header, so the expected root
                    // element follows the file name under the fixed namespace.
                    XmlSerializer serializer = new XmlSerializer(typeof(DalviTra.XML_Automation.JDEdwards_DV910.Header), xRoot);

                    // The file is read twice: first as text, so its full content is logged before
                    // parsing, and then again for deserialising. A file that fails to parse has
                    // therefore still been logged.
                    var XMLFileText = File.ReadAllText(XMLFileLocation);
                    Log.Generic(CurrentUser, "Import XML", "Sales Order XML Import Log", XMLFileText);

                    DalviTra.XML_Automation.JDEdwards_DV910.Header lstHeader;
                    using (StreamReader reader = new StreamReader(XMLFileLocation))
                    {
                        lstHeader = (DalviTra.XML_Automation.JDEdwards_DV910.Header)serializer.Deserialize(reader);
                        reader.Close();
                    }

                    foreach (var SO_DV910 in lstHeader.SalesOrders)
                    {
                        // Starts a fresh list for each order so each dictionary entry holds only
                        // its own lines.
                        NewSalesOrderDetails = new List<Sales_Order_Detail>();
                        var MOC = new Marketing_Org_Customer(MarketingOrg.ID, SO_DV910.Customer.CustomerCode);
                        var MOD = new Marketing_Org_Depot(MarketingOrg.ID, SO_DV910.Depot.DepotCode);

                        // An unmapped customer or depot aborts the import. Nothing is saved until
                        // every order has been parsed, so no order from the file is stored.
                        if ((MOC.ID == Guid.Empty | MOD.ID == Guid.Empty))
                        {
                            throw new Exception("The customer or depot is not assigned to a Marketing Organisation for order importing");
                        }

                        Sales_Order SO;
                        // Orders are matched by marketing organisation and the file's sales order
                        // number. A match is reloaded and updated; otherwise a new order is
                        // started. Either way, EmailBody gains one line per order.
                        var SalesOrderID = Sales_Order.FindID(MarketingOrg.ID, SO_DV910.SalesOrderNumber.ToString());
                        if (SalesOrderID == Guid.Empty)
                        {
                            SO = new Sales_Order();
                            SO.Status = StatusNew.ID;
                            SO.Notes = "Order entered via XML Import";
                            EmailBody.AppendLine($"A new order has been added via an XML import");
                        }
                        else
                        {
                            SO = new Sales_Order(SalesOrderID, false);
                            EmailBody.AppendLine($"Order {SO.Number.ToString()} has been updated via an XML import");
                            SO.Notes += String.Format("{0}Order updated via XML Import", Environment.NewLine);
                        }

                        SO.CustomerRef = SO_DV910.CustomerPO;
                        SO.Customer = MOC.Customer;
                        SO.Depot = MOD.Depot;
                        // Resets OrderDate to the current time on updated orders as well as new
                        // ones.
                        SO.OrderDate = DateTime.Now;

                        // Throws if the request date text cannot be parsed, which aborts the whole
                        // import.
                        SO.RequiredDate = SO_DV910.RequestDate_DT();
                        SO.MarketingOrg = MarketingOrg.ID;
                        SO.MarketingOrgPO = SO_DV910.SalesOrderNumber;
                        SO.EnteredBy = CurrentUser.ID;
                        SO.ModifiedBy = CurrentUser.ID;

                        foreach (var SOD_DV910 in SO_DV910.OrderDetail)
                        {
                            // A line whose product is unmapped aborts the import; only the product
                            // mapping is tested here.
                            var MOP = new Marketing_Org_Product(MarketingOrg.ID, SOD_DV910.ProductCode);
                            var MOTT = new Marketing_Org_TrayType(MarketingOrg.ID, SOD_DV910.Container);


                            if ((MOP.ID == Guid.Empty))
                            {
                                throw new Exception("The one of the Products or TrayTypes is not assigned to a Marketing Organisation for order importing");
                            }

                            Sales_Order_Detail SOD;
                            // A new order has no ID yet, so all of its lines are new. For an
                            // existing order, each line is matched by its import line number and
                            // reused if found.
                            if (SO.ID == Guid.Empty)
                            {
                                SOD = new Sales_Order_Detail();
                                SOD.Status = StatusNew.ID;
                            }
                            else
                            {
                                var SOD_ID = Sales_Order_Detail.FindID(SO.ID, SOD_DV910.LineNumber);
                                if (SOD_ID == Guid.Empty)
                                {
                                    SOD = new Sales_Order_Detail();
                                    SOD.Status = StatusNew.ID;
                                }
                                else
                                {
                                    SOD = new Sales_Order_Detail(SOD_ID);
                                }
                            }

                            // Prices, VAT and the entry date are reset on every import, for reused
                            // lines too.
                            SOD.EnteredDate = DateTime.Now;
                            SOD.PriceExVAT = 0;
                            SOD.VAT = 0;
                            SOD.PriceIncVat = 0;
                            SOD.Product = MOP.Product;
                            SOD.Qty = SOD_DV910.Quantity;
                            SOD.TrayType = MOTT.TrayType;
                            SOD.ImportLineNo = SOD_DV910.LineNumber;
                            SOD.EnteredBy = CurrentUser.ID;
                            SOD.ModifiedBy = CurrentUser.ID;
                            NewSalesOrderDetails.Add(SOD);
                        }

                        NewSalesOrders.Add(SO, NewSalesOrderDetails);
                    }
                }

                // Saving starts only after every order has been parsed and mapped. Each header is
                // saved before its lines so that its ID exists to set as their Header. A failure
                // part-way through leaves the earlier orders saved.
                foreach (var SO in NewSalesOrders)
                {
                    var EditedSO = SO.Key;
                    var EditedSODs = SO.Value;

                    EditedSO.Save();
                    foreach (var EditedSOD in EditedSODs)
                    {
                        EditedSOD.Header = EditedSO.ID;
                        EditedSOD.Save();
                    }
                }
                try
                {
                    // A notification is attempted only when the marketing organisation has an
                    // internal address. SMTP details come from settings.
                    if (MarketingOrg.InternalEmailAddressNotification != String.Empty)
                    {
                        var email = new global::Core_Details.eMail(new global::Core_Details.Licensing() { ModuleName = "LICENSE_GENERATOR_INTERNAL", LicensedTo = "SyroRen Ltd", ExpiryDate = new DateTime(3000, 1, 1), LicenseKey = "YOUR_LICENSE_KEY" });
                        email.Body = EmailBody.ToString();
                        email.Domain = Settings.Setting("SMTP Domain");
                        email.HTML = false;
                        email.Password = Settings.Setting("SMTP Password", true);
                        email.Sender = Settings.Setting("SMTP Sender", true);
                        email.Server = Settings.Setting("SMTP Server", true);
                        email.Username = Settings.Setting("SMTP Username", true);
                        Boolean SSL;
                        // A missing or unparsable SMTP SSL setting leaves SSL set to false.
                        Boolean.TryParse(Settings.Setting("SMTP SSL"), out SSL);
                        if (SSL)
                        {
                            email.SSL = SSL;
                        }
                        else email.SSL = false;

                        email.Subject = "Sales Order Imported via XML";

                        email.Recipients.Add(MarketingOrg.InternalEmailAddressNotification);
                        // Sending is skipped when the server, sender, username or summary text is
                        // empty.
                        if (!(email.Server == String.Empty | email.Sender == String.Empty | email.Username == String.Empty | EmailBody.ToString() == String.Empty))
                        {
                            email.Send();
                        }
                    }
                }
                catch (Exception emailEx) { var EmailErrorMessage = emailEx.Message; }
                // Email failures were caught above and discarded, so the saved orders are still
                // returned.
                return NewSalesOrders;


            }
            catch (Exception ex)
            {
                // Parse and save failures are rethrown with the method name appended. Orders saved
                // before the failure stay saved.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.XML_Transfer.ImportSalesOrderXML"), ex);
            }
        }

        #endregion


        #region FTPFunctions

        /// <summary>
        /// Returns the server's raw directory listing text for Server followed by Folder, which are
        /// joined with nothing between them, so one of the two must supply the slash. The listing
        /// is also written to the console.
        /// </summary>
        public static string ListFTPFiles(string Server, string Username, string Password, Boolean SSL, string Folder)
        {
            FtpWebRequest Request = (FtpWebRequest)WebRequest.Create(new Uri($"{Server}{Folder}"));
            Request.EnableSsl = SSL;
            Request.Method = WebRequestMethods.Ftp.ListDirectory;
            Request.Credentials = new NetworkCredential(Username, Password);
            // Passive mode makes the client open the data connection.
            Request.UsePassive = true;

            WebResponse Response = Request.GetResponse();

            StreamReader Reader = new StreamReader(Response.GetResponseStream());

            String Names = Reader.ReadToEnd();

            Console.WriteLine(Names);

            Reader.Close();
            Response.Close();

            return Names;
        }

        /// <summary>
        /// Downloads Folder\File into a new MemoryStream. After CopyTo the stream's position is at
        /// its end, so a caller must rewind it before reading.
        /// </summary>
        public static MemoryStream DownloadFile(string Server, string Username, string Password, Boolean SSL, string Folder, string File)
        {
            MemoryStream output = new MemoryStream();
            FtpWebRequest Request = (FtpWebRequest)WebRequest.Create(new Uri($"{Server}{Folder}\\{File}"));
            Request.EnableSsl = SSL;
            Request.Method = WebRequestMethods.Ftp.DownloadFile;
            Request.Credentials = new NetworkCredential(Username, Password);
            Request.UsePassive = true;

            // GetResponse sends the command and throws a WebException if the server refuses it.
            WebResponse Response = Request.GetResponse();

            Response.GetResponseStream().CopyTo(output);

            Response.Close();

            return output;
        }

        /// <summary>
        /// Deletes Folder\File on the server. The command runs when the response is requested, and
        /// that response is closed at once.
        /// </summary>
        public static void DeleteFile(string Server, string Username, string Password, Boolean SSL, string Folder, string File)
        {
            FtpWebRequest Request = (FtpWebRequest)WebRequest.Create(new Uri($"{Server}{Folder}\\{File}"));
            Request.EnableSsl = SSL;
            Request.Method = WebRequestMethods.Ftp.DeleteFile;
            Request.Credentials = new NetworkCredential(Username, Password);
            Request.UsePassive = true;

            Request.GetResponse().Close();
        }
        /// <summary>
        /// Uploads the whole Data array as Folder\File. ContentLength is set to its length before
        /// the request stream is opened.
        /// </summary>
        public static void UploadFile(string Server, string Username, string Password, Boolean SSL, string Folder, string File, Byte[] Data)
        {
            FtpWebRequest Request = (FtpWebRequest)WebRequest.Create(new Uri($"{Server}{Folder}\\{File}"));
            Request.EnableSsl = SSL;
            Request.Method = WebRequestMethods.Ftp.UploadFile;
            Request.Credentials = new NetworkCredential(Username, Password);
            Request.UsePassive = true;
            Request.ContentLength = Data.Length;

            Stream Stream = Request.GetRequestStream();
            Stream.Write(Data, 0, Data.Length);
            Stream.Close();

            // The upload completes, and the server's reply is checked, only when the response is
            // fetched after the request stream has been closed.
            Request.GetResponse().Close();
        }

        #endregion


    }
}
