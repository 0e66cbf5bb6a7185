/*
 * Plain data holding one product and quantity under a header key, plus its creation date.
 */
using System;

namespace PritaRia
{
    public class Despatch_Pallet_Build_Detail
    {
        public Guid ID;

        public Guid Header;

        public Guid Product;

        public int Quantity;

        public DateTime CreatedDate;
    }
}
