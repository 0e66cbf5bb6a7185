/*
 * Pairs a customer Guid with a product Guid, along with the record's own ID and its last editor.
 */
using System;

namespace PritaRia
{
    public class Customer_Product
    {
        public Guid ID { get; set; }

        public Guid Customer { get; set; }

        public Guid Product { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
