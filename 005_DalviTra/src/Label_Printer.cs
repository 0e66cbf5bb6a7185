/*
 * Builds ZPL label code for a pallet and sends it over TCP to a network label printer, or queues
 * the job for a printing service when the General_UseLabelPrintingService setting is on.
 * Print(Pallet) is the main entry point. GeneratePrintCode picks a template by whether the pallet
 * has a consignment header, fills its {placeholder} tokens through the Add...LabelData helpers,
 * then PreparePrintCode frames the result. Print() then writes PrintCode to the printer Copies
 * times. These steps share the inherited PrintCode builder and Copies count, so they must run in
 * that order on one instance. Tokens are replaced in place, so the first helper to fill a token
 * decides its value and later helpers find nothing left to replace.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using PritaRia;

namespace DalviTra
{
    public class Label_Printer : DalviTra_Portable.Label_Printer
    {
        #region Constructors

        /// <summary>
        /// Default Label_Printer Constructor
        /// </summary>
        /// <param name="Printer">Ip Address of the printer the label is being sent to</param>
        public Label_Printer(string Printer, int Port = 9100)
        {
            // Port defaults to 9100, the usual raw printing port for network label printers.
            this.PrinterAddress = Printer;
            this.PrinterPort = Port;
        }
        #endregion

        #region Protected Methods
        /// <summary>
        /// This method will ensure that the final print code is correct in that it starts and finish with ^XA and ^XZ respectfully.
        /// If the template does not contain these commands then the method will add them. It also ensures that all of the label
        /// content is prepended with ^FD and ^FS.
        /// </summary>
        protected void PreparePrintCode()
        {
            StringBuilder LabelCode = new StringBuilder();
            // PositionLineHeight is the y position for the next plain text line. It starts at 50
            // and grows by AutoLineHeightIncrement after each text line.
            int PositionLineHeight = 50;

            try
            {
                // To ensure that any embedded label code is correct we need to ensure that every thing EXCEPT for the label print code start on a newline.
                // eg ^XZBBC will result in the second ^ being treated as the start of a code.
                if (!PrintCode.ToString().StartsWith("^XA")) { LabelCode.AppendLine("^XA"); }

                // Splitting on each character of the newline means that, where the newline is CR
                // LF, an empty entry appears between the two characters, and the length check
                // skips it. For example, "^XA\r\nHello\r\n^XZ" splits into "^XA", "", "Hello", "",
                // "^XZ".
                foreach (string Line in PrintCode.ToString().Split(Environment.NewLine.ToCharArray()))
                {
                    if (Line.Length > 0)
                    {
                        string l = Line;
                        if (Line[0] == '\n') { l = Line.Remove(0, 1); }

                        // Lines starting with ^ are treated as printer commands and copied
                        // unchanged onto their own line.
                        if (Line.StartsWith("^")) { LabelCode.AppendLine(l); }
                        else
                        {
                            // Plain text becomes a field at x 50 and the current y, in font 0 at
                            // size 50 by 50, wrapped in ^FD and ^FS. With "Hello" as the first
                            // text line this gives ^FO50,50^A0N50,50^FDHello^FS, and the next text
                            // line moves down by AutoLineHeightIncrement.
                            if (Line != string.Empty)
                            {
                                // Print the line content
                                LabelCode.Append("^FO50,"); LabelCode.Append(PositionLineHeight.ToString());
                                LabelCode.Append("^A0N50,50");
                                LabelCode.Append("^FD"); LabelCode.Append(Line); LabelCode.AppendLine("^FS");
                                PositionLineHeight += AutoLineHeightIncrement;
                            }
                        }
                    }
                }
                // Both the ^XA and ^XZ checks look at the start and end of the whole original
                // code, not at individual lines.
                if (!PrintCode.ToString().EndsWith("^XZ")) { LabelCode.AppendLine("^XZ"); }

                // PrintCode now refers to the rebuilt builder, and the previous contents are
                // dropped.
                PrintCode = LabelCode;
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Printer.PreparePrintCode");
            }
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// Take the current print code in the instance of the class and sends it to the printer
        /// </summary>
        public void Print()
        {
            try
            {
                if (this.PrinterAddress != "0.0.0.0" && this.PrinterAddress.Trim() != string.Empty)
                {
                    // Open a connection to the printer
                    System.Net.Sockets.TcpClient Client = new System.Net.Sockets.TcpClient();
                    // Connect runs synchronously, so a bad host or a refused port surfaces here as
                    // a SocketException that is handled below.
                    Client.Connect(this.PrinterAddress, this.PrinterPort);

                    // Open a print stream
                    System.IO.StreamWriter Writer = new System.IO.StreamWriter(Client.GetStream());

                    // Print the required number of copies
                    for (int x = 1; x <= Copies; x++)
                    {
                        // Write the print code to the socket
                        Writer.Write(PrintCode);
                        // Each copy sends the full print code again, so Copies of 3 sends the
                        // label three times, and Copies of zero or less sends nothing.
                        Writer.Flush();
                    }
                    // Closer the stream and connection down
                    Writer.Close();
                    Client.Close();
                }
            }
            catch (System.Net.Sockets.SocketException ex)
            {
                // Error code 11001 is mapped to the localized printer-address-not-found message,
                // with the socket message, a newline and the method name as its format arguments.
                if (ex.ErrorCode == 11001)
                {
                    throw new Exception(string.Format(Localistaion.Strings.Printer_Address_Not_Found, ex.Message, Environment.NewLine, "Label_Printer.Print"));
                }
                else { throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Label_Printer.Print")); }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Printer.Print");
            }
        }

        public void Print(Pallet Pallet, bool IsServiceCall = false)
        {
            string CopiesString = string.Empty;

            try
            {
                // The same no-printer check as in Print() runs first, so neither queueing nor
                // label generation happens for an unset printer.
                if (this.PrinterAddress == "0.0.0.0" | this.PrinterAddress.Trim() == string.Empty) { return; }

                // If this flag is true then the machine is acting as a client of the NetworkPrinterAgentService and will be passing off its print to that service
                if (Convert.ToBoolean(Settings.Setting("General_UseLabelPrintingService", false).ToUpper() == bool.TrueString.ToUpper() && !IsServiceCall))
                {
                    // When the setting reads true in any letter case and the call is not flagged
                    // as a service call, the pallet is written to the print queue instead of being
                    // printed. Passing IsServiceCall as true prints directly even when the setting
                    // is on.
                    Label_Print_Queue PQ = new Label_Print_Queue
                    {
                        Pallet = Pallet.ID,
                        PrinterAddress = this.PrinterAddress,
                        RawPalletLabel = Pallet.ConsignmentHeader == System.Guid.Empty,
                        Port = this.PrinterPort
                    };
                    // Save works out the raw-label flag it stores from the pallet's consignment
                    // header rather than from the RawPalletLabel value set here.
                    PQ.Save();
                }
                else
                {
                    // GeneratePrintCode also sets Copies from the consignment or production copies
                    // setting.
                    GeneratePrintCode(Pallet);

                    // A copy count of -1 is replaced: CopiesString is parsed, and when it holds no
                    // number, Copies becomes 1.
                    if (Copies == -1)
                    {
                        if (int.TryParse(CopiesString, out int TempCount)) { Copies = TempCount; }
                        else { Copies = 1; }
                    }

                    Print();
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Printer.Print(Pallet)");
            }
        }

        public void GeneratePrintCode(Pallet Pallet)
        {
            try
            {
                // PrintCode is cleared first so that a reused instance starts from an empty
                // template.
                PrintCode.Clear();

                // A pallet with a consignment header gets the consignment template and copy count;
                // any other pallet is treated as production output.
                if (Pallet.ConsignmentHeader != Guid.Empty)
                {
                    // Consignment Label
                    Copies = int.Parse(Settings.Setting("Consignment_Pallet_Label_Copies", false));
                    Template PalletLabel = new Template("Pallet_Label_Consignment"); PrintCode.Append(PalletLabel.Value);
                    AddConsignmentLabelData(Pallet);
                }
                else
                {
                    // Production Label
                    Copies = int.Parse(Settings.Setting("Production_Pallet_Label_Copies", false));

                    Production_Order Order = new Production_Order(Pallet.Production);
                    Customer cust = new Customer(Order.Customer);

                    // A customer's own label, when it is anything other than blank, replaces the
                    // standard production template.
                    if (cust.PalletLabel == null || cust.PalletLabel.Trim() == string.Empty)
                    {
                        Template PalletLabel = new Template("Pallet_Label_Production"); PrintCode.Append(PalletLabel.Value);
                    }
                    else
                    {
                        PrintCode.Append(cust.PalletLabel);
                    }
                    // Production data is added before the generic data, so any token that both
                    // fill takes the production value.
                    AddProductionLabelData(Pallet, Order, cust);
                }
                // Generic pallet, product and variety tokens are filled last for both label kinds.
                // After that, PreparePrintCode adds the ^XA and ^XZ frame and turns plain text
                // lines into fields.
                AddGenericLabelData(Pallet);
                PreparePrintCode();
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Printer.GeneratePrintCode");
            }
        }
        #endregion

        #region Private methods
        /// <summary>
        /// Add the data from both Consignment and Production Pallets to the Print_Code being produced.
        /// However in a lot of cases one or the other will not be based on whether or not the Pallet has a 
        /// Consignment_Header or not.
        /// </summary>
        /// <param name="Pallet">Pallet being printed</param>
        private void AddGenericLabelData(Pallet Pallet)
        {
            // The product, its unit of measure and the variety are loaded by ID before any
            // replacement is made.
            Product Product = new Product(Pallet.Product);
            Unit_Of_Measure Unit = new Unit_Of_Measure(Product.UnitOfMeasure);
            Variety Variety = new Variety(Pallet.Variety);

            PrintCode.Replace("{Pallet_Created}", Pallet.CreatedDate.ToString(Localistaion.Strings.ShortDateString));
            PrintCode.Replace("{Pallet_Created_Day}", Pallet.CreatedDate.DayOfWeek.ToString());
            PrintCode.Replace("{Pallet_Created_Time}", Pallet.CreatedDate.ToString("HH:mm"));
            PrintCode.Replace("{Pallet_OrigQty}", Pallet.OriginalQuanity.ToString());
            // Quantities and weights are rounded to two places and any ".00" is removed, so 12.004
            // prints as 12, while 12.5 keeps its decimals.
            PrintCode.Replace("{Pallet_Qty}", Math.Round(Pallet.CurrentQuantity, 2).ToString().Replace(".00", string.Empty));
            PrintCode.Replace("{Pallet_No}", Pallet.Number.ToString());
            // Any occurrence of the literal 123456 in the template is also replaced by the pallet
            // number, alongside the {Pallet_No} token.
            PrintCode.Replace("123456", Pallet.Number.ToString());
            PrintCode.Replace("{Pallet_SupplierDeliveryNote}", Pallet.SupplierDeliveryNote.ToString());

            PrintCode.Replace("{Pallet_OriginalNetWeight}", Math.Round(Pallet.OriginalNetWeight, 2).ToString().Replace(".00", string.Empty));
            PrintCode.Replace("{Pallet_CurrentNetWeight}", Math.Round(Pallet.CurrentNetWeight, 2).ToString().Replace(".00", string.Empty));

            // Each optional date either fills its tokens or blanks them, so the tokens do not
            // print as literal text when the date is missing.
            if (Pallet.HarvestDate.HasValue)
            {
                PrintCode.Replace("{Pallet_HarvestDate}", Pallet.HarvestDate.Value.ToString(Localistaion.Strings.ShortDateString));
                PrintCode.Replace("{Pallet_HarvestDate_Day}", Pallet.HarvestDate.Value.DayOfWeek.ToString());
                PrintCode.Replace("{Pallet_Harvest_Time}", Pallet.HarvestDate.Value.ToString("HH:mm"));
                PrintCode.Replace("{Pallet_Harvest_DateTime}", $"{Pallet.HarvestDate.Value.ToString(Localistaion.Strings.ShortDateString)} {Pallet.HarvestDate.Value.ToString("HH:mm")}");
            }
            else
            {
                PrintCode.Replace("{Pallet_HarvestDate}", string.Empty);
                PrintCode.Replace("{Pallet_HarvestDate_Day}", string.Empty);
                PrintCode.Replace("{Pallet_Harvest_Time}", string.Empty);
                PrintCode.Replace("{Pallet_Harvest_DateTime}", string.Empty);
            }

            if (Pallet.BookedInDate.HasValue)
            {
                PrintCode.Replace("{Pallet_BookedInDate_Day}", Pallet.BookedInDate.Value.DayOfWeek.ToString());
                PrintCode.Replace("{Pallet_BookedInDate}", Pallet.BookedInDate.Value.ToString(Localistaion.Strings.ShortDateString));
                PrintCode.Replace("{Pallet_BookedInDate_Time}", Pallet.BookedInDate.Value.ToString("HH:mm"));
                PrintCode.Replace("{Pallet_BookedInDateTime}", $"{Pallet.BookedInDate.Value.ToString(Localistaion.Strings.ShortDateString)} {Pallet.BookedInDate.Value.ToString("HH:mm")}");
            }
            else
            {
                PrintCode.Replace("{Pallet_BookedInDate_Day}", string.Empty);
                PrintCode.Replace("{Pallet_BookedInDate}", string.Empty);
                PrintCode.Replace("{Pallet_BookedInDate_Time}", string.Empty);
                PrintCode.Replace("{Pallet_BookedInDateTime}", string.Empty);
            }

            if (Pallet.DepotDate.HasValue)
            {
                PrintCode.Replace("{Pallet_DepotDate_Day}", Pallet.DepotDate.Value.DayOfWeek.ToString());
                PrintCode.Replace("{Pallet_DepotDate}", Pallet.DepotDate.Value.ToString(Localistaion.Strings.ShortDateString));
            }
            else
            {
                PrintCode.Replace("{Pallet_DepotDate_Day}", string.Empty);
                PrintCode.Replace("{Pallet_DepotDate}", string.Empty);
            }

            if (Pallet.MinimumDepotDate.HasValue)
            {
                PrintCode.Replace("{Pallet_MinDepotDate_Day}", Pallet.MinimumDepotDate.Value.DayOfWeek.ToString());

                PrintCode.Replace("{Pallet_MinDepotDate}", Pallet.MinimumDepotDate.Value.ToString(Localistaion.Strings.ShortDateString));
            }
            else
            {
                PrintCode.Replace("{Pallet_MinDepotDate_Day}", string.Empty);
                PrintCode.Replace("{Pallet_MinDepotDate}", string.Empty);
            }


            if (Pallet.MaximumDepotDate.HasValue)
            {
                PrintCode.Replace("{Pallet_MaxDepotDate_Day}", Pallet.MaximumDepotDate.Value.DayOfWeek.ToString());
                PrintCode.Replace("{Pallet_MaxDepotDate}", Pallet.MaximumDepotDate.Value.ToString(Localistaion.Strings.ShortDateString));
            }
            else
            {
                PrintCode.Replace("{Pallet_MaxDepotDate_Day}", string.Empty);
                PrintCode.Replace("{Pallet_MaxDepotDate}", string.Empty);
            }

            PrintCode.Replace("{Product_Name}", Product.Name);
            PrintCode.Replace("{Product_Code}", Product.ProductCode);
            PrintCode.Replace("{Product_Unit}", Product.Unit.ToString());
            PrintCode.Replace("{Product_UType}", Unit.Name);

            PrintCode.Replace("{Pallet_Variety_Name}", Variety.Name);
            PrintCode.Replace("{Pallet_Variety_Code}", Variety.Code);
        }

        /// <summary>
        /// Adds Production Order related content to the template
        /// </summary>
        /// <param name="Pallet">Pallet being printed</param>
        /// <param name="Production">Production order the pallet was created for</param>
        /// <param name="Customer">Customer the production order is for</param>
        private void AddProductionLabelData(Pallet Pallet, Production_Order Production, Customer Customer)
        {
            // The sales order is reached through the production order's sales order detail line,
            // and its depot is loaded to supply the depot name.
            Sales_Order SO = new Sales_Order((new Sales_Order_Detail(Production.SalesOrderDetail)).Header, false);
            Customer_Depot CD = new Customer_Depot(SO.Depot);
            Product prod = new Product(Pallet.Product);

            PrintCode.Replace("{Customer_Name}", Customer.Name);
            PrintCode.Replace("{Customer_MainContact}", Customer.MainContact);
            PrintCode.Replace("{Customer_MainEMail}", Customer.MainContactEmail);
            PrintCode.Replace("{Customer_PostCode}", Customer.PostCode);
            PrintCode.Replace("{Customer_TelNo}", Customer.Telephone);
            PrintCode.Replace("{Customer_Account}", Customer.AccountCode);
            PrintCode.Replace("{Customer_AccContact}", Customer.AccountsContact);
            PrintCode.Replace("{Customer_AccEMail}", Customer.AccountsEmail);
            PrintCode.Replace("{Customer_Address1}", Customer.AddressLine1);
            PrintCode.Replace("{Customer_Address2}", Customer.AddressLine2);
            PrintCode.Replace("{Customer_City}", Customer.City);
            PrintCode.Replace("{Customer_County}", Customer.County);
            PrintCode.Replace("{Customer_Country}", Customer.Country);

            PrintCode.Replace("{Sale_Entered}", SO.EnteredDate.ToShortDateString());
            PrintCode.Replace("{Sale_Notes}", SO.Notes);
            // A sales order number of 0 prints as "No Sales Order" instead of 0; production order
            // numbers are handled the same way below.
            PrintCode.Replace("{Sale_No}", SO.Number == 0 ? "No Sales Order" : SO.Number.ToString());
            PrintCode.Replace("{Sale_Order}", SO.OrderDate.ToShortDateString());
            PrintCode.Replace("{Sale_Required}", SO.RequiredDate.ToShortDateString());
            PrintCode.Replace("{Sale_Depot}", CD.Name);
            PrintCode.Replace("{Sale_CustomerOrderNo}", SO.CustomerRef);

            PrintCode.Replace("{Production_No}", Production.Number == 0 ? "No Production Order" : Production.Number.ToString());
            PrintCode.Replace("{Production_Required}", Production.RequiredDate.ToShortDateString());
            PrintCode.Replace("{Production_Started}", Production.Started.ToShortDateString());

            // Tray and pallet types come from the production order here. Because these tokens are
            // filled now, the consignment data added later for the source pallet cannot change
            // them.
            if (Production.TrayType != Guid.Empty)
            {
                TrayType Tray = new TrayType(Production.TrayType);
                PrintCode.Replace("{Tray_Type}", Tray.Name);
            }
            else { PrintCode.Replace("{Tray_Type}", string.Empty); }

            if (Production.PalletType != Guid.Empty)
            {
                PalletType PT = new PalletType(Production.PalletType);
                PrintCode.Replace("{Pallet_Type}", PT.Name);
            }
            else { PrintCode.Replace("{Pallet_Type}", string.Empty); }

            // Tracing starts at depth 0 from the pallet being printed and its own production
            // order.
            GetPalletSourceData(0, Pallet, Production);
        }

        /// <summary>
        /// Walks back through the pallets a production pallet was made from until it reaches a
        /// consignment pallet, whose supplier and field data then fill the consignment tokens. A
        /// source is looked for in this order: the recorded pallet source link, then the first
        /// line-specific preallocated pallet, then the first generic preallocation for the line,
        /// then the first PREALLOCATIONBATCH_PALLET raw material on the line for the product's
        /// group.
        /// </summary>
        private void GetPalletSourceData(int LoopCount, Pallet Pallet, Production_Order Production)
        {
            // The walk stops after five intermediate production pallets. In that case no
            // consignment data is added, and those tokens stay in the code.
            if (LoopCount >= 5) { return; }

            Pallet SourcePalletData = null;
            Pallet_Source S = new Pallet_Source(Pallet);

            // A source record counts as found when its ID is not empty, and its raw pallet is then
            // loaded.
            if (S != null && S.ID != Guid.Empty) { SourcePalletData = new Pallet(S.RawPallet); }
            else
            {
                // Preallocation data taken from the Production Line
                DataTable Preallocated = Production_Raw_Material_Preallocation.List(Production.ProductionLine, Production);

                if (Preallocated.Rows.Count == 0)
                {
                    // No line specific Preallocated make use of any Generic Raw Material Pallet
                    DataTable Generic = Production_Raw_Material_Preallocation.List(Production.ProductionLine, null);

                    // Only the first row of each list is used.
                    if (Generic.Rows.Count != 0) { SourcePalletData = new Pallet(new System.Guid(Generic.Rows[0]["Pallet"].ToString())); }
                    else
                    {
                        // No Line or Generic Preallocated Pallets so look in the Production Line for a PREALLOCATIONBATCH_PALLET raw material
                        Production_Line PL = new Production_Line(Production.ProductionLine);
                        Product P = new Product(Production.Product);
                        DataTable RawMaterial = PL.RawMaterial("PREALLOCATIONBATCH_PALLET", Guid.Empty, P.ProductGroup, false);

                        if (RawMaterial.Rows.Count != 0) { SourcePalletData = new Pallet(new System.Guid(RawMaterial.Rows[0]["ID"].ToString())); }
                    }
                }
                else { SourcePalletData = new Pallet(new System.Guid(Preallocated.Rows[0]["Pallet"].ToString())); }
            }

            // A source with a consignment line ends the walk by filling consignment data from it.
            // Otherwise it is another production pallet, so its creation date fills
            // {Intermediate_CreatedDate` and the walk repeats with that pallet and its own
            // production order. Because that token is replaced on the first step, the nearest
            // intermediate pallet's date is the one shown. For example, pallet P made from
            // production pallet Q, which was made from consignment pallet R, shows Q's date and
            // R's supplier data. When no source is found at all, the printed pallet itself
            // supplies the consignment data.
            if (SourcePalletData != null)
            {
                // If Consignment Line is not Guid.Empty the raw pallet is a consignment pallet
                if (SourcePalletData.ConsignmentLine != Guid.Empty) { AddConsignmentLabelData(SourcePalletData); }
                else
                {
                    // We've got a Raw Material Production Pallet
                    LoopCount++;
                    PrintCode.Replace("{Intermediate_CreatedDate}", SourcePalletData.CreatedDate.ToString(Localistaion.Strings.ShortDateString));
                    Production_Order Order = new Production_Order(SourcePalletData.Production);
                    GetPalletSourceData(LoopCount, SourcePalletData, Order);
                }
            }
            else
            {
                // No source pallet found so use the pallet itself
                AddConsignmentLabelData(Pallet);
            }
        }

        /// <summary>
        /// Adds content from a Consignment Pallet to the print code
        /// </summary>
        /// <param name="Pallet">Pallet being printed</param>
        private void AddConsignmentLabelData(Pallet Pallet)
        {
            // Each related record is loaded by the ID stored on the pallet or its consignment
            // line, even when that ID is empty; the Guid checks below decide which values are
            // blanked.
            Consignment Header = new Consignment(Pallet.ConsignmentHeader);
            Consignment_Detail Line = new Consignment_Detail(Pallet.ConsignmentLine);
            Consignment_Lot Lot = new Consignment_Lot(Pallet.Lot);

            Field Field = new Field(Line.FieldID);
            Farm Farm = new Farm(Field.FarmID);
            Plot Plot = new Plot(Line.PlotID);
            Plot_Reference PlotReference = new Plot_Reference(Line.PlotRefID);

            Supplier Supp = new Supplier(Header.Supplier);
            Vehicle Vehicle = new Vehicle(Header.Vehicle);

            PrintCode.Replace("{Supplier_Name}", Supp.Name);
            PrintCode.Replace("{Supplier_MainContact}", Supp.MainContact);
            PrintCode.Replace("{Supplier_MainEMail}", Supp.MainContactEmail);
            PrintCode.Replace("{Supplier_PostCode}", Supp.PostCode);
            PrintCode.Replace("{Supplier_TelNo}", Supp.Telephone);
            PrintCode.Replace("{Supplier_Account}", Supp.AccountCode);
            PrintCode.Replace("{Supplier_AccContact}", Supp.AccountsContact);
            PrintCode.Replace("{Supplier_AccEMail}", Supp.AccountsEmail);
            PrintCode.Replace("{Supplier_Address1}", Supp.AddressLine1);
            PrintCode.Replace("{Supplier_Address2}", Supp.AddressLine2);
            PrintCode.Replace("{Supplier_City}", Supp.City);
            PrintCode.Replace("{Supplier_County}", Supp.County);
            PrintCode.Replace("{Supplier_Country}", Supp.Country);

            PrintCode.Replace("{Consignment_OrderDate}", Header.OrderDate.ToShortDateString()).ToString();
            // A consignment number of 0 prints as "No Consignment".
            PrintCode.Replace("{Consignment_No}", (Header.ConsNo == 0 ? "No Consignment" : Header.ConsNo.ToString()).ToString());
            PrintCode.Replace("{Consignment_ExpectedDate}", Header.ExpectedDate.ToShortDateString());
            // Country, region and preferred customer print blank when their IDs are empty, and the
            // customer is loaded only when one is set.
            PrintCode.Replace("{Consignment_Country}", Line.Country == Guid.Empty ? string.Empty : Line.CountryName);
            PrintCode.Replace("{Consignment_Region}", Line.Region == Guid.Empty ? string.Empty : Line.RegionName);
            PrintCode.Replace("{Consignment_Pref_Customer}", Line.PreferredCustomer == Guid.Empty ? string.Empty : new Customer(Line.PreferredCustomer).Name);
            PrintCode.Replace("{Consignment_Temperature}", Lot.Temperature.ToString());
            PrintCode.Replace("{Consignment_Comments}", Line.Comments);
            PrintCode.Replace("{Consignment_PurchaseOrderNo}", Header.PurchaseOrder);
            // The intake date is the pallet's own creation date.
            PrintCode.Replace("{Consignment_IntakeDate}", Pallet.CreatedDate.ToShortDateString());

            // The depot date is blank when it is missing or equal to DateTime.MinValue. The plot
            // and harvest dates below also treat MinValue as unset.
            if (Line.DepotDate != null && Line.DepotDate != DateTime.MinValue) { PrintCode.Replace("{Consignment_DepotDate}", Line.DepotDate.Value.ToShortDateString()); }
            else { PrintCode.Replace("{Consignment_DepotDate}", string.Empty); }

            // On production labels these tray and pallet tokens were already filled from the
            // production order, so these replacements take effect only on consignment labels.
            if (Line.TrayType != Guid.Empty)
            {
                TrayType Tray = new TrayType(Line.TrayType);
                PrintCode.Replace("{Tray_Type}", Tray.Name);
            }
            else { PrintCode.Replace("{Tray_Type}", string.Empty); }

            if (Line.PalletType != Guid.Empty)
            {
                PalletType PT = new PalletType(Line.PalletType);
                PrintCode.Replace("{Pallet_Type}", PT.Name);
            }
            else { PrintCode.Replace("{Pallet_Type}", string.Empty); }
            // The vehicle registration is used only when the vehicle record loaded with a
            // non-empty ID.
            if (Vehicle.ID != Guid.Empty) { PrintCode.Replace("{Consignment_Vehicle}", Vehicle.Registration); }
            else { PrintCode.Replace("{Consignment_Vehicle}", string.Empty); }

            // {Farm_Code} takes the farm's Farm_Name property, and {Farm_Name} takes its Name
            // property.
            PrintCode.Replace("{Farm_Code}", Farm.Farm_Name);
            PrintCode.Replace("{Farm_Name}", Farm.Name);

            PrintCode.Replace("{Field_Code}", Field.Field_Code);
            PrintCode.Replace("{Field_Location}", Field.Location);
            PrintCode.Replace("{Field_Name}", Field.Name);

            PrintCode.Replace("{Plot_Code}", Plot.Code);
            PrintCode.Replace("{Plot_Name}", Plot.Name);

            PrintCode.Replace("{PlotRef_EarliestHarvest}", PlotReference.EarliestHarvestDate == DateTime.MinValue ? string.Empty : PlotReference.EarliestHarvestDate.ToShortDateString());
            PrintCode.Replace("{PlotRef_LatestHarvest}", PlotReference.LatestHarvestDate == DateTime.MinValue ? string.Empty : PlotReference.LatestHarvestDate.ToShortDateString());
            PrintCode.Replace("{PlotRef_Name}", PlotReference.Name);
            PrintCode.Replace("{PlotRef_Reference}", PlotReference.Reference);

            // These harvest tokens come from the consignment lot, separate from the pallet's own
            // {Pallet_HarvestDate} tokens filled in AddGenericLabelData.
            PrintCode.Replace("{Harvest_Date}", Lot.HarvestDate == DateTime.MinValue ? string.Empty : Lot.HarvestDate.ToShortDateString());
            PrintCode.Replace("{Harvest_Time}", Lot.HarvestDate == DateTime.MinValue ? string.Empty : Lot.HarvestDate.ToString("HH:mm"));
            PrintCode.Replace("{Harvest_DateTame}", Lot.HarvestDate == DateTime.MinValue ? string.Empty : $"{Lot.HarvestDate.ToShortDateString()} {Lot.HarvestDate.ToString("HH:mm")}");
        }
        #endregion
    }
}
