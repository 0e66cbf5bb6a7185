/*
 * Assigns a quantity from one pallet to a pre-despatch line through LineID.
 */
using System;

namespace PritaRia
{
    public class PreDespatch_Pallet
    {
        public Guid ID { get; set; }

        public Guid Pallet { get; set; }

        public decimal Quantity { get; set; }

        public Guid LineID { get; set; }
    }
}
