/*
 * Holds one costed labour entry as settable properties: who worked, on which task and crop, the
 * times, and the minutes and pay split into normal and overtime. Nothing here computes one value
 * from another, so totals such as Minutes_Total and Pay_Amount_Total stay exactly as the caller or
 * deserializer set them.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{    public class FieldLabour_Cost
    {
        #region Properties

        public Guid ID { get; set; }

        public string Person_External_Code { get; set; }

        public Guid Partner { get; set; }

        public string Person_FullName { get; set; }

        public DateTime Job_Date { get; set; }

        public DateTime TimeOn { get; set; }

        public DateTime TimeOff { get; set; }

        public int BreakTime_Minutes { get; set; }

        public Guid Task { get; set; }

        public string Task_Name { get; set; }

        public Guid Crop { get; set; }

        public string Crop_Name { get; set; }

        public Guid Person { get; set; }

        /// <summary>
        /// Nullable, so an entry can have no gang.
        /// </summary>
        public Guid? Gang { get; set; }

        public int Minutes_Normal { get; set; }

        public int Minutes_Overtime { get; set; }

        public int Minutes_Total { get; set; }

        public decimal Pay_Rate_Normal { get; set; }

        public decimal Pay_Rate_Overtime { get; set; }

        public decimal Pay_Amount_Normal { get; set; }

        public decimal Pay_Amount_Overtime { get; set; }

        public decimal Pay_Amount_Total { get; set; }
        public bool Exported { get; set; }
        public int Normal_Minutes_Before_Overtime { get; set; }
        #endregion Properties
    }

}
