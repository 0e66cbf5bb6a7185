/*
 * Holds one crop record owned by a partner, with a name, external code, last-modified time and
 * enabled flag.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Field_Crop
    {
        public Guid ID { get; set; }
        public Guid Partner { get; set; }
        public String Name { get; set; }
        public String ExternalCode { get; set; }
        public DateTime LastModified { get; set; }
        public Boolean Enabled { get; set; }

        /// <summary>
        /// Starts false on every new instance; nothing in this class sets it.
        /// </summary>
        public Boolean NewRecordFromExternal { get; set; } = false;

    }
}
