/*
 * Defines a check item within a QA check type, with a name, sort order, and system and enabled
 * flags.
 */
using System;

namespace PritaRia
{
    public class QA_Check_Item
    {
        public Guid ID { get; set; }

        public Guid QACheckType { get; set; }

        public bool SystemEntry { get; set; }

        public string Name { get; set; }

        public bool Enabled { get; set; }

        public int SortOrder { get; set; }

        public Guid LoggedBy { get; set; }
    }
}
