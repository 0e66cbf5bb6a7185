/*
 * Links a raw pallet to a produced pallet under one grading header, with the quantity on each
 * side.
 */
using System;

namespace PritaRia
{
    public class Production_Graded_Produced
    {
        public Guid Header { get; set; }

        public Guid Raw_Pallet { get; set; }

        public Guid Produced_Pallet { get; set; }

        public decimal Raw_Quantity { get; set; }

        public decimal Produced_Quantity { get; set; }

        public Guid ID { get; set; }
    }
}
