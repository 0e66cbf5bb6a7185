using System;

namespace PritaRia
{
    /// <summary>
    /// Holds an order's header: status, customer, depot, marketing organisation, dates, references,
    /// notes, an optional attachment with its name, and who entered and changed it. Detail lines
    /// point back to it by their Header Guid.
    /// </summary>
    public class Sales_Order
    {
        public Guid ID { get; set; }

        public Guid Status { get; set; }

        public DateTime RequiredDate { get; set; }

        public Guid MarketingOrg { get; set; }

        /// <summary>
        /// Declared as a public field, not a property, so reflection over properties does not list
        /// it.
        /// </summary>
        public Guid HaulierManifest;

        public Guid Customer { get; set; }

        public Guid Depot { get; set; }

        /// <summary>
        /// HasAttachment and AttachmentUpdated are separate flags; nothing here derives them from
        /// this array.
        /// </summary>
        public byte[] Attachment { get; set; }

        public string Notes { get; set; }

        public DateTime OrderDate { get; set; }

        public string CustomerRef { get; set; }

        public int Number { get; set; }

        public string AttachmentName { get; set; }

        public Guid ModifiedBy { get; set; }

        public string MarketingOrgPO { get; set; }

        public DateTime EnteredDate { get; set; }

        public string Comments { get; set; }

        public bool AttachmentUpdated { get; set; }

        public DateTime ModifiedDate { get; set; }

        public Guid EnteredBy { get; set; }

        public bool HasAttachment { get; set; }
    }
}
