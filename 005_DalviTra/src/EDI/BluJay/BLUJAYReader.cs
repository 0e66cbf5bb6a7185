/*
 * Parses a BluJay flat file into a list of Core.EDI orders, one line at a time. The first four
 * characters of each line pick the record kind, and the rest is its value. Header records fill the
 * current order, and OLD records build FlatFile_Line items that are attached when their OLDC
 * record arrives. An OTR record copies the current order into the result and clears its per-order
 * fields. Customer, supplier, file type and version are not cleared at OTR, so they carry over to
 * later orders until a TYP line starts a fresh object.
 */
using System;
using System.Collections.Generic;
using DalviTra.Localistaion;
using System.IO;

namespace DalviTra.EDI.BluJay
{
    public class FlatFile
    {

        /// <summary>   
        /// Load a BluJay Flat File 
        /// </summary>
        /// <param name="RAWData"></param>
        /// <returns></returns>
        public static List<Core.EDI> ProcessFile(string RAWData)
        {
            List<Core.EDI> Files = new List<Core.EDI>();

            // Declared outside the loop so the OLDA, OLDB and OLDC records that follow an OLD
            // record update the same line object.
            FlatFile_Line oLine = new FlatFile_Line();

            var sr = new StringReader(RAWData);
            Core.EDI oEDI = new Core.EDI();

            string strData = sr.ReadLine();
            // Reading stops when ReadLine returns null at the end of the data; every line must be
            // at least four characters long, or Substring throws.
            while (strData is object)
            {
                string strHeader = strData.Substring(0, 4);
                string strValue = strData.Remove(0, 4);


                //Type
                if (strHeader.StartsWith("TYP"))
                {
                    // A TYP record starts a new order object, so anything read before it that no
                    // OTR closed is dropped. Both codes are checked in turn, so a value holding
                    // both ends as Cancelled, and one holding neither keeps the zero default.
                    oEDI = new Core.EDI();
                    if (strValue.Contains("0430")) { oEDI.FileType = Core.EDI.OrderType.NewOrder; }
                    if (strValue.Contains("0400")) { oEDI.FileType = Core.EDI.OrderType.Cancelled; }
                }

                //Supplier
                if (strHeader.StartsWith("SDT "))
                {
                    // SupplierID returns Guid.Empty whatever the code, and SupplierRAW is not
                    // filled here.
                    oEDI.Supplier = Core.EDI.SupplierID(strValue.Substring(0, 13));
                }

                //Customer
                if (strHeader.StartsWith("CDT "))
                {
                    // The first 13 characters are the code used for the lookup, which runs before
                    // any name is appended. When the value is longer than 20, the text from
                    // position 14 is added for error messages, e.g. "5000000000001 NORTH STORE"
                    // gives "5000000000001 | NORTH STORE".
                    oEDI.CustomerRAW = strValue.Substring(0, 13);
                    oEDI.Customer = Core.EDI.CustomerID(oEDI.CustomerRAW);
                    if (strValue.Length > 20)
                    {
                        oEDI.CustomerRAW = string.Format("{0} | {1}", oEDI.CustomerRAW, strValue.Substring(14, strValue.Length - 14).Trim());
                    }
                }

                //File Version
                if (strHeader.StartsWith("FIL"))
                {
                    // The version is the four characters at positions 5 to 8 of the value; if they
                    // are not a number, TryParse leaves FileVersion at 0.
                    int.TryParse(strValue.Substring(5, 4), out oEDI.FileVersion);
                }

                //Customer Depot
                if (strHeader.StartsWith("CLO"))
                {
                    // CLO followed by a space carries the depot code; any other CLO record is an
                    // address line.
                    if (strHeader.StartsWith("CLO "))
                    {
                        strValue = strValue.Trim();
                                                      // If the length of the strValue is greater than or equal to 13, return the string. Otherwise, return the strValue
                        if (strValue.Length >= 13)
                        {
                            oEDI.DepotRAW = strValue.Substring(0, 13).Trim();
                        }
                        else
                        {
                            oEDI.DepotRAW = strValue.Trim();
                        }
                        // The lookup uses the trimmed code of at most 13 characters, before any
                        // address text is appended to DepotRAW.
                        oEDI.Depot = Core.EDI.DepotID(oEDI.DepotRAW);
                    }
                    else
                    {
                        oEDI.Address.Add(strValue);
                        // Address text is appended to DepotRAW only once a depot code is there, so
                        // error reports show the code together with its address.
                        if (oEDI.DepotRAW.Length > 0)
                        {
                            oEDI.DepotRAW = string.Format("{0} | {1}", oEDI.DepotRAW, strValue);
                        }
                    }
                }

                //Order Number
                if (strHeader.StartsWith("ORD "))
                {
                    // The value must be at least 30 characters long, as Substring(0, 30) throws on
                    // a shorter one.
                    oEDI.OrderNumber = (strValue.Substring(0, 30)).Trim();
                }

                //Delivery
                if (strHeader.StartsWith("DIN"))
                {
                    if (strHeader.StartsWith("DIN "))
                    {
                        string strDateString = strValue.Substring(0, 6);
                        // The date is YYMMDD and the century comes from the current year, so
                        // "250314" read in a 2000s year becomes "20250314", which is 14 March
                        // 2025.
                        strDateString = string.Format("{0}{1}", DateTime.Now.Year.ToString().Substring(0, 2), strDateString);

                        int intYr;
                        int intMonth;
                        int intDay;

                        int.TryParse(strDateString.Substring(0, 4), out intYr);
                        int.TryParse(strDateString.Substring(4, 2), out intMonth);
                        int.TryParse(strDateString.Substring(6, 2), out intDay);

                        oEDI.DeliveryDate = new DateTime(intYr, intMonth, intDay);
                    }
                    else
                    {
                        // Other DIN records are kept as delivery comments, like the DNA records
                        // below that are not "DNA ".
                        oEDI.DeliveryComments.Add(strValue.Trim());
                    }
                }

                //Additional Line
                if (strHeader.StartsWith("DNA") & strHeader.StartsWith("DNA ") == false)
                {
                    oEDI.DeliveryComments.Add(strValue.Trim());
                }

                //Product Line
                if (strHeader.StartsWith("OLD"))
                {
                    if (strHeader.StartsWith("OLD "))
                    {
                        // Only OLD followed by a space starts a new item; OLDA, OLDB and OLDC fill
                        // the item already open.
                        oLine = new FlatFile_Line();
                    }
                    // The customer is set before every record because the product lookups in
                    // ProcessLine need it.
                    oLine.Customer = oEDI.Customer;
                    oLine.ProcessLine(strHeader, strValue);
                    if (strHeader.StartsWith("OLDC"))
                    {
                        // OLDC closes the item, so only items that reach an OLDC record are added
                        // to the order.
                        oEDI.Lines.Add(oLine);
                    }
                }

                //Orders Finished (i.e. there is more than one order in the file)
                if (strHeader.StartsWith("OTR"))
                {
                    //Clone the order and add it to the list
                    Core.EDI oFile = oEDI.Clone();
                    Files.Add(oFile);

                    //Reset the reference for the next order.
                    oEDI.DepotRAW = string.Empty;
                    oEDI.Depot = Guid.Empty;
                    // New lists are assigned rather than cleared, because the shallow clone just
                    // saved still holds the old lists.
                    oEDI.Address = new List<string>();
                    oEDI.OrderNumber = string.Empty;
                    oEDI.DeliveryDate = DateTime.MinValue;
                    oEDI.DeliveryComments = new List<string>();
                    oEDI.Lines = new List<Core.EDI_Line>();
                }

                strData = sr.ReadLine();
            }

            // Orders that no OTR record follows are not returned.
            return Files;
        }
    }

