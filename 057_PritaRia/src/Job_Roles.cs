/*
 * Plain data for a job role: name, description, enabled flag and last-change stamp.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{
    
    public class Job_Roles
    {
        public Guid ID;

        public string Name;

        public string Description;

        public DateTime LastModified;

        public Guid LastModifiedBy;

        public bool Enabled;

        public Job_Roles()
        {
        }
    }
}
