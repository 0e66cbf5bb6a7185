/*
 * One consignment line as settable properties, with no logic of its own.
 */
using System;

namespace PritaRia
{
    public class Consignment_Detail
    {
        public Guid ID { get; set; }

        public Guid PreferredCustomer { get; set; }

        public Guid ProductID { get; set; }

        public Guid ProductGroupID { get; set; }

        public Guid PlotID { get; set; }

        public Guid Country { get; set; }

        public Guid Region { get; set; }

        public Guid Variety { get; set; }

        public Guid TrayType { get; set; }

        public Guid HeaderID { get; set; }

        public Guid FieldID { get; set; }

        public Guid PlotRefID { get; set; }

        public Guid PalletType { get; set; }

        public Guid Status { get; set; }

        /// <summary>
        /// Quantity is decimal, while TotalOriginalQuantity and QuantityReceived are ints; nothing
        /// here keeps them consistent.
        /// </summary>
        public decimal Quantity { get; set; }

        /// <summary>
        /// DepotDate is the only nullable date, so null marks no value, whereas unset DateTime
        /// properties read as DateTime.MinValue.
        /// </summary>
        public DateTime? DepotDate { get; set; }

        public decimal UnitPrice { get; set; }

        public decimal Vat { get; set; }

        /// <summary>
        /// LineValue and TotalValue are not computed from UnitPrice, Vat or Quantity here; they are
        /// set like any other property.
        /// </summary>
        public decimal LineValue { get; set; }

        public bool Despatchable { get; set; }

        public bool SupplierAccreditationsValid { get; set; }

        public Guid LastModifiedBy { get; set; }

        public int TraysPerPallet { get; set; }

        public decimal TotalValue { get; set; }

        public string Comments { get; set; }

        public Guid Customer { get; set; }

        public string Tag { get; set; }

        public Guid CreatedBy { get; set; }

        public DateTime PalletMinimumDate { get; set; }

        public DateTime PalletMaximumDate { get; set; }

        /// <summary>
        /// The name properties stand beside their Guid counterparts and are not filled in from them
        /// by this class.
        /// </summary>
        public string ProductName { get; set; }

        public int TotalOriginalQuantity { get; set; }

        public int QuantityReceived { get; set; }

        public string CountryName { get; set; }

        public string RegionName { get; set; }

        public string CustomerName { get; set; }

        public string PlotName { get; set; }

        public string PlotReferenceName { get; set; }
    }
}
