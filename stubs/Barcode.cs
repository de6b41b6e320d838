// Part of the stand-ins for the Windows barcode components: what the writers and readers share.
// The data array the programs fill and read element by element, drawing a symbol's modules into
// a copy of an image, finding symbols through ZXing.Net, and the median filter.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using ZXing;
using ZXing.Common;
using ZXing.Multi;

namespace Stubs
{
    public abstract class BarcodeComponent
    {
        public const short NO_ERROR = 0, PARAMETER_ERROR = -1, MEMORY_ERROR = -2, DATASTREAM_TOO_LARGE = -3, NOT_ENOUGH_SPACE = -4;

        protected short[] data = new short[0];

        public bool SetBarcodeArrayLength(int length)
        {
            if (length < 0)
                return false;
            Array.Resize(ref data, length);
            return true;
        }

        public bool SetBarcodeArrayElementAt(int element, short value)
        {
            if (element < 0 || element >= data.Length)
                return false;
            data[element] = value;
            return true;
        }

        public short GetBarcodeArrayElementA(int element)
        {
            return element >= 0 && element < data.Length ? data[element] : (short)0;
        }

        public int GetBarcodeArrayLength()
        {
            return data.Length;
        }

        /// <summary>The array as text, one character a byte.</summary>
        protected string DataText
        {
            get { return new string(data.Select(v => (char)(v & 0xFF)).ToArray()); }
        }

        protected void SetData(string text)
        {
            data = text.Select(c => (short)(c & 0xFF)).ToArray();
        }

        /// <summary>
        /// A copy of the image with the symbol drawn at (x, y): each module a cell of the given
        /// size, a white quiet zone around it, turned by a quarter turn per orientation step. Null
        /// with errorCode set when it does not fit.
        /// </summary>
        public static Bitmap Draw(Bitmap src, BitMatrix m, int cellW, int cellH, int quiet, int orientation, int x, int y, out short errorCode)
        {
            errorCode = NO_ERROR;
            int w = (m.Width + 2 * quiet) * cellW, h = (m.Height + 2 * quiet) * cellH;
            bool turned = (orientation & 1) == 1;
            int dw = turned ? h : w, dh = turned ? w : h;
            if (x < 0 || y < 0 || x + dw > src.Width || y + dh > src.Height)
            {
                errorCode = NOT_ENOUGH_SPACE;
                return null;
            }
            byte[] px = Dibs.ToBgra(src);
            for (int sy = 0; sy < h; sy++)
                for (int sx = 0; sx < w; sx++)
                {
                    int mx = sx / cellW - quiet, my = sy / cellH - quiet;
                    bool dark = mx >= 0 && my >= 0 && mx < m.Width && my < m.Height && m[mx, my];
                    int tx, ty;
                    switch (orientation & 3)
                    {
                        case 1: tx = h - 1 - sy; ty = sx; break;            // 90 degrees clockwise
                        case 2: tx = w - 1 - sx; ty = h - 1 - sy; break;
                        case 3: tx = sy; ty = w - 1 - sx; break;
                        default: tx = sx; ty = sy; break;
                    }
                    int i = ((y + ty) * src.Width + x + tx) * 4;
                    byte v = dark ? (byte)0 : (byte)255;
                    px[i] = px[i + 1] = px[i + 2] = v;
                }
            return Dibs.FromBgra(px, src.Width, src.Height, Dibs.BitsPerPixel(src), src.HorizontalResolution, src.VerticalResolution);
        }

