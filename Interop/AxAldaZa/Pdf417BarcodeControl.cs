/*
 * Forwards PDF417 symbol settings, a data array, and write and measure calls to a COM control
 * hosted in a Windows Forms container. AttachInterfaces casts the object returned by GetOcx to
 * IPdf417BarcodeWriter and keeps it in ocx. Every property and method passes its arguments to that
 * reference unchanged and throws InvalidActiveXStateException while it is null. CreateSink
 * connects an AxElnoRelEventMulticaster to the control's _DElnoRelEvents connection point, and
 * DetachSink releases it through the stored cookie. All three hooks swallow exceptions, so a
 * failure surfaces later as a null-state exception or as missing events, not at the moment it
 * happens.
 */
namespace AxAldaZa
{
    using System;
    using System.Runtime.InteropServices;
    using System.ComponentModel;
    using System.Windows.Forms;
    using AxHost = Stubs.AxHost;


    /// <summary>
    /// DesignTimeVisible lets the control show up in designer toolboxes. The ClsidAttribute GUID is
    /// the same string passed to the base constructor, so the two have to be kept identical.
    /// </summary>
    [DesignTimeVisible(true)]
    [AxHost.ClsidAttribute("{4ed4cbb4-a60e-4146-8457-42e7cd0518ef}")]
    public class Pdf417BarcodeControl : AxHost
    {
        /// <summary>
        /// Typed COM reference assigned only in AttachInterfaces; it stays unassigned if GetOcx or
        /// the cast fails, and every member checks it before forwarding.
        /// </summary>
        private AldaZa.IPdf417BarcodeWriter ocx;
        /// <summary>
        /// Event receiver created anew on each CreateSink call and wired to the control through the
        /// cookie.
        /// </summary>
        private AxElnoRelEventMulticaster eventMulticaster;
        /// <summary>
        /// Connection handle produced in CreateSink and consumed by DetachSink; it stays null if
        /// CreateSink fails before assigning it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Hands the CLSID to the base class and registers AboutBox as the about-box handler for
        /// the host.
        /// </summary>
        public Pdf417BarcodeControl() : base("4ed4cbb4-a60e-4146-8457-42e7cd0518ef")
        {
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }

        /// <summary>
        /// Hidden from designer serialization, so values chosen at design time are not written to
        /// generated code and have to be set at run time once the control is attached; DispId 1
        /// matches the control's own dispatch ID for this property.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        public virtual bool TruncatedSymbol
        {
            // Each accessor checks ocx first and, before attachment or after a failed cast, throws
            // InvalidActiveXStateException naming the property and whether a get or set was
            // attempted.
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TruncatedSymbol", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TruncatedSymbol;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("TruncatedSymbol", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TruncatedSymbol = value;
            }
        }

        [DispId(2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Columns
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Columns", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Columns;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Columns", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Columns = value;
            }
        }

        [DispId(3)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Rows
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Rows", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Rows;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Rows", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Rows = value;
            }
        }

        [DispId(4)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ECCLevel
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ECCLevel", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ECCLevel;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ECCLevel", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ECCLevel = value;
            }
        }

        [DispId(5)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ModuleWidth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ModuleWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ModuleWidth;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ModuleWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ModuleWidth = value;
            }
        }

        [DispId(6)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ModuleHeight
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ModuleHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ModuleHeight;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ModuleHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ModuleHeight = value;
            }
        }

        [DispId(7)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Orientation
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Orientation", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Orientation;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Orientation", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Orientation = value;
            }
        }

        [DispId(8)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ErrorCode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ErrorCode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ErrorCode;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ErrorCode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ErrorCode = value;
            }
        }

        [DispId(9)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short QuietZoneSize
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("QuietZoneSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.QuietZoneSize;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("QuietZoneSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.QuietZoneSize = value;
            }
        }

        /// <summary>
        /// hDIB is passed as a 64-bit long and the start coordinates as shorts, all unchanged; the
        /// int result is returned without interpretation.
        /// </summary>
        public virtual int WritePDF417Barcode(long hDIB, short startX, short startY)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("WritePDF417Barcode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.WritePDF417Barcode(hDIB, startX, startY);
            return returnValue;
        }

        /// <summary>
        /// The bool result comes straight from the control. The wrapper keeps no copy of the array,
        /// so its length and contents exist only in the COM object, and GetBarcodeArrayLength reads
        /// them back from there.
        /// </summary>
        public virtual bool SetBarcodeArrayLength(int length)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetBarcodeArrayLength", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.SetBarcodeArrayLength(length);
            return returnValue;
        }

        /// <summary>
        /// element is an int index and value a short. No bounds check is made here, so what happens
        /// to an index outside the length set through SetBarcodeArrayLength is decided by the
        /// control alone.
        /// </summary>
        public virtual bool SetBarcodeArrayElementAt(int element, short value)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetBarcodeArrayElementAt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool returnValue = this.ocx.SetBarcodeArrayElementAt(element, value);
            return returnValue;
        }

        /// <summary>
        /// Reads one element back from the control's array, under the same index rules as
        /// SetBarcodeArrayElementAt.
        /// </summary>
        public virtual short GetBarcodeArrayElementA(int element)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetBarcodeArrayElementA", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short returnValue = this.ocx.GetBarcodeArrayElementA(element);
            return returnValue;
        }

        public virtual int GetBarcodeArrayLength()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetBarcodeArrayLength", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.GetBarcodeArrayLength();
            return returnValue;
        }

        /// <summary>
        /// Takes the same arguments as WritePDF417Barcode and returns the control's short result;
        /// GetPDF417Height below follows the same pattern.
        /// </summary>
        public virtual short GetPDF417Width(long hDIB, short startX, short startY)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetPDF417Width", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short returnValue = this.ocx.GetPDF417Width(hDIB, startX, startY);
            return returnValue;
        }

        public virtual short GetPDF417Height(long hDIB, short startX, short startY)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetPDF417Height", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short returnValue = this.ocx.GetPDF417Height(hDIB, startX, startY);
            return returnValue;
        }

        /// <summary>
        /// This is also the delegate registered in the constructor, so opening the about box before
        /// attachment throws the same state exception.
        /// </summary>
        public virtual void AboutBox()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }

        /// <summary>
        /// Any exception from building the multicaster or connecting it is swallowed. The cookie
        /// then keeps its previous value, null on a first call, and the control runs without
        /// delivering events.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxElnoRelEventMulticaster(this);
                // The cookie ties the multicaster to the control's _DElnoRelEvents connection
                // point; DetachSink needs it to disconnect, so it has to be set before the sink
                // can be detached.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(AldaZa._DElnoRelEvents));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// If CreateSink never set the cookie, Disconnect is called on null. The resulting
        /// NullReferenceException is swallowed along with any COM error, so detaching does not
        /// throw.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// When GetOcx returns an object that does not implement IPdf417BarcodeWriter, the cast
        /// raises InvalidCastException and it is swallowed. ocx is then left unassigned, and later
        /// calls fail with InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((AldaZa.IPdf417BarcodeWriter)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }
    }
}
