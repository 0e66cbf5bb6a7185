/*
 * Holds the full state of one pallet as a flat property bag. It covers quantities and weights as
 * created and as current, Guid links to product, status, production, consignment, QA, cold store
 * and origin, optional depot, harvest and QA dates, and audit fields. No member computes or checks
 * any value, so callers must keep the current figures consistent with the originals.
 */
using System;

namespace PritaRia
{
    public class Pallet
    {
        public Guid ID { get; set; }

        /// <summary>
        /// Current and original quantities and weights sit side by side. None is derived from
        /// another here, so each one must be updated separately.
        /// </summary>
        public decimal CurrentQuantity { get; set; }

        public int Number { get; set; }

        public Guid Product { get; set; }

        public decimal OriginalQuanity { get; set; }

        public Guid Status { get; set; }

        public Guid Production { get; set; }

        public Guid ProductionLine { get; set; }

        public Guid ConsignmentHeader { get; set; }

        public Guid QAStatus { get; set; }

        public Guid ColdStore { get; set; }

        public decimal OriginalNetWeight { get; set; }

        public DateTime CreatedDate { get; set; }

        public Guid ConsignmentLine { get; set; }

        /// <summary>
        /// The DateTime? members start as null when unset, while CreatedDate and LastModifiedDate
        /// are plain DateTime and start as DateTime.MinValue.
        /// </summary>
        public DateTime? DepotDate { get; set; }

        public decimal AvgTrayWeight { get; set; }

        /// <summary>
        /// Holds Guid.Empty by default, and that is the value when no parent is assigned.
        /// </summary>
        public Guid ParentPallet { get; set; }

        public DateTime? BookedInDate { get; set; }

        public DateTime? MinimumDepotDate { get; set; }

        public decimal OriginalGrossWeight { get; set; }

        public DateTime? MaximumDepotDate { get; set; }

        public bool QAStatusOverride { get; set; }

        public decimal CurrentNetWeight { get; set; }

        public DateTime? HarvestDate { get; set; }

        public Guid Variety { get; set; }

        public decimal CurrentGrossWeight { get; set; }

        public Guid QACheck { get; set; }

        public Guid ExtendedDestination { get; set; }

        public Guid Lot { get; set; }

        public bool SecondClass { get; set; }

        public string SupplierDeliveryNote { get; set; }

        public Guid Country { get; set; }

        public Guid Region { get; set; }

        public decimal PackedOutAvgWeight { get; set; }

        public decimal PackedOutUnitCount { get; set; }

        public decimal PackedOutTotalWeight { get; set; }

        public DateTime? NextQACheck { get; set; }

        public string Comments { get; set; }

        public DateTime? LastQACheck { get; set; }

        /// <summary>
        /// This is the only nullable Guid here, so null and Guid.Empty are two distinct states for
        /// it.
        /// </summary>
        public Guid? OriginalQaStatus { get; set; }

        public bool ExtendingPallet { get; set; }

        public decimal UsedQuantity { get; set; }

        public int DaysBetweenQACheck { get; set; }

        public bool WrittenOff { get; set; }

        public decimal CreatedUnits { get; set; }

        public decimal CreatedUnitsInTray { get; set; }

        public decimal AverageTemperature { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModifiedDate { get; set; }

        public decimal Temperature { get; set; }

        public decimal Humidity { get; set; }
    }
}
