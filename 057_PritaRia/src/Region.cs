using System;

namespace PritaRia
{
    /// <summary>
    /// A named region under a country Guid, with an enabled flag.
    /// </summary>
    public class Region
    {
        public Guid ID { get; set; }

        public Guid Country { get; set; }

        public bool Enabled { get; set; }

        public string Name { get; set; }
    }
}
