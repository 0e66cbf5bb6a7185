/*
 * Holds attachment bytes linked to a packaging check and a product check, with an edited flag and
 * the date added.
 */
using System;

namespace PritaRia
{
    public class QA_Check_Attachment
    {
        public byte[] Attachment { get; set; }

        public Guid PackagingCheck { get; set; }

        public Guid ProductCheck { get; set; }

        public bool Edited { get; set; }

        public Guid ID { get; set; }

        public DateTime AddedDate { get; set; }
    }
}
