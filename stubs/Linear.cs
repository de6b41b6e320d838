// Stand-in for the Windows linear (1D) barcode reader and writer component. ZXing.Net encodes
// Codabar, Code 128, Code 39, EAN-8, EAN-13, interleaved 2 of 5, Plessey, UPC-A and UPC-E and
// decodes all but Plessey; Code 11, industrial 2 of 5 and matrix 2 of 5 come from the small
// tables below, and so does reading Plessey.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using ZXing;
using ZXing.OneD;

namespace Stubs
{
    [Guid("1654831E-D587-41A8-9BF9-1FF19B286611"), ComVisible(true)]
    public partial class BiBrw1D
    {
        public const short NO_ERROR = 0, PARAMETER_ERROR = -1, MEMORY_ERROR = -2, INVALID_BARCODE_TYPE = -3,
            INVALID_BARCODE_VALUE = -4, NO_BARCODE_FOUND = -5, NOT_ENOUGH_SPACE = -6;

        public const int CODABAR = 0, CODE11 = 1, CODE128 = 2, CODE39 = 3, EAN8 = 4, EAN13 = 5, INDUSTRIAL25 = 6,
            INTERLEAVED25 = 7, MATRIX25 = 8, PLESSEY = 9, UPCA = 10, UPCE = 11;

        private static readonly string[] names = { "Codabar", "Code 11", "Code 128", "Code 39", "EAN-8", "EAN-13",
            "Industrial 2 of 5", "Interleaved 2 of 5", "Matrix 2 of 5", "Plessey", "UPC-A", "UPC-E" };

        public short RectLeftTopX { get; set; }
        public short RectLeftTopY { get; set; }
        public short RectHorizontalSize { get; set; }
        public short RectVerticalSize { get; set; }
        public short BarcodeDirection { get; set; }
        public short BarcodeStandard { get; set; }

        private short errCode;
        private string coding = "", value = "";
        private float score;
        private int angle;

        public short GetErrCode() { return errCode; }
        public string GetCoding() { return coding; }
        public string GetBarcodeValue() { return value; }
        public string GetBuffer() { return value; }
        public float GetScore() { return score; }
        public int GetAngle() { return angle; }

        // ---- Writing ----------------------------------------------------------------------

