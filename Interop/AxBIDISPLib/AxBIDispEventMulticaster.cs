/*
 * Turns each callback from the display component's event interface into a call on the owning
 * AxBIDisp wrapper, which raises the matching .NET event with the wrapper as sender. Callbacks
 * without arguments pass a new EventArgs. The others pack their arguments into one of the event
 * classes below, whose public fields handlers can overwrite. After the raise returns, fields that
 * back ref parameters are copied back, so handler changes reach the component, while changes to
 * by-value fields stay in the event object. Each event class has a delegate declared just above
 * it, taking (object sender, that class).
 */
namespace AxBIDISPLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Receives the display component's events and raises them on the wrapper; a parameter passed
    /// by reference takes back what the handlers set on the event object.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxBIDispEventMulticaster : BIDISPLib._DBIDispEvents
    {
        /// <summary>
        /// Owning wrapper. Every callback forwards to it and also passes it as sender, so handlers
        /// never see the multicaster itself.
        /// </summary>
        private AxBIDisp parent;

        /// <summary>
        /// Must be given the wrapper whose Raise methods should run; with a null parent every
        /// callback throws NullReferenceException on first use.
        /// </summary>
        public AxBIDispEventMulticaster(AxBIDisp parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// Same pattern for the eight argument-less callbacks from Click through ZoomWithMouseDone:
        /// a new EventArgs carrying no data is allocated per call.
        /// </summary>
        public virtual void Click()
        {
            this.parent.RaiseOnClickEvent(this.parent, new System.EventArgs());
        }

        public virtual void DblClick()
        {
            this.parent.RaiseOnDblClick(this.parent, new System.EventArgs());
        }

        public virtual void Change()
        {
            this.parent.RaiseOnChange(this.parent, new System.EventArgs());
        }

        public virtual void Resize()
        {
            this.parent.RaiseOnResizeEvent(this.parent, new System.EventArgs());
        }

        public virtual void HScroll()
        {
            this.parent.RaiseOnHScroll(this.parent, new System.EventArgs());
        }

        public virtual void VScroll()
        {
            this.parent.RaiseOnVScroll(this.parent, new System.EventArgs());
        }

        public virtual void NoCut()
        {
            this.parent.RaiseOnNoCut(this.parent, new System.EventArgs());
        }

        public virtual void ZoomWithMouseDone()
        {
            this.parent.RaiseOnZoomWithMouseDone(this.parent, new System.EventArgs());
        }

        /// <summary>
        /// Order matters here: keyCode is read back only after RaiseOnKeyDownEvent returns, so the
        /// last value any handler wrote wins. shift is by value, so setting e.shift never reaches
        /// the caller.
        /// </summary>
        public virtual void KeyDown(ref short keyCode, short shift)
        {
            _DBIDispEvents_KeyDownEvent e = new _DBIDispEvents_KeyDownEvent(keyCode, shift);
            this.parent.RaiseOnKeyDownEvent(this.parent, e);
            // Example: keyCode 65 arrives and a handler sets e.keyCode to 0; this assignment hands
            // 0 back to the component through the ref parameter.
            keyCode = e.keyCode;
        }

        /// <summary>
        /// Same round trip with one value: keyAscii goes into the event object and comes back after
        /// the handlers, so assigning e.keyAscii replaces the character reported to the caller.
        /// </summary>
        public virtual void KeyPress(ref short keyAscii)
        {
            _DBIDispEvents_KeyPressEvent e = new _DBIDispEvents_KeyPressEvent(keyAscii);
            this.parent.RaiseOnKeyPressEvent(this.parent, e);
            keyAscii = e.keyAscii;
        }

        /// <summary>
        /// Mirrors KeyDown: only keyCode is returned, and shift is there for handlers to read.
        /// </summary>
        public virtual void KeyUp(ref short keyCode, short shift)
        {
            _DBIDispEvents_KeyUpEvent e = new _DBIDispEvents_KeyUpEvent(keyCode, shift);
            this.parent.RaiseOnKeyUpEvent(this.parent, e);
            keyCode = e.keyCode;
        }

        /// <summary>
        /// The three mouse callbacks only report. Button, shift and the x, y position go into the
        /// event object, and nothing is copied back because no parameter is ref.
        /// </summary>
        public virtual void MouseDown(short button, short shift, int x, int y)
        {
            _DBIDispEvents_MouseDownEvent e = new _DBIDispEvents_MouseDownEvent(button, shift, x, y);
            this.parent.RaiseOnMouseDownEvent(this.parent, e);
        }

        public virtual void MouseMove(short button, short shift, int x, int y)
        {
            _DBIDispEvents_MouseMoveEvent e = new _DBIDispEvents_MouseMoveEvent(button, shift, x, y);
            this.parent.RaiseOnMouseMoveEvent(this.parent, e);
        }

        public virtual void MouseUp(short button, short shift, int x, int y)
        {
            _DBIDispEvents_MouseUpEvent e = new _DBIDispEvents_MouseUpEvent(button, shift, x, y);
            this.parent.RaiseOnMouseUpEvent(this.parent, e);
        }

        /// <summary>
        /// Only description and cancelDisplay return to the component; the other five arguments are
        /// for handlers to read. A handler may rewrite e.description or set e.cancelDisplay to
        /// true, and the lines below copy both back once all handlers have run.
        /// </summary>
        public virtual void Error(short number, ref string description, int scode, string source, string helpFile, int helpContext, ref bool cancelDisplay)
        {
            _DBIDispEvents_ErrorEvent e = new _DBIDispEvents_ErrorEvent(number, description, scode, source, helpFile, helpContext, cancelDisplay);
            this.parent.RaiseOnError(this.parent, e);
            description = e.description;
            cancelDisplay = e.cancelDisplay;
        }

        /// <summary>
        /// Paint, Cutting and Crop hand their values to handlers as received and read nothing back
        /// after the raise.
        /// </summary>
        public virtual void Paint(long hDC)
        {
            _DBIDispEvents_PaintEvent e = new _DBIDispEvents_PaintEvent(hDC);
            this.parent.RaiseOnPaintEvent(this.parent, e);
        }

        public virtual void Cutting(long hDib1, long hDib2)
        {
            _DBIDispEvents_CuttingEvent e = new _DBIDispEvents_CuttingEvent(hDib1, hDib2);
            this.parent.RaiseOnCutting(this.parent, e);
        }

        public virtual void Crop(int hDib)
        {
            _DBIDispEvents_CropEvent e = new _DBIDispEvents_CropEvent(hDib);
            this.parent.RaiseOnCropEvent(this.parent, e);
        }

        /// <summary>
        /// Both selection callbacks pass a rectangle as four edges in left, top, right, bottom
        /// order, unchanged and unchecked.
        /// </summary>
        public virtual void SelectImgArea(int left, int top, int right, int bottom)
        {
            _DBIDispEvents_SelectImgAreaEvent e = new _DBIDispEvents_SelectImgAreaEvent(left, top, right, bottom);
            this.parent.RaiseOnSelectImgArea(this.parent, e);
        }

        public virtual void SelectClientArea(int left, int top, int right, int bottom)
        {
            _DBIDispEvents_SelectClientAreaEvent e = new _DBIDispEvents_SelectClientAreaEvent(left, top, right, bottom);
            this.parent.RaiseOnSelectClientArea(this.parent, e);
        }
    }

    /// <summary>
    /// Handler shape for KeyDown. The same (object sender, event object) pattern repeats for every
    /// event class below.
    /// </summary>
    public delegate void _DBIDispEvents_KeyDownEventHandler(object sender, _DBIDispEvents_KeyDownEvent e);

    /// <summary>
    /// Public writable fields rather than properties: handlers assign keyCode here and KeyDown
    /// copies it back to the component.
    /// </summary>
    public class _DBIDispEvents_KeyDownEvent
    {
        public short keyCode;
        public short shift;

        public _DBIDispEvents_KeyDownEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    public delegate void _DBIDispEvents_KeyPressEventHandler(object sender, _DBIDispEvents_KeyPressEvent e);

    /// <summary>
    /// Holds the single value that KeyPress sends out and later reads back.
    /// </summary>
    public class _DBIDispEvents_KeyPressEvent
    {
        public short keyAscii;

        public _DBIDispEvents_KeyPressEvent(short keyAscii)
        {
            this.keyAscii = keyAscii;
        }
    }

    public delegate void _DBIDispEvents_KeyUpEventHandler(object sender, _DBIDispEvents_KeyUpEvent e);

    /// <summary>
    /// Same layout as the KeyDown class. KeyUp reads back only keyCode.
    /// </summary>
    public class _DBIDispEvents_KeyUpEvent
    {
        public short keyCode;
        public short shift;

        public _DBIDispEvents_KeyUpEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    public delegate void _DBIDispEvents_MouseDownEventHandler(object sender, _DBIDispEvents_MouseDownEvent e);

    /// <summary>
    /// Data holder for MouseDown. The callback never reads it after raising, so handler writes do
    /// not reach the component.
    /// </summary>
    public class _DBIDispEvents_MouseDownEvent
    {
        public short button;
        public short shift;
        public int x;
        public int y;

        public _DBIDispEvents_MouseDownEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public delegate void _DBIDispEvents_MouseMoveEventHandler(object sender, _DBIDispEvents_MouseMoveEvent e);

    public class _DBIDispEvents_MouseMoveEvent
    {
        public short button;
        public short shift;
        public int x;
        public int y;

        public _DBIDispEvents_MouseMoveEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public delegate void _DBIDispEvents_MouseUpEventHandler(object sender, _DBIDispEvents_MouseUpEvent e);

    public class _DBIDispEvents_MouseUpEvent
    {
        public short button;
        public short shift;
        public int x;
        public int y;

        public _DBIDispEvents_MouseUpEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public delegate void _DBIDispEvents_ErrorEventHandler(object sender, _DBIDispEvents_ErrorEvent e);

    /// <summary>
    /// Carries all seven Error arguments. Of these, only description and cancelDisplay are read
    /// back by the Error callback.
    /// </summary>
    public class _DBIDispEvents_ErrorEvent
    {
        public short number;
        public string description;
        public int scode;
        public string source;
        public string helpFile;
        public int helpContext;
        public bool cancelDisplay;

        public _DBIDispEvents_ErrorEvent(short number, string description, int scode, string source, string helpFile, int helpContext, bool cancelDisplay)
        {
            this.number = number;
            this.description = description;
            this.scode = scode;
            this.source = source;
            this.helpFile = helpFile;
            this.helpContext = helpContext;
            this.cancelDisplay = cancelDisplay;
        }
    }

    public delegate void _DBIDispEvents_PaintEventHandler(object sender, _DBIDispEvents_PaintEvent e);

    /// <summary>
    /// hDC is stored as a long, matching the Paint callback's parameter type.
    /// </summary>
    public class _DBIDispEvents_PaintEvent
    {
        public long hDC;

        public _DBIDispEvents_PaintEvent(long hDC)
        {
            this.hDC = hDC;
        }
    }

    public delegate void _DBIDispEvents_CuttingEventHandler(object sender, _DBIDispEvents_CuttingEvent e);

    /// <summary>
    /// Two values from the Cutting callback, stored as given.
    /// </summary>
    public class _DBIDispEvents_CuttingEvent
    {
        public long hDib1;
        public long hDib2;

        public _DBIDispEvents_CuttingEvent(long hDib1, long hDib2)
        {
            this.hDib1 = hDib1;
            this.hDib2 = hDib2;
        }
    }

    public delegate void _DBIDispEvents_CropEventHandler(object sender, _DBIDispEvents_CropEvent e);

    /// <summary>
    /// Unlike the Cutting values, this one is an int, matching the Crop callback's parameter.
    /// </summary>
    public class _DBIDispEvents_CropEvent
    {
        public int hDib;

        public _DBIDispEvents_CropEvent(int hDib)
        {
            this.hDib = hDib;
        }
    }

    public delegate void _DBIDispEvents_SelectImgAreaEventHandler(object sender, _DBIDispEvents_SelectImgAreaEvent e);

    /// <summary>
    /// Edges of the selected image area, exactly as the component reported them.
    /// </summary>
    public class _DBIDispEvents_SelectImgAreaEvent
    {
        public int left;
        public int top;
        public int right;
        public int bottom;

        public _DBIDispEvents_SelectImgAreaEvent(int left, int top, int right, int bottom)
        {
            this.left = left;
            this.top = top;
            this.right = right;
            this.bottom = bottom;
        }
    }

    public delegate void _DBIDispEvents_SelectClientAreaEventHandler(object sender, _DBIDispEvents_SelectClientAreaEvent e);

    /// <summary>
    /// Same four edges for the client-area selection, as received.
    /// </summary>
    public class _DBIDispEvents_SelectClientAreaEvent
    {
        public int left;
        public int top;
        public int right;
        public int bottom;

        public _DBIDispEvents_SelectClientAreaEvent(int left, int top, int right, int bottom)
        {
            this.left = left;
            this.top = top;
            this.right = right;
            this.bottom = bottom;
        }
    }
}
