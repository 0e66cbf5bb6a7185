/*
 * Plain data for a sales forecast: customer, product group, product, order date and an integer
 * value.
 */
using System;

namespace PritaRia
{
    public class Forecast_Sales
    {
        public Guid ID;

        public Guid Customer;

        public Guid ProductGroup;

        public Guid Product;

        public DateTime OrderDate;

        public int Value;

        public Guid LastModifiedBy;

        public DateTime LastModified;
    }
}
