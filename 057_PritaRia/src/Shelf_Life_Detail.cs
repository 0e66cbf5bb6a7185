using System;

namespace PritaRia
{
    /// <summary>
    /// One numbered check under a shelf-life header: weight, a rots flag, colour and comments, with
    /// who logged it and when.
    /// </summary>
    public class Shelf_Life_Detail
    {
        public Guid ID { get; set; }

        public Guid Header { get; set; }

        public decimal Weight { get; set; }

        public bool Rots { get; set; }

        public string Colour { get; set; }

        public string Comments { get; set; }

        public Guid LoggedBy { get; set; }

        public int CheckNumber { get; set; }

        public DateTime LoggedOn { get; set; }
    }
}
