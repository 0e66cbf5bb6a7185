/*
 * Defines a question for a label type, with a data type string and a number of decimal places.
 * Nothing here checks answers against either.
 */
using System;

namespace PritaRia
{
    public class Product_Label_Check_Question
    {
        public Guid ID { get; set; }

        public Guid LabelType { get; set; }

        public string Question { get; set; }

        public string DataType { get; set; }

        public int DecimalPlaces { get; set; }

        public bool Enabled { get; set; }

        public DateTime LastModified { get; set; }

        public Guid LastModifiedBy { get; set; }
    }
}
