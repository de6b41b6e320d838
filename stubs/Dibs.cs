// Part of the stand-ins for the Windows imaging components: the one table of images (DIBs) that
// all stand-ins share. A handle is a small positive integer; 0 means failure. Each image is held
// as a Bitmap of 1, 8 or 24 bits per pixel.
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

namespace Stubs
{
    /// <summary>
    /// Keeps every image in one locked table under handles counted up from 1, so Add never gives 0
    /// and a dropped handle is not reused. Drop also disposes the bitmap. Convert changes depth by
    /// going through 32-bit BGRA: pixels become grey with weights 114, 587 and 299 per thousand,
    /// and become black or white at grey level 128.
    /// </summary>
    public static class Dibs
    {
        private static readonly Dictionary<long, Bitmap> table = new Dictionary<long, Bitmap>();
        private static long next = 1;

        public static long Add(Bitmap bmp)
        {
            if (bmp == null)
                return 0;
            lock (table)
            {
                long h = next++;
                table[h] = bmp;
                return h;
            }
        }

        public static Bitmap Get(long h)
        {
            Bitmap bmp;
            lock (table)
                return table.TryGetValue(h, out bmp) ? bmp : null;
        }

        public static bool Drop(long h)
        {
            lock (table)
            {
                Bitmap bmp;
                if (!table.TryGetValue(h, out bmp))
                    return false;
                table.Remove(h);
                bmp.Dispose();
                return true;
            }
        }

        public static int BitsPerPixel(Bitmap bmp)
        {
            switch (bmp.PixelFormat)
            {
                case PixelFormat.Format1bppIndexed: return 1;
                case PixelFormat.Format8bppIndexed: return 8;
                default: return 24;
            }
        }

        /// <summary>The pixels as 32-bit BGRA, four bytes a pixel, row after row.</summary>
        public static byte[] ToBgra(Bitmap src)
        {
            int w = src.Width, h = src.Height;
            byte[] px = new byte[w * h * 4];
            using (Bitmap argb = new Bitmap(w, h, PixelFormat.Format32bppArgb))
            {
                using (Graphics g = Graphics.FromImage(argb))
                    g.DrawImage(src, new Rectangle(0, 0, w, h), 0, 0, w, h, GraphicsUnit.Pixel);
                BitmapData d = argb.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
                for (int y = 0; y < h; y++)
                    Marshal.Copy(d.Scan0 + y * d.Stride, px, y * w * 4, w * 4);
                argb.UnlockBits(d);
            }
            return px;
        }

        /// <summary>A bitmap of the given depth from BGRA pixels: grey levels at 8 bits, black and white at 1.</summary>
        public static Bitmap FromBgra(byte[] px, int w, int h, int bpp, float dpiX, float dpiY)
        {
            PixelFormat fmt = bpp == 1 ? PixelFormat.Format1bppIndexed : bpp == 8 ? PixelFormat.Format8bppIndexed : PixelFormat.Format24bppRgb;
            Bitmap bmp = new Bitmap(w, h, fmt);
            if (dpiX > 0 && dpiY > 0)
                bmp.SetResolution(dpiX, dpiY);
            if (bpp != 24)
            {
                ColorPalette pal = bmp.Palette;
                for (int i = 0; i < pal.Entries.Length; i++)
                    pal.Entries[i] = bpp == 1 ? (i == 0 ? Color.Black : Color.White) : Color.FromArgb(i, i, i);
                bmp.Palette = pal;
            }
            BitmapData d = bmp.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, fmt);
            byte[] row = new byte[d.Stride];
            for (int y = 0; y < h; y++)
            {
                System.Array.Clear(row, 0, row.Length);
                for (int x = 0; x < w; x++)
                {
                    int i = (y * w + x) * 4;
                    if (bpp == 24)
                    {
                        row[x * 3] = px[i];
                        row[x * 3 + 1] = px[i + 1];
                        row[x * 3 + 2] = px[i + 2];
                        continue;
                    }
                    int grey = (px[i] * 114 + px[i + 1] * 587 + px[i + 2] * 299) / 1000;
                    if (bpp == 8)
                        row[x] = (byte)grey;
                    else if (grey >= 128)
                        row[x >> 3] |= (byte)(0x80 >> (x & 7));
                }
                Marshal.Copy(row, 0, d.Scan0 + y * d.Stride, d.Stride);
            }
            bmp.UnlockBits(d);
            return bmp;
        }

        /// <summary>A copy of the image at another depth, or at the same one.</summary>
        public static Bitmap Convert(Bitmap src, int bpp)
        {
            return FromBgra(ToBgra(src), src.Width, src.Height, bpp, src.HorizontalResolution, src.VerticalResolution);
        }
    }
}
