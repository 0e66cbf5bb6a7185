using System;

namespace PritaRia
{
    /// <summary>
    /// A named unit with an accounting code and a type string.
    /// </summary>
    public class Unit_Of_Measure
    {
        public string Name { get; set; }

        public Guid ID { get; set; }

        public string AccountingCode { get; set; }

        public string Type { get; set; }
    }
}