        /// <summary>
        /// A copy of the image with the barcode drawn in the Rect* rectangle, in BarcodeDirection,
        /// an empty frame of emptyFrameSize pixels around it; 0 with GetErrCode set on failure.
        /// </summary>
        public long WriteBarCodeToRectangle(long hDIB, string cBuffer, short iMinimalBarWidth, short iMinimalSpaceWidth, short iRatio, short iEmptyFrameSize, bool bOpacity, bool bWriteText)
        {
            Bitmap src = Dibs.Get(hDIB);
            int[] px = Layout(src, cBuffer, iMinimalBarWidth, iMinimalSpaceWidth, iRatio, iEmptyFrameSize);
            if (px == null)
                return 0;
            bool vertical = BarcodeDirection >= 2;
            int length = px.Sum() + 2 * iEmptyFrameSize;
            int across = vertical ? RectHorizontalSize : RectVerticalSize;
            int textHeight = bWriteText ? 14 : 0;
            int barHeight = across - 2 * iEmptyFrameSize - textHeight;
            if (barHeight < 1 || length > (vertical ? RectVerticalSize : RectHorizontalSize)
                || RectLeftTopX + (vertical ? across : length) > src.Width || RectLeftTopY + (vertical ? length : across) > src.Height)
            {
                errCode = NOT_ENOUGH_SPACE;
                return 0;
            }
            // The barcode is drawn reading left to right, then turned into place.
            using (Bitmap strip = new Bitmap(length, across, System.Drawing.Imaging.PixelFormat.Format32bppArgb))
            {
                using (Graphics g = Graphics.FromImage(strip))
                {
                    g.Clear(bOpacity ? Color.White : Color.Transparent);
                    int x = iEmptyFrameSize;
                    for (int i = 0; i < px.Length; i++)
                    {
                        if (i % 2 == 0)
                            g.FillRectangle(Brushes.Black, x, iEmptyFrameSize, px[i], barHeight);
                        x += px[i];
                    }
                    if (bWriteText)
                        using (Font font = new Font(FontFamily.GenericSansSerif, 9, GraphicsUnit.Pixel))
                        {
                            g.FillRectangle(Brushes.White, iEmptyFrameSize, iEmptyFrameSize + barHeight, length - 2 * iEmptyFrameSize, textHeight);
                            g.DrawString(cBuffer, font, Brushes.Black, new RectangleF(0, iEmptyFrameSize + barHeight + 1, length, textHeight),
                                new StringFormat { Alignment = StringAlignment.Center });
                        }
                }
                strip.RotateFlip(new[] { RotateFlipType.RotateNoneFlipNone, RotateFlipType.Rotate180FlipNone, RotateFlipType.Rotate90FlipNone, RotateFlipType.Rotate270FlipNone }[BarcodeDirection]);
                byte[] dst = Dibs.ToBgra(src), over = Dibs.ToBgra(strip);
                for (int y = 0; y < strip.Height; y++)
                    for (int x = 0; x < strip.Width; x++)
                    {
                        int o = (y * strip.Width + x) * 4, d = ((RectLeftTopY + y) * src.Width + RectLeftTopX + x) * 4;
                        if (over[o + 3] != 0)
                            Buffer.BlockCopy(over, o, dst, d, 4);
                    }
                errCode = NO_ERROR;
                return Dibs.Add(Dibs.FromBgra(dst, src.Width, src.Height, Dibs.BitsPerPixel(src), src.HorizontalResolution, src.VerticalResolution));
            }
        }

        /// <summary>The length of the barcode with its frame, in pixels, or 0 with GetErrCode set.</summary>
        public int GetBarCodeWidth(long hDIB, string cBuffer, short iMinimalBarWidth, short iMinimalSpaceWidth, short iRatio, short iEmptyFrameSize, bool bOpacity, bool bWriteText)
        {
            int[] px = Layout(Dibs.Get(hDIB), cBuffer, iMinimalBarWidth, iMinimalSpaceWidth, iRatio, iEmptyFrameSize);
            return px == null ? 0 : px.Sum() + 2 * iEmptyFrameSize;
        }

        /// <summary>The widths in pixels of the bars and spaces, bar first; null with errCode set.</summary>
        private int[] Layout(Bitmap src, string text, int bar, int space, int ratio, int frame)
        {
            errCode = NO_ERROR;
            if (src == null || text == null || bar < 1 || space < 1 || frame < 0 || BarcodeStandard < 0 || BarcodeStandard > 11
                || BarcodeDirection < 0 || BarcodeDirection > 3 || RectLeftTopX < 0 || RectLeftTopY < 0)
            {
                errCode = PARAMETER_ERROR;
                return null;
            }
            bool twoWidths;
            int[] units = Encode(BarcodeStandard, text, out twoWidths);
            if (units == null)
            {
                errCode = INVALID_BARCODE_VALUE;
                return null;
            }
            if (twoWidths && ratio < 2)
            {
                errCode = PARAMETER_ERROR;
                return null;
            }
            int[] px = new int[units.Length];
            for (int i = 0; i < units.Length; i++)
                px[i] = (i % 2 == 0 ? bar : space) * (twoWidths && units[i] > 1 ? ratio * units[i] / 2 : units[i]);
            return px;
        }

