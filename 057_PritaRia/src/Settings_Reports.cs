using System;

namespace PritaRia
{
    /// <summary>
    /// Holds one named setting of a report as text, with optional binary data and who changed it
    /// last.
    /// </summary>
    public class Settings_Reports
    {
        public string Value { get; set; }

        public Guid ID { get; set; }

        public byte[] Binary { get; set; }

        public string Report { get; set; }

        public string Setting { get; set; }

        /// <summary>
        /// Stored on its own; nothing here ties it to whether Binary is null.
        /// </summary>
        public bool HasBinary { get; set; }

        public Guid ModifiedBy { get; set; }

        public DateTime ModifiedDate { get; set; }
    }
}
