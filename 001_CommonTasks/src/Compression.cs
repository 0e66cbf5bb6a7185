/*
 * Compresses and decompresses whole byte arrays in memory with GZip. Both methods copy between
 * MemoryStreams through a GZipStream and rethrow any failure as a plain Exception, with a fixed
 * location tag appended to the message.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Common_Tasks
{
    public class Compression
    {
        public static byte[] Compress(byte[] Source)
        {
            MemoryStream result = new MemoryStream();

            try
            {
                MemoryStream byteStream = new MemoryStream(Source);
                // leaveOpen is true so result stays readable after the GZip stream is closed.
                using (var zipStream = new System.IO.Compression.GZipStream(result, System.IO.Compression.CompressionMode.Compress, true))
                {
                    byteStream.CopyTo(zipStream);
                    // Closing before ToArray flushes the last compressed block and the GZip footer
                    // into result, and reading it earlier would give incomplete output.
                    zipStream.Close();

                    return result.ToArray();
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.Compress"), ex);
            }
        }

        public static byte[] Decompress(byte[] Source)
        {
            MemoryStream byteStream = new MemoryStream(Source);
            MemoryStream result = new MemoryStream();

            try
            {
                // Input that is not valid GZip data fails during CopyTo and surfaces as the
                // wrapped exception below.
                using (var zipStream = new System.IO.Compression.GZipStream(byteStream, System.IO.Compression.CompressionMode.Decompress, true))
                {
                    zipStream.CopyTo(result);
                    zipStream.Close();

                    return result.ToArray();
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.Decompress"), ex);
            }
        }
    }
}
