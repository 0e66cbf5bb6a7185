/*
 * Describes the root of an imported JD Edwards sales order file. Each SalesOrder element becomes
 * one Sales_Order_DV910 in SalesOrders.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace DalviTra.XML_Automation.JDEdwards_DV910
{
    [XmlRoot("R554211X_91B100T", Namespace ="http://www.schemas.e1.oracle.com")]
    public class Header
    {
        [XmlElement("SalesOrder")]
        public List<Sales_Order_DV910> SalesOrders;
    }
}
