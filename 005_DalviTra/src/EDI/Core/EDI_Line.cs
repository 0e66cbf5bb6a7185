using System;
using DalviTra;

namespace DalviTra.EDI.Core
{
    public class EDI_Line
    {
        public Guid Product;
        public string ProductCodeRAW;
        public string ProductName;
        public int Quantity;

        /// <summary>
        /// Convert a V850 Customer , Product Code into a Product
        /// </summary>
        /// <returns></returns>
        public static Guid ProductID(Guid Customer, string Code)
        {
            // Maps a customer's own product code to a product ID through the product EDI mapping.
            Product_EDI oProduct = new Product_EDI(Customer, Code);
            return oProduct.Product;
        }
    }
}
