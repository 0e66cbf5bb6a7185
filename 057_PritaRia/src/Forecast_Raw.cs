/*
 * Plain data for a dated forecast per product group, with purchase, harvest and stock as whole
 * numbers.
 */
using System;

namespace PritaRia
{
    public class Forecast_Raw
    {
        public Guid ID;

        public Guid ProductGroup;

        public DateTime Date;

        public int Purchase;

        public int Harvest;

        public Guid LastModifiedBy;

        public DateTime LastModified;

        public int Stock;
    }
}
