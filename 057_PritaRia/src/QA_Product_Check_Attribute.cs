using System;

namespace PritaRia
{
    /// <summary>
    /// Holds one recorded value for an attribute under a check header, as text with two extra text
    /// parts, optional binary data, comments and a status Guid.
    /// </summary>
    public class QA_Product_Check_Attribute
    {
        public Guid ID { get; set; }

        public Guid Attribute { get; set; }

        public string Value { get; set; }

        public Guid Header { get; set; }

        public string ComponentValue1 { get; set; }

        public string ComponentValue2 { get; set; }

        /// <summary>
        /// Null until set.
        /// </summary>
        public byte[] BinaryData { get; set; }

        public string Comments { get; set; }

        public Guid Status { get; set; }

        public Guid AddedBy { get; set; }

        public DateTime AddedDate { get; set; }
    }
}
