/*
 * Plain data for a haulier: key, name, two account codes and an IsHaulier flag.
 */
using System;

namespace PritaRia
{
    
    public class Haulier
    {
        public Guid ID { get; set; }

        public string AccountCode { get; set; }

        public string Name { get; set; }

        public string AccountingCode { get; set; }

        public bool IsHaulier { get; set; }
    }
}