    /// <summary>
    /// One product line of a BluJay order, filled record by record through ProcessLine.
    /// </summary>
    public class FlatFile_Line : Core.EDI_Line
    {
        /// <summary>
        /// The customer used for product-code lookups, set through the Customer property.
        /// </summary>
        Guid CustomerID;




        public void ProcessLine(string strCommand, string strValue)
        {
            // An all-zero 13-character code means no code. The check reads the untrimmed value,
            // while the code itself is taken after TrimStart.
            if (strCommand.StartsWith("OLD ") && strValue.Substring(0, 13) != "0000000000000")
            {
                ProductCodeRAW = strValue.TrimStart().Substring(0, 13);
                Product = Core.EDI_Line.ProductID(CustomerID, ProductCodeRAW);
            }

            // This fallback runs only when the OLD record gave no code. A code that was given but
            // not found does not trigger it. The description GTIN at positions 16 to 45 is looked
            // up and then resolved again through Product_EDI by ID.
            if (strCommand.StartsWith("OLDA") & Product == Guid.Empty & ProductCodeRAW == null)
            {//failover - Use the description GTIN
                ProductCodeRAW = strValue.Substring(16, 30).Trim();
                Guid gdProd = Core.EDI_Line.ProductID(CustomerID, ProductCodeRAW);

                Product_EDI oProduct = new Product_EDI(gdProd);
                Product = oProduct.Product;

            }
            if (strCommand.StartsWith("OLDB"))
            {
                // The quantity is the first 15 characters; non-numeric text leaves it at 0.
                int.TryParse(strValue.Substring(0, 15).Trim(), out Quantity);
            }

            if (strCommand.StartsWith("OLDC"))
            {
                ProductName = strValue.Trim();
            }
        }

        public Guid Customer
        {
            // Write-only from outside, since the getter is private.
            private get
            {
                return CustomerID;
            }
            set
            {
                CustomerID = value;
            }
        }
    }
}
