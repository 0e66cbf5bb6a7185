/*
 * One lot on a consignment line as settable properties.
 */
using System;

namespace PritaRia
{
    public class Consignment_Lot
    {
        public DateTime HarvestDate { get; set; }

        public Guid ID { get; set; }

        /// <summary>
        /// Temperature is a decimal with no range enforced here.
        /// </summary>
        public decimal Temperature { get; set; }

        public string ReceiptScanBarcode { get; set; }

        public Guid DetailID { get; set; }

        public Guid LastModifiedBy { get; set; }

        /// <summary>
        /// These QA flags repeat those on Consignment under different names, and nothing here links
        /// the two.
        /// </summary>
        public bool QA_DeliveryVehicleClean { get; set; }

        public bool QA_PalletsIntact { get; set; }

        public bool QA_PackagingFreeOfContaminents { get; set; }

        public DateTime LastModified { get; set; }

        public int Lot { get; set; }
    }
}
