/*
 * Holds one person's time on a job as settable properties: times on and off, break minutes, and
 * exported and processed flags. No duration is computed here from the times or the break.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{
    
    public class Field_Labour_Detail
    {
        #region Properties

        public Guid ID { get; set; }

        public string FullName { get; set; }

        public DateTime TimeOn { get; set; }

        public DateTime TimeOff { get; set; }

        public Guid Partner { get; set; }

        public Guid Person { get; set; }

        public Guid Job { get; set; }

        public bool Exported { get; set; }

        public bool Processed { get; set; }

        public int Break_Time_Minutes { get; set; }

        #endregion Properties

        #region Constructors

       public Field_Labour_Detail()
        {
        }

        #endregion Constructors
    }

}
