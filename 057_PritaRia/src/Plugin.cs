/*
 * Describes a plugin by code, name, type text and enabled flag, keyed by a Guid.
 */
using System;

namespace PritaRia
{
    public class Plugin
    {
        public Guid ID { get; set; }

        public string Code { get; set; }

        public string Name { get; set; }

        public string Type { get; set; }

        public bool Enabled { get; set; }
    }
}
