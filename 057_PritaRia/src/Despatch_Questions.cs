/*
 * Plain data for a despatch question with display text, data type, decimal places and flags. The
 * second constructor sets only ID.
 */
using Core_Details_Portable;
using Newtonsoft.Json;
using System;

namespace PritaRia
{
    public class Despatch_Questions
    {
        public Guid ID;

        public string DisplayName;

        public string QuestionText;

        public int DecimalPlaces;

        public string DataType;

        public bool Enabled;

        public bool BeforePalletLoad;

        public Despatch_Questions()
        {
        }

        public Despatch_Questions(Guid UID)
        {
            ID = UID;
        }
    }
}
