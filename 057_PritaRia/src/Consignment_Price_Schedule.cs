/*
 * A unit price for a supplier, product group and product within a date span.
 */
using System;

namespace PritaRia
{
    public class Consignment_Price_Schedule
    {
        public Guid ID { get; set; }

        /// <summary>
        /// Both dates are nullable, and nothing here checks that DateFrom precedes DateTo.
        /// </summary>
        public DateTime? DateFrom { get; set; }

        public DateTime? DateTo { get; set; }

        public Guid Supplier { get; set; }

        public Guid Product_Group { get; set; }

        public Guid Product { get; set; }

        public decimal UnitPrice { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
