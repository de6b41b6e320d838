// Stand-ins for the Windows QR writer and reader components, doing the work through ZXing.Net.
// Error correction levels 0-3 are L, M, Q and H; 9 (automatic) is M.
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using ZXing;
using ZXing.Common;
using ZXing.QrCode;
using ZXing.QrCode.Internal;

namespace Stubs
{
    [Guid("B31CFD28-4476-4CBF-A465-FED4DDE54290"), ComVisible(true)]
    public class BiBwQR : BarcodeComponent
    {
        public const short ECC_LEVEL_AUTO = 9;
        private static readonly ErrorCorrectionLevel[] levels = { ErrorCorrectionLevel.L, ErrorCorrectionLevel.M, ErrorCorrectionLevel.Q, ErrorCorrectionLevel.H };

        public short PixelSize { get; set; }
        public short QuietZoneSize { get; set; }
        public short Orientation { get; set; }
        public short ECCLevel { get; set; }
        public short ErrorCode { get; set; }

        public BiBwQR()
        {
            PixelSize = 4;
            QuietZoneSize = 4;
            ECCLevel = ECC_LEVEL_AUTO;
        }

        /// <summary>The new DIB's handle, or 0 with ErrorCode set.</summary>
        public int WriteQRBarcode(long hDIB, short startX, short startY)
        {
            Bitmap src = Dibs.Get(hDIB);
            BitMatrix m = Encode(src);
            if (m == null)
                return 0;
            short err;
            Bitmap bmp = Draw(src, m, PixelSize, PixelSize, QuietZoneSize, Orientation, startX, startY, out err);
            ErrorCode = err;
            return bmp == null ? 0 : (int)Dibs.Add(bmp);
        }

        /// <summary>The side of the symbol with its quiet zone, in pixels, or 0 with ErrorCode set.</summary>
        public short GetQRWidth(long hDIB)
        {
            BitMatrix m = Encode(Dibs.Get(hDIB));
            return m == null ? (short)0 : (short)((m.Width + 2 * QuietZoneSize) * PixelSize);
        }

        private BitMatrix Encode(Bitmap src)
        {
            ErrorCode = NO_ERROR;
            if (src == null || data.Length == 0 || PixelSize < 1 || QuietZoneSize < 0 || Orientation < 0 || Orientation > 3
                || ECCLevel < 0 || (ECCLevel > 3 && ECCLevel != ECC_LEVEL_AUTO))
            {
                ErrorCode = PARAMETER_ERROR;
                return null;
            }
            var hints = new Dictionary<EncodeHintType, object>
            {
                { EncodeHintType.ERROR_CORRECTION, ECCLevel == ECC_LEVEL_AUTO ? ErrorCorrectionLevel.M : levels[ECCLevel] },
                { EncodeHintType.CHARACTER_SET, "ISO-8859-1" },
                { EncodeHintType.MARGIN, 0 }
            };
            try
            {
                return new QRCodeWriter().encode(DataText, BarcodeFormat.QR_CODE, 0, 0, hints);
            }
            catch (WriterException)
            {
                ErrorCode = DATASTREAM_TOO_LARGE;
                return null;
            }
        }
    }

    [Guid("A8CCE446-14E9-45FF-B607-F3942534B3DF"), ComVisible(true)]
    public class BiBrQR : SymbolReader
    {
        public int ReadAllQRBarcodesOnImage(long hDIB)
        {
            return ReadAll(hDIB, BarcodeFormat.QR_CODE);
        }

        public bool GetQRStructElement(long qrStructHandle, short elementNum)
        {
            return Select(qrStructHandle, elementNum);
        }

        public short ReleaseQRStruct(long qrStructHandle, short numOfElements)
        {
            return Release(qrStructHandle, numOfElements);
        }

        public long BarcodeQRRemoveNoise(long hDIB, short n, short iShowProgress, long hWnd)
        {
            return RemoveNoise(hDIB, n);
        }

        protected override Symbol Describe(Result r)
        {
            Symbol s = new Symbol { Text = r.Text, Bounds = Bounds(r) };
            // The finder patterns come bottom-left, top-left, top-right: the top edge gives the turn.
            if (r.ResultPoints.Length >= 3)
                s.Angle = Angle(r.ResultPoints[1], r.ResultPoints[2]);
            object level;
            if (r.ResultMetadata != null && r.ResultMetadata.TryGetValue(ResultMetadataType.ERROR_CORRECTION_LEVEL, out level))
                s.EccLevel = (short)System.Array.IndexOf(new[] { "L", "M", "Q", "H" }, level.ToString());
            return s;
        }
    }
}
