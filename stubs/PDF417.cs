// Stand-ins for the Windows PDF417 writer and reader components, doing the work through
// ZXing.Net. Columns and Rows 0 choose the size; ECCLevel 0-8, 9 chooses the level.
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using ZXing;
using ZXing.Common;
using ZXing.PDF417;
using ZXing.PDF417.Internal;

namespace Stubs
{
    [Guid("4ED4CBB4-A60E-4146-8457-42E7CD0518EF"), ComVisible(true)]
    public class ElnoRel : BarcodeComponent
    {
        public const short ECC_LEVEL_AUTO = 9;

        public bool TruncatedSymbol { get; set; }
        public short Columns { get; set; }
        public short Rows { get; set; }
        public short ECCLevel { get; set; }
        public short ModuleWidth { get; set; }
        public short ModuleHeight { get; set; }
        public short Orientation { get; set; }
        public short ErrorCode { get; set; }
        public short QuietZoneSize { get; set; }

        public ElnoRel()
        {
            ModuleWidth = 2;
            ModuleHeight = 6;
            QuietZoneSize = 2;
            ECCLevel = ECC_LEVEL_AUTO;
        }

        /// <summary>The new DIB's handle, or 0 with ErrorCode set.</summary>
        public int WritePDF417Barcode(long hDIB, short startX, short startY)
        {
            Bitmap src = Dibs.Get(hDIB);
            BitMatrix m = Encode(src);
            if (m == null)
                return 0;
            short err;
            Bitmap bmp = Draw(src, m, ModuleWidth, ModuleHeight, QuietZoneSize, Orientation, startX, startY, out err);
            ErrorCode = err;
            return bmp == null ? 0 : (int)Dibs.Add(bmp);
        }

        /// <summary>The width the symbol takes with its quiet zone, in pixels, as drawn upright.</summary>
        public short GetPDF417Width(long hDIB, short startX, short startY)
        {
            BitMatrix m = Encode(Dibs.Get(hDIB));
            return m == null ? (short)0 : (short)((m.Width + 2 * QuietZoneSize) * ModuleWidth);
        }

        public short GetPDF417Height(long hDIB, short startX, short startY)
        {
            BitMatrix m = Encode(Dibs.Get(hDIB));
            return m == null ? (short)0 : (short)((m.Height + 2 * QuietZoneSize) * ModuleHeight);
        }

        /// <summary>The symbol at one pixel a module, one row of modules a codeword row.</summary>
        private BitMatrix Encode(Bitmap src)
        {
            ErrorCode = NO_ERROR;
            if (src == null || data.Length == 0 || ModuleWidth < 1 || ModuleHeight < 1 || QuietZoneSize < 0 || Orientation < 0 || Orientation > 3
                || ECCLevel < 0 || ECCLevel > ECC_LEVEL_AUTO || Columns < 0 || Columns > 30 || (Rows != 0 && (Rows < 3 || Rows > 90)))
            {
                ErrorCode = PARAMETER_ERROR;
                return null;
            }
            var hints = new Dictionary<EncodeHintType, object>
            {
                { EncodeHintType.ERROR_CORRECTION, (PDF417ErrorCorrectionLevel)ECCLevel },
                { EncodeHintType.PDF417_COMPACT, TruncatedSymbol },
                { EncodeHintType.PDF417_ASPECT_RATIO, PDF417AspectRatio.A1 },
                { EncodeHintType.PDF417_DIMENSIONS, new Dimensions(Columns > 0 ? Columns : 1, Columns > 0 ? Columns : 30, Rows > 0 ? Rows : 3, Rows > 0 ? Rows : 90) },
                { EncodeHintType.CHARACTER_SET, "ISO-8859-1" },
                { EncodeHintType.MARGIN, 0 }
            };
            try
            {
                BitMatrix m = new PDF417Writer().encode(DataText, BarcodeFormat.PDF_417, 0, 0, hints);
                // ZXing.Net turns a symbol that is taller than wide: turn it back upright, start
                // pattern (eight dark modules) on the left.
                if (!(m[0, 0] && m[7, 0]) && m.Width > 0)
                {
                    BitMatrix t = new BitMatrix(m.Height, m.Width);
                    for (int y = 0; y < m.Height; y++)
                        for (int x = 0; x < m.Width; x++)
                            if (m[x, y])
                                t[m.Height - 1 - y, x] = true;
                    m = t;
                }
                return m;
            }
            catch (WriterException)
            {
                ErrorCode = DATASTREAM_TOO_LARGE;
                return null;
            }
        }
    }

    [Guid("BDDED169-605F-4A80-83EA-3974A20BE7B7"), ComVisible(true)]
    public class BiBrP417 : SymbolReader
    {
        public long ReadAllP417BarcodesOnImage(long hDIB)
        {
            return ReadAll(hDIB, BarcodeFormat.PDF_417);
        }

        /// <summary>Median-filters the image (sizeMatrix x sizeMatrix) and reads the filtered copy.</summary>
        public long ReadAllPDF417BarRemoveNoise(long hDIB, short n, short iShowProgress, long hWnd)
        {
            long filtered = RemoveNoise(hDIB, n);
            if (filtered == 0)
                return PARAMETER_ERROR;
            long ret = ReadAll(filtered, BarcodeFormat.PDF_417);
            Dibs.Drop(filtered);
            return ret;
        }

        public bool GetP417StructElement(long p417StructHandle, short elementNum)
        {
            return Select(p417StructHandle, elementNum);
        }

        public int GetP417StringLength()
        {
            return GetBarcodeArrayLength();
        }

        public short ReleaseP417Struct(long p417StructHandle, short numOfElements)
        {
            return Release(p417StructHandle, numOfElements);
        }

        protected override Symbol Describe(Result r)
        {
            Symbol s = new Symbol { Text = r.Text, Bounds = Bounds(r) };
            object level;
            if (r.ResultMetadata != null && r.ResultMetadata.TryGetValue(ResultMetadataType.ORIENTATION, out level))
                s.Angle = (int)level;
            short ecc;
            if (r.ResultMetadata != null && r.ResultMetadata.TryGetValue(ResultMetadataType.ERROR_CORRECTION_LEVEL, out level) && short.TryParse(level.ToString(), out ecc))
                s.EccLevel = ecc;
            return s;
        }
    }
}
