/*
 * Wraps a display component so it can sit on a Windows Forms form as an ordinary control. Most
 * members first check that the component's dispatch interface has been attached, then forward the
 * call, turning colours, fonts and pictures between their .NET and OLE forms along the way. The
 * host base class drives the life cycle: AttachInterfaces fills ocx, CreateSink connects an event
 * multicaster to the component's event interface, and DetachSink disconnects it. Component events
 * come back through that multicaster into the internal Raise methods, which fire the public
 * events. Handles to bitmaps, palettes and device contexts pass through as plain long values,
 * unchanged and unchecked.
 */
namespace AxBIDISPLib
{
    using System.Runtime.InteropServices;
    using System;
    using System.Windows.Forms;
    using System.Drawing;
    using System.ComponentModel;
    using AxHost = Stubs.AxHost;
    
    
    /// <summary>
    /// Hosts the display component and forwards every member to it. The class id here and the one
    /// passed to the base constructor must name the same component.
    /// </summary>
    [AxHost.Clsid("{19b50c95-6bb5-4dfd-b20c-5b9a61fa1c0d}")]
    [DesignTimeVisible(true)]
    [DefaultEvent("Change")]
    public class AxBIDisp : AxHost
    {
        /// <summary>
        /// Set only by AttachInterfaces. While it is null, every forwarding member throws
        /// InvalidActiveXStateException, except the ambient ones (BackColor, Enabled, Font,
        /// ForeColor), which fall back to the base control's value.
        /// </summary>
        private BIDISPLib._DBIDisp ocx;
        /// <summary>
        /// Made in CreateSink and handed this instance, so component events can reach the Raise
        /// methods below.
        /// </summary>
        private AxBIDispEventMulticaster eventMulticaster;
        /// <summary>
        /// Held so DetachSink can disconnect the event sink. It stays null if CreateSink failed.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// The string must match the Clsid attribute on the class without braces, or the host
        /// creates a different component.
        /// </summary>
        public AxBIDisp() : 
                base("19b50c95-6bb5-4dfd-b20c-5b9a61fa1c0d")
        {
            // Routes the designer's About command to the component's own about box. That box
            // throws while the component is not attached.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }
        
        /// <summary>
        /// Negative DispIds are the standard OLE stock ids, such as -515 for the window handle. The
        /// positive ids below must match the component's type library, or calls reach the wrong
        /// member.
        /// </summary>
        [DispId(-515)]
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.Int32")]
        public virtual int hWnd
        {
            // The handle is read through the component interface, not from this control's Handle
            // property, so the value is whatever the component reports for itself.
            get
            {
                // The null check has to come first because ocx is filled only by AttachInterfaces.
                // Without it, an early access would fail with a bare NullReferenceException
                // instead of the named host exception below.
                if ((this.ocx == null))
                {
                    // The exception carries the member name and the PropertyGet kind, so the
                    // message shows which member was reached too early and that it was a read.
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hWnd;
            }
            // Writes go straight to the component with no range or sign check here; how it reacts
            // to an unusable handle value is up to the component.
            set
            {
                if ((ocx == null))
                {
                    // The setter reports PropertySet, which keeps a failed write apart from a
                    // failed read of the same property.
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.hWnd = value;
            }
        }
        
        /// <summary>
        /// Ambient property: it follows the AxHost pattern of keeping the base value in step, so
        /// reads before the component is ready still return something.
        /// </summary>
        [BrowsableAttribute(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-501)]
        [ComAliasName("System.UInt32")]
        public override System.Drawing.Color BackColor
        {
            get
            {
                // PropsValid is false while the host is still setting up the component's
                // properties. Reading the component then could return an unset value, so the base
                // value is used instead.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    // The component stores the colour as a packed OLE value, so it is turned back
                    // into a Color on each read. Once attached and valid, this can differ from
                    // base.BackColor if the two ever drift apart.
                    return GetColorFromOleColor(this.ocx.BackColor);
                }
                // Reached before attachment or while PropsValid is false, so a designer or early
                // caller still gets a usable colour from the host control.
                return base.BackColor;
            }
            set
            {

                // The base is set first and always, so the value is kept and shown even when the
                // component is not attached yet.
                base.BackColor = value;

                // When ocx is null, only the base keeps the value. Nothing in this setter queues
                // the colour to be sent to the component later.
                if ((ocx != null))
                {
                    // OLE colours are packed unsigned ints (ComAliasName System.UInt32). The
                    // conversion turns the Color into that form.
                    this.ocx.BackColor = GetOleColorFromColor(value);
                }
            }
        }
        
        /// <summary>
        /// Caption uses the stock id -518, so it maps to a standard OLE property. Unlike the
        /// ambient ones, though, it has no base fallback and throws while the component is
        /// detached.
        /// </summary>
        [DispId(-518)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Caption
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Caption", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The string comes back just as the component returns it; this getter does no
                // trimming or null-to-empty change.
                return this.ocx.Caption;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Caption", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // No conversion is needed, because the component's Caption takes a string
                // directly.
                this.ocx.Caption = value;
            }
        }
        
        /// <summary>
        /// Same fallback pattern as BackColor. The component's flag and the base Enabled are set
        /// together.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-514)]
        [BrowsableAttribute(true)]
        public override bool Enabled
        {
            get
            {
                // Uses the same two-part guard as BackColor: the component's flag counts only once
                // ocx exists and PropsValid reports true.
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    return this.ocx.Enabled;
                }
                // Falls back to whatever the base control reports for Enabled.
                return base.Enabled;
            }
            set
            {
                // The base is written first. If the component call below then throws, the host
                // window's enabled state has already changed.
                base.Enabled = value;

                if ((ocx != null))
                {
                    // The same bool goes to the component unchanged. No conversion is needed here,
                    // unlike for the colour and font properties.
                    this.ocx.Enabled = value;
                }
            }
        }

