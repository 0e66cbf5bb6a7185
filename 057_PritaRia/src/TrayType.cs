using System;

namespace PritaRia
{
    /// <summary>
    /// A tray type: its name, quantity, hire rate, weight, accounting code, active flag and product
    /// group.
    /// </summary>
    public class TrayType
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public int Quantity { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string AccountingCode { get; set; }

        public decimal TrayHireRate { get; set; }

        public decimal Weight { get; set; }

        public bool Active { get; set; }

        public Guid ProductGroup { get; set; }
    }
}
