/*
 * Heads one label check with a number, label types text, signature bytes, the creator, and created
 * and modified dates.
 */
using System;

namespace PritaRia
{
    public class Product_Label_Check
    {
        public Guid ID { get; set; }

        public int Number { get; set; }

        public string LabelTypes { get; set; }

        public Guid CreatedBy { get; set; }

        public Guid LastModifiedBy { get; set; }

        public byte[] Signature { get; set; }

        public DateTime Created { get; set; }

        public DateTime LastModified { get; set; }
    }
}
