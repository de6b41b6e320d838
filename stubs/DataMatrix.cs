// Stand-ins for the Windows DataMatrix writer and reader components. The writer encodes the data
// array in ASCII encodation (with the structured-append header when it is enabled) and takes the
// error correction and module placement from ZXing.Net; the reader finds the symbols through
// ZXing.Net.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using ZXing;
using ZXing.Common;
using ZXing.Datamatrix.Encoder;

namespace Stubs
{
    [Guid("705ECC76-8EA8-488B-94FD-F9DA16FD683F"), ComVisible(true)]
    public class BiBwDM : BarcodeComponent
    {
        private const int STRUCTURED_APPEND = 233, UPPER_SHIFT = 235, PAD = 129;

        public short Orientation { get; set; }
        public short QuietZoneSize { get; set; }
        public short ErrorCode { get; set; }
        public short CellSize { get; set; }
        public bool EnableStructuredAppend { get; set; }
        public int FileID { get; set; }
        public short DMIndex { get; set; }
        public short DMTotalNum { get; set; }

        public BiBwDM()
        {
            CellSize = 4;
            QuietZoneSize = 1;
        }

        /// <summary>The new DIB's handle, or 0 with ErrorCode set.</summary>
        public int WriteDataMatrix(long hDIB, short startX, short startY)
        {
            Bitmap src = Dibs.Get(hDIB);
            BitMatrix m = Encode(src);
            if (m == null)
                return 0;
            short err;
            Bitmap bmp = Draw(src, m, CellSize, CellSize, QuietZoneSize, Orientation, startX, startY, out err);
            ErrorCode = err;
            return bmp == null ? 0 : (int)Dibs.Add(bmp);
        }

        /// <summary>The side of the symbol with its quiet zone, in pixels, or 0 with ErrorCode set.</summary>
        public short GetDataMatrixSize(long hDIB, short startX, short startY)
        {
            BitMatrix m = Encode(Dibs.Get(hDIB));
            return m == null ? (short)0 : (short)((m.Width + 2 * QuietZoneSize) * CellSize);
        }

        private BitMatrix Encode(Bitmap src)
        {
            ErrorCode = NO_ERROR;
            if (src == null || CellSize < 1 || QuietZoneSize < 0 || Orientation < 0 || Orientation > 3 || data.Length == 0
                || (EnableStructuredAppend && (DMTotalNum < 2 || DMTotalNum > 16 || DMIndex < 1 || DMIndex > DMTotalNum || FileID < 0 || FileID > 254 * 254 - 1)))
            {
                ErrorCode = PARAMETER_ERROR;
                return null;
            }
            List<int> cw = new List<int>();
            if (EnableStructuredAppend)
            {
                cw.Add(STRUCTURED_APPEND);
                cw.Add(((DMIndex - 1) << 4) | (17 - DMTotalNum));
                cw.Add(FileID / 254 + 1);    // the file ID in two codewords of 1..254
                cw.Add(FileID % 254 + 1);
            }
            for (int i = 0; i < data.Length; i++)
            {
                int c = data[i] & 0xFF;
                if (c >= '0' && c <= '9' && i + 1 < data.Length && (data[i + 1] & 0xFF) >= '0' && (data[i + 1] & 0xFF) <= '9')
                    cw.Add(130 + (c - '0') * 10 + ((data[++i] & 0xFF) - '0'));
                else if (c > 127)
                {
                    cw.Add(UPPER_SHIFT);
                    cw.Add(c - 127);
                }
                else
                    cw.Add(c + 1);
            }
            SymbolInfo info = SymbolInfo.lookup(cw.Count, false, false);
            if (info == null)
            {
                ErrorCode = DATASTREAM_TOO_LARGE;
                return null;
            }
            int capacity = info.getCodewordCount() - info.getInterleavedBlockCount() * info.getErrorLengthForInterleavedBlock(1);
            // The first pad is 129, the rest are randomised by their position (the 253-state rule).
            if (cw.Count < capacity)
                cw.Add(PAD);
            while (cw.Count < capacity)
            {
                int pad = PAD + (149 * (cw.Count + 1)) % 253 + 1;
                cw.Add(pad > 254 ? pad - 254 : pad);
            }
            string all = ErrorCorrection.encodeECC200(new string(cw.Select(c => (char)c).ToArray()), info);
            DefaultPlacement placement = new DefaultPlacement(all, info.getSymbolDataWidth(), info.getSymbolDataHeight());
            placement.place();
            return Layout(placement, info);
        }

