/*
 * One line under a pre-despatch header, which it points to through HeaderID. It gives the product,
 * pallet and tray types, sales and despatch lines, and the required and allocated quantities.
 */
using System;

namespace PritaRia
{
    public class PreDespatch_Line
    {
        public Guid ID { get; set; }

        public Guid Product { get; set; }

        public Guid DespatchLine { get; set; }

        public Guid HeaderID { get; set; }

        public Guid PalletType { get; set; }

        public Guid TrayType { get; set; }

        public decimal QuantityAllocated { get; set; }

        public decimal QuantityRequired { get; set; }

        public Guid SalesLine { get; set; }
    }
}
