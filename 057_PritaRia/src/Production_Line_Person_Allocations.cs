/*
 * Records a person's allocation to a production line: start, optional end, lunch minutes, the
 * action taken and who entered it.
 */
using System;

namespace PritaRia
{
    public class Production_Line_Person_Allocations
    {
        public DateTime? EndDate { get; set; }

        public Guid ID { get; set; }

        public Guid Person { get; set; }

        public DateTime StartDate { get; set; }

        public int LunchMinutes { get; set; }

        public ModeType Action { get; set; }

        public Guid ProductionLine { get; set; }

        public Guid EnteredBy { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }

        /// <summary>
        /// The members take implicit values 0 to 3, so a new allocation's Action holds None.
        /// Reordering the members renumbers them.
        /// </summary>
        public enum ModeType
        {
            None,
            Start,
            Finish,
            Add
        }
    }
}
