/*
 * Holds an accreditation as settable properties with no logic of its own.
 */
using System;

namespace PritaRia
{
    public class Accreditation
    {
        public byte[] Logo { get; set; }

        /// <summary>
        /// Certificate is raw bytes, and its file name is kept separately in CertificateFileName.
        /// </summary>
        public byte[] Certificate { get; set; }

        public string CertificateFileName { get; set; }

        public Guid ID { get; set; }

        public string Name { get; set; }

        public DateTime StartDate { get; set; }

        public DateTime EndDate { get; set; }

        public bool Active { get; set; }

        public Guid Supplier { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
