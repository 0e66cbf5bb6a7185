/*
 * Holds one pallet's row under a release header, linked through HeaderID, with its tray count,
 * check answers and corrective action text.
 */
using System;

namespace PritaRia
{
    public class QA_Positive_Release_Detail_Pallet
    {
        public Guid ID { get; set; }

        public Guid Pallet { get; set; }

        public Guid StockPallet { get; set; }

        public int TrayCount { get; set; }

        public Guid HeaderID { get; set; }

        /// <summary>
        /// The four check flags are bool?, so null is a third state next to true and false, and
        /// reads as neither.
        /// </summary>
        public bool? CorrectLabels { get; set; }

        public bool? CorrectPackaging { get; set; }

        public bool? MeetsSpecification { get; set; }

        public bool? MS_RFID { get; set; }

        public string CorrectiveAction { get; set; }
    }
}
