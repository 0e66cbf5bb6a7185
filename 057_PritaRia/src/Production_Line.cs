/*
 * Describes one production line: name, number, weighing machine and label printer address strings,
 * QA start and finish checks, sensor and counter links, and state flags.
 */
using System;

namespace PritaRia
{
    public class Production_Line
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public string WeighingMachine_Finished { get; set; }

        public bool Started { get; set; }

        public string LabelPrinterAddress { get; set; }

        public int Number { get; set; }

        public Guid QAStartUpCheck { get; set; }

        public Guid WeighingMachine_FinishedType { get; set; }

        public bool Grading { get; set; }

        public DateTime LastBatchDate { get; set; }

        public Guid QAFinishCheck { get; set; }

        public bool Enabled { get; set; }

        public Guid Sensor { get; set; }

        /// <summary>
        /// Counter is a Guid link, while CounterTarget below is a plain int that defaults to 0.
        /// </summary>
        public Guid Counter { get; set; }

        public int CounterTarget { get; set; }
    }
}
