/*
 * Holds a field labour job as settable properties: crop, task and rig keys with their display
 * names, start and stop times, job date and comments. The names sit beside the keys, and nothing
 * here keeps the two in step.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{
   
    public class Field_Labour_Header
    {
        #region Properties

        public Guid ID { get; set; }

        public DateTime Time_Started { get; set; }

        public DateTime Time_Stopped { get; set; }

        public Guid Crop { get; set; }

        public Guid Task { get; set; }

        public Guid Rig { get; set; }

        public Guid Partner { get; set; }

        public DateTime Job_Date { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string Comments { get; set; }

        public string Crop_Name { get; set; }

        public string Task_Name { get; set; }

        public string Rig_Name { get; set; }

        #endregion Properties
    }

}
