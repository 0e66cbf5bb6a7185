using System;

namespace PritaRia
{
    /// <summary>
    /// One status entry: code, display text, a type string and a sort position.
    /// </summary>
    public class Status
    {
        public Guid ID { get; set; }

        public string Code { get; set; }

        public string Display { get; set; }

        public string Type { get; set; }

        public int SortOrder { get; set; }
    }
}
