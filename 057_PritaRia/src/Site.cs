using System;

namespace PritaRia
{
    /// <summary>
    /// A named, coded site, with who last changed it and a completion timestamp.
    /// </summary>
    public class Site
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public string Code { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime MassStockLastComplete { get; set; }
    }
}