        /// <summary>
        /// The bars and spaces in units, bar first. Two-width symbologies give 1 for narrow and 2
        /// for wide (the writer applies the ratio); the others give module counts. Null for a text
        /// the symbology cannot hold.
        /// </summary>
        public static int[] Encode(int standard, string text, out bool twoWidths)
        {
            twoWidths = standard != CODE128 && standard != EAN8 && standard != EAN13 && standard != UPCA && standard != UPCE && standard != PLESSEY;
            if (text.Length == 0)
                return null;
            try
            {
                switch (standard)
                {
                    case CODE11: return Tables.Code11(text);
                    case INDUSTRIAL25: return Tables.Industrial25(text);
                    case MATRIX25: return Tables.Matrix25(text);
                }
                OneDimensionalCodeWriter w;
                switch (standard)
                {
                    case CODABAR: w = new CodaBarWriter(); break;
                    case CODE128: w = new Code128Writer(); break;
                    case CODE39: w = new Code39Writer(); break;
                    case EAN8: w = new EAN8Writer(); break;
                    case EAN13: w = new EAN13Writer(); break;
                    case INTERLEAVED25: w = new ITFWriter(); break;
                    case PLESSEY: w = new PlesseyWriter(); break;
                    case UPCA: w = new EAN13Writer(); text = "0" + text; break;    // UPC-A is EAN-13 led by 0
                    default: w = new UPCEWriter(); text = text.Length == 6 ? "0" + text : text; break;    // six digits: number system 0
                }
                if (standard == CODE39 && text.Any(c => c == '*'))
                    return null;
                List<int> runs = Runs(w.encode(text));
                int narrow = runs.Min();
                // Runs as wide as the narrowest are narrow; Plessey keeps its proportions in
                // multiples of its narrowest run.
                if (standard == PLESSEY)
                    return runs.Select(r => (int)Math.Round((double)r / narrow)).ToArray();
                return twoWidths ? runs.Select(r => r > narrow ? 2 : 1).ToArray() : runs.ToArray();
            }
            catch (ArgumentException)
            {
                return null;
            }
            catch (System.FormatException)
            {
                return null;
            }
        }

        /// <summary>The run lengths of a row of modules, from its first dark module to its last.</summary>
        private static List<int> Runs(bool[] modules)
        {
            int first = Array.IndexOf(modules, true), last = Array.LastIndexOf(modules, true);
            List<int> runs = new List<int>();
            for (int i = first; i <= last; )
            {
                int j = i;
                while (j <= last && modules[j] == modules[i])
                    j++;
                runs.Add(j - i);
                i = j;
            }
            return runs;
        }

        // ---- Reading straight -------------------------------------------------------------

        public short ReadHorVerCodabarBarCode(long hDIB) { return ReadHorVer(hDIB, CODABAR); }
        public short ReadHorVerCode11BarCode(long hDIB) { return ReadHorVer(hDIB, CODE11); }
        public short ReadHorVerCode128BarCode(long hDIB) { return ReadHorVer(hDIB, CODE128); }
        public short ReadHorVerCode39BarCode(long hDIB) { return ReadHorVer(hDIB, CODE39); }
        public short ReadHorVerEAN8BarCode(long hDIB) { return ReadHorVer(hDIB, EAN8); }
        public short ReadHorVerEAN13BarCode(long hDIB) { return ReadHorVer(hDIB, EAN13); }
        public short ReadHorVerIndustrial25BarCode(long hDIB) { return ReadHorVer(hDIB, INDUSTRIAL25); }
        public short ReadHorVerInterleaved25BarCode(long hDIB) { return ReadHorVer(hDIB, INTERLEAVED25); }
        public short ReadHorVerMatrix25BarCode(long hDIB) { return ReadHorVer(hDIB, MATRIX25); }
        public short ReadHorVerPlesseyBarCode(long hDIB) { return ReadHorVer(hDIB, PLESSEY); }
        public short ReadHorVerUPCABarCode(long hDIB) { return ReadHorVer(hDIB, UPCA); }
        public short ReadHorVerUPCEBarCode(long hDIB) { return ReadHorVer(hDIB, UPCE); }

        /// <summary>Reads the barcode of any of the twelve standards in the Rect* area, in BarcodeDirection.</summary>
        public short AutomaticReadHorVerBarCode(long hDIB)
        {
            return ReadHorVer(hDIB, -1);
        }

