/*
 * Describes one loading bay by name, integer bay number and active flag, with last-modified audit
 * fields.
 */
using System;

namespace PritaRia.External
{
    public class Loading_Bay
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public int BayNo { get; set; }

        public bool Active { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
