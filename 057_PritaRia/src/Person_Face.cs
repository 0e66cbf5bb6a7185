/*
 * Ties a face ID string and image bytes to one person's Guid.
 */
using System;

namespace PritaRia
{
    public class Person_Face
    {
        public string FaceID { get; set; }

        public byte[] Image { get; set; }

        public Guid Person { get; set; }

        public Guid ID { get; set; }
    }
}
