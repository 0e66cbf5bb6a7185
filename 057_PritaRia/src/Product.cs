/*
 * Holds the master data for one product. This includes names and codes, Guid links to group,
 * specification, unit of measure, pallet and tray types, VAT code and default cold store, plus
 * tray and pallet defaults, costing rates, day counts and a set of flags. It stores values only
 * and runs no logic.
 */
using System;

namespace PritaRia
{
    public class Product
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        /// <summary>
        /// This class neither resolves nor checks its Guid links, and an unset link is Guid.Empty.
        /// </summary>
        public Guid ProductGroup { get; set; }

        public decimal Unit { get; set; }

        public bool BOMPercentage { get; set; }

        public string ProductCode { get; set; }

        public decimal UnitsInTray { get; set; }

        public Guid Specification { get; set; }

        public Guid UnitOfMeasure { get; set; }

        public Guid PalletType { get; set; }

        public Guid TrayType { get; set; }

        public Guid VatCode { get; set; }

        public string BelbevikCode { get; set; }

        public string ExternalCode { get; set; }

        public decimal DefaultTrayWeight { get; set; }

        public bool Finished { get; set; }

        public Guid PreferredCustomer { get; set; }

        public bool RawMaterial { get; set; }

        public string AccountingCode { get; set; }

        /// <summary>
        /// This is an int, while UnitsInTray and DefaultTrayWeight are decimals, so trays per
        /// pallet is a whole count but units per tray may be fractional.
        /// </summary>
        public int DefaultTraysPerPallet { get; set; }

        public Guid DefaultColdStore { get; set; }

        public bool BinProduct { get; set; }

        public bool BulkProduct { get; set; }

        public decimal Costing_Overhead_Rate_Tray { get; set; }

        public decimal Costing_Transport_Rate_Tray { get; set; }

        /// <summary>
        /// Day counts are ints and default to 0 when unset.
        /// </summary>
        public int QARetestDays { get; set; }

        public int OldStockDays { get; set; }

        public string NominalCode { get; set; }

        public bool WarnBeforeUsingOnTS { get; set; }

        public string ShortName { get; set; }

        public bool Enabled { get; set; }

        public string Tag { get; set; }

        public bool ExportStock { get; set; }

        public Guid LastModifiedBy { get; set; }

        public bool Produce { get; set; }

        public decimal Grading_Last_Yield { get; set; }
    }
}
