/*
 * Holds one SalesOrder element as XmlSerializer reads it: order number, customer PO, the request
 * date as raw text, customer, depot, haulier code and its OrderDetail lines, which start as an
 * empty list.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;

namespace DalviTra.XML_Automation.JDEdwards_DV910
{
    [XmlRoot(ElementName = "SalesOrder")]
    public class Sales_Order_DV910
    {
        public String SalesOrderNumber;

        public string OrderType;
        public string CustomerPO;
        public string RequestDate;


        /// <summary>
        /// Parses the raw text using the current culture's rules. Any parse failure is rethrown as
        /// a plain Exception that names the text, without keeping the original exception.
        /// </summary>
        public DateTime RequestDate_DT()
        {
            try
            {
                return Convert.ToDateTime(RequestDate);
            }
            catch (Exception Erm)
            {
                var Error = Erm.Message;
                throw new Exception($"Unable to convert {RequestDate} in to a DateTime");
            }
        }

        public Customer Customer;
        public Depot Depot;
        public String HauilerCode;


        [XmlElement("OrderDetail")]
        public List<Sales_Order_Detail_DV910> OrderDetail = new List<Sales_Order_Detail_DV910>();

    }



}
