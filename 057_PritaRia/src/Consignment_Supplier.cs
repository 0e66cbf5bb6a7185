/*
 * Only three Guid properties: ID, Supplier and LastModifiedBy.
 */
using System;

namespace PritaRia
{
    public class Consignment_Supplier
    {
        public Guid ID { get; set; }

        public Guid Supplier { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
