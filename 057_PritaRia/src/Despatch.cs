/*
 * Carries one despatch record as a flat set of settable properties: a number, Guid links to order,
 * status, manifest, customer, depot and haulier, plus vehicle details, trailer checks and
 * temperatures, a pallet count and audit fields. Nothing here validates or derives any value.
 */
using System;

namespace PritaRia
{
    public class Despatch
    {
        public Guid ID { get; set; }

        public int Number { get; set; }

        public Guid SalesOrder { get; set; }

        public Guid Status { get; set; }

        public Guid Manifest { get; set; }

        public Guid Customer { get; set; }

        public DateTime RequiredDate { get; set; }

        public Guid Depot { get; set; }

        public Guid Haulier { get; set; }

        /// <summary>
        /// This date is nullable, unlike RequiredDate and TimeLoaded, so a despatch can exist with
        /// no despatch date set. The non-nullable dates read as DateTime.MinValue when unset
        /// instead.
        /// </summary>
        public DateTime? DespatchDate { get; set; }

        public string VehicleReg { get; set; }

        public string Trailer { get; set; }

        public Guid DespatchedBy { get; set; }

        public decimal HaulageCharge { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime TimeLoaded { get; set; }

        public string Comments { get; set; }

        public bool KeysOnHook { get; set; }

        public bool UnitPresent { get; set; }

        public bool TrailerClean { get; set; }

        /// <summary>
        /// There are three separate readings, a single TrailerTemperature and a
        /// TrailerTemperatureSet flag, and no member here computes any of them from the others.
        /// </summary>
        public decimal TrailerTemperatureFront { get; set; }

        public decimal TrailerTemperatureMiddle { get; set; }

        public decimal TrailerTemperatureBack { get; set; }

        public bool TrailerTemperatureSet { get; set; }

        public decimal TrailerTemperature { get; set; }

        public int PalletCount { get; set; }

        public bool XMLExported { get; set; }

        public DateTime LastModified { get; set; }
    }
}
