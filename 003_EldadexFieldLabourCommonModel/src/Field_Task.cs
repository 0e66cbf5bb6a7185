/*
 * Holds one task record for a partner; UsesRig is a flag beside the name, external code, timestamp
 * and enabled fields.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Field_Task
    {
        public Guid ID { get; set; }
        public Guid Partner { get; set; }
        public String Name { get; set; }
        public String ExternalCode { get; set; }
        public DateTime LastModified { get; set; }
        public Boolean Enabled { get; set; }
        public Boolean UsesRig { get; set; }

        public Boolean NewRecordFromExternal { get; set; } = false;
    }
}
