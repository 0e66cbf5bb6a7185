using System;

namespace PritaRia
{
    /// <summary>
    /// Footer text for a date range, from DateFrom to DateTo, with a modification stamp.
    /// </summary>
    public class Traceability_Footer
    {
        public Guid ID { get; set; }

        public string Footer_Text { get; set; }

        public DateTime DateFrom { get; set; }

        public DateTime DateTo { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
