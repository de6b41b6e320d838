/*
 * Declares the managed side of a COM control's event interface, the delegate types that match it,
 * and the enumerations its settings use. The interface is dispatch-only, so the event source calls
 * each member by its DispId rather than by vtable slot, and the numbers, not the method names,
 * must agree with the type library. Negative DispIds are the standard OLE stock event numbers
 * (click, keys, mouse, error), and the positive ones 1 to 11 belong to this control alone. Each
 * delegate repeats the parameter list of the same-named interface member and is hidden from COM,
 * giving managed handlers one type per event. Enum members carry the integers passed across COM,
 * so renumbering one breaks matching with the control.
 */
namespace BIDISPLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// TypeLibType 4096 is the dispatchable flag, and InterfaceType 2 is InterfaceIsIDispatch, so
    /// calls arrive through IDispatch::Invoke with arguments matched by DispId and position;
    /// reordering members here has no effect, but changing a DispId or a parameter list breaks
    /// delivery of that event.
    /// </summary>
    [TypeLibType(4096)]
    [Guid("208C150E-14FD-49BE-9195-BC7A12E6F377")]
    [InterfaceType(2)]
    [ComImport()]
    public interface _DBIDispEvents
    {
        
        /// <summary>
        /// -600 is the standard OLE DISPID for Click; PreserveSig with InternalCall leaves the
        /// runtime to supply the call and skips HRESULT-to-exception translation.
        /// </summary>
        [DispId(-600)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Click();
        
        [DispId(-601)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void DblClick();
        
        /// <summary>
        /// KeyCode is by reference, so a value the handler assigns is written back to the control
        /// through the dispatch call; Shift is by value, and changes to it stay local.
        /// </summary>
        [DispId(-602)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void KeyDown(ref short KeyCode, short Shift);
        
        /// <summary>
        /// KeyAscii is by reference like KeyCode above, so the handler's assignment returns to the
        /// caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-603)]
        void KeyPress(ref short KeyAscii);
        
        [DispId(-604)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void KeyUp(ref short KeyCode, short Shift);
        
        /// <summary>
        /// X and Y are plain ints; the stdole OLE_XPOS_PIXELS and OLE_YPOS_PIXELS aliases record
        /// only that the type library gives them in pixels.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-605)]
        void MouseDown(
                    short Button, 
                    short Shift, 
                    [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, 
                    [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-606)]
        void MouseMove(
                    short Button, 
                    short Shift, 
                    [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, 
                    [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
        
        [DispId(-607)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void MouseUp(
                    short Button, 
                    short Shift, 
                    [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, 
                    [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
        
        /// <summary>
        /// DispIds from 1 upward are this control's own events and share no numbers with the stock
        /// events above.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Change();
        
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Resize();
        
        /// <summary>
        /// -608 is the stock error event number; Description and CancelDisplay are by reference, so
        /// the handler can replace the text or set the flag and both return to the control, while
        /// Scode is marshalled as an error code (VT_ERROR) rather than a plain integer.
        /// </summary>
        [DispId(-608)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Error(
                    short Number, 
                    [MarshalAs(UnmanagedType.BStr)] ref string Description, 
                    [MarshalAs(UnmanagedType.Error)] int Scode, 
                    [MarshalAs(UnmanagedType.BStr)] string Source, 
                    [MarshalAs(UnmanagedType.BStr)] string HelpFile, 
                    int HelpContext, 
                    ref bool CancelDisplay);
        
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void HScroll();
        
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void VScroll();
        
        /// <summary>
        /// hDC is a 64-bit long here, so a handler that turns it into a native handle must convert
        /// from that width.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Paint(long hDC);
        
        /// <summary>
        /// Both hDib values are 64-bit longs, the same width as hDC in Paint.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Cutting(long hDib1, long hDib2);
        
        /// <summary>
        /// hDib here is a 32-bit int, a different width from the hDib values in Cutting, so code
        /// shared between the two handlers must convert explicitly.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        void Crop(int hDib);
        
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void NoCut();
        
        /// <summary>
        /// The four edges arrive as separate ints, with no rectangle type involved;
        /// SelectClientArea below takes the same order of Left, Top, Right, Bottom.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SelectImgArea(int Left, int Top, int Right, int Bottom);
        
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SelectClientArea(int Left, int Top, int Right, int Bottom);
        
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ZoomWithMouseDone();
    }
    
    /// <summary>
    /// ComVisible false keeps these delegates out of any exported type library; each exists only to
    /// type a managed handler for the same-named event.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DBIDispEvents_ClickEventHandler();
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_DblClickEventHandler();
    
    /// <summary>
    /// The ref on KeyCode must stay in step with the interface member, or the handler's change to
    /// the key would not flow back.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DBIDispEvents_KeyDownEventHandler(
                    ref short KeyCode, 
                    short Shift);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_KeyPressEventHandler(ref short KeyAscii);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_KeyUpEventHandler(
                    ref short KeyCode, 
                    short Shift);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_MouseDownEventHandler(
                    short Button, 
                    short Shift, 
                    [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, 
                    [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_MouseMoveEventHandler(
                    short Button, 
                    short Shift, 
                    [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, 
                    [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_MouseUpEventHandler(
                    short Button, 
                    short Shift, 
                    [ComAliasName("stdole.OLE_XPOS_PIXELS")] int X, 
                    [ComAliasName("stdole.OLE_YPOS_PIXELS")] int Y);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_ChangeEventHandler();
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_ResizeEventHandler();
    
    /// <summary>
    /// Same marshalling as Error on the interface, including both by-reference parameters.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DBIDispEvents_ErrorEventHandler(
                    short Number, 
                    [MarshalAs(UnmanagedType.BStr)] ref string Description, 
                    [MarshalAs(UnmanagedType.Error)] int Scode, 
                    [MarshalAs(UnmanagedType.BStr)] string Source, 
                    [MarshalAs(UnmanagedType.BStr)] string HelpFile, 
                    int HelpContext, 
                    ref bool CancelDisplay);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_HScrollEventHandler();
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_VScrollEventHandler();
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_PaintEventHandler(long hDC);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_CuttingEventHandler(long hDib1, long hDib2);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_CropEventHandler(int hDib);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_NoCutEventHandler();
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_SelectImgAreaEventHandler(
                    int Left, 
                    int Top, 
                    int Right, 
                    int Bottom);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_SelectClientAreaEventHandler(
                    int Left, 
                    int Top, 
                    int Right, 
                    int Bottom);
    
    [ComVisible(false)]
    public delegate void _DBIDispEvents_ZoomWithMouseDoneEventHandler();
    
    /// <summary>
    /// The values, like those of all enums below, are the exact integers the control sends and
    /// receives.
    /// </summary>
    public enum enum2State
    {
        
        tif2sDisable = 0,
        
        tif2sEnable = 1,
    }
    
    public enum enumAlignment
    {
        
        tifalLeftTop = 0,
        
        tifalCenter = 1,
    }
    
    public enum enumBorderStyle
    {
        
        tifbsNone = 0,
        
        tifbsSolid = 1,
        
        tifbsDropShadow = 2,
        
        tifbsRaisedShadow = 3,
        
        tifbsEtched = 4,
    }
    
    /// <summary>
    /// The members start at 1, so default(enumBorderThickness), which is 0, names no member; a
    /// field left uninitialized holds that unnamed value.
    /// </summary>
    public enum enumBorderThickness
    {
        
        tifbtThick1 = 1,
        
        tifbtThick2 = 2,
        
        tifbtThick3 = 3,
        
        tifbtThick4 = 4,
        
        tifbtThick5 = 5,
        
        tifbtThick6 = 6,
        
        tifbtThick7 = 7,
        
        tifbtThick8 = 8,
    }
    
    public enum enumCombinationMode
    {
        
        combopaque = 0,
        
        combTransparent = 1,
    }
    
    /// <summary>
    /// Numbering starts at 201, so 0, the default for this type, is not a defined member.
    /// </summary>
    public enum enumCompressionModes
    {
        
        tifcmNoComp = 201,
        
        tifcmPackBits = 202,
        
        tifcmLzw = 203,
        
        tifcmLzwDiff = 204,
        
        tifcmCcittG2 = 205,
        
        tifcmCcittG31D = 206,
        
        tifcmCcittG32D = 207,
        
        tifcmCcittG4 = 208,
        
        tifcmJpeg = 209,
    }
    
    public enum enumCoordinates
    {
        
        XCoordinate = 1,
        
        YCoordinate = 2,
    }
    
    /// <summary>
    /// Zero is tifffUnknown, so an unset value of this type reads as unknown; the members run
    /// without gaps from 0 to 21.
    /// </summary>
    public enum enumFileFormats
    {
        
        tifffUnknown = 0,
        
        tifffTiff = 1,
        
        tifffBmp = 2,
        
        tifffJpeg = 3,
        
        tifffCals = 4,
        
        tifffCcitt = 5,
        
        tifffIbmMmr = 6,
        
        tifffTxt = 7,
        
        tifffGamma = 8,
        
        tifffBicom = 9,
        
        tifffDialogic = 10,
        
        tifffDCX = 11,
        
        tifffGIF = 12,
        
        tifffPCX = 13,
        
        tifffTGA = 14,
        
        tifffWMF = 15,
        
        tifffEMF = 16,
        
        tifffCLP = 17,
        
        tifffPNG = 18,
        
        tifffColorFax = 19,
        
        tifffBmp32 = 20,
        
        tifffPDF = 21,
    }
    
    public enum enumMMRCompression
    {
        
        tifIbmMmrNoComp = 0,
        
        tifIbmMmrIoca = 1,
    }
    
    /// <summary>
    /// The members run without gaps from 0 to 15, and then tifmpCustom jumps to 99, so code that
    /// checks ranges must allow for that gap.
    /// </summary>
    public enum enumMousePointer
    {
        
        tifmpDefault = 0,
        
        tifmpArrow = 1,
        
        tifmpCross = 2,
        
        tifmpIbeam = 3,
        
        tifmpIcon = 4,
        
        tifmpSize = 5,
        
        tifmpSizeNESW = 6,
        
        tifmpSizeNS = 7,
        
        tifmpSizeNWSE = 8,
        
        tifmpSizeEW = 9,
        
        tifmpUpArrow = 10,
        
        tifmpHourglass = 11,
        
        tifmpNoDrop = 12,
        
        tifmpArrowHourglass = 13,
        
        tifmpArrowQuestion = 14,
        
        tifmpSizeAll = 15,
        
        tifmpCustom = 99,
    }
    
    public enum enumRulerUnit
    {
        
        tifruInch = 0,
        
        tifruCm = 1,
        
        tifruPixel = 2,
    }
    
    /// <summary>
    /// tifrlBoth equals tifrlLeft | tifrlTop numerically (1 | 2 = 3), though the enum carries no
    /// Flags attribute.
    /// </summary>
    public enum enumRulers
    {
        
        tifrlNone = 0,
        
        tifrlLeft = 1,
        
        tifrlTop = 2,
        
        tifrlBoth = 3,
    }
    
    /// <summary>
    /// The member names are kept exactly as the type library spells them.
    /// </summary>
    public enum enumScaleDataType
    {
        
        tifsdFloat = 0,
        
        tifsdIntergal = 1,
    }
    
    public enum enumScaleMode
    {
        
        tifsmFitToWindow = 0,
        
        tifsmNoScale = 1,
        
        tifsmScaleToWidth = 2,
        
        tifsmScaleToHeight = 3,
        
        tifsmScaleToScreen = 4,
        
        tifsmFitProportionally = 5,
        
        tifsmScaleToDPI = 6,
    }
    
    /// <summary>
    /// As with enumRulers, tifsbBoth is 3, the bitwise OR of horizontal 1 and vertical 2, with no
    /// Flags attribute.
    /// </summary>
    public enum enumScrollBars
    {
        
        tifsbNone = 0,
        
        tifsbHorizontal = 1,
        
        tifsbVertical = 2,
        
        tifsbBoth = 3,
    }
}
