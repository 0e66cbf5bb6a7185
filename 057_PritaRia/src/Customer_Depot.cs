/*
 * Holds one customer depot record as settable properties: contact and address text, an enabled
 * flag, and Guid links to the owning customer and the last editor.
 */
using System;

namespace PritaRia
{
    public class Customer_Depot
    {
        public Guid ID { get; set; }

        public string EDILocationCode { get; set; }

        public string Name { get; set; }

        public string DepotCode { get; set; }

        public string AddressLine1 { get; set; }

        public string AddressLine2 { get; set; }

        public string City { get; set; }

        public string County { get; set; }

        public string Country { get; set; }

        public string PostCode { get; set; }

        public string Telephone { get; set; }

        public bool Enabled { get; set; }

        public string Email { get; set; }

        /// <summary>
        /// Stays Guid.Empty until assigned, and this class never checks that it matches any
        /// customer record.
        /// </summary>
        public Guid CustomerID { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