        [BrowsableAttribute(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-512)]
        [ComAliasName("stdole.StdFont")]
        public override System.Drawing.Font Font
        {
            // Font uses the ambient fallback pattern, but it has to cross between a Drawing Font
            // and an OLE font object in both directions.
            get
            {
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    // The component's OLE font is turned into a Drawing Font by GetFontFromIFont
                    // on each read.
                    return GetFontFromIFont(this.ocx.Font);
                }
                // Before attachment, or while the host is still setting up properties, the host
                // control's own font is returned.
                return base.Font;
            }
            set
            {
                // The base is written first, as for the other ambient setters, so the host's font
                // changes even while the component is detached.
                base.Font = value;

                if ((ocx != null))
                {
                    // GetIFontFromFont makes an OLE font object, and the cast narrows it to
                    // StdFont, the type this component property takes. The cast throws
                    // InvalidCastException if the converted object is not of that type.
                    this.ocx.Font = ((stdole.StdFont)(GetIFontFromFont(value)));
                }
            }
        }

        /// <summary>
        /// ForeColor follows the BackColor pattern exactly: it reads the base value until the
        /// component is attached and valid, and on writes it sets the base first and then the
        /// component.
        /// </summary>
        [BrowsableAttribute(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-513)]
        [ComAliasName("System.UInt32")]
        public override System.Drawing.Color ForeColor
        {
            get
            {
                if (((this.ocx != null) 
                            && this.PropsValid()))
                {
                    // The component's packed OLE colour is turned back into a Color, as in the
                    // BackColor getter.
                    return GetColorFromOleColor(this.ocx.ForeColor);
                }
                return base.ForeColor;
            }
            set
            {

                // Written to the base first, so the host's text colour updates even when no
                // component is attached.
                base.ForeColor = value;

                if ((ocx != null))
                {
                    // Packed into OLE colour form before it reaches the component, as the UInt32
                    // alias on the property shows.
                    this.ocx.ForeColor = GetOleColorFromColor(value);
                }
            }
        }
        
        /// <summary>
        /// Enum-typed properties pass their value through unchanged. A C# enum can hold integers
        /// outside its named members, and nothing here checks for that, so the component receives
        /// any cast value as it is.
        /// </summary>
        [DispId(2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BIDISPLib.enumAlignment Alignment
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Alignment", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Returns the component's current alignment; this wrapper keeps no copy of its
                // own.
                return this.ocx.Alignment;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Alignment", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Alignment = value;
            }
        }
        
