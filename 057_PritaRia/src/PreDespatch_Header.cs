/*
 * Heads a pre-despatch by linking a customer, sales order and despatch through Guids, with its own
 * number and audit fields.
 */
using System;

namespace PritaRia
{
    public class PreDespatch_Header
    {
        public Guid ID { get; set; }

        public Guid Customer { get; set; }

        public Guid Despatch { get; set; }

        public Guid LastModifiedBy { get; set; }

        public Guid SalesOrder { get; set; }

        public int Number { get; set; }

        public DateTime LastModified { get; set; }
    }
}
