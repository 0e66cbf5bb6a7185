/*
 * Bitmap helpers built on System.Drawing. They compare images by sampling pixels, resize by one
 * longest-side limit or by separate width and height limits, resize a byte array into JPEG bytes,
 * make a blank bitmap of the same size, and look up an installed encoder by MIME type. The Image
 * resize overloads first pass the source through a quality-80 JPEG in memory, then draw it onto a
 * new white-filled bitmap. The byte-array overload decodes the input, calls the longest-side
 * resize and encodes the result as JPEG again. Errors are rethrown with a location tag appended to
 * the message.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace Common_Tasks
{
    public class Images
    {
        /// <summary>
        /// Compares two bitmaps at random pixels rather than every pixel, so a difference that no
        /// sample hits goes unnoticed. Images of different sizes count as unequal without any
        /// sampling.
        /// </summary>
        public static bool Compare(Bitmap Image1, Bitmap Image2, int ReferencePoints = 32000)
        {
            bool result = true;
            try
            {
                if (Image1.Size == Image2.Size)
                {
                    Random RandomGen = new Random();
                    // The inclusive bound draws ReferencePoints + 1 samples, 32001 by default, and
                    // sampling keeps going after a mismatch is found.
                    for (int i = 0; i <= ReferencePoints; i++)
                    {
                        int X = RandomGen.Next(Image1.Width);
                        int Y = RandomGen.Next(Image1.Height);

                        if (Image1.GetPixel(X, Y) != Image2.GetPixel(X, Y))
                        {
                            result = false;
                        }
                    }
                }
                else
                {
                    result = false;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.Compare"), ex);
            }

            return result;
        }

        public static Image ResizeImage(Image OriginalImage, int MaxSize)
        {
            try
            {
                MemoryStream MS = new MemoryStream();

                EncoderParameters encoderParameters;
                EncoderParameter qualityParam;

                // JPEG image quality
                encoderParameters = new EncoderParameters(1);
                qualityParam = new EncoderParameter(Encoder.Quality, 80L);
                encoderParameters.Param[0] = qualityParam;

                // Set resolution of original image to jpeg
                OriginalImage.Save(MS, GetEncoderInfo("image/jpeg"), encoderParameters);
                // Rewinding is needed before Image.FromStream reads the JPEG back. From here on
                // the pixels are the decoded quality-80 JPEG, not the original's, and transparency
                // is lost because JPEG has no alpha channel.
                MS.Position = 0;

                // Read resolution back from MemoryStream
                Image imgPhoto = Image.FromStream(MS);

                Size imgSize = new Size();

                // The longer side becomes MaxSize and the other side keeps the aspect ratio:
                // 1600x1200 with MaxSize 400 gives a ratio of 4 and a height of 300. Smaller
                // images are enlarged the same way, and Convert.ToInt32 rounds a decimal half to
                // the nearest even number.
                if (imgPhoto.Width > imgPhoto.Height)
                {
                    imgSize.Width = MaxSize;
                    imgSize.Height = Convert.ToInt32(imgPhoto.Height / (imgPhoto.Width / (decimal)MaxSize));
                }
                else if (imgPhoto.Width < imgPhoto.Height)
                {
                    imgSize.Width = Convert.ToInt32(imgPhoto.Width / (imgPhoto.Height / (decimal)MaxSize));
                    imgSize.Height = MaxSize;
                }
                else
                {
                    imgSize.Width = MaxSize;
                    imgSize.Height = MaxSize;
                }

                // The returned Bitmap is a new object owned by the caller, and the source image is
                // left unchanged.
                Bitmap bmPhoto = new Bitmap(imgSize.Width, imgSize.Height);

                Graphics grPhoto = Graphics.FromImage(bmPhoto);
                grPhoto.Clear(Color.White);
                grPhoto.DrawImage(imgPhoto, 0, 0, imgSize.Width, imgSize.Height);

                MS = new MemoryStream();

                return bmPhoto;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.ResizeImage"), ex);
            }
        }

        public static Image ResizeImage(Image OriginalImage, int MaxWidth, int MaxHeight)
        {
            try
            {
                MemoryStream MS = new MemoryStream();

                EncoderParameters encoderParameters;
                EncoderParameter qualityParam;

                // JPEG image quality
                encoderParameters = new EncoderParameters(1);
                qualityParam = new EncoderParameter(Encoder.Quality, 80L);
                encoderParameters.Param[0] = qualityParam;

                // Set resolution of original image to jpeg
                OriginalImage.Save(MS, GetEncoderInfo("image/jpeg"), encoderParameters);
                MS.Position = 0;

                // Read resolution back from MemoryStream
                Image imgPhoto = Image.FromStream(MS);

                Size imgSize = new Size();

                // Each side is clamped on its own, so the aspect ratio is not kept: 800x600 with
                // limits of 400x400 becomes 400x400, and an image within both limits keeps its
                // size.
                if (OriginalImage.Width > MaxWidth)
                {
                    imgSize.Width = MaxWidth;
                }
                else
                {
                    imgSize.Width = OriginalImage.Width;
                }

                if (OriginalImage.Height > MaxHeight)
                {
                    imgSize.Height = MaxHeight;
                }
                else
                {
                    imgSize.Height = OriginalImage.Height;
                }


                Bitmap bmPhoto = new Bitmap(imgSize.Width, imgSize.Height);

                Graphics grPhoto = Graphics.FromImage(bmPhoto);
                grPhoto.Clear(Color.White);
                grPhoto.DrawImage(imgPhoto, 0, 0, imgSize.Width, imgSize.Height);

                MS = new MemoryStream();

                return bmPhoto;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.ResizeImage(img, int32, int32"), ex);
            }
        }

        public static byte[] ResizeImage(byte[] OriginalImage, int MaxSize)
        {
            try
            {
                MemoryStream MS = new MemoryStream(OriginalImage);

                // The decoded input is resized by the longest-side overload, then encoded as a
                // quality-80 JPEG, so the returned bytes are JPEG whatever the input format was.
                Image RI = ResizeImage(Image.FromStream(MS), MaxSize);

                MS = new MemoryStream(OriginalImage);

                EncoderParameters encoderParameters;
                EncoderParameter qualityParam;

                // JPEG image quality
                encoderParameters = new EncoderParameters(1);
                qualityParam = new EncoderParameter(Encoder.Quality, 80L);
                encoderParameters.Param[0] = qualityParam;

                MS = new MemoryStream();
                RI.Save(MS, GetEncoderInfo("image/jpeg"), encoderParameters);

                return MS.ToArray();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.ResizeImage"), ex);
            }


        }

        public static Image ClearImage(Image Image)
        {
            try
            {
                // Returns a new empty bitmap of the same size; the image passed in is not cleared.
                Bitmap bmPhoto = new Bitmap(Image.Width, Image.Height);

                return bmPhoto;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.ClearImage"), ex);
            }
        }

        public static ImageCodecInfo GetEncoderInfo(string mimeType = "image/jpeg")
        {
            int j;
            ImageCodecInfo[] encoders;
            encoders = ImageCodecInfo.GetImageEncoders();
            // Searches the installed GDI+ encoders in order and returns null when none matches the
            // MIME type exactly.
            for (j = 0; j < encoders.Length; ++j)
            {
                if (encoders[j].MimeType == mimeType)
                    return encoders[j];
            }
            return null;
        }
    }
}
