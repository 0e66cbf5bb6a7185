using System;

namespace PritaRia
{
    /// <summary>
    /// One order line under a header Guid: product, tray and pallet types, quantity, prices, VAT,
    /// sort position and who entered and changed it.
    /// </summary>
    public class Sales_Order_Detail
    {
        public Guid ID { get; set; }

        public Guid Status { get; set; }

        public Guid Product { get; set; }

        public Guid TrayType { get; set; }

        /// <summary>
        /// A decimal, so part quantities can be held.
        /// </summary>
        public decimal Qty { get; set; }

        public Guid PalletType { get; set; }

        public Guid Header { get; set; }

        public decimal ImportLineNo { get; set; }

        /// <summary>
        /// PriceExVAT, VAT and PriceIncVat are three stored values; nothing here computes one from
        /// the others.
        /// </summary>
        public decimal PriceExVAT { get; set; }

        public Guid EnteredBy { get; set; }

        public DateTime EnteredDate { get; set; }

        public Guid ModifiedBy { get; set; }

        public decimal VAT { get; set; }

        public int SortOrder { get; set; }

        public DateTime ModifiedDate { get; set; }

        public decimal PriceIncVat { get; set; }
    }
}
