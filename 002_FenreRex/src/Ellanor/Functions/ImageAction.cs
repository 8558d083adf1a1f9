/*
 * Turns an image file into a JPEG copy in one of two ways: fitted inside a fixed box with white
 * margins, or shrunk so that its longer side is at most 800 pixels. Both paths read the source
 * through Load, which copies the file bytes into memory and returns a detached Bitmap. They then
 * draw or resize the image and write the result through Save with a chosen JPEG quality.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;

namespace Ellanor.Functions
{
    /// <summary>
    /// 图片处理：缩略图与网页用图。文件经流读写，路径可用 "\" 分隔。
    /// </summary>
    public class ImageAction
    {
        /// <summary>把图片缩放到 width x height（保持比例，空白处填白色）存为 JPEG。</summary>
        public static void CreateThumbnailImage(string sourceFile, string destFile, int width, int height)
        {
            using (Image source = Load(sourceFile))
            using (var thumb = new Bitmap(width, height))
            using (Graphics g = Graphics.FromImage(thumb))
            {
                g.Clear(Color.White);
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                // The smaller ratio makes the whole picture fit. For example, a 1000x500 source
                // placed in a 200x200 box gives scale 0.2, so it is drawn as 200x100 at x 0, y 50,
                // with white bands above and below.
                double scale = Math.Min((double)width / source.Width, (double)height / source.Height);
                int w = (int)Math.Round(source.Width * scale), h = (int)Math.Round(source.Height * scale);
                g.DrawImage(source, (width - w) / 2, (height - h) / 2, w, h);
                Save(thumb, destFile, 90);
            }
        }

        /// <summary>网页用图：宽或高超过 800 时按比例缩小，存为质量 85 的 JPEG。</summary>
        public static void getYouHuaPic(string sourceFile, string destFile)
        {
            using (Image source = Load(sourceFile))
            {
                // Scale is capped at 1, so smaller images are never enlarged; a 1600x1200 source
                // gets 0.5 and becomes 800x600. Math.Max(1, ...) keeps each side at least one
                // pixel for very thin images.
                double scale = Math.Min(1.0, 800.0 / Math.Max(source.Width, source.Height));
                using (var picture = new Bitmap(source, Math.Max(1, (int)(source.Width * scale)), Math.Max(1, (int)(source.Height * scale))))
                    Save(picture, destFile, 85);
            }
        }

        /// <summary>读入图片：经流读取，文件不被占用；路径可用 "\" 分隔。</summary>
        internal static Image Load(string file)
        {
            // The decoded image is wrapped in a new Bitmap before the stream is disposed, so the
            // result stays usable after the stream closes. Because all the bytes are read first,
            // no file handle stays open.
            using (var stream = new MemoryStream(File.ReadAllBytes(file)))
                return new Bitmap(Image.FromStream(stream));
        }

        static void Save(Image image, string file, long quality)
        {
            // First throws if no JPEG encoder is installed.
            ImageCodecInfo jpeg = ImageCodecInfo.GetImageEncoders().First(c => c.FormatID == ImageFormat.Jpeg.Guid);
            var parameters = new EncoderParameters(1);
            parameters.Param[0] = new EncoderParameter(Encoder.Quality, quality);
            // File.Create overwrites an existing destination file.
            using (Stream s = File.Create(file)) image.Save(s, jpeg, parameters);
        }
    }
}
