/*
 * Holds one job: the crop, task, optional rig and partner it belongs to, its date, optional start
 * and stop times, comments, and display names carried beside the IDs.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Field_Job
    {
        public Guid ID { get; set; }
        public Guid Crop { get; set; }
        public Guid Task { get; set; }
        /// <summary>
        /// Nullable, so a job may carry no rig at all.
        /// </summary>
        public Guid? Rig { get; set; }
        public Guid Partner { get; set; }
        public DateTime Job_Date { get; set; }
        public DateTime? Time_Started { get; set; }
        public DateTime? Time_Stopped { get; set; }
        public Guid LastModifiedBy { get; set; }
        public String Comments { get; set; }
        public String ExternalCode { get; set; }
        public String Crop_Name { get; set; }
        public String Task_Name { get; set; }
        public String Rig_Name { get; set; }

        public Boolean NewRecordFromExternal { get; set; } = false;
    }
}
