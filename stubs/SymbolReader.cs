// Part of the stand-ins for the Windows barcode reader components: what the DataMatrix, QR and
// PDF417 readers share. A read finds every symbol in the rect* area (a zero size means the whole
// image) and returns a handle to the list; selecting an element fills the data array and reads
// the symbol's place back into the rect* properties.
using System.Collections.Generic;
using System.Drawing;
using ZXing;

namespace Stubs
{
    public abstract class SymbolReader : BarcodeComponent
    {
        public const int BARCODE_NOT_FOUND = -3;

        protected class Symbol
        {
            public string Text;
            public Rectangle Bounds;
            public int Angle;
            public short EccLevel;
            public short Index, Total;
            public int FileId;
        }

        private readonly Dictionary<long, List<Symbol>> lists = new Dictionary<long, List<Symbol>>();
        private long nextHandle = 1;
        private int count;
        private Symbol current;
        private int length;

        public short rectLeftTopX { get; set; }
        public short rectLeftTopY { get; set; }
        public short rectHorizontalSize { get; set; }
        public short rectVerticalSize { get; set; }
        public short MinimalQuietZoneSize { get; set; }
        public short FilterSize { get; set; }

        /// <summary>A handle to the symbols found, BARCODE_NOT_FOUND when there are none, PARAMETER_ERROR for a bad image.</summary>
        protected int ReadAll(long hDIB, BarcodeFormat format)
        {
            count = 0;
            Bitmap src = Dibs.Get(hDIB);
            if (src == null)
                return PARAMETER_ERROR;
            List<Symbol> found = new List<Symbol>();
            foreach (Result r in Find(src, format, rectLeftTopX, rectLeftTopY, rectHorizontalSize, rectVerticalSize))
                found.Add(Describe(r));
            count = found.Count;
            if (count == 0)
                return BARCODE_NOT_FOUND;
            long h = nextHandle++;
            lists[h] = found;
            return (int)h;
        }

        protected abstract Symbol Describe(Result r);

        public int GetBarcodeNum()
        {
            return count;
        }

        protected bool Determine(long handle, short element)
        {
            List<Symbol> list;
            if (!lists.TryGetValue(handle, out list) || element < 0 || element >= list.Count)
                return false;
            length = list[element].Text.Length;
            return true;
        }

        protected int StringLength
        {
            get { return length; }
        }

        /// <summary>Makes the element the current symbol: its bytes in the array, its place in rect*.</summary>
        protected bool Select(long handle, short element)
        {
            if (!Determine(handle, element))
                return false;
            current = lists[handle][element];
            SetData(current.Text);
            rectLeftTopX = (short)current.Bounds.Left;
            rectLeftTopY = (short)current.Bounds.Top;
            rectHorizontalSize = (short)current.Bounds.Width;
            rectVerticalSize = (short)current.Bounds.Height;
            return true;
        }

        protected Symbol Current
        {
            get { return current ?? new Symbol { Text = "" }; }
        }

        /// <summary>A symbol that ZXing.Net decoded passed its error correction check.</summary>
        public short GetCheckSumOK()
        {
            return current == null ? (short)0 : (short)1;
        }

        public int GetAngle()
        {
            return Current.Angle;
        }

        public short GetECCLevel()
        {
            return Current.EccLevel;
        }

        protected short Release(long handle, short numOfElements)
        {
            current = null;
            return lists.Remove(handle) ? NO_ERROR : PARAMETER_ERROR;
        }
    }
}
