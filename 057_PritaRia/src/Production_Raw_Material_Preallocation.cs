/*
 * Ties a pallet to a production order and a production line, keyed by its own Id.
 */
using System;

namespace PritaRia
{
    public class Production_Raw_Material_Preallocation
    {
        public Guid Pallet { get; set; }

        public Guid ProductionOrder { get; set; }

        public Guid Id { get; set; }

        public Guid ProductionLine { get; set; }
    }
}