        private short ReadHorVer(long hDIB, int standard)
        {
            Clear();
            Gray area = Area(hDIB);
            if (area == null || BarcodeDirection < 0 || BarcodeDirection > 3)
                return errCode = PARAMETER_ERROR;
            // Turned so that the barcode reads left to right.
            Gray upright = area.Turn(new[] { 0, 180, 270, 90 }[BarcodeDirection]);
            return Read(upright, standard, new[] { 0, 180, 90, 270 }[BarcodeDirection]);
        }

        private void Clear()
        {
            coding = value = "";
            score = 0;
            angle = 0;
        }

        /// <summary>The Rect* area of the image (a zero size means the whole image) in grey levels.</summary>
        private Gray Area(long hDIB)
        {
            Bitmap src = Dibs.Get(hDIB);
            if (src == null)
                return null;
            Rectangle r = RectHorizontalSize <= 0 || RectVerticalSize <= 0 ? new Rectangle(0, 0, src.Width, src.Height)
                : Rectangle.Intersect(new Rectangle(0, 0, src.Width, src.Height), new Rectangle(RectLeftTopX, RectLeftTopY, RectHorizontalSize, RectVerticalSize));
            if (r.Width <= 0 || r.Height <= 0)
                return null;
            AreaOrigin = r.Location;
            return Gray.From(src).Crop(r);
        }

        /// <summary>Where the last area read lies in its image.</summary>
        private Point AreaOrigin;

        /// <summary>
        /// Reads rows across the upright image: the value most rows agree on wins, and the score is
        /// the share of rows with bars in them that gave it.
        /// </summary>
        private short Read(Gray img, int standard, int turn)
        {
            int best = -1;
            foreach (int s in standard < 0 ? Enumerable.Range(0, 12) : new[] { standard })
            {
                int hits, rows;
                string v = ReadRows(img, s, out hits, out rows);
                float sc = rows == 0 ? 0 : (float)hits / rows;
                if (v != null && sc > score)
                {
                    best = s;
                    score = sc;
                    value = v;
                }
            }
            if (best < 0)
                return errCode = NO_BARCODE_FOUND;
            coding = names[best];
            angle = turn;
            return errCode = NO_ERROR;
        }

        private static string ReadRows(Gray img, int standard, out int hits, out int rows)
        {
            var votes = new Dictionary<string, int>();
            hits = rows = 0;
            int step = Math.Max(1, img.Height / 40);
            for (int y = step / 2; y < img.Height; y += step)
            {
                bool[] row = img.Row(y);
                if (!row.Contains(true))
                    continue;
                rows++;
                string v = DecodeRow(row, standard);
                if (v == null)
                    continue;
                int n;
                votes.TryGetValue(v, out n);
                votes[v] = n + 1;
            }
            // A value read on one row only may be a chance reading.
            if (votes.Count == 0 || votes.Values.Max() < 2)
                return null;
            var top = votes.OrderByDescending(kv => kv.Value).First();
            hits = top.Value;
            return top.Key;
        }

        /// <summary>One row of dark (true) and light pixels read as the standard, or null.</summary>
        public static string DecodeRow(bool[] row, int standard)
        {
            switch (standard)
            {
                case CODE11: return Tables.ReadCode11(row);
                case INDUSTRIAL25: return Tables.ReadIndustrial25(row);
                case MATRIX25: return Tables.ReadMatrix25(row);
                case PLESSEY: return Tables.ReadPlessey(row);
            }
            OneDReader reader;
            switch (standard)
            {
                case CODABAR: reader = new CodaBarReader(); break;
                case CODE128: reader = new Code128Reader(); break;
                case CODE39: reader = new Code39Reader(); break;
                case EAN8: reader = new EAN8Reader(); break;
                case EAN13: reader = new EAN13Reader(); break;
                case INTERLEAVED25: reader = new ITFReader(); break;
                case UPCA: reader = new UPCAReader(); break;
                default: reader = new UPCEReader(); break;
            }
            var bits = new ZXing.Common.BitArray(row.Length + 20);
            for (int i = 0; i < row.Length; i++)
                if (row[i])
                    bits[i + 10] = true;
            var hints = new Dictionary<DecodeHintType, object> { { DecodeHintType.ALLOWED_LENGTHS, Enumerable.Range(1, 40).Select(n => 2 * n).ToArray() } };
            try
            {
                Result r = reader.decodeRow(0, bits, hints);
                // EAN-13 also reads UPC-A with a leading 0: that one is UPC-A's.
                if (r == null || (standard == EAN13 && r.Text.StartsWith("0")))
                    return null;
                return r.Text;
            }
            catch (Exception)
            {
                return null;    // ZXing.Net's readers also throw NullReferenceException on some rows
            }
        }
    }

