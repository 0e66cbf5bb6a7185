using System;

namespace PritaRia
{
    /// <summary>
    /// Extra label roll checks under a label room check header. The First fields and Last fields
    /// each record one roll.
    /// </summary>
    public class Label_Room_Check_Additional_Rolls
    {
        public Guid ID;

        public Guid HeaderID;

        public int SortOrder;

        public bool HourlyCheck;

        public int FirstRollNumber;

        public DateTime FirstRollStarted;

        public DateTime FirstTimeOfCheck;

        public bool FirstSameAsFirstRoll;

        public bool FirstFullRoll;

        public byte[] FirstImage;

        public byte[] FirstSignature;

        public bool FirstSignatureComplete;

        public int LastRollNumber;

        public DateTime LastRollStarted;

        public DateTime LastTimeOfCheck;

        public bool LastSameAsFirstRoll;

        public bool LastFullRoll;

        public byte[] LastImage;

        public byte[] LastSignature;

        public bool Complete;
    }
}
