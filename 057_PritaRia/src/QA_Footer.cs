/*
 * Holds QA footer text with a default flag and flags named for raw pallet, QA pallet, shelf life,
 * label checks, haulage manifest and positive release.
 */
using System;

namespace PritaRia
{
    public class QA_Footer
    {
        public Guid ID { get; set; }

        public bool RawPallet { get; set; }

        public bool QAPallet { get; set; }

        public string QA_Footer_Text { get; set; }

        /// <summary>
        /// Nothing in this class prevents more than one footer from being marked as the default.
        /// </summary>
        public bool Default_Footer { get; set; }

        public bool ShelfLife { get; set; }

        public bool LabelChecks { get; set; }

        public bool HaulageManifest { get; set; }

        public bool PositiveRelease { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
