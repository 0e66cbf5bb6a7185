/*
 * Stores one answer string for a question under an answer header.
 */
using System;

namespace PritaRia
{
    public class Product_Label_Check_Answer_Detail
    {
        public Guid ID { get; set; }

        public Guid Question { get; set; }

        public Guid AnswerHeader { get; set; }

        public string Answer { get; set; }
    }
}
