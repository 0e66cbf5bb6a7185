/*
 * Defines one detail under a check item, linked through ItemHeader, with a name, comment settings
 * and sort order.
 */
using System;

namespace PritaRia
{
    public class QA_Check_Item_Detail
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public string ManagementComment { get; set; }

        public bool Enabled { get; set; }

        public bool MandatoryComment { get; set; }

        public int SortOrder { get; set; }

        /// <summary>
        /// HoursBetweenCheck is stored whether or not UseTimedChecks is set, and this class does
        /// not tie the two together.
        /// </summary>
        public bool UseTimedChecks { get; set; }

        public int HoursBetweenCheck { get; set; }

        public Guid LoggedBy { get; set; }

        public Guid ItemHeader { get; set; }
    }
}