    /// <summary>A grey-level image: the area the 1D reader works on.</summary>
    public class Gray
    {
        public readonly int Width, Height;
        public readonly byte[] Px;

        public Gray(int width, int height)
        {
            Width = width;
            Height = height;
            Px = new byte[width * height];
        }

        public static Gray From(Bitmap bmp)
        {
            byte[] bgra = Dibs.ToBgra(bmp);
            Gray g = new Gray(bmp.Width, bmp.Height);
            for (int i = 0; i < g.Px.Length; i++)
                g.Px[i] = (byte)((bgra[i * 4] * 114 + bgra[i * 4 + 1] * 587 + bgra[i * 4 + 2] * 299) / 1000);
            return g;
        }

        public Gray Crop(Rectangle r)
        {
            Gray g = new Gray(r.Width, r.Height);
            for (int y = 0; y < r.Height; y++)
                Buffer.BlockCopy(Px, (r.Top + y) * Width + r.Left, g.Px, y * r.Width, r.Width);
            return g;
        }

        /// <summary>The image turned clockwise by any angle in degrees, on a white ground large enough to hold it.</summary>
        public Gray Turn(double degrees)
        {
            double a = degrees * Math.PI / 180, c = Math.Cos(a), s = Math.Sin(a);
            int w = (int)Math.Ceiling(Math.Abs(Width * c) + Math.Abs(Height * s) - 1e-9);
            int h = (int)Math.Ceiling(Math.Abs(Width * s) + Math.Abs(Height * c) - 1e-9);
            Gray g = new Gray(w, h);
            double cx = (Width - 1) / 2.0, cy = (Height - 1) / 2.0, gx = (w - 1) / 2.0, gy = (h - 1) / 2.0;
            for (int y = 0; y < h; y++)
                for (int x = 0; x < w; x++)
                {
                    // Each pixel of the result looks back into the source.
                    double dx = x - gx, dy = y - gy;
                    int sx = (int)Math.Round(cx + dx * c + dy * s), sy = (int)Math.Round(cy - dx * s + dy * c);
                    g.Px[y * w + x] = sx >= 0 && sy >= 0 && sx < Width && sy < Height ? Px[sy * Width + sx] : (byte)255;
                }
            return g;
        }

        /// <summary>
        /// A row, averaged with two rows either side (which evens out the staircase edges of turned
        /// bars), as dark (true) and light pixels, split at the middle of its darkest and lightest levels.
        /// </summary>
        public bool[] Row(int y)
        {
            int[] px = new int[Width];
            int y0 = Math.Max(0, y - 2), y1 = Math.Min(Height - 1, y + 2);
            for (int x = 0; x < Width; x++)
            {
                for (int r = y0; r <= y1; r++)
                    px[x] += Px[r * Width + x];
                px[x] /= y1 - y0 + 1;
            }
            int lo = px.Min(), hi = px.Max();
            bool[] row = new bool[Width];
            if (hi - lo < 64)
                return row;
            int t = (lo + hi) / 2;
            for (int x = 0; x < Width; x++)
                row[x] = px[x] < t;
            return row;
        }
    }
}
