/*
 * Plain data for a pallet build: despatch, primary product, counts, allergen flag and creation
 * stamp, with no behavior.
 */
using System;

namespace PritaRia
{
    public class Despatch_Pallet_Build
    {
        public Guid ID;

        public Guid Despatch;

        public Guid PrimaryProduct;

        public int NumberOfProducts;

        public int Quantity;

        public bool AllergenPresent;

        public DateTime CreatedDate;

        public Guid CreatedBy;
    }
}
