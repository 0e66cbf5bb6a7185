using System;

namespace PritaRia
{
    /// <summary>
    /// A vehicle's registration and description, with an enabled flag and who last changed it.
    /// </summary>
    public class Vehicle
    {
        public Guid ID { get; set; }

        public string Registration { get; set; }

        public string Description { get; set; }

        public bool Enabled { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
