/*
 * A cold store record as plain properties, where Sensor and Site are Guid values rather than
 * objects.
 */
using System;

namespace PritaRia
{
    public class ColdStore
    {
        public Guid ID { get; set; }

        public string Code { get; set; }

        public string Name { get; set; }

        public Guid Sensor { get; set; }

        public bool Organic { get; set; }

        public bool Enabled { get; set; }

        public Guid Site { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
