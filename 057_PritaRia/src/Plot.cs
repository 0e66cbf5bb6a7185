/*
 * Describes a plot: name, code, variety, supplier, field and product group links, acreage and an
 * enabled flag.
 */
using System;

namespace PritaRia
{
    public class Plot
    {
        public Guid ID { get; set; }

        public Guid ProductGroupID { get; set; }

        public Guid Variety { get; set; }

        public string Name { get; set; }

        public Guid Supplier { get; set; }

        public string Code { get; set; }

        public Guid FieldID { get; set; }

        public bool Enabled { get; set; }

        /// <summary>
        /// StartDate and EndDate are non-nullable, so an unset end date reads as DateTime.MinValue.
        /// </summary>
        public DateTime StartDate { get; set; }

        public DateTime EndDate { get; set; }

        public decimal Acreage { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
