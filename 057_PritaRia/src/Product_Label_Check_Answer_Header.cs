/*
 * Links an image and a label type to one label check header.
 */
using System;

namespace PritaRia
{
    public class Product_Label_Check_Answer_Header
    {
        public Guid ID { get; set; }

        public Guid LabelType { get; set; }

        public byte[] Image { get; set; }

        public Guid CheckHeader { get; set; }
    }
}
