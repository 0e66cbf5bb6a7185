/*
 * Holds one rig record for a partner, with a name, rig number, external code, last-modified time
 * and enabled flag.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Field_Rig
    {
        public Guid ID { get; set; }
        public Guid Partner { get; set; }
        public String Name { get; set; }
        public String ExternalCode { get; set; }
        public DateTime LastModified { get; set; }
        public Boolean Enabled { get; set; }
        public String RigNumber { get; set; }


        public Boolean NewRecordFromExternal { get; set; } = false;
    }
}
