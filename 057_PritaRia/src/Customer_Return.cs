/*
 * Holds a return record: a flag, a decimal current quantity, free-text reason, and Guid links for
 * status and last editor.
 */
using System;

namespace PritaRia
{
    public class Customer_Return
    {
        public Guid ID { get; set; }

        public bool CustomerReturn { get; set; }

        public decimal CurrentQuantity { get; set; }

        public Guid Status { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string Reason { get; set; }
    }
}
