/*
 * A log record with task and notes text, plus Guid keys for itself, its author and its consignment
 * detail.
 */
using System;

namespace PritaRia
{
    public class QA_Log
    {
        public string Task { get; set; }

        public string Notes { get; set; }

        public Guid EnteredBy { get; set; }

        public Guid ID { get; set; }

        public Guid ConsignmentDetailID { get; set; }
    }
}
