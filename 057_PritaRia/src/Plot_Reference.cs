/*
 * Names a reference under one plot with an earliest and a latest harvest date. Nothing here checks
 * that the earliest date comes first.
 */
using System;

namespace PritaRia
{
    public class Plot_Reference
    {
        public Guid ID { get; set; }

        public DateTime EarliestHarvestDate { get; set; }

        public DateTime LatestHarvestDate { get; set; }

        public string Reference { get; set; }

        public string Name { get; set; }

        public bool Enabled { get; set; }

        public Guid PlotID { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
