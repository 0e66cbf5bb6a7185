/*
 * Records that a product maps to a new product, along with who added the mapping and when.
 */
using System;

namespace PritaRia
{
    public class Product_Transform
    {
        public Guid ID { get; set; }

        public Guid Product { get; set; }

        public Guid NewProduct { get; set; }

        public Guid AddedBy { get; set; }

        public DateTime AddedDate { get; set; }
    }
}
