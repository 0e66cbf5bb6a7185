/*
 * Plain data tying one text answer to a question, a manifest and a user, each held by Guid.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{
   
    public class Despatch_Questions_Answers
    {
        #region Properties

        public Guid ID;
        public Guid Question;
        public Guid Manifest;
        public Guid User;
        public String Answer;

        #endregion Properties

        #region Constructors
        public Despatch_Questions_Answers()
        {
        }

        #endregion Constructors
    }
}
