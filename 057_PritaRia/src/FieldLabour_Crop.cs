/*
 * Plain data for a field labour crop: name, external code, enabled flag and last-change stamp.
 */
using System;

namespace PritaRia
{
    public class FieldLabour_Crop
    {
        #region Properties

        public Guid ID { get; set; }

        public string Name { get; set; }

        public DateTime LastModified { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string ExternalCode { get; set; }

        public bool Enabled { get; set; }
        #endregion Properties

        
    }
}
