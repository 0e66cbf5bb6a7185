/*
 * Defines the shape XmlSerializer reads and writes for a despatch document: a Despatch root with
 * order, date, party and supplier-numbering fields, plus a list of pallets.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace DalviTra.XML_Automation
{
    [XmlRoot(ElementName = "Despatch")]
    public class XML_Despatch
    {
        public string SalesOrder;
        public DateTime RequestDate;
        public DateTime DespatchDate;
        public string Customer;
        public string Depot;
        public string Haulier;

        public Guid Supplier_DespatchID;
        public int Supplier_SalesNo;
        public int Supplier_DespatchNo;

        /// <summary>
        /// Created here so a new despatch starts with an empty list; each item is written as a
        /// Pallet element.
        /// </summary>
        public List<XML_Despatch_Pallets> Pallets = new List<XML_Despatch_Pallets>();

    }

    [XmlType("Pallet")]
    public class XML_Despatch_Pallets
    {
        public decimal LineNumber;
        public int PalletNo;
        public int SourcePallet;
        public string ProductCode;
        public decimal Quantity;
        public string Supplier;
        public string TrayType;
        public string TrayTypeNo;

        public Guid Supplier_PalletID;
        public Guid Supplier_SourcePallet;
        /// <summary>
        /// Holds 99999 unless it is set in code or read from the XML.
        /// </summary>
        public int Supplier_No = 99999;
    }
}