        /// <summary>
        /// A member named AutoSize here would clash with Control.AutoSize on the base class, so the
        /// wrapper is called CtlAutoSize. Its exception messages report the wrapper's name, not the
        /// component's.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(3)]
        public virtual bool CtlAutoSize
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlAutoSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Reads the component's AutoSize flag, not the host control's.
                return this.ocx.AutoSize;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CtlAutoSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Writes only the component's flag. The host control's own AutoSize is left as it
                // is.
                this.ocx.AutoSize = value;
            }
        }
        
        /// <summary>
        /// enum2State is shared by BlowUp, DitherAuto, Magnify, Zoom and ZoomWithKeyboard. Each of
        /// the five forwards its value without interpreting it.
        /// </summary>
        [DispId(4)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BIDISPLib.enum2State BlowUp
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BlowUp", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BlowUp;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BlowUp", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BlowUp = value;
            }
        }
        
        /// <summary>
        /// Unlike BackColor, this is not an ambient property: it has no base fallback and throws
        /// while the component is not attached.
        /// </summary>
        [ComAliasName("System.UInt32")]
        [DispId(5)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color BorderColor
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The component's stored OLE colour is converted just as for BackColor, but with
                // no PropsValid check and no base value to fall back on.
                return GetColorFromOleColor(this.ocx.BorderColor);
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Calls the static helper through the AxHost name. It is the same conversion that
                // BackColor calls unqualified.
                this.ocx.BorderColor = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// Forwarded unchanged, like the other enum properties. It is the component's border
        /// setting, separate from BorderColor and BorderThickness, which are set on their own.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(6)]
        public virtual BIDISPLib.enumBorderStyle BorderStyle
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderStyle;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderStyle = value;
            }
        }
        
        /// <summary>
        /// BorderThickness is its own enum, independent of BorderStyle; setting one does nothing to
        /// the other in this wrapper.
        /// </summary>
        [DispId(7)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BIDISPLib.enumBorderThickness BorderThickness
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderThickness", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderThickness;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BorderThickness", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderThickness = value;
            }
        }
        
        /// <summary>
        /// ColorDepth is a short. The component decides which depths it accepts, and this wrapper
        /// passes any short through.
        /// </summary>
        [DispId(8)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ColorDepth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ColorDepth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorDepth;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ColorDepth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorDepth = value;
            }
        }
        
        /// <summary>
        /// DitherAuto uses enum2State as well, so any value cast to that enum goes to the component
        /// unchecked.
        /// </summary>
        [DispId(9)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BIDISPLib.enum2State DitherAuto
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DitherAuto", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DitherAuto;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("DitherAuto", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DitherAuto = value;
            }
        }
        
        /// <summary>
        /// FileName hands the string to the component as it is. No path check, existence test or
        /// normalising happens here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(10)]
        public virtual string FileName
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FileName;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FileName = value;
            }
        }
        
        /// <summary>
        /// ImageHeight and ImageWidth are separate int properties on the component. Setting one
        /// here does not touch the other.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(11)]
        public virtual int ImageHeight
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ImageHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ImageHeight;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ImageHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ImageHeight = value;
            }
        }
        
        /// <summary>
        /// ImageNumber is a short passed straight through. The wrapper does not check it against
        /// any count.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(12)]
        public virtual short ImageNumber
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ImageNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ImageNumber;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ImageNumber", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ImageNumber = value;
            }
        }
        
        /// <summary>
        /// ImageWidth pairs with ImageHeight; both are read from the component on each access
        /// rather than cached.
        /// </summary>
        [DispId(13)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageWidth
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ImageWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ImageWidth;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ImageWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ImageWidth = value;
            }
        }
        
        /// <summary>
        /// Invert is a plain bool flag forwarded to the component.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(14)]
        public virtual bool Invert
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Invert", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Invert;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Invert", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Invert = value;
            }
        }
        
        /// <summary>
        /// Magnify is a two-state enum, as BlowUp is. Resizing the magnify window itself is done
        /// through ResizeMagnifyWnd.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(15)]
        public virtual BIDISPLib.enum2State Magnify
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Magnify", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Magnify;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Magnify", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Magnify = value;
            }
        }
        
        /// <summary>
        /// This is the component's own pointer enum. It is separate from the Cursor property that
        /// the host control inherits.
        /// </summary>
        [DispId(16)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BIDISPLib.enumMousePointer MousePointer
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MousePointer;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MousePointer = value;
            }
        }
        
        /// <summary>
        /// Picture crosses between Drawing.Image and an OLE picture: the getter converts with
        /// GetPictureFromIPicture and the setter with GetIPictureFromPicture.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(17)]
        [ComAliasName("stdole.StdPicture")]
        public virtual System.Drawing.Image Picture
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Picture", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Each read converts afresh from the picture the component currently holds.
                return AxHost.GetPictureFromIPicture(this.ocx.Picture);
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Picture", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The converted OLE picture is cast to StdPicture, the type the component's
                // property takes. The cast throws if the conversion yields any other type.
                this.ocx.Picture = ((stdole.StdPicture)(AxHost.GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// RulerUnit and Rulers are separate enums. One picks the unit and the other which rulers
        /// appear, and this wrapper sets each without regard to the other.
        /// </summary>
        [DispId(18)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BIDISPLib.enumRulerUnit RulerUnit
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RulerUnit", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RulerUnit;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RulerUnit", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RulerUnit = value;
            }
        }
        
        [DispId(19)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BIDISPLib.enumRulers Rulers
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Rulers", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Rulers;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Rulers", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Rulers = value;
            }
        }
        
        /// <summary>
        /// ScaleDataType and ScaleMode are forwarded on their own. Any link between them lives in
        /// the component.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(20)]
        public virtual BIDISPLib.enumScaleDataType ScaleDataType
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScaleDataType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScaleDataType;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScaleDataType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScaleDataType = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(21)]
        public virtual BIDISPLib.enumScaleMode ScaleMode
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScaleMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScaleMode;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScaleMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScaleMode = value;
            }
        }
        
        /// <summary>
        /// ScrollBars is forwarded unchanged; the scroll position and percent methods further down
        /// work on the same component.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(22)]
        public virtual BIDISPLib.enumScrollBars ScrollBars
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScrollBars", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScrollBars;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ScrollBars", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScrollBars = value;
            }
        }
        
        /// <summary>
        /// Version is a settable short on the component. It is separate from GetBiDispVersion,
        /// which returns a string.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(23)]
        public virtual short Version
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Version;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Version = value;
            }
        }
        
        /// <summary>
        /// Zoom is a two-state flag. Stepping and area zoom are done by ZoomIn, ZoomOut, ZoomArea
        /// and CustomZoom.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(24)]
        public virtual BIDISPLib.enum2State Zoom
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Zoom;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Zoom = value;
            }
        }
        
        /// <summary>
        /// ZoomWithKeyboard is another enum2State flag forwarded unchanged.
        /// </summary>
        [DispId(25)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual BIDISPLib.enum2State ZoomWithKeyboard
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ZoomWithKeyboard", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZoomWithKeyboard;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ZoomWithKeyboard", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZoomWithKeyboard = value;
            }
        }

        /// <summary>
        /// Handle values such as hDib, hDC, HalfDIB and hDib32 travel as 64-bit longs. The wrapper
        /// neither checks them nor keeps them.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(26)]
        public virtual long hDib
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hDib", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hDib;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hDib", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.hDib = value;
            }
        }
        
        /// <summary>
        /// This hDC property is separate from the GetDC and ReleaseDC methods below, which have
        /// their own pairing rule.
        /// </summary>
        [DispId(27)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual long hDC
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hDC", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hDC;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hDC", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.hDC = value;
            }
        }
        
        /// <summary>
        /// MouseX and MouseY are shorts, so each coordinate fits in the range -32768 to 32767.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(28)]
        public virtual short MouseX
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MouseX", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MouseX;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MouseX", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MouseX = value;
            }
        }
        
        [DispId(29)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short MouseY
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MouseY", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MouseY;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("MouseY", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MouseY = value;
            }
        }
        
        /// <summary>
        /// CustomZoom is a double. No bounds are applied here, so zero or negative factors reach
        /// the component as given.
        /// </summary>
        [DispId(30)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double CustomZoom
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CustomZoom", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CustomZoom;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("CustomZoom", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CustomZoom = value;
            }
        }
        
        /// <summary>
        /// HalfDIB is another long handle value, forwarded like hDib.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(31)]
        public virtual long HalfDIB
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HalfDIB", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HalfDIB;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("HalfDIB", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HalfDIB = value;
            }
        }
        
        /// <summary>
        /// Cut is a flag here and Crop is a short. Both are separate from the Cutting and CropEvent
        /// events the component raises.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(32)]
        public virtual bool Cut
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Cut", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Cut;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Cut", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Cut = value;
            }
        }
        
        [DispId(33)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Crop
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Crop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Crop returns the component's short as it is; what its values mean belongs to the
                // component.
                return this.ocx.Crop;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Crop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Crop = value;
            }
        }
        
        /// <summary>
        /// Mapping has DispId 1 even though it is declared after DispId 33. Only the id decides
        /// which component member is reached, not the place in the class.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        public virtual bool Mapping
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Mapping", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Mapping;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Mapping", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Mapping = value;
            }
        }
        
        /// <summary>
        /// SelectImageArea is a plain flag; selections the user makes are reported through the
        /// SelectImgArea event.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(34)]
        public virtual bool SelectImageArea
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectImageArea", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelectImageArea;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectImageArea", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SelectImageArea = value;
            }
        }
        
        /// <summary>
        /// hDib32 is passed through as a long like the other handle properties.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(35)]
        public virtual long hDib32
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hDib32", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hDib32;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("hDib32", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.hDib32 = value;
            }
        }
        
        /// <summary>
        /// SelectionRectDisplay is a bool and SelectionLineType a short. Both are forwarded as
        /// separate settings.
        /// </summary>
        [DispId(36)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool SelectionRectDisplay
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectionRectDisplay", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelectionRectDisplay;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectionRectDisplay", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SelectionRectDisplay = value;
            }
        }
        
        [DispId(37)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short SelectionLineType
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectionLineType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SelectionLineType;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SelectionLineType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The line type is passed as a raw short, with no check against any set of values.
                this.ocx.SelectionLineType = value;
            }
        }

        /// <summary>
        /// Events that share a name with a Control event (Click, KeyDown, MouseDown, Resize, Paint)
        /// carry an Event suffix. This keeps the component's version apart from the one Windows
        /// Forms raises for the host window.
        /// </summary>
        public event System.EventHandler ClickEvent;
        
        /// <summary>
        /// Control's own event is called DoubleClick, so the name DblClick does not clash and needs
        /// no Event suffix.
        /// </summary>
        public event System.EventHandler DblClick;
        
        /// <summary>
        /// The typed handlers carry the component's event arguments in an event object built by the
        /// multicaster before the matching Raise method runs.
        /// </summary>
        public event _DBIDispEvents_KeyDownEventHandler KeyDownEvent;
        
        public event _DBIDispEvents_KeyPressEventHandler KeyPressEvent;
        
        public event _DBIDispEvents_KeyUpEventHandler KeyUpEvent;
        
        public event _DBIDispEvents_MouseDownEventHandler MouseDownEvent;
        
        public event _DBIDispEvents_MouseMoveEventHandler MouseMoveEvent;
        
        public event _DBIDispEvents_MouseUpEventHandler MouseUpEvent;
        
        /// <summary>
        /// Change is the DefaultEvent set on the class, so the designer wires it on a double click.
        /// </summary>
        public event System.EventHandler Change;
        
        /// <summary>
        /// Kept apart from Control.Resize, which Windows Forms raises for the host window's size
        /// change.
        /// </summary>
        public event System.EventHandler ResizeEvent;
        
        /// <summary>
        /// Reports component errors as an event. Calls that fail may also leave a code for
        /// GetLastError.
        /// </summary>
        public event _DBIDispEvents_ErrorEventHandler Error;
        
        /// <summary>
        /// HScroll and VScroll use plain EventHandler, so they carry no position. A handler can
        /// call GetHorizontalScrollPos or GetVerticalScrollPos for the current value.
        /// </summary>
        public event System.EventHandler HScroll;
        
        public event System.EventHandler VScroll;
        
        /// <summary>
        /// Named PaintEvent so it does not clash with Control.Paint. Its arguments come in the
        /// component's own event type, not PaintEventArgs.
        /// </summary>
        public event _DBIDispEvents_PaintEventHandler PaintEvent;
        
        /// <summary>
        /// Cutting carries typed arguments, while NoCut is a plain EventHandler with no data.
        /// </summary>
        public event _DBIDispEvents_CuttingEventHandler Cutting;
        
        /// <summary>
        /// Named CropEvent because the class already has a Crop property.
        /// </summary>
        public event _DBIDispEvents_CropEventHandler CropEvent;
        
        public event System.EventHandler NoCut;
        
        /// <summary>
        /// SelectImgArea and SelectClientArea each have their own argument type, built by the
        /// multicaster.
        /// </summary>
        public event _DBIDispEvents_SelectImgAreaEventHandler SelectImgArea;
        
        public event _DBIDispEvents_SelectClientAreaEventHandler SelectClientArea;
        
        /// <summary>
        /// ZoomWithMouseDone carries no data, only the sender and empty arguments.
        /// </summary>
        public event System.EventHandler ZoomWithMouseDone;

        /// <summary>
        /// Pairs with SetCapture. Mouse capture taken through the component should be released
        /// through it too.
        /// </summary>
        public virtual void ReleaseCapture()
        {
            // Methods report MethodInvoke as the kind, which keeps a failed call apart from a
            // failed property read or write.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReleaseCapture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReleaseCapture();
        }

        /// <summary>
        /// The edges are passed in the order left, top, right, bottom. Swapping them changes the
        /// rectangle the component updates.
        /// </summary>
        public virtual void UpdateControl(int left, int top, int right, int bottom)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("UpdateControl", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The four edges are forwarded as ints, with no check that left is at most right or
            // top at most bottom.
            this.ocx.UpdateControl(left, top, right, bottom);
        }
        
        public virtual int GetHorizontalDPI()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetHorizontalDPI", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The result is copied to a local and returned with no conversion.
            int result = this.ocx.GetHorizontalDPI();
            return result;
        }
        
        public virtual int GetVerticalDPI()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetVerticalDPI", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Vertical DPI is asked for separately from the horizontal value; the wrapper does not
            // assume the two are equal.
            int result = this.ocx.GetVerticalDPI();
            return result;
        }
        
        public virtual short GetLastError()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetLastError", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns the component's short error code. This wrapper neither clears nor reads it
            // on other calls.
            short result = this.ocx.GetLastError();
            return result;
        }
        
        /// <summary>
        /// Takes a bitmap handle as a long, such as hDib or the result of Duplicate or Dither. The
        /// size comes from that handle, not from the shown image.
        /// </summary>
        public virtual int GetDIBWidth(long dib)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetDIBWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The handle is forwarded unchecked. Zero or a stale handle reaches the component as
            // is.
            int result = this.ocx.GetDIBWidth(dib);
            return result;
        }
        
        public virtual int GetDIBHeight(long dib)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetDIBHeight", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Reads the height from the same handle argument as GetDIBWidth, not from ImageHeight.
            int result = this.ocx.GetDIBHeight(dib);
            return result;
        }
        
        /// <summary>
        /// Returns a new handle from the component. The input handle and the result are separate
        /// values for the caller to track and drop.
        /// </summary>
        public virtual long CutDIBTop(long hDib, int height)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CutDIBTop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // height goes through as an int. Nothing here compares it with GetDIBHeight of the
            // same handle.
            long result = this.ocx.CutDIBTop(hDib, height);
            return result;
        }
        
        /// <summary>
        /// The bottom counterpart of CutDIBTop. It forwards the same two arguments and returns the
        /// component's long result unchanged.
        /// </summary>
        public virtual long CutDIBBottom(long hDib, int height)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CutDIBBottom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long result = this.ocx.CutDIBBottom(hDib, height);
            return result;
        }
        
        /// <summary>
        /// Returns the component's horizontal scroll position as an int, untouched.
        /// </summary>
        public virtual int GetHorizontalScrollPos()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetHorizontalScrollPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int result = this.ocx.GetHorizontalScrollPos();
            return result;
        }
        
        public virtual int GetVerticalScrollPos()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetVerticalScrollPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int result = this.ocx.GetVerticalScrollPos();
            return result;
        }
        
        /// <summary>
        /// Returns the component's int result without change. Its meaning is the component's.
        /// </summary>
        public virtual int SetHorizontalScrollPos(int scrollPos)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetHorizontalScrollPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // scrollPos is passed as given, with no clamp to any scroll range.
            int result = this.ocx.SetHorizontalScrollPos(scrollPos);
            return result;
        }
        
        public virtual int SetVerticalScrollPos(int scrollPos)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetVerticalScrollPos", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The vertical counterpart, returning the component's int result as it is.
            int result = this.ocx.SetVerticalScrollPos(scrollPos);
            return result;
        }
        
        /// <summary>
        /// Reads and writes the component's stretch mode as a plain int. Values are passed through
        /// unchecked.
        /// </summary>
        public virtual int DisplayGetStretchBltMode()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DisplayGetStretchBltMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Gives back the stretch mode the component reports, with no mapping to a .NET type.
            int result = this.ocx.DisplayGetStretchBltMode();
            return result;
        }
        
        public virtual int DisplaySetStretchBltMode(int newDisplayStretchBltMode)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DisplaySetStretchBltMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Passes the new mode through and returns the component's int.
            int result = this.ocx.DisplaySetStretchBltMode(newDisplayStretchBltMode);
            return result;
        }
        
        /// <summary>
        /// ZoomIn takes no step argument; the amount is chosen by the component.
        /// </summary>
        public virtual void ZoomIn()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ZoomIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ZoomIn();
        }

        /// <summary>
        /// The opposite step to ZoomIn, also with no argument.
        /// </summary>
        public virtual void ZoomOut()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ZoomOut", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ZoomOut();
        }

        /// <summary>
        /// A string version from the component, separate from the short Version property.
        /// </summary>
        public virtual string GetBiDispVersion()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetBiDispVersion", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string result = this.ocx.GetBiDispVersion();
            return result;
        }

        /// <summary>
        /// Returns the component's success flag. A false result means the level was not taken, and
        /// nothing is thrown for it.
        /// </summary>
        public virtual bool SetUndoLevel(short level)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetUndoLevel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool result = this.ocx.SetUndoLevel(level);
            return result;
        }
        
        /// <summary>
        /// Reads back the level, which can be compared with the value given to SetUndoLevel to see
        /// what took effect.
        /// </summary>
        public virtual short GetUndoLevel()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetUndoLevel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short result = this.ocx.GetUndoLevel();
            return result;
        }
        
        /// <summary>
        /// Returns the component's count as a short.
        /// </summary>
        public virtual short GetUndoDibsCount()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetUndoDibsCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short result = this.ocx.GetUndoDibsCount();
            return result;
        }
        
        /// <summary>
        /// Returns a handle as a long. bDisplay is passed straight through to the component.
        /// </summary>
        public virtual long UndoDIB(bool bDisplay)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("UndoDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The returned long is a handle value. bDisplay is forwarded as a bool with no other
            // effect here.
            long result = this.ocx.UndoDIB(bDisplay);
            return result;
        }

        /// <summary>
        /// Edges are passed in the same left, top, right, bottom order as UpdateControl.
        /// </summary>
        public virtual void ZoomArea(int left, int top, int right, int bottom)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ZoomArea", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ZoomArea(left, top, right, bottom);
        }
        
        /// <summary>
        /// retType chooses what the single int result holds, so one call gives one value.
        /// </summary>
        public virtual int ClientCoordToImageCoord(int coordX, int coordY, short retType)
        {
            // The coordinates and retType are forwarded unchecked, so a retType the component does
            // not know is its concern.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ClientCoordToImageCoord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int result = this.ocx.ClientCoordToImageCoord(coordX, coordY, retType);
            return result;
        }
        
        public virtual bool ResizeMagnifyWnd(short width, short height)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ResizeMagnifyWnd", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // width and height are shorts, and the bool result reports what the component says
            // about the resize.
            bool result = this.ocx.ResizeMagnifyWnd(width, height);
            return result;
        }
        
        /// <summary>
        /// This still throws while ocx is null, so it cannot be used to test whether the host has
        /// attached. It only asks an attached component.
        /// </summary>
        public virtual bool IsControlLoaded()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsControlLoaded", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Once attached, this gives the component's own view of whether it is loaded.
            bool result = this.ocx.IsControlLoaded();
            return result;
        }
        
        public virtual float GetHorizontalScrollPercent()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetHorizontalScrollPercent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The component's value is cast to float. Precision beyond float is lost.
            float result = ((float)(this.ocx.GetHorizontalScrollPercent()));
            return result;
        }
        
        public virtual float GetVerticalScrollPercent()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetVerticalScrollPercent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Cast to float in the same way as the horizontal value.
            float result = ((float)(this.ocx.GetVerticalScrollPercent()));
            return result;
        }
        
        /// <summary>
        /// The float goes through unchanged; no clamp to a percent range is applied.
        /// </summary>
        public virtual void SetHorizontalScrollPercent(float percent)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetHorizontalScrollPercent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetHorizontalScrollPercent(percent);
        }
        
        /// <summary>
        /// The vertical counterpart, also forwarded unclamped.
        /// </summary>
        public virtual void SetVerticalScrollPercent(float percent)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetVerticalScrollPercent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetVerticalScrollPercent(percent);
        }
        
        /// <summary>
        /// Declared virtual without override, so it hides Control.Refresh. A call through a Control
        /// reference runs the base refresh, not the component's.
        /// </summary>
        public virtual void Refresh()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Refresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Forwards to the component's own Refresh; the base Control.Refresh is not called
            // here.
            this.ocx.Refresh();
        }
        
        /// <summary>
        /// Also the target of the about-box delegate set in the constructor, so the designer's
        /// About command ends up here.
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
        /// Returns a new handle for the dithered bitmap. bits is passed through unchecked.
        /// </summary>
        public virtual long Dither(long dib, short bits)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Dither", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // dib and bits are both forwarded as given, and the component's long result comes back
            // unchanged.
            long result = this.ocx.Dither(dib, bits);
            return result;
        }
        
        public virtual long Duplicate(long dib)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Duplicate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns the component's long result for the copy; the input handle is not changed
            // here.
            long result = this.ocx.Duplicate(dib);
            return result;
        }
        
        /// <summary>
        /// The Drop methods hand a handle back to the component by value. The returned flag reports
        /// whether it was taken.
        /// </summary>
        public virtual bool DropDIB(long dib)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DropDIB", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns the component's flag unchanged; false does not lead to an exception here.
            bool result = this.ocx.DropDIB(dib);
            return result;
        }
        
        public virtual bool DropBitmap(long bitmap)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DropBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // A bitmap handle is forwarded in the same way as DropDIB.
            bool result = this.ocx.DropBitmap(bitmap);
            return result;
        }
        
        public virtual bool DropPalette(long palette)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("DropPalette", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // A palette handle, forwarded with the same pattern.
            bool result = this.ocx.DropPalette(palette);
            return result;
        }
        
        /// <summary>
        /// Each DC from here should go back through ReleaseDC on this same control.
        /// </summary>
        public virtual long GetDC()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetDC", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns the component's device context as a long.
            long result = this.ocx.GetDC();
            return result;
        }
        
        public virtual bool ReleaseDC(long hDC)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReleaseDC", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Returns whether the component accepted the release, with no exception on false.
            bool result = this.ocx.ReleaseDC(hDC);
            return result;
        }
        
        /// <summary>
        /// Capture is taken through the component, not through the host control's Capture property.
        /// </summary>
        public virtual void SetCapture()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetCapture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetCapture();
        }
        
        /// <summary>
        /// Relies on AttachInterfaces having already set ocx. If that failed, the connection throws
        /// here, the throw is caught, no events are raised and cookie stays null.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // Built before the cookie, because the connection point needs a sink object to
                // register.
                this.eventMulticaster = new AxBIDispEventMulticaster(this);
                // typeof(_DBIDispEvents) names the outgoing interface to connect to, so the
                // multicaster has to implement it and the component has to expose it as a
                // connection point.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, eventMulticaster, typeof(BIDISPLib._DBIDispEvents));
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// If CreateSink failed, cookie is null and the resulting exception is caught here, so
        /// detaching never throws.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // Disconnect unadvises the sink, so the component stops calling into the
                // multicaster.
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// If the cast or GetOcx throws, ocx stays null, and every forwarding member then throws
        /// InvalidActiveXStateException instead of failing here.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // GetOcx returns the component object the host created, and the cast asks for the
                // dispatch interface that every forwarding member then uses.
                this.ocx = ((BIDISPLib._DBIDisp)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Each Raise method invokes its handlers on the calling thread only if any are attached.
        /// Nothing happens when none are.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, System.EventArgs e)
        {
            // The event field is null while no handler is attached, so this check stops a
            // NullReferenceException when the component fires a click nobody listens to.
            if ((ClickEvent != null))
            {
                // sender and e are passed on exactly as the multicaster gave them.
                ClickEvent(sender, e);
            }
        }
        
        internal void RaiseOnDblClick(object sender, System.EventArgs e)
        {
            // Follows the same check-then-invoke pattern, with plain EventArgs.
            if ((DblClick != null))
            {
                DblClick(sender, e);
            }
        }
        
        /// <summary>
        /// Typed arguments are passed through untouched, so a handler sees the object the
        /// multicaster built.
        /// </summary>
        internal void RaiseOnKeyDownEvent(object sender, _DBIDispEvents_KeyDownEvent e)
        {
            if ((KeyDownEvent != null))
            {
                KeyDownEvent(sender, e);
            }
        }
        
        internal void RaiseOnKeyPressEvent(object sender, _DBIDispEvents_KeyPressEvent e)
        {
            if ((KeyPressEvent != null))
            {
                KeyPressEvent(sender, e);
            }
        }
        
        internal void RaiseOnKeyUpEvent(object sender, _DBIDispEvents_KeyUpEvent e)
        {
            if ((KeyUpEvent != null))
            {
                KeyUpEvent(sender, e);
            }
        }
        
        internal void RaiseOnMouseDownEvent(object sender, _DBIDispEvents_MouseDownEvent e)
        {
            // Mouse events from the component reach handlers through these methods, not through
            // Control.MouseDown.
            if ((MouseDownEvent != null))
            {
                MouseDownEvent(sender, e);
            }
        }
        
        internal void RaiseOnMouseMoveEvent(object sender, _DBIDispEvents_MouseMoveEvent e)
        {
            if ((MouseMoveEvent != null))
            {
                MouseMoveEvent(sender, e);
            }
        }
        
        internal void RaiseOnMouseUpEvent(object sender, _DBIDispEvents_MouseUpEvent e)
        {
            if ((MouseUpEvent != null))
            {
                MouseUpEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Change is the default event; its handlers run here when the component reports a change.
        /// </summary>
        internal void RaiseOnChange(object sender, System.EventArgs e)
        {
            if ((Change != null))
            {
                Change(sender, e);
            }
        }
        
        internal void RaiseOnResizeEvent(object sender, System.EventArgs e)
        {
            if ((ResizeEvent != null))
            {
                ResizeEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern for component errors. If no handler is attached, the error event is
        /// dropped.
        /// </summary>
        internal void RaiseOnError(object sender, _DBIDispEvents_ErrorEvent e)
        {
            // The error object is handed to handlers as it is; nothing here logs or rethrows it.
            if ((Error != null))
            {
                Error(sender, e);
            }
        }
        
        internal void RaiseOnHScroll(object sender, System.EventArgs e)
        {
            // Fires with plain EventArgs, so handlers read the scroll position themselves if they
            // need it.
            if ((HScroll != null))
            {
                HScroll(sender, e);
            }
        }
        
        internal void RaiseOnVScroll(object sender, System.EventArgs e)
        {
            if ((VScroll != null))
            {
                VScroll(sender, e);
            }
        }
        
        /// <summary>
        /// Raised for the component's paint notification, separate from the host control's OnPaint.
        /// </summary>
        internal void RaiseOnPaintEvent(object sender, _DBIDispEvents_PaintEvent e)
        {
            if ((PaintEvent != null))
            {
                PaintEvent(sender, e);
            }
        }
        
        internal void RaiseOnCutting(object sender, _DBIDispEvents_CuttingEvent e)
        {
            // Passes the component's cutting arguments on to handlers unchanged.
            if ((Cutting != null))
            {
                Cutting(sender, e);
            }
        }
        
        internal void RaiseOnCropEvent(object sender, _DBIDispEvents_CropEvent e)
        {
            // Crop notifications arrive here, apart from the Crop property.
            if ((CropEvent != null))
            {
                CropEvent(sender, e);
            }
        }
        
        internal void RaiseOnNoCut(object sender, System.EventArgs e)
        {
            // NoCut carries no data, only the sender and empty arguments.
            if ((NoCut != null))
            {
                NoCut(sender, e);
            }
        }
        
        internal void RaiseOnSelectImgArea(object sender, _DBIDispEvents_SelectImgAreaEvent e)
        {
            // Passes the component's image-area selection arguments on as given.
            if ((SelectImgArea != null))
            {
                SelectImgArea(sender, e);
            }
        }
        
        internal void RaiseOnSelectClientArea(object sender, _DBIDispEvents_SelectClientAreaEvent e)
        {
            // Passes the client-area selection arguments on as given.
            if ((SelectClientArea != null))
            {
                SelectClientArea(sender, e);
            }
        }
        
        internal void RaiseOnZoomWithMouseDone(object sender, System.EventArgs e)
        {
            // The last raise method, following the same check-then-invoke pattern with plain
            // EventArgs.
            if ((ZoomWithMouseDone != null))
            {
                ZoomWithMouseDone(sender, e);
            }
        }
    }
}
