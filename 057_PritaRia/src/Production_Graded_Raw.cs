/*
 * Tracks one raw pallet within a grading header: starting, graded and remaining quantities, with
 * start and modified audit fields.
 */
using System;

namespace PritaRia
{
    public class Production_Graded_Raw
    {
        public Guid ID { get; set; }

        public Guid Pallet { get; set; }

        public Guid Header { get; set; }

        public decimal Starting_Quantity { get; set; }

        public Guid Started_By { get; set; }

        public Guid Last_Modified_By { get; set; }

        /// <summary>
        /// Each quantity is stored separately, and remaining is not derived here from starting
        /// minus graded.
        /// </summary>
        public decimal Graded_Quantity { get; set; }

        public DateTime Started_Date { get; set; }

        public DateTime Last_Modified { get; set; }

        public decimal Remaining_Quantity { get; set; }
    }
}
