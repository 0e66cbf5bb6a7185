using System;

namespace PritaRia
{
    /// <summary>
    /// Describes one checkable attribute of a product: its name, data type, decimal places, green
    /// and amber value bands, count limits and flags on how it counts. Only data: no code here
    /// compares a value against the bands.
    /// </summary>
    public class QA_Product_Attribute
    {
        public Guid ID { get; set; }

        public Guid Product { get; set; }

        public string LevelOfCheck { get; set; }

        public string Name { get; set; }

        public bool Enabled { get; set; }

        /// <summary>
        /// A string, while BooleanFailsToRed below is a bool; both are kept as given.
        /// </summary>
        public string BooleanFailsRAGOn { get; set; }

        public string DataType { get; set; }

        public int DecimalPlaces { get; set; }

        /// <summary>
        /// Each band is an inclusive-or-not pair of decimals that this class never checks for
        /// order.
        /// </summary>
        public decimal Status_GreenMinValue { get; set; }

        public decimal Status_GreenMaxValue { get; set; }

        public decimal Status_AmberMinValue { get; set; }

        public decimal Status_AmberMaxValue { get; set; }

        public bool Mandatory { get; set; }

        public bool AffectsRAGResult { get; set; }

        public int MinNumber { get; set; }

        public int MaxNumber { get; set; }

        public bool DespatchableTypeCheck { get; set; }

        public int SortOrder { get; set; }

        public bool BooleanFailsToRed { get; set; }

        public Guid LastModifiedBy { get; set; }

        public DateTime LastModified { get; set; }
    }
}
