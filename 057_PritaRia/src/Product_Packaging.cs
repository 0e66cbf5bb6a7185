/*
 * Describes one packaging item: name, code, type, group and unit, three QA check template links, a
 * waste percentage, lead time, stock warning levels and price.
 */
using System;

namespace PritaRia
{
    public class Product_Packaging
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public Guid Type { get; set; }

        public Guid UnitOfMeasure { get; set; }

        public Guid QACheckTemplate_Allocation { get; set; }

        public Guid QACheckTemplate_Receipt { get; set; }

        public Guid QACheckTemplate_Usage { get; set; }

        /// <summary>
        /// A whole-number percentage stored as an int.
        /// </summary>
        public int DefaultWastePercentage { get; set; }

        public Guid Group { get; set; }

        public bool Enabled { get; set; }

        public string ProductCode { get; set; }

        public int LeadTimeDays { get; set; }

        /// <summary>
        /// These are two int levels, and nothing here enforces any order between the amber and red
        /// values.
        /// </summary>
        public int AmberWarningLevel { get; set; }

        public int RedWarningLevel { get; set; }

        public decimal UnitPriceExVat { get; set; }

        public Guid DefaultVatCode { get; set; }

        public decimal Units { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
