using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

namespace Browser {
    /// <summary>
    /// Reads a .tga file for LoadFromFile; the Pfim package decodes it and its rows are copied
    /// into a Bitmap of the matching pixel format. Grey, 24-bit and 32-bit pictures are read; any
    /// other kind throws, and the browser shows it as one it can't load.
    /// </summary>
    public class Targa {
        public static Bitmap LoadTarga(string filename)
        {
            using (Pfim.IImage image = Pfim.Pfim.FromFile(filename)) {
                PixelFormat format;
                switch (image.Format) {
                    case Pfim.ImageFormat.Rgb8:
                        format = PixelFormat.Format8bppIndexed;
                        break;
                    case Pfim.ImageFormat.Rgb24:
                        format = PixelFormat.Format24bppRgb;
                        break;
                    case Pfim.ImageFormat.Rgba32:
                        format = PixelFormat.Format32bppArgb;
                        break;
                    default:
                        throw new NotSupportedException("Unsupported targa format " + image.Format.ToString());
                }

                Bitmap ReturnBitmap = new Bitmap(image.Width, image.Height, format);
                if (format == PixelFormat.Format8bppIndexed) {
                    // Eight bits a pixel is a grey picture: the palette runs from black to white.
                    ColorPalette palette = ReturnBitmap.Palette;
                    for (int i = 0; i <= 255; i++) {
                        palette.Entries[i] = Color.FromArgb(i, i, i);
                    }
                    ReturnBitmap.Palette = palette;
                }
                BitmapData data = ReturnBitmap.LockBits(new Rectangle(0, 0, image.Width, image.Height), ImageLockMode.WriteOnly, format);
                for (int y = 0; y <= image.Height - 1; y++) {
                    Marshal.Copy(image.Data, y * image.Stride, data.Scan0 + y * data.Stride, Math.Min(image.Stride, data.Stride));
                }
                ReturnBitmap.UnlockBits(data);
                return ReturnBitmap;
            }
        }
    }
}
