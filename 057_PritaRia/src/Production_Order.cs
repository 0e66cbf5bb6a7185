/*
 * Holds one production order. It covers product, line, customer and sales order detail links,
 * pallet and tray types, required, produced and remaining quantities, a depot date window, status,
 * timing dates and audit fields.
 */
using System;

namespace PritaRia
{
    public class Production_Order
    {
        public Guid ID { get; set; }

        public Guid Product { get; set; }

        public Guid SalesOrderDetail { get; set; }

        public Guid ProductionLine { get; set; }

        public int Number { get; set; }

        public Guid PalletType { get; set; }

        public decimal ProducedQty { get; set; }

        public Guid TrayType { get; set; }

        public decimal RequiredQty { get; set; }

        public Guid Status { get; set; }

        public Guid Customer { get; set; }

        /// <summary>
        /// The three depot dates are nullable, while Started, Finished and LastBatchDate are plain
        /// DateTime and read as DateTime.MinValue when unset.
        /// </summary>
        public DateTime? DepotDate { get; set; }

        public DateTime? MinimumDepotDate { get; set; }

        public DateTime? MaximumDepotDate { get; set; }

        public DateTime RequiredDate { get; set; }

        public DateTime Started { get; set; }

        public bool BatchPending { get; set; }

        public DateTime LastBatchDate { get; set; }

        public Guid Variety { get; set; }

        public DateTime Finished { get; set; }

        /// <summary>
        /// Stored separately, and nothing here keeps it equal to RequiredQty minus ProducedQty.
        /// </summary>
        public decimal RemainingQty { get; set; }

        public Guid CreatedBy { get; set; }

        public DateTime CreatedDate { get; set; }

        public Guid ModifiedBy { get; set; }

        public DateTime ModifiedDate { get; set; }
    }
}
