using System;

namespace PritaRia
{
    /// <summary>
    /// A variety: its name and codes, a product group Guid, an enabled flag and who last changed
    /// it.
    /// </summary>
    public class Variety
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public string ExternalCode { get; set; }

        public Guid ProductGroup { get; set; }

        public string Code { get; set; }

        public bool Enabled { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
