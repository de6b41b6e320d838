// Stand-in for the Windows image display component (BIDisp): shows the DIB whose handle it holds
// on its host control, following ScaleMode, and raises MouseDown on the connected event sinks.
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Stubs
{
    [Guid("19B50C95-6BB5-4DFD-B20C-5B9A61FA1C0D"), ComVisible(true)]
    public class BIDisp : IHostedComponent, IConnectable
    {
        /// <summary>The scale modes of the display's enumScaleMode that the stand-in draws.</summary>
        public const int FitToWindow = 0, NoScale = 1, FitProportionally = 5;

        private Control host;
        private long dib;
        private int scaleMode = NoScale;
        private readonly List<EventSink> sinks = new List<EventSink>();

        public void Attach(Control host)
        {
            this.host = host;
            host.Paint += OnPaint;
            host.MouseDown += OnMouseDown;
            host.Resize += delegate { Redraw(); };
        }

        public void Advise(EventSink sink) { sinks.Add(sink); }

        public void Unadvise(EventSink sink) { sinks.Remove(sink); }

        public long hDib
        {
            get { return dib; }
            set { dib = value; Redraw(); }
        }

        public short ColorDepth
        {
            get { Bitmap b = Dibs.Get(dib); return b == null ? (short)0 : (short)Dibs.BitsPerPixel(b); }
        }

        public int ImageWidth
        {
            get { Bitmap b = Dibs.Get(dib); return b == null ? 0 : b.Width; }
        }

        public int ImageHeight
        {
            get { Bitmap b = Dibs.Get(dib); return b == null ? 0 : b.Height; }
        }

        public int ScaleMode
        {
            get { return scaleMode; }
            set { scaleMode = value; Redraw(); }
        }

        /// <summary>Frees the DIB; the display lets go of it when it is the one shown.</summary>
        public bool DropDIB(long h)
        {
            if (h == dib)
                hDib = 0;
            return Dibs.Drop(h);
        }

        public void UpdateControl(int left, int top, int right, int bottom)
        {
            Redraw();
        }

        private void Redraw()
        {
            if (host != null)
                host.Invalidate();
        }

        private void OnPaint(object sender, PaintEventArgs e)
        {
            e.Graphics.Clear(host.BackColor);
            Bitmap b = Dibs.Get(dib);
            if (b == null)
                return;
            Rectangle r = new Rectangle(0, 0, b.Width, b.Height);
            Size c = host.ClientSize;
            if (scaleMode == FitToWindow)
                r = new Rectangle(Point.Empty, c);
            else if (scaleMode == FitProportionally && b.Width > 0 && b.Height > 0)
            {
                float k = System.Math.Min((float)c.Width / b.Width, (float)c.Height / b.Height);
                r = new Rectangle(0, 0, (int)(b.Width * k), (int)(b.Height * k));
            }
            e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor;
            e.Graphics.DrawImage(b, r);
        }

        private void OnMouseDown(object sender, MouseEventArgs e)
        {
            short button = (short)(e.Button == MouseButtons.Left ? 1 : e.Button == MouseButtons.Right ? 2 : e.Button == MouseButtons.Middle ? 4 : 0);
            short shift = (short)(((Control.ModifierKeys & Keys.Shift) != 0 ? 1 : 0) | ((Control.ModifierKeys & Keys.Control) != 0 ? 2 : 0) | ((Control.ModifierKeys & Keys.Alt) != 0 ? 4 : 0));
            foreach (EventSink s in sinks.ToArray())
                s.Raise("MouseDown", button, shift, e.X, e.Y);
        }
    }
}
