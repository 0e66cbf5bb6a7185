/*
 * Holds a packaging stock batch: product, supplier, validity window and flag, price, and both
 * original and current quantity. Quantity and OriginalQuantity are separate fields with no rule
 * between them here.
 */
using System;

namespace PritaRia
{
    
    public class Packaging_Stock
    {
        public Guid ID;

        public long Number;

        public Guid Product;

        public DateTime ValidFrom;

        public DateTime ValidTo;

        public bool Valid;

        public decimal OriginalQuantity;

        public decimal Quantity;

        public string ManufacturerBatchNo;

        public DateTime Created;

        public Guid CreatedBy;

        public Guid Supplier;

        public decimal Price;

        public string Comments;
    }
}
