using System;

namespace PritaRia
{
    /// <summary>
    /// A named, numbered rack within a cold store, referenced by Guid, with a sort position.
    /// </summary>
    public class Rack
    {
        public Guid ID { get; set; }

        public string RackName { get; set; }

        public int RackNumber { get; set; }

        public int SortOrder { get; set; }

        public Guid ColdStore { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
