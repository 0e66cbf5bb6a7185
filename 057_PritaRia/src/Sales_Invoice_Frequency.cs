using System;

namespace PritaRia
{
    /// <summary>
    /// One named invoicing frequency, keyed by a Guid.
    /// </summary>
    public class Sales_Invoice_Frequency
    {
        public Guid ID { get; set; }

        public string Frequency { get; set; }
    }
}
