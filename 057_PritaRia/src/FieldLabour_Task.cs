/*
 * Plain data for a field labour task: name, external code, last-change stamp, an enabled flag and
 * a UsesRig flag.
 */
using System;

namespace PritaRia
{
    public class FieldLabour_Task
    {
        #region Properties

        public Guid ID { get; set; }

        public string Name { get; set; }

        public DateTime LastModified { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string ExternalCode { get; set; }

        public bool Enabled { get; set; }

        public bool UsesRig { get; set; }

        #endregion Properties

        
    }
}
