/*
 * Labour and output per person per pallet and date; the amounts are decimals that nothing here
 * validates.
 */
using System;

namespace PritaRia
{
    public class Costings_By_Person
    {
        public Guid ID { get; set; }

        public DateTime CostingsDate { get; set; }

        public Guid Pallet { get; set; }

        public decimal DirectLabour { get; set; }

        public Guid Person { get; set; }

        public decimal QuantityPacked { get; set; }

        public decimal Weight { get; set; }
    }
}
