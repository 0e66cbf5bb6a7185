using System;

namespace PritaRia
{
    /// <summary>
    /// Links a tag's text value to a person by Guid, with an enabled flag and modification stamp.
    /// </summary>
    public class RFID_Tag
    {
        public Guid Person { get; set; }

        public Guid ID { get; set; }

        public string Value { get; set; }

        public bool Enabled { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
