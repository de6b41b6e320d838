#pragma warning disable 1591

namespace BIDISPLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System;
    
    
    /// <summary>
    /// _DBIDisp Dispatch Interface
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("AAE94082-6225-4334-A761-D0501DD21662")]
    public interface _DBIDisp
    {
        /// <summary>
        /// -515 is the standard OLE dispatch id for a control's window handle, and the value
        /// crosses as a 32-bit int; a property's getter and setter share one id and differ only in
        /// invoke kind, property get versus property put.
        /// </summary>
        [DispId(-515)]
        int hWnd { get; set; }
        /// <summary>
        /// -501 is the stock background color id; a uint carries the 32-bit color word as is, so a
        /// value with the high bit set stays positive instead of turning negative as it would in an
        /// int.
        /// </summary>
        [DispId(-501)]
        uint BackColor { get; set; }
        /// <summary>
        /// -518 is the stock caption id; a string in a COM interface crosses as a BSTR, and a null
        /// string is sent as a null BSTR.
        /// </summary>
        [DispId(-518)]
        string Caption { get; set; }
        /// <summary>
        /// -514 is the stock enabled id; bool crosses as a VARIANT_BOOL, where true is -1 and false
        /// is 0.
        /// </summary>
        [DispId(-514)]
        bool Enabled { get; set; }
        /// <summary>
        /// -512 is the stock font id; the value is a stdole font object, so the stdole interop
        /// assembly must be referenced for this file to compile.
        /// </summary>
        [DispId(-512)]
        stdole.StdFont Font { get; set; }
        /// <summary>
        /// -513 is the stock foreground color id and, like BackColor, a uint, so the full 32-bit
        /// color word round-trips without a change of sign.
        /// </summary>
        [DispId(-513)]
        uint ForeColor { get; set; }
        /// <summary>
        /// Positive ids belong to the control itself; an enum value crosses dispatch as its
        /// underlying integer.
        /// </summary>
        [DispId(2)]
        enumAlignment Alignment { get; set; }
        /// <summary>
        /// A plain VARIANT_BOOL flag, unlike the enum2State members that follow.
        /// </summary>
        [DispId(3)]
        bool AutoSize { get; set; }
        /// <summary>
        /// Uses enum2State rather than bool, so the value crosses as an integer and not as a
        /// VARIANT_BOOL; compare it with that enum's members, not with true or false.
        /// </summary>
        [DispId(4)]
        enum2State BlowUp { get; set; }
        /// <summary>
        /// The same 32-bit unsigned color word as BackColor and ForeColor, but under custom id 5
        /// rather than a stock id.
        /// </summary>
        [DispId(5)]
        uint BorderColor { get; set; }
        /// <summary>
        /// Ids 6 and 7 are consecutive; each must stay paired with the same id on the matching
        /// member of BIDispClass below.
        /// </summary>
        [DispId(6)]
        enumBorderStyle BorderStyle { get; set; }
        [DispId(7)]
        enumBorderThickness BorderThickness { get; set; }
        /// <summary>
        /// A 16-bit short with a range of -32768 to 32767, so the caller must narrow a wider number
        /// before assigning it.
        /// </summary>
        [DispId(8)]
        short ColorDepth { get; set; }
        [DispId(9)]
        enum2State DitherAuto { get; set; }
        /// <summary>
        /// Sent as a BSTR; assigning null sends a null BSTR rather than an empty one.
        /// </summary>
        [DispId(10)]
        string FileName { get; set; }
        /// <summary>
        /// ImageHeight and ImageWidth are 32-bit ints while ImageNumber between them is a 16-bit
        /// short, so caller code mixing the three needs conversions.
        /// </summary>
        [DispId(11)]
        int ImageHeight { get; set; }
        [DispId(12)]
        short ImageNumber { get; set; }
        [DispId(13)]
        int ImageWidth { get; set; }
        [DispId(14)]
        bool Invert { get; set; }
        [DispId(15)]
        enum2State Magnify { get; set; }
        /// <summary>
        /// C# enums accept any value of their base type, so an out-of-range value cast to this enum
        /// is not rejected on the managed side and is passed through as its integer.
        /// </summary>
        [DispId(16)]
        enumMousePointer MousePointer { get; set; }
        /// <summary>
        /// A stdole picture object; like Font, it needs the stdole interop assembly.
        /// </summary>
        [DispId(17)]
        stdole.StdPicture Picture { get; set; }
        [DispId(18)]
        enumRulerUnit RulerUnit { get; set; }
        [DispId(19)]
        enumRulers Rulers { get; set; }
        [DispId(20)]
        enumScaleDataType ScaleDataType { get; set; }
        [DispId(21)]
        enumScaleMode ScaleMode { get; set; }
        [DispId(22)]
        enumScrollBars ScrollBars { get; set; }
        /// <summary>
        /// Version is a settable short property; GetBiDispVersion further down is a separate method
        /// with its own id, 63, and it returns a string.
        /// </summary>
        [DispId(23)]
        short Version { get; set; }
        [DispId(24)]
        enum2State Zoom { get; set; }
        [DispId(25)]
        enum2State ZoomWithKeyboard { get; set; }
        /// <summary>
        /// hDib, hDC, HalfDIB and hDib32 are typed long, which is a 64-bit integer in C#, so these
        /// values are 64 bits wide on the managed side.
        /// </summary>
        [DispId(26)]
        long hDib { get; set; }
        [DispId(27)]
        long hDC { get; set; }
        /// <summary>
        /// MouseX and MouseY are shorts, so neither can hold a coordinate above 32767.
        /// </summary>
        [DispId(28)]
        short MouseX { get; set; }
        [DispId(29)]
        short MouseY { get; set; }
        /// <summary>
        /// The only double property; an assignment such as 1.5 is sent as an 8-byte real (VT_R8).
        /// </summary>
        [DispId(30)]
        double CustomZoom { get; set; }
        [DispId(31)]
        long HalfDIB { get; set; }
        [DispId(32)]
        bool Cut { get; set; }
        /// <summary>
        /// Crop is a short while Cut beside it is a bool, so the two are not interchangeable flags.
        /// </summary>
        [DispId(33)]
        short Crop { get; set; }
        /// <summary>
        /// Mapping has id 1 although it is declared after id 33; a dispatch interface binds by
        /// DispId, not by slot order, so reordering these members changes nothing, while changing
        /// an id breaks the binding.
        /// </summary>
        [DispId(1)]
        bool Mapping { get; set; }
        [DispId(34)]
        bool SelectImageArea { get; set; }
        [DispId(35)]
        long hDib32 { get; set; }
        [DispId(36)]
        bool SelectionRectDisplay { get; set; }
        /// <summary>
        /// Typed short; the SelectionLineType enum below runs from 0 to 5, so assign it with an
        /// explicit cast, for example (short)SelectionLineType.SelLineDot sends 3.
        /// </summary>
        [DispId(37)]
        short SelectionLineType { get; set; }

        
        /// <summary>
        /// Refresh Method
        /// </summary>
        [DispId(-550)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Refresh();
        
        /// <summary>
        /// AboutBox Method
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AboutBox();
        
        /// <summary>
        /// Dither Method
        /// </summary>
        [DispId(38)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        long Dither(long Dib, short Bits);
        
        /// <summary>
        /// Duplicate Method
        /// </summary>
        [DispId(39)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        long Duplicate(long Dib);
        
        /// <summary>
        /// DropDIB Method
        /// </summary>
        [DispId(40)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool DropDIB(long Dib);

        /// <summary>
        /// DropBitmap Method
        /// </summary>
        [DispId(41)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool DropBitmap(long Bitmap);
        
        /// <summary>
        /// DropPalette Method
        /// </summary>
        [DispId(42)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool DropPalette(long Palette);
        
        /// <summary>
        /// GetDC Method
        /// </summary>
        [DispId(43)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        long GetDC();
        
        /// <summary>
        /// ReleaseDC Method
        /// </summary>
        [DispId(44)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool ReleaseDC(long hDC);
        
        /// <summary>
        /// SetCapture Method
        /// </summary>
        [DispId(45)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetCapture();
        
        /// <summary>
        /// ReleaseCapture Method
        /// </summary>
        [DispId(46)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ReleaseCapture();
        
        /// <summary>
        /// UpdateControl Method
        /// </summary>
        [DispId(47)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void UpdateControl(System.Int32 Left, System.Int32 Top, System.Int32 Right, System.Int32 Bottom);
        
        /// <summary>
        /// GetHorizontalDPI Method
        /// </summary>
        [DispId(48)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        System.Int32 GetHorizontalDPI();
        
        /// <summary>
        /// GetVerticalDPI Method
        /// </summary>
        [DispId(49)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        System.Int32 GetVerticalDPI();
        
        /// <summary>
        /// GetLastError Method
        /// </summary>
        [DispId(50)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short GetLastError();
        
        /// <summary>
        /// GetDIBWidth Method
        /// </summary>
        [DispId(51)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        System.Int32 GetDIBWidth(long Dib);
        
        /// <summary>
        /// GetDIBHeight Method
        /// </summary>
        [DispId(52)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        System.Int32 GetDIBHeight(long Dib);
        
        /// <summary>
        /// CutDIBTop Method
        /// </summary>
        [DispId(53)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        long CutDIBTop(long hDib, int height);
        
        /// <summary>
        /// CutDIBBottom Method
        /// </summary>
        [DispId(54)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        long CutDIBBottom(long hDib, int height);
        
        /// <summary>
        /// GetHorizontalScrollPos Method
        /// </summary>
        [DispId(55)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int GetHorizontalScrollPos();
        
        /// <summary>
        /// GetVerticalScrollPos Method
        /// </summary>
        [DispId(56)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int GetVerticalScrollPos();
        
        /// <summary>
        /// SetHorizontalScrollPos Method
        /// </summary>
        [DispId(57)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int SetHorizontalScrollPos(int scrollPos);
        
        /// <summary>
        /// SetVerticalScrollPos Method
        /// </summary>
        [DispId(58)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int SetVerticalScrollPos(int scrollPos);
        
        /// <summary>
        /// DisplayGetStretchBltMode Method
        /// </summary>
        [DispId(59)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int DisplayGetStretchBltMode();
        
        /// <summary>
        /// DisplaySetStretchBltMode Method
        /// </summary>
        [DispId(60)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int DisplaySetStretchBltMode(int NewDisplayStretchBltMode);
        
        /// <summary>
        /// ZoomIn Method
        /// </summary>
        [DispId(61)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ZoomIn();
        
        /// <summary>
        /// ZoomOut Method
        /// </summary>
        [DispId(62)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ZoomOut();
        
        /// <summary>
        /// GetBiDispVersion Method
        /// </summary>
        [DispId(63)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetBiDispVersion();

        /// <summary>
        /// SetUndoLevel Method
        /// </summary>
        [DispId(64)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool SetUndoLevel(short Level);
        
        /// <summary>
        /// GetUndoLevel Method
        /// </summary>
        [DispId(65)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short GetUndoLevel();
        
        /// <summary>
        /// GetUndoDibsCount Method
        /// </summary>
        [DispId(66)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short GetUndoDibsCount();
        
        /// <summary>
        /// UndoDIB Method
        /// </summary>
        [DispId(67)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        long UndoDIB(bool bDisplay);
        
        /// <summary>
        /// ZoomArea Method
        /// </summary>
        [DispId(68)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ZoomArea(int Left, int Top, int Right, int Bottom);
        
        /// <summary>
        /// ClientCoordToImageCoord Method
        /// </summary>
        [DispId(69)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int ClientCoordToImageCoord(int CoordX, int CoordY, short RetType);
        
        /// <summary>
        /// ResizeMagnifyWnd Method
        /// </summary>
        [DispId(70)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool ResizeMagnifyWnd(short Width, short height);
        
        /// <summary>
        /// IsControlLoaded Method
        /// </summary>
        [DispId(71)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool IsControlLoaded();
        
        /// <summary>
        /// GetHorizontalScrollPercent Method
        /// </summary>
        [DispId(72)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        float GetHorizontalScrollPercent();
        
        /// <summary>
        /// GetVerticalScrollPercent Method
        /// </summary>
        [DispId(73)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        float GetVerticalScrollPercent();
        
        /// <summary>
        /// SetHorizontalScrollPercent Method
        /// </summary>
        [DispId(74)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetHorizontalScrollPercent(float percent);
        
        /// <summary>
        /// SetVerticalScrollPercent Method
        /// </summary>
        [DispId(75)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetVerticalScrollPercent(float percent);
    }
    
    /// <summary>
    /// Enum SelectionLineType
    /// </summary>
    public enum SelectionLineType
    {
        
        /// <summary>
        /// SelLineAnimated
        /// </summary>
        SelLineAnimated = 0,
        /// <summary>
        /// Values rise by one from SelLineAnimated at 0, and every member fits in the short that
        /// the SelectionLineType property takes.
        /// </summary>
        SelLineSolid = 1,
        SelLineDash = 2,
        SelLineDot = 3,
        SelLineDashDot = 4,
        /// <summary>
        /// The trailing comma adds no member; a member appended after this one without an explicit
        /// value would take 6.
        /// </summary>
        SelLineDashDotDot = 5,
    }
    
    /// <summary>
    /// BIDispClass Class
    /// </summary>
    [Guid("19B50C95-6BB5-4DFD-B20C-5B9A61FA1C0D")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("BIDISPLib._DBIDispEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    [ComImport()]
    public class BIDispClass : _DBIDisp, BIDisp, _DBIDispEvents_Event
    {
        /// <summary>
        /// The class attributes tie this type to the COM class whose CLSID is its Guid, so new
        /// BIDispClass() creates the COM object. FLicensed marks creation as needing a license,
        /// ClassInterfaceType.None stops the runtime from generating a class interface, and the
        /// event source string ends in two nulls, which terminate that attribute's list. Each
        /// member below is virtual extern with its interface counterpart's DispId, and the runtime
        /// forwards the call to the COM object.
        /// </summary>
        [DispId(-515)]
        public virtual extern int hWnd { get; set; }
        /// <summary>
        /// Stock id -501 again; if it differed from the interface's id, calls through the class
        /// would reach a different member of the control than calls through _DBIDisp.
        /// </summary>
        [DispId(-501)]
        public virtual extern uint BackColor { get; set; }
        /// <summary>
        /// Stock caption id -518; the string crosses as a BSTR, as it does through the interface.
        /// </summary>
        [DispId(-518)]
        public virtual extern string Caption { get; set; }
        [DispId(-514)]
        public virtual extern bool Enabled { get; set; }
        /// <summary>
        /// Font and Picture return COM objects, which the runtime wraps in runtime callable
        /// wrappers while the caller holds them.
        /// </summary>
        [DispId(-512)]
        public virtual extern stdole.StdFont Font { get; set; }
        [DispId(-513)]
        public virtual extern uint ForeColor { get; set; }
        [DispId(2)]
        public virtual extern enumAlignment Alignment { get; set; }
        [DispId(3)]
        public virtual extern bool AutoSize { get; set; }
        /// <summary>
        /// Typed enum2State, not bool, to match the interface exactly; every member's type must
        /// agree with its interface counterpart for the class to implement _DBIDisp.
        /// </summary>
        [DispId(4)]
        public virtual extern enum2State BlowUp { get; set; }
        [DispId(5)]
        public virtual extern uint BorderColor { get; set; }
        [DispId(6)]
        public virtual extern enumBorderStyle BorderStyle { get; set; }
        [DispId(7)]
        public virtual extern enumBorderThickness BorderThickness { get; set; }
        /// <summary>
        /// A short with a range of -32768 to 32767, the same as in the interface.
        /// </summary>
        [DispId(8)]
        public virtual extern short ColorDepth { get; set; }
        [DispId(9)]
        public virtual extern enum2State DitherAuto { get; set; }
        [DispId(10)]
        public virtual extern string FileName { get; set; }
        [DispId(11)]
        public virtual extern int ImageHeight { get; set; }
        [DispId(12)]
        public virtual extern short ImageNumber { get; set; }
        [DispId(13)]
        public virtual extern int ImageWidth { get; set; }
        [DispId(14)]
        public virtual extern bool Invert { get; set; }
        [DispId(15)]
        public virtual extern enum2State Magnify { get; set; }
        [DispId(16)]
        public virtual extern enumMousePointer MousePointer { get; set; }
        [DispId(17)]
        public virtual extern stdole.StdPicture Picture { get; set; }
        [DispId(18)]
        public virtual extern enumRulerUnit RulerUnit { get; set; }
        [DispId(19)]
        public virtual extern enumRulers Rulers { get; set; }
        [DispId(20)]
        public virtual extern enumScaleDataType ScaleDataType { get; set; }
        [DispId(21)]
        public virtual extern enumScaleMode ScaleMode { get; set; }
        [DispId(22)]
        public virtual extern enumScrollBars ScrollBars { get; set; }
        [DispId(23)]
        public virtual extern short Version { get; set; }
        [DispId(24)]
        public virtual extern enum2State Zoom { get; set; }
        [DispId(25)]
        public virtual extern enum2State ZoomWithKeyboard { get; set; }
        /// <summary>
        /// The same 64-bit long type as in the interface for hDib, hDC, HalfDIB and hDib32.
        /// </summary>
        [DispId(26)]
        public virtual extern long hDib { get; set; }
        [DispId(27)]
        public virtual extern long hDC { get; set; }
        [DispId(28)]
        public virtual extern short MouseX { get; set; }
        [DispId(29)]
        public virtual extern short MouseY { get; set; }
        /// <summary>
        /// CustomZoom is the only double and crosses as an 8-byte real.
        /// </summary>
        [DispId(30)]
        public virtual extern double CustomZoom { get; set; }
        [DispId(31)]
        public virtual extern long HalfDIB { get; set; }
        [DispId(32)]
        public virtual extern bool Cut { get; set; }
        [DispId(33)]
        public virtual extern short Crop { get; set; }
        /// <summary>
        /// Id 1 is out of order here too, matching the interface; only the id number matters to
        /// dispatch binding.
        /// </summary>
        [DispId(1)]
        public virtual extern bool Mapping { get; set; }
        [DispId(34)]
        public virtual extern bool SelectImageArea { get; set; }
        [DispId(35)]
        public virtual extern long hDib32 { get; set; }
        [DispId(36)]
        public virtual extern bool SelectionRectDisplay { get; set; }
        /// <summary>
        /// Typed short rather than the SelectionLineType enum, so enum members need an explicit
        /// cast when they are assigned.
        /// </summary>
        [DispId(37)]
        public virtual extern short SelectionLineType { get; set; }

        /// <summary>
        /// -550 is the standard OLE id for Refresh; with extern and InternalCall the runtime
        /// supplies the body and passes the call to the COM object.
        /// </summary>
        [DispId(-550)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void Refresh();

        /// <summary>
        /// -552 is the standard OLE id for AboutBox; the method takes no arguments and returns
        /// nothing.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void AboutBox();

        /// <summary>
        /// Takes a 64-bit long and a 16-bit short and returns a long; for example, Dither(h, 8)
        /// sends 8 as a short next to the long.
        /// </summary>
        [DispId(38)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long Dither(long Dib, short Bits);

        /// <summary>
        /// Returns a long supplied by the control; the managed side attaches no meaning to the
        /// value.
        /// </summary>
        [DispId(39)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long Duplicate(long Dib);

        /// <summary>
        /// DropDIB, DropBitmap and DropPalette each take one long and return the control's
        /// VARIANT_BOOL result as a bool.
        /// </summary>
        [DispId(40)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DropDIB(long Dib);

        [DispId(41)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DropBitmap(long Bitmap);

        [DispId(42)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DropPalette(long Palette);

        /// <summary>
        /// GetDC returns a long and ReleaseDC takes one; they are separate dispatch calls, so
        /// nothing here pairs them, and the caller must pass one's result to the other.
        /// </summary>
        [DispId(43)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long GetDC();

        [DispId(44)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool ReleaseDC(long hDC);

        /// <summary>
        /// SetCapture and ReleaseCapture take no arguments; as with GetDC and ReleaseDC, any
        /// pairing of the two is left to the caller.
        /// </summary>
        [DispId(45)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void SetCapture();

        [DispId(46)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void ReleaseCapture();

        /// <summary>
        /// Dispatch passes arguments by position, so the four ints must be given in Left, Top,
        /// Right, Bottom order; swapping two of them hands the control swapped values.
        /// </summary>
        [DispId(47)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void UpdateControl(int Left, int Top, int Right, int Bottom);

        /// <summary>
        /// Horizontal and vertical DPI come from two separate calls, ids 48 and 49, each returning
        /// a 32-bit int.
        /// </summary>
        [DispId(48)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetHorizontalDPI();

        [DispId(49)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetVerticalDPI();

        /// <summary>
        /// Returns a short from the control's own method at id 50; it is a dispatch call and is
        /// separate from Marshal.GetLastWin32Error.
        /// </summary>
        [DispId(50)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short GetLastError();

        /// <summary>
        /// Width and height for a given long are read with two calls, ids 51 and 52, each returning
        /// an int.
        /// </summary>
        [DispId(51)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBWidth(long Dib);

        [DispId(52)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBHeight(long Dib);

        [DispId(53)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CutDIBTop(long hDib, int height);

        [DispId(54)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CutDIBBottom(long hDib, int height);

        /// <summary>
        /// Scroll positions are ints read and written by four calls, ids 55 to 58; each setter also
        /// returns an int.
        /// </summary>
        [DispId(55)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetHorizontalScrollPos();

        [DispId(56)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetVerticalScrollPos();

        [DispId(57)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int SetHorizontalScrollPos(int scrollPos);

        [DispId(58)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int SetVerticalScrollPos(int scrollPos);

        /// <summary>
        /// The stretch mode is read and set by two methods, ids 59 and 60, rather than by one
        /// property, and the setter also returns an int.
        /// </summary>
        [DispId(59)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int DisplayGetStretchBltMode();

        [DispId(60)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int DisplaySetStretchBltMode(int NewDisplayStretchBltMode);

        /// <summary>
        /// ZoomIn and ZoomOut, ids 61 and 62, take no arguments and return nothing.
        /// </summary>
        [DispId(61)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void ZoomIn();

        [DispId(62)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void ZoomOut();

        /// <summary>
        /// The return attribute marshals the result as a BSTR, the same as the interface
        /// declaration, so the two signatures match.
        /// </summary>
        [DispId(63)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetBiDispVersion();

        /// <summary>
        /// SetUndoLevel takes a short and returns a bool; GetUndoLevel and GetUndoDibsCount at ids
        /// 65 and 66 read back shorts.
        /// </summary>
        [DispId(64)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SetUndoLevel(short Level);

        [DispId(65)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short GetUndoLevel();

        [DispId(66)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short GetUndoDibsCount();

        /// <summary>
        /// The bool argument is sent as a VARIANT_BOOL, and the result is a 64-bit long.
        /// </summary>
        [DispId(67)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long UndoDIB(bool bDisplay);

        /// <summary>
        /// Takes four ints in the same Left, Top, Right, Bottom order as UpdateControl, again
        /// passed by position.
        /// </summary>
        [DispId(68)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void ZoomArea(int Left, int Top, int Right, int Bottom);

        /// <summary>
        /// Returns one int, so each call yields a single number that depends on all three
        /// arguments, including the short RetType.
        /// </summary>
        [DispId(69)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int ClientCoordToImageCoord(int CoordX, int CoordY, short RetType);

        /// <summary>
        /// Both arguments are shorts, so sizes above 32767 cannot be passed.
        /// </summary>
        [DispId(70)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool ResizeMagnifyWnd(short Width, short height);

        [DispId(71)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool IsControlLoaded();

        /// <summary>
        /// The percent getters and setters, ids 72 to 75, use float, a 4-byte real, unlike
        /// CustomZoom's double; for example, 50.5f is sent as a single-precision value.
        /// </summary>
        [DispId(72)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern float GetHorizontalScrollPercent();

        [DispId(73)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern float GetVerticalScrollPercent();

        [DispId(74)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void SetHorizontalScrollPercent(float percent);

        /// <summary>
        /// Last member, id 75; any member added to _DBIDisp needs a virtual extern declaration here
        /// with the same DispId and signature.
        /// </summary>
        [DispId(75)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void SetVerticalScrollPercent(float percent);
    }
}

#pragma warning restore 1591
