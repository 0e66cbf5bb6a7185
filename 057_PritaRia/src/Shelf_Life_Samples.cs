using System;

namespace PritaRia
{
    /// <summary>
    /// One numbered sample's weight under a shelf-life header, with a weight type Guid.
    /// </summary>
    public class Shelf_Life_Samples
    {
        public Guid ID { get; set; }

        public Guid ShelfLifeHeader { get; set; }

        public int SampleNumber { get; set; }

        public decimal Weight { get; set; }

        public Guid WeightType { get; set; }
    }
}
