/*
 * Plain data for a rejection reason: key, code text, description and last-change stamp, with no
 * behavior or validation.
 */
using System;

namespace PritaRia
{
    
    public class Despatch_POD_Rejection_Reason
    {
        #region Constructors

        public Despatch_POD_Rejection_Reason() { }

        #endregion Constructors

        #region Properties
        public Guid ID { get; set; }

        public string RejectionCode { get; set; }

        public string Description { get; set; }

        public DateTime LastModified { get; set; }

        public Guid LastModifiedBy { get; set; }
        #endregion Properties
    }
}
