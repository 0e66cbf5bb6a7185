/*
 * Holds one OrderDetail line of an imported sales order. XmlSerializer fills each public field
 * from the child element of the same name.
 */
using System;
using System.Xml.Serialization;

namespace DalviTra.XML_Automation.JDEdwards_DV910
{
    [XmlType("OrderDetail")]
    public class Sales_Order_Detail_DV910
    {
        public Decimal LineNumber;
        public Int32 ShortItem;
        public String ProductCode;
        public Int32 Quantity;
        public String UnitOfMeasure;
        public String Container;
    }
}
