/*
 * Maps a product and customer pair to an EDI code string, with an enabled flag and audit fields.
 */
using System;

namespace PritaRia
{
    public class Product_EDI
    {
        public Guid ID { get; set; }

        public Guid Product { get; set; }

        public Guid Customer { get; set; }

        public string EDICode { get; set; }

        public bool Enabled { get; set; }

        public DateTime LastModified { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
