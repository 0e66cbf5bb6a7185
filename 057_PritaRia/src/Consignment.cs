/*
 * A consignment header as settable properties; Supplier, Status, Vehicle and Gang are Guid values.
 */
using System;

namespace PritaRia
{
    public class Consignment
    {
        public Guid Supplier { get; set; }

        public Guid ID { get; set; }

        /// <summary>
        /// ConsNo is an int number kept alongside the Guid ID.
        /// </summary>
        public int ConsNo { get; set; }

        public Guid Status { get; set; }

        public string PurchaseOrder { get; set; }

        public DateTime OrderDate { get; set; }

        public DateTime ExpectedDate { get; set; }

        public Guid Vehicle { get; set; }

        public Guid ModifiedBy { get; set; }

        public Guid Gang { get; set; }

        public Guid CreatedBy { get; set; }

        public bool OwnSupplier { get; set; }

        /// <summary>
        /// The three QA flags are independent bools, and nothing here requires them to be set.
        /// </summary>
        public bool QA_Delivery_Vehicle_Clean { get; set; }

        public bool QA_Packaging_Free_Of_Contaminents { get; set; }

        public bool QA_Pallets_Intact { get; set; }

        public DateTime CreatedDate { get; set; }

        public DateTime ModifiedDate { get; set; }
    }
}
