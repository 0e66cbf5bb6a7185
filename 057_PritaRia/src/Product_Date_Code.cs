/*
 * Holds minimum and maximum day counts tied to a customer, product group and product, with an
 * optional depot date range.
 */
using System;

namespace PritaRia
{
    public class Product_Date_Code
    {
        public Guid ID { get; set; }

        /// <summary>
        /// Both ends of the range are nullable, so either side can be left open.
        /// </summary>
        public DateTime? DepotDateFrom { get; set; }

        public DateTime? DepotDateTo { get; set; }

        public Guid Customer { get; set; }

        public Guid ProductGroup { get; set; }

        public Guid Product { get; set; }

        public int MinDays { get; set; }

        public int MaxDays { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