        /// <summary>The symbol: its data regions, each with a solid left and bottom edge and alternating top and right edges.</summary>
        private static BitMatrix Layout(DefaultPlacement p, SymbolInfo info)
        {
            BitMatrix m = new BitMatrix(info.getSymbolWidth(), info.getSymbolHeight());
            int regionW = info.matrixWidth, regionH = info.matrixHeight;
            for (int y = 0; y < m.Height; y++)
                for (int x = 0; x < m.Width; x++)
                {
                    int rx = x % (regionW + 2), ry = y % (regionH + 2);
                    bool dark;
                    if (rx == 0 || ry == regionH + 1)
                        dark = true;
                    else if (ry == 0)
                        dark = x % 2 == 0;
                    else if (rx == regionW + 1)
                        dark = y % 2 == 1;
                    else
                        dark = p.getBit(x / (regionW + 2) * regionW + rx - 1, y / (regionH + 2) * regionH + ry - 1);
                    m[x, y] = dark;
                }
            return m;
        }
    }
}

namespace Stubs
{
    [Guid("A8B237F2-8283-4EC6-84AA-254FA3419D16"), ComVisible(true)]
    public class BiBrDM : SymbolReader
    {
        public short MinimalCellSize { get; set; }

        public short DMIndex
        {
            get { return Current.Index; }
            set { }
        }

        public short DMTotalNum
        {
            get { return Current.Total; }
            set { }
        }

        public int FileID
        {
            get { return Current.FileId; }
            set { }
        }

        public int ReadAllDataMatricesOnImage(long hDIB)
        {
            return ReadAll(hDIB, BarcodeFormat.DATA_MATRIX);
        }

        public bool DetermineDataMatrixStringLength(long dataMatrixStructHandle, short elementNum)
        {
            return Determine(dataMatrixStructHandle, elementNum);
        }

        public int GetDataMatrixStringLength()
        {
            return StringLength;
        }

        public bool GetDataMatrixStructElement(long dataMatrixStructHandle, short elementNum)
        {
            return Select(dataMatrixStructHandle, elementNum);
        }

        public short ReleaseDataMatrixStruct(long dmStructHandle, short numOfElements)
        {
            return Release(dmStructHandle, numOfElements);
        }

        public long BarcodeDataMatrixRemoveNoise(long hDIB, short n, short iShowProgress, long hParent)
        {
            return RemoveNoise(hDIB, n);
        }

        /// <summary>
        /// The decoded symbol. One that starts with the structured-append header has its header
        /// read here and its ASCII-encoded data decoded from the codewords.
        /// </summary>
        protected override Symbol Describe(Result r)
        {
            Symbol s = new Symbol { Text = r.Text, Bounds = Bounds(r) };
            // The detector's points run top-left, bottom-left, bottom-right, top-right of the
            // upright symbol: the bottom edge gives the turn.
            if (r.ResultPoints.Length >= 3)
                s.Angle = Angle(r.ResultPoints[1], r.ResultPoints[2]);
            byte[] cw = r.RawBytes;
            if (cw != null && cw.Length >= 4 && cw[0] == 233)
            {
                s.Index = (short)((cw[1] >> 4) + 1);
                s.Total = (short)(17 - (cw[1] & 15));
                s.FileId = (cw[2] - 1) * 254 + cw[3] - 1;
                StringBuilder text = new StringBuilder();
                for (int i = 4; i < cw.Length && cw[i] != 129; i++)
                {
                    if (cw[i] == 235 && i + 1 < cw.Length)
                        text.Append((char)(cw[++i] + 127));
                    else if (cw[i] >= 130 && cw[i] <= 229)
                        text.Append((cw[i] - 130).ToString("00"));
                    else
                        text.Append((char)(cw[i] - 1));
                }
                s.Text = text.ToString();
            }
            return s;
        }
    }
}
