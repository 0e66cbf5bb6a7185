/*
 * Holds one proof-of-delivery entry as settable properties with no behavior. It ties a despatch
 * header and line to an accepted quantity, a unit price and an optional rejection.
 */
using Newtonsoft.Json;
using System;

namespace PritaRia
{


    public class Despatch_POD
    {
        #region Constructors

        public Despatch_POD()
        {
        }

        #endregion Constructors

        #region Properties
        public Guid ID { get; set; }

        public Guid Despatch_Header { get; set; }

        public Guid Despatch_Line { get; set; }

        public decimal AcceptedQuantity { get; set; }

        /// <summary>
        /// Nullable, so an entry can carry no rejection code at all.
        /// </summary>
        public Nullable<Guid> Rejection_Code { get; set; }

        public string Customer_Rejection_Ref { get; set; }

        public DateTime LastModified { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string Comments { get; set; }

        public int Number { get; set; }

        public bool Exported { get; set; }

        public decimal UnitPrice { get; set; }

        public int PODNumber { get; set; }


        #endregion Properties
    }
}
