/*
 * Records one posting to a loading bay: two dates, the bay's Guid, and four numbered slots that
 * each hold a customer, a depot and instruction text.
 */
using System;

namespace PritaRia.External
{
    public class Loading_Bay_Posting
    {
        public DateTime DateOfInstruction { get; set; }

        public DateTime DepotDeliveryDate { get; set; }

        public Guid ID { get; set; }

        /// <summary>
        /// The numbers 1 to 4 line up across Customer, Depot and Instructions. An unused slot keeps
        /// Guid.Empty, or a null string for its instructions.
        /// </summary>
        public Guid Customer1 { get; set; }

        public Guid Customer2 { get; set; }

        public Guid Customer3 { get; set; }

        public Guid Customer4 { get; set; }

        public Guid Depot1 { get; set; }

        public Guid Depot2 { get; set; }

        public Guid Depot3 { get; set; }

        public Guid Depot4 { get; set; }

        public Guid Bay { get; set; }

        public string Instructions1 { get; set; }

        public string Instructions2 { get; set; }

        public string Instructions3 { get; set; }

        public string Instructions4 { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
