using System;

namespace PritaRia
{
    /// <summary>
    /// A VAT entry: its rate, code, description, external accounting code and enabled flag.
    /// </summary>
    public class VAT
    {
        public Guid ID { get; set; }

        public decimal Rate { get; set; }

        public string ExternalAccountingCode { get; set; }

        public string Description { get; set; }

        public string Code { get; set; }

        public bool Enabled { get; set; }
    }
}
