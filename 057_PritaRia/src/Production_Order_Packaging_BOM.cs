/*
 * Lists a packaging item and a decimal quantity against one production order, with last-modified
 * audit fields.
 */
using System;

namespace PritaRia
{
    public class Production_Order_Packaging_BOM
    {
        public Guid ID { get; set; }

        public Guid ProductionOrder { get; set; }

        public Guid Packaging { get; set; }

        public decimal Quantity { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