        /// <summary>Every symbol of the format in the area (a zero size means the whole image), in image coordinates.</summary>
        public static Result[] Find(Bitmap src, BarcodeFormat format, int left, int top, int width, int height)
        {
            if (width <= 0 || height <= 0)
            {
                left = top = 0;
                width = src.Width;
                height = src.Height;
            }
            left = Math.Max(0, left);
            top = Math.Max(0, top);
            width = Math.Min(width, src.Width - left);
            height = Math.Min(height, src.Height - top);
            if (width <= 0 || height <= 0)
                return new Result[0];
            byte[] all = Dibs.ToBgra(src);
            byte[] px = new byte[width * height * 4];
            for (int r = 0; r < height; r++)
                Buffer.BlockCopy(all, ((top + r) * src.Width + left) * 4, px, r * width * 4, width * 4);
            var hints = new Dictionary<DecodeHintType, object>
            {
                { DecodeHintType.POSSIBLE_FORMATS, new List<BarcodeFormat> { format } },
                { DecodeHintType.TRY_HARDER, true },
                { DecodeHintType.CHARACTER_SET, "ISO-8859-1" }
            };
            // ZXing.Net looks for a symbol around the middle of what it is given, so each dark
            // region is decoded on its own, cropped with a white margin.
            List<Result> found = new List<Result>();
            foreach (Rectangle region in Regions(px, width, height))
            {
                int margin = Math.Max(16, Math.Max(region.Width, region.Height) / 4);
                Rectangle crop = Rectangle.Intersect(new Rectangle(0, 0, width, height), Rectangle.Inflate(region, margin, margin));
                Result r = Decode(px, width, crop, hints);
                if (r != null)
                    r.putMetadata(ResultMetadataType.OTHER, Tight(px, width, region));
                if (r != null && !found.Any(f => f.Text == r.Text && Bounds(f).IntersectsWith(Bounds(r))))
                    found.Add(r);
            }
            if (found.Count == 0)
            {
                var source = new RGBLuminanceSource(px, width, height, RGBLuminanceSource.BitmapFormat.BGRA32);
                Result[] many = new GenericMultipleBarcodeReader(new MultiFormatReader()).decodeMultiple(new BinaryBitmap(new HybridBinarizer(source)), hints);
                if (many != null)
                    found.AddRange(many.Where(r => r.ResultPoints != null && r.ResultPoints.Length > 0));
            }
            foreach (Result r in found)
            {
                for (int i = 0; i < r.ResultPoints.Length; i++)
                    if (r.ResultPoints[i] != null)
                        r.ResultPoints[i] = new ResultPoint(r.ResultPoints[i].X + left, r.ResultPoints[i].Y + top);
                object place;
                if (r.ResultMetadata != null && r.ResultMetadata.TryGetValue(ResultMetadataType.OTHER, out place))
                    r.ResultMetadata[ResultMetadataType.OTHER] = new Rectangle(((Rectangle)place).X + left, ((Rectangle)place).Y + top, ((Rectangle)place).Width, ((Rectangle)place).Height);
            }
            return found.ToArray();
        }

        /// <summary>The smallest box that holds the dark pixels of a region.</summary>
        private static Rectangle Tight(byte[] px, int width, Rectangle region)
        {
            int x0 = int.MaxValue, y0 = int.MaxValue, x1 = -1, y1 = -1;
            for (int y = region.Top; y < region.Bottom; y++)
                for (int x = region.Left; x < region.Right; x++)
                {
                    int i = (y * width + x) * 4;
                    if (px[i] * 114 + px[i + 1] * 587 + px[i + 2] * 299 < 128000)
                    {
                        x0 = Math.Min(x0, x); y0 = Math.Min(y0, y); x1 = Math.Max(x1, x); y1 = Math.Max(y1, y);
                    }
                }
            return x1 < 0 ? region : Rectangle.FromLTRB(x0, y0, x1 + 1, y1 + 1);
        }

        /// <summary>One symbol in a part of the pixels, its points in the pixels' coordinates, or null.</summary>
        private static Result Decode(byte[] px, int width, Rectangle crop, IDictionary<DecodeHintType, object> hints)
        {
            byte[] part = new byte[crop.Width * crop.Height * 4];
            for (int r = 0; r < crop.Height; r++)
                Buffer.BlockCopy(px, ((crop.Top + r) * width + crop.Left) * 4, part, r * crop.Width * 4, crop.Width * 4);
            var source = new RGBLuminanceSource(part, crop.Width, crop.Height, RGBLuminanceSource.BitmapFormat.BGRA32);
            Result result;
            try
            {
                result = new MultiFormatReader().decode(new BinaryBitmap(new HybridBinarizer(source)), hints);
            }
            catch (ReaderException)
            {
                return null;
            }
            if (result == null || result.ResultPoints == null || result.ResultPoints.Length == 0)
                return null;
            for (int i = 0; i < result.ResultPoints.Length; i++)
                if (result.ResultPoints[i] != null)
                    result.ResultPoints[i] = new ResultPoint(result.ResultPoints[i].X + crop.Left, result.ResultPoints[i].Y + crop.Top);
            return result;
        }

