/*
 * Links a pallet to a raw pallet, a supplier and a production batch, with a decimal percentage.
 */
using System;

namespace PritaRia
{
    public class Pallet_Source
    {
        public Guid Pallet { get; set; }

        public Guid RawPallet { get; set; }

        public Guid Supplier { get; set; }

        public decimal Percentage { get; set; }

        public Guid ProductionBatch { get; set; }

        public Guid ID { get; set; }
    }
}
