/*
 * A country with Name, Enabled flag and ISO2/ISO3 strings, which nothing here checks for length.
 */
using System;

namespace PritaRia
{
    public class Country
    {
        public Guid ID { get; set; }

        public bool Enabled { get; set; }

        public string Name { get; set; }

        public string ISO2 { get; set; }

        public string ISO3 { get; set; }
    }
}
