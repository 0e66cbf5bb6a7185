using System;

namespace PritaRia
{
    /// <summary>
    /// Holds one supplier's account codes, contacts, address, produce region and country, and its
    /// role flags, with a gang on-cost. Only data, with no validation.
    /// </summary>
    public class Supplier
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public string AccountCode { get; set; }

        /// <summary>
        /// Region and country are Guid links here, while Country further down is free text; both
        /// are kept.
        /// </summary>
        public Guid ProduceRegion { get; set; }

        public Guid ProduceCountry { get; set; }

        public string AccountingCode { get; set; }

        public bool Enabled { get; set; }

        public bool HomeGrown { get; set; }

        public string MainContact { get; set; }

        public string MainContactEmail { get; set; }

        public string PostCode { get; set; }

        public string AccountsContact { get; set; }

        public string AccountsEmail { get; set; }

        public string AddressLine1 { get; set; }

        public string AddressLine2 { get; set; }

        public string City { get; set; }

        public string County { get; set; }

        public string Country { get; set; }

        public string Telephone { get; set; }

        /// <summary>
        /// Haulier, Produce and Gang are independent flags, so one supplier may have any mix of
        /// them.
        /// </summary>
        public bool Haulier { get; set; }

        public bool Produce { get; set; }

        public bool Gang { get; set; }

        public decimal GangOnCost { get; set; }

        public string ManifestEmail { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
