/*
 * Records a change to a consignment line as Existing/New pairs of Guid values for each field.
 */
using System;

namespace PritaRia
{
    public class Consignment_Line_History_Log
    {
        public Guid ExistingPreferedCustomer { get; set; }

        public Guid NewPreferedCustomer { get; set; }

        public Guid ExistingField { get; set; }

        public Guid NewField { get; set; }

        public Guid ExistingPlot { get; set; }

        public Guid NewPlot { get; set; }

        public Guid ExistingPlotRef { get; set; }

        public Guid NewPlotRef { get; set; }

        public Guid ExistingCountry { get; set; }

        public Guid NewCountry { get; set; }

        public Guid ExistingRegion { get; set; }

        public Guid NewRegion { get; set; }

        /// <summary>
        /// Consignment_Detail_Line holds the Guid of the line the change belongs to.
        /// </summary>
        public Guid Consignment_Detail_Line { get; set; }

        public Guid LastModifiedBy { get; set; }

        public Guid ID { get; set; }
    }
}
