/*
 * A customer record as settable properties, with no validation in this class.
 */
using System;

namespace PritaRia
{
    public class Customer
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public string PalletLabel { get; set; }

        public string EDICompanyCode { get; set; }

        public string EDICompanyGLN { get; set; }

        public string ExternalAccountingCode { get; set; }

        /// <summary>
        /// The date flags are independent bools, and nothing here stops several being true at once.
        /// </summary>
        public bool UseBestBefore { get; set; }

        public bool UseDisplayUntil { get; set; }

        public bool UseJulian { get; set; }

        public bool Sales_Invoice_By_Depot { get; set; }

        public string PackerCode { get; set; }

        public string SupplierCode { get; set; }

        /// <summary>
        /// Sales_Invoice_Frequency is a Guid value, while Sales_Invoice_By_Depot is a plain bool.
        /// </summary>
        public Guid Sales_Invoice_Frequency { get; set; }

        public string AccountCode { get; set; }

        public string AddressLine1 { get; set; }

        public string AddressLine2 { get; set; }

        public string City { get; set; }

        public string County { get; set; }

        /// <summary>
        /// Country here is a free text string, unlike the Guid Country on Consignment_Detail.
        /// </summary>
        public string Country { get; set; }

        public string PostCode { get; set; }

        public string Telephone { get; set; }

        public string MainContact { get; set; }

        public string MainContactEmail { get; set; }

        public string AccountsContact { get; set; }

        public string AccountsEmail { get; set; }

        public bool Enabled { get; set; }

        /// <summary>
        /// RollingDays is an int with no range enforced here.
        /// </summary>
        public int RollingDays { get; set; }

        public bool LabelRoomHidePackedDate { get; set; }

        public bool LabelRoomHideHarvestDate { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
