/*
 * Plain data for a rig: rig number, name, external code, enabled flag and last-change stamp, with
 * no behavior.
 */
using System;

namespace PritaRia
{
    public class FieldLabour_Rig
    {
        #region Properties

        public Guid ID { get; set; }

        public string RigNumber { get; set; }

        public string Name { get; set; }

        public DateTime LastModified { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string ExternalCode { get; set; }

        public bool Enabled { get; set; }
        #endregion Properties

        
    }
}
