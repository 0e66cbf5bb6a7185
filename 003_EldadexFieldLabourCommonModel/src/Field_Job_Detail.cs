/*
 * Holds one person's line on a job, linked by the Job and Person IDs, with optional on and off
 * times and break minutes.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Field_Job_Detail
    {
        public Guid ID { get; set; }
        public Guid Job { get; set; }
        public Guid Partner { get; set; }
        public Guid Person { get; set; }
        public DateTime? TimeOn { get; set; }
        public DateTime? TimeOff { get; set; }
        public String Person_Name { get; set;}
        public Int32 BreakTime_Minutes { get; set; }

        public Boolean NewRecordFromExternal { get; set; } = false;
    }
}
