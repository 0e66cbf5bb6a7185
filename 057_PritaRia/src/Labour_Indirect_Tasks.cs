using System;

namespace PritaRia
{
    /// <summary>
    /// Indirect labour task with its accounting and export codes.
    /// </summary>
    public class Labour_Indirect_Tasks
    {
        public Guid ID;

        public string Name;

        public string AccountingCode;

        public bool Enabled;

        public DateTime LastModified;

        public Guid LastModifiedBy;

        public bool IncludeInCostings;

        public string Export_Labour_ID;
    }
}
