/*
 * Describes a QA check type: name, header and footer text, six value column headings, facility and
 * enabled flags, and a map file that may be null.
 */
using System;

namespace PritaRia
{
    public class QA_Check_Type
    {
        public Guid ID { get; set; }

        public byte[] MapCheckFile { get; set; }

        /// <summary>
        /// The first heading is the unnumbered ValueColumnHeaderText further down, and these five
        /// continue it from 2 to 6.
        /// </summary>
        public string Value2ColumnHeaderText { get; set; }

        public string Value3ColumnHeaderText { get; set; }

        public string Value4ColumnHeaderText { get; set; }

        public string Value5ColumnHeaderText { get; set; }

        public string Value6ColumnHeaderText { get; set; }

        public bool MapCheck { get; set; }

        public string Name { get; set; }

        public string ValueColumnHeaderText { get; set; }

        public string Footer { get; set; }

        public string Header { get; set; }

        public bool FacilityCheck { get; set; }

        public bool Enabled { get; set; }
    }
}