        /// <summary>
        /// The bounding boxes of the groups of dark pixels: the image is cut into cells of 4 x 4
        /// pixels and dark cells no more than reach cells apart make one group.
        /// </summary>
        public static List<Rectangle> Regions(byte[] px, int width, int height, int reach = 3)
        {
            const int cell = 4;
            int cw = (width + cell - 1) / cell, ch = (height + cell - 1) / cell;
            bool[] dark = new bool[cw * ch];
            for (int y = 0; y < height; y++)
                for (int x = 0; x < width; x++)
                {
                    int i = (y * width + x) * 4;
                    if (px[i] * 114 + px[i + 1] * 587 + px[i + 2] * 299 < 128000)
                        dark[y / cell * cw + x / cell] = true;
                }
            List<Rectangle> regions = new List<Rectangle>();
            bool[] seen = new bool[dark.Length];
            Stack<int> todo = new Stack<int>();
            for (int start = 0; start < dark.Length; start++)
            {
                if (!dark[start] || seen[start])
                    continue;
                int x0 = cw, y0 = ch, x1 = 0, y1 = 0, n = 0;
                seen[start] = true;
                todo.Push(start);
                while (todo.Count > 0)
                {
                    int c = todo.Pop(), cx = c % cw, cy = c / cw;
                    n++;
                    x0 = Math.Min(x0, cx); y0 = Math.Min(y0, cy); x1 = Math.Max(x1, cx); y1 = Math.Max(y1, cy);
                    for (int ny = Math.Max(0, cy - reach); ny <= Math.Min(ch - 1, cy + reach); ny++)
                        for (int nx = Math.Max(0, cx - reach); nx <= Math.Min(cw - 1, cx + reach); nx++)
                        {
                            int k = ny * cw + nx;
                            if (dark[k] && !seen[k])
                            {
                                seen[k] = true;
                                todo.Push(k);
                            }
                        }
                }
                if (n >= 4)
                    regions.Add(Rectangle.Intersect(new Rectangle(0, 0, width, height), new Rectangle(x0 * cell, y0 * cell, (x1 - x0 + 1) * cell, (y1 - y0 + 1) * cell)));
            }
            return regions;
        }

        /// <summary>The place of a symbol: the dark pixels of its region, else the box of its points.</summary>
        public static Rectangle Bounds(Result r)
        {
            object place;
            if (r.ResultMetadata != null && r.ResultMetadata.TryGetValue(ResultMetadataType.OTHER, out place))
                return (Rectangle)place;
            ResultPoint[] pts = r.ResultPoints.Where(p => p != null).ToArray();
            float x0 = pts.Min(p => p.X), y0 = pts.Min(p => p.Y);
            float x1 = pts.Max(p => p.X), y1 = pts.Max(p => p.Y);
            return Rectangle.FromLTRB((int)x0, (int)y0, (int)Math.Ceiling(x1) + 1, (int)Math.Ceiling(y1) + 1);
        }

        /// <summary>The direction from one point of a symbol to another, in whole degrees 0..359.</summary>
        public static int Angle(ResultPoint from, ResultPoint to)
        {
            double a = Math.Atan2(to.Y - from.Y, to.X - from.X) * 180 / Math.PI;
            return ((int)Math.Round(a) % 360 + 360) % 360;
        }

        /// <summary>A median-filtered (n x n) copy of the image, at its depth.</summary>
        public static Bitmap Median(Bitmap src, int n)
        {
            int w = src.Width, h = src.Height, r = n / 2;
            byte[] px = Dibs.ToBgra(src), outPx = new byte[px.Length];
            byte[] win = new byte[n * n];
            int channels = Dibs.BitsPerPixel(src) == 24 ? 3 : 1;    // grey images: one channel serves
            for (int c = 0; c < channels; c++)
                for (int y = 0; y < h; y++)
                    for (int x = 0; x < w; x++)
                    {
                        int k = 0;
                        for (int dy = -r; dy < n - r; dy++)
                            for (int dx = -r; dx < n - r; dx++)
                            {
                                int yy = Math.Min(h - 1, Math.Max(0, y + dy)), xx = Math.Min(w - 1, Math.Max(0, x + dx));
                                win[k++] = px[(yy * w + xx) * 4 + c];
                            }
                        Array.Sort(win, 0, k);
                        for (int o = c; o < (channels == 3 ? c + 1 : 3); o++)
                            outPx[(y * w + x) * 4 + o] = win[k / 2];
                        outPx[(y * w + x) * 4 + 3] = 255;
                    }
            return Dibs.FromBgra(outPx, w, h, Dibs.BitsPerPixel(src), src.HorizontalResolution, src.VerticalResolution);
        }

        /// <summary>Median filter of a DIB for the RemoveNoise calls: the new DIB's handle, or 0.</summary>
        public static long RemoveNoise(long hDIB, short n)
        {
            Bitmap src = Dibs.Get(hDIB);
            if (src == null || n < 2)
                return 0;
            return Dibs.Add(Median(src, n));
        }
    }
}
