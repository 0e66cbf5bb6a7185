using System;

namespace PritaRia
{
    /// <summary>
    /// Pairs a header Guid with a mandatory flag.
    /// </summary>
    public class Shelf_Life_Required_Headers
    {
        public Guid ID { get; set; }

        public bool Mandatory { get; set; }
    }
}
