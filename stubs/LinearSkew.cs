// Part of the stand-in for the Windows linear barcode component: reading at any angle, the
// orientation of the bars, the largest empty rectangle, finding the barcodes on an image and
// noise removal. The orientation comes from the image's gradients (the direction across the bars
// is the one in which the grey levels change most), made exact by summing the image along the bars.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Stubs
{
    public partial class BiBrw1D
    {
        private class Position
        {
            public Rectangle Place;
            public double Orientation;
            public int Bars;
        }

        private readonly Dictionary<long, List<Position>> positions = new Dictionary<long, List<Position>>();
        private long nextPositions = 1;
        private short barCodeNum;
        private Rectangle place;
        private double orientation;
        private int barNumber;

        public short GetLeftTopX() { return (short)place.Left; }
        public short GetLeftTopY() { return (short)place.Top; }
        public short GetRightBottomX() { return (short)(place.Right - 1); }
        public short GetRightBottomY() { return (short)(place.Bottom - 1); }
        public short GetBarCodeNum() { return barCodeNum; }
        public double GetOrientation() { return orientation; }
        public int GetBarNumber() { return barNumber; }

        public long Barcode1DRemoveNoise(long hDIB, short n, short iShowProgress, long hWnd)
        {
            return BarcodeComponent.RemoveNoise(hDIB, n);
        }

        public short ReadSkewedCodabarBarCode(long hDIB) { return ReadSkewed(hDIB, CODABAR); }
        public short ReadSkewedCode11BarCode(long hDIB) { return ReadSkewed(hDIB, CODE11); }
        public short ReadSkewedCode128BarCode(long hDIB) { return ReadSkewed(hDIB, CODE128); }
        public short ReadSkewedCode39BarCode(long hDIB) { return ReadSkewed(hDIB, CODE39); }
        public short ReadSkewedEAN8BarCode(long hDIB) { return ReadSkewed(hDIB, EAN8); }
        public short ReadSkewedEAN13BarCode(long hDIB) { return ReadSkewed(hDIB, EAN13); }
        public short ReadSkewedIndustrial25BarCode(long hDIB) { return ReadSkewed(hDIB, INDUSTRIAL25); }
        public short ReadSkewedInterleaved25BarCode(long hDIB) { return ReadSkewed(hDIB, INTERLEAVED25); }
        public short ReadSkewedMatrix25BarCode(long hDIB) { return ReadSkewed(hDIB, MATRIX25); }
        public short ReadSkewedPlesseyBarCode(long hDIB) { return ReadSkewed(hDIB, PLESSEY); }
        public short ReadSkewedUPCABarCode(long hDIB) { return ReadSkewed(hDIB, UPCA); }
        public short ReadSkewedUPCEBarCode(long hDIB) { return ReadSkewed(hDIB, UPCE); }

        /// <summary>Reads the barcode of any of the twelve standards in the Rect* area, at any angle.</summary>
        public short AutomaticReadSkewedBarCode(long hDIB)
        {
            return ReadSkewed(hDIB, -1);
        }

        /// <summary>
        /// Turns the area so that the direction across its bars reads left to right (both ways,
        /// and up to 8 degrees either side), then reads it straight. GetAngle gives the direction found.
        /// </summary>
        private short ReadSkewed(long hDIB, int standard)
        {
            Clear();
            Gray area = Area(hDIB);
            if (area == null)
                return errCode = PARAMETER_ERROR;
            double coherence;
            double across = Direction(area, out coherence);
            if (coherence <= 0)
                return errCode = NO_BARCODE_FOUND;
            // The turn that reads best wins: Read keeps the best score, its value and its angle.
            int bars = (int)Math.Round(across);
            for (int delta = -8; delta <= 8; delta += 2)
                foreach (int flip in new[] { 0, 180 })
                {
                    int a = (bars + delta + flip + 360) % 360;
                    Read(area.Turn(360 - a), standard, a);
                }
            if (value.Length == 0)
                return errCode = NO_BARCODE_FOUND;
            // The turn that read best may lie a step or two off the bars' direction, which is exact.
            angle = ((angle - bars + 450) % 360 < 180 ? bars : bars + 180) % 360;
            return errCode = NO_ERROR;
        }

        /// <summary>The angle of the bars' reading direction in the Rect* area, 0-179 degrees, through GetAngle.</summary>
        public short GetBarCodeOrientation(long hDIB)
        {
            Clear();
            Gray area = Area(hDIB);
            if (area == null)
                return errCode = PARAMETER_ERROR;
            double coherence;
            double across = Direction(area, out coherence);
            if (coherence < 0.3)
                return errCode = NO_BARCODE_FOUND;
            angle = (int)Math.Round(across) % 180;
            return errCode = NO_ERROR;
        }

        /// <summary>
        /// The direction (degrees, 0-180, clockwise from left to right) in which the grey levels
        /// change most, and how strongly the image keeps to it (0 none, 1 only that direction).
        /// </summary>
        private static double Direction(Gray g, out double coherence)
        {
            double sxx = 0, syy = 0, sxy = 0;
            int w = g.Width;
            for (int y = 1; y < g.Height - 1; y++)
                for (int x = 1; x < w - 1; x++)
                {
                    // Sobel's 3x3 kernels.
                    int i = y * w + x;
                    double gx = g.Px[i - w + 1] + 2 * g.Px[i + 1] + g.Px[i + w + 1] - g.Px[i - w - 1] - 2 * g.Px[i - 1] - g.Px[i + w - 1];
                    double gy = g.Px[i + w - 1] + 2 * g.Px[i + w] + g.Px[i + w + 1] - g.Px[i - w - 1] - 2 * g.Px[i - w] - g.Px[i - w + 1];
                    sxx += gx * gx;
                    syy += gy * gy;
                    sxy += gx * gy;
                }
            coherence = sxx + syy == 0 ? 0 : Math.Sqrt((sxx - syy) * (sxx - syy) + 4 * sxy * sxy) / (sxx + syy);
            double a = 0.5 * Math.Atan2(2 * sxy, sxx - syy) * 180 / Math.PI;
            // The gradients lean on the staircase edges of turned bars, by up to some degrees: the
            // angle nearby at which the image, summed along the bars, varies most sharply is exact.
            foreach (double step in new[] { 1, 0.1 })
                a = Enumerable.Range(-12, 25).Select(k => a + k * step).OrderByDescending(t => Sharpness(g, t)).First();
            return (a + 360) % 180;
        }

        /// <summary>
        /// How much the image varies across lines at right angles to the direction (degrees): the
        /// sum over those lines, a pixel wide, of the square of their sum of darkness over their length.
        /// </summary>
        private static double Sharpness(Gray g, double degrees)
        {
            double a = degrees * Math.PI / 180, c = Math.Cos(a), s = Math.Sin(a);
            int n = g.Width + g.Height + 1;
            double[] sum = new double[2 * n];
            int[] count = new int[2 * n];
            for (int y = 0; y < g.Height; y++)
                for (int x = 0; x < g.Width; x++)
                {
                    int line = n + (int)Math.Floor((x + 0.5) * c + (y + 0.5) * s);
                    sum[line] += 255 - g.Px[y * g.Width + x];
                    count[line]++;
                }
            double sharpness = 0;
            for (int line = 0; line < 2 * n; line++)
                if (count[line] > 0)
                    sharpness += sum[line] * sum[line] / count[line];
            return sharpness;
        }

        /// <summary>The largest rectangle of the image (or Rect* area) with no dark pixel in it, on a 4-pixel grid.</summary>
        public short GetLargestWhiteRectangle(long hDIB, short iMina, short iMinb, short iOrientation)
        {
            Gray area = Area(hDIB);
            if (area == null)
                return errCode = PARAMETER_ERROR;
            const int cell = 4;
            int cw = area.Width / cell, ch = area.Height / cell;
            int[] heights = new int[cw];
            int best = 0;
            Rectangle found = Rectangle.Empty;
            for (int cy = 0; cy < ch; cy++)
            {
                for (int cx = 0; cx < cw; cx++)
                {
                    bool white = true;
                    for (int y = cy * cell; y < cy * cell + cell && white; y++)
                        for (int x = cx * cell; x < cx * cell + cell; x++)
                            if (area.Px[y * area.Width + x] < 128)
                            {
                                white = false;
                                break;
                            }
                    heights[cx] = white ? heights[cx] + 1 : 0;
                }
                // The largest rectangle under the histogram of white columns ending at this row.
                for (int cx = 0; cx < cw; cx++)
                {
                    int h = heights[cx];
                    if (h == 0)
                        continue;
                    int l = cx, r = cx;
                    while (l > 0 && heights[l - 1] >= h) l--;
                    while (r < cw - 1 && heights[r + 1] >= h) r++;
                    if ((r - l + 1) * h > best)
                    {
                        best = (r - l + 1) * h;
                        found = new Rectangle(l * cell, (cy - h + 1) * cell, (r - l + 1) * cell, h * cell);
                    }
                }
            }
            if (best == 0)
                return errCode = NO_BARCODE_FOUND;
            place = new Rectangle(found.X + AreaOrigin.X, found.Y + AreaOrigin.Y, found.Width, found.Height);
            return errCode = NO_ERROR;
        }

        /// <summary>
        /// Finds the barcodes in the Rect* area: groups of dark pixels (dilationSize cells apart at
        /// most) whose bars run one way, at least minBars bars with gaps no wider than
        /// maxDistRatio bar widths, bars at least minSideRatio times as long as they are wide, and
        /// both halves turned alike within maxAngleDiff degrees. Each place is grown by
        /// enlargePercent. Returns a handle to the places, or 0.
        /// </summary>
        public int DetectBarCodePositions(long hDIB, short nDilationSize, short iMinimalBarNumber, double dMinSideRatio, double dMaxDistanceRatio, short iEnlargePercent, double dMaxAngleDiff)
        {
            barCodeNum = 0;
            Gray area = Area(hDIB);
            if (area == null || nDilationSize < 0 || iMinimalBarNumber < 1)
            {
                errCode = PARAMETER_ERROR;
                return 0;
            }
            byte[] bgra = new byte[area.Px.Length * 4];
            for (int i = 0; i < area.Px.Length; i++)
                bgra[i * 4] = bgra[i * 4 + 1] = bgra[i * 4 + 2] = area.Px[i];
            List<Position> found = new List<Position>();
            foreach (Rectangle r in BarcodeComponent.Regions(bgra, area.Width, area.Height, Math.Max(1, (int)nDilationSize)))
            {
                Gray part = area.Crop(r);
                double coherence;
                double across = Direction(part, out coherence);
                if (coherence < 0.3)
                    continue;
                // The middle row across the bars, with the region turned upright.
                Gray upright = part.Turn(360 - across);
                List<int> runs = new List<int>();
                bool[] row = upright.Row(upright.Height / 2);
                for (int x = Array.IndexOf(row, true); x >= 0 && x < row.Length; )
                {
                    int j = x;
                    while (j < row.Length && row[j] == row[x]) j++;
                    runs.Add(j - x);
                    x = j;
                }
                if (runs.Count < 2)
                    continue;
                int barWidth = runs.Where((w, i) => i % 2 == 0).OrderBy(w => w).ElementAt(runs.Count / 4);
                int bars = 0, most = 0;
                for (int i = 0; i < runs.Count; i++)
                {
                    if (i % 2 == 0)
                        most = Math.Max(most, ++bars);
                    else if (runs[i] > dMaxDistanceRatio * barWidth)
                        bars = 0;
                }
                double barLength = Math.Abs(r.Width * Math.Sin(across * Math.PI / 180)) + Math.Abs(r.Height * Math.Cos(across * Math.PI / 180));
                if (most < iMinimalBarNumber || barLength < dMinSideRatio * barWidth)
                    continue;
                double c1, c2;
                double left = Direction(part.Crop(new Rectangle(0, 0, part.Width / 2, part.Height)), out c1);
                double right = Direction(part.Crop(new Rectangle(part.Width / 2, 0, part.Width - part.Width / 2, part.Height)), out c2);
                double diff = Math.Abs(left - right);
                if (Math.Min(diff, 180 - diff) > dMaxAngleDiff)
                    continue;
                Rectangle grown = Rectangle.Inflate(r, r.Width * iEnlargePercent / 200, r.Height * iEnlargePercent / 200);
                grown.Intersect(new Rectangle(0, 0, area.Width, area.Height));
                grown.Offset(AreaOrigin);
                found.Add(new Position { Place = grown, Orientation = Math.Round(across, 1), Bars = most });
            }
            barCodeNum = (short)found.Count;
            if (found.Count == 0)
            {
                errCode = NO_BARCODE_FOUND;
                return 0;
            }
            errCode = NO_ERROR;
            long h = nextPositions++;
            positions[h] = found;
            return (int)h;
        }

        /// <summary>Makes a found place the current one: GetLeftTopX/Y, GetRightBottomX/Y, GetOrientation, GetBarNumber.</summary>
        public bool GetBarCodePositionStructValues(long barCodePosStruct, short index)
        {
            List<Position> list;
            if (!positions.TryGetValue(barCodePosStruct, out list) || index < 0 || index >= list.Count)
                return false;
            place = list[index].Place;
            orientation = list[index].Orientation;
            barNumber = list[index].Bars;
            return true;
        }

        public void FreeBarCodePositionStruct(long barCodePosStruct)
        {
            positions.Remove(barCodePosStruct);
        }
    }
}
