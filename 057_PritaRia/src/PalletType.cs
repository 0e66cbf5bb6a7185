/*
 * Defines a pallet type: name, integer quantity, accounting code, decimal hire rate and weight, a
 * product group Guid and the last editor.
 */
using System;

namespace PritaRia
{
    public class PalletType
    {
        public Guid ID { get; set; }

        public int Quantity { get; set; }

        public string Name { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string AccountingCode { get; set; }

        public decimal PalletHireRate { get; set; }

        public decimal Weight { get; set; }

        public Guid ProductGroup { get; set; }
    }
}
