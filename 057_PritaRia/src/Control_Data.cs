/*
 * A control value with text, numeric and display forms; nothing here orders by SortOrder or checks
 * them.
 */
using System;

namespace PritaRia
{
    public class Control_Data
    {
        public Guid ID { get; set; }

        public string Value { get; set; }

        public string Application { get; set; }

        public decimal Numeric { get; set; }

        public string Display { get; set; }

        public int SortOrder { get; set; }
    }
}
