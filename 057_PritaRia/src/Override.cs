/*
 * Plain data recording an override: who logged it and when, the program, process and event names,
 * and the reason.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{
    public class Override
    {
        public Guid ID { get; set; }

        public DateTime LoggedDate { get; set; }

        public Guid LoggedBy { get; set; }

        public string Program { get; set; }

        public string Process { get; set; }

        public string EventName { get; set; }

        public string Reason { get; set; }
    }
}
