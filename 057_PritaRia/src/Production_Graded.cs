/*
 * Heads a grading run with links to a production order, consignment and consignment line, plus a
 * number, starter, start date, completed flag and end yield.
 */
using System;

namespace PritaRia
{
    public class Production_Graded
    {
        public Guid ID { get; set; }

        public Guid Production_Order { get; set; }

        public Guid ConsignmentLine { get; set; }

        public Guid Consignment { get; set; }

        public bool Completed { get; set; }

        public int Number { get; set; }

        public Guid StartedBy { get; set; }

        public DateTime StartedDate { get; set; }

        public decimal End_Yield { get; set; }
    }
}
