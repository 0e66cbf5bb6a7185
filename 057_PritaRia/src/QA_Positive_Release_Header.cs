using System;

namespace PritaRia
{
    /// <summary>
    /// Holds one positive release record for a despatch line: the pass flag, variety, dates,
    /// temperature, a signature image, corrective action and who was informed. It has no logic and
    /// checks nothing.
    /// </summary>
    public class QA_Positive_Release_Header
    {
        public Guid ID { get; set; }

        public Guid DespatchLineID { get; set; }

        public bool PassedForRelease { get; set; }

        public Guid Variety { get; set; }

        /// <summary>
        /// The DateTime fields are not nullable: an unset one holds DateTime.MinValue, not null.
        /// </summary>
        public DateTime BestBefore { get; set; }

        public DateTime DisplayUntil { get; set; }

        /// <summary>
        /// Raw bytes, null until set.
        /// </summary>
        public byte[] Signature { get; set; }

        public Guid EnteredBy { get; set; }

        public decimal ProductTemperature { get; set; }

        public string CorrectiveAction { get; set; }

        public bool TechnicalDeptInformed { get; set; }

        public bool SiteManagementInformed { get; set; }

        public string PricePoint { get; set; }

        /// <summary>
        /// Kept beside the Variety Guid; nothing here keeps the two in step.
        /// </summary>
        public string VarietyAsText { get; set; }

        public int Number { get; set; }

        public DateTime EnteredOn { get; set; }
    }
}
