/*
 * Declares the late-bound interface through which managed callers reach the image control.
 * BIDIBClass implements it with the same DispIds, written in hex there, and the coclass interface
 * BIDIB reuses its GUID. TypeLibType(4112) is FDispatchable (4096) plus FHidden (16). The ids run
 * from 1 to 115 without gaps, plus -552. Every member takes and returns only primitive values,
 * BSTR strings or ref variables. Longs named Dib, hDib, hBm and the like are returned by some
 * members and taken by others, so results are chained by passing these numbers along, and the
 * interface itself holds nothing.
 */
namespace BIDIBLib
{
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// A dispatch-only import: every call is bound through IDispatch by the DispId on each member,
    /// not by vtable slot. Members can therefore be reordered without effect, but a DispId must
    /// never change, or calls reach a different method of the control.
    /// </summary>
    [global::System.Runtime.InteropServices.ComImportAttribute()]
    [global::System.Runtime.InteropServices.GuidAttribute("10734894-F2CC-4F8B-A985-D4718901EE4A")]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute(4112)]
    [global::System.Runtime.InteropServices.InterfaceTypeAttribute(global::System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DBIDIB
    {
        /// <summary>
        /// DispId 115 is declared first, ahead of 112 to 114. Binding goes by id, so a new member
        /// needs an unused number such as 116, never one already in the list.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [DispId(115)]
        bool DeleteImageFile([MarshalAs(UnmanagedType.BStr)] string FileName);


        /// <summary>
        /// Every member has the same attribute pair. PreserveSig returns the declared value as it
        /// comes back from the call and does not turn it into an exception, so a failure shows only
        /// through the returned value or BitmaniError. InternalCall with MethodCodeType.Runtime
        /// leaves the body to the runtime's COM dispatch stub.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(1)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long RotateBitmap90(long hBmOld);

        /// <summary>
        /// Returns bool, unlike ids 1 and 3 beside it, so the result can only be tested as true or
        /// false and has no value to pass on as a bitmap.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(2)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool RotateBitmap180(long hBm);

        /// <summary>
        /// hBmOld is passed by value, so the caller's variable keeps its old number after the call
        /// and only the returned long carries anything new.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(3)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long RotateBitmap270(long hBmOld);

        /// <summary>
        /// Ids 4 to 6 each take the single long Dib and return a long. Id 113 repeats the signature
        /// of id 4 under another name.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(4)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long RotateDIB90(long Dib);

        /// <summary>
        /// Returns long, while the bitmap counterpart at id 2 returns bool, so code written for one
        /// cannot be switched to the other by renaming the call alone.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(5)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long RotateDIB180(long Dib);

        /// <summary>
        /// The last of the three fixed DIB rotations. RotateDIB at 46 takes a double nIncrement in
        /// addition to the Dib.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(6)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long RotateDIB270(long Dib);

        /// <summary>
        /// Ids 7 to 10 share one shape, long in and long out, so a call to the wrong one of the
        /// four compiles just like a call to the right one.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(7)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long FlipBitmapVertical(long hBm);

        /// <summary>
        /// hBm is passed by value, and the returned long is the only output.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(8)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long FlipBitmapHorizontal(long hBm);

        /// <summary>
        /// Has the same shape as ids 7 and 8, with the parameter named Dib instead of hBm. The
        /// different name has no effect on marshalling.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(9)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long FlipDIBVertical(long Dib);

        /// <summary>
        /// Closes the run of four flips; the next id, 11, switches the return type to bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(10)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long FlipDIBHorizontal(long Dib);

        /// <summary>
        /// Returns bool, while InvertDIBPalette at 18 returns long and InvertMonoDIB at 63 returns
        /// void.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(11)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool InvertBitmap(long hBm);

        /// <summary>
        /// Apart from BitmaniErrorString at 33, this is the only member that returns a string. A
        /// null BSTR from the control comes back as null.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(12)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)]
        string GetImageVersion();

        /// <summary>
        /// Takes no input. Its long result has the type accepted by the hPal argument of SaveBitmap
        /// and the Palette argument of ConvertBitmapToDIB.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(13)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long GetCurrentPalette();

        /// <summary>
        /// lpColor is a long passed by value, so nothing the control writes can reach a managed
        /// variable through it; only the bool comes back.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(14)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool GetSystemPalette(long lpColor);

        /// <summary>
        /// Two long arguments in the order Bitmap, Palette. A value from id 13 or id 16 matches the
        /// second slot by type, but the compiler cannot catch the two swapped.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(15)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ConvertBitmapToDIB(long Bitmap, long Palette);

        /// <summary>
        /// Takes one Dib and returns a long, the same type as the hPal argument of SaveBitmap.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(16)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CreateDIBPalette(long Dib);

        /// <summary>
        /// Unlike id 15, this takes only one long and has no palette argument.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(17)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ConvertDIBToBitmap(long Dib);

        /// <summary>
        /// Returns long rather than the bool of InvertBitmap at id 11.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(18)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long InvertDIBPalette(long Dib);

        /// <summary>
        /// Takes one hBm. ConvertToMonochromeDIB at 111 takes a long and also an int nIntControl.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(19)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ConvertToMonochromeBitmap(long hBm);

        /// <summary>
        /// Method is short, so a wider value needs an explicit cast; (short)70000 wraps to 4464. Id
        /// 24 has exactly this signature.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(20)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ConvertMonoDIBtoGrayscale(long Dib, short Method);

        /// <summary>
        /// X and Y are short and come before the three long values, so int variables need explicit
        /// (short) casts. Mode is short as well.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(21)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CombineDIB(short X, short Y, long Dest, long Src, long Mask, short Mode);

        /// <summary>
        /// Has the same six-parameter layout as id 21, so only the DispId distinguishes the two,
        /// and they must not be swapped.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(22)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CombineBMP(short X, short Y, long Dest, long Src, long Mask, short Mode);

        /// <summary>
        /// One long in and one long out, like the rotation and flip members.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(23)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long Convert8to24(long Dib);

        /// <summary>
        /// Shares its exact signature with id 20. Both ids stay, because a late-bound caller may
        /// use either.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(24)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ConvMonoDIBtoGrayscale(long Dib, short Method);

        /// <summary>
        /// XSize and YSize are int, so 40000 passes directly, whereas ScaleGrayDIB at 40 takes its
        /// sizes as short.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(25)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ScaleDIB(long Dib, short Method, int XSize, int YSize);

        /// <summary>
        /// FileName goes over as a BSTR, and a null string arrives at the control as a null BSTR.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(26)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadBitmapFromFile([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Id 112, LoadDIBFromFile2, has the same BSTR-in, long-out signature.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(27)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadDIBFromFile([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// fh is a long passed by value, and this declaration wraps no managed stream or handle
        /// object and releases none.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(28)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ReadDIBInfo(long fh);

        /// <summary>
        /// Takes the name and then two longs, hBm before hPal. The compiler cannot check their
        /// order.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(29)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveBitmap([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long hBm, long hPal);

        /// <summary>
        /// Id 114 repeats this exact signature as SaveDIB2.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(30)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveDIB([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long Dib);

        /// <summary>
        /// The argument is passed by value and stays unchanged in the caller, so the copy comes
        /// back only as the returned long.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(31)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long DuplicateBitmap(long hBm);

        /// <summary>
        /// Has the same one-long shape as id 31, with the parameter named Dib rather than hBm.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(32)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long DuplicateDIB(long Dib);

        /// <summary>
        /// Takes the short code that BitmaniError at 34 returns, so
        /// BitmaniErrorString(BitmaniError()) needs no cast.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(33)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)]
        string BitmaniErrorString(short ErrorCode);

        /// <summary>
        /// Takes nothing and returns a short, so its result depends only on state inside the
        /// control.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(34)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        short BitmaniError();

        /// <summary>
        /// Takes and returns a short, the same type as BitmaniError, so a value read there can be
        /// passed back unchanged.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(35)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        short SetBitmaniError(short ErrorCode);

        /// <summary>
        /// hOutput and the two ref extents are in/out. XExt and YExt are passed by reference so the
        /// control can report the tile extents back into the caller's variables.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(36)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long SplitDIB(long hInput, int XSize, int YSize, long hOutput, ref int XExt, ref int YExt);

        /// <summary>
        /// Dibs is a single integer rather than an array, so it refers to a collection held on the
        /// native side. XSize and YSize describe the layout of the merge.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(37)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long MergeDIBs(long Dibs, int XSize, int YSize);

        /// <summary>
        /// nDirection is bool, so it has only two possible values. nIncrement is an int, unlike the
        /// double of RotateDIB at 46.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(38)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long SkewDIB(long Dib, bool nDirection, int nIncrement);

        /// <summary>
        /// One long in and one long out; CompressDIB at 60 has the same shape.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(39)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ExpandCompressedDIB(long Dib);

        /// <summary>
        /// All seven values after Dib are short. ScaleDIB at 25 takes int sizes, so the two are not
        /// interchangeable for sizes above 32767.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(40)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ScaleGrayDIB(long Dib, short nXOrg, short nYOrg, short nXInpLength, short nYInpLength, short XScale, short YScale, short nMethod);

        /// <summary>
        /// nMethod is short and nIntControl is int, the same wider type ConvertToMonochromeDIB at
        /// 111 uses.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(41)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long Halftone(long Dib, short nMethod, int nIntControl);

        /// <summary>
        /// Four int bounds follow Dib in the order Left, Top, Right, Bottom. All four share one
        /// type, so the compiler cannot catch them in another order.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(42)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CropDIB(long Dib, int Left, int Top, int Right, int Bottom);

        /// <summary>
        /// bPsychovisual is the third argument and is a bool, and nMethod is short as in ScaleDIB.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(43)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ConvColorDIBtoGrayscale(long Dib, short nMethod, bool bPsychovisual);

        /// <summary>
        /// hTop and hBottom are out values passed by reference. They are meaningful only when the
        /// call returns true. Height is the row at which Dib is split.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(44)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool CutDIB(long Dib, int Height, ref long hTop, ref long hBottom);

        /// <summary>
        /// Returns short rather than bool, so compare the result as a number. IsImageBlack at 102
        /// shares this signature, and nRatio is int while the three colour parts are short.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(45)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        short IsImageBlank(long Dib, int nRatio, short sRed, short sGreen, short sBlue);

        /// <summary>
        /// nIncrement is the only double parameter in the interface, so a fractional value such as
        /// 12.5 passes unchanged.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(46)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long RotateDIB(long Dib, double nIncrement);

        /// <summary>
        /// Color is ref long and SetDIBPixelColor takes int, so the two are not symmetrical. Keep
        /// the declared widths when passing a read value back in.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(47)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool GetDIBPixelColor(long Dib, int X, int Y, ref long Color);

        /// <summary>
        /// To pass a Color read by id 47 back here, C# needs an explicit (int) cast. In an
        /// unchecked context that keeps the low 32 bits, so 4294967296 becomes 0.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(48)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBPixelColor(long Dib, int X, int Y, int Color);

        /// <summary>
        /// Format is a short that follows the BSTR name, the same type as the short returned by
        /// GetImageFormat at 65.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(49)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadClipboardFormat([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, short Format);

        /// <summary>
        /// Takes the name first and then the Dib, the same order as SaveDIB at 30.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(50)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveClipboardFormat([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long Dib);

        /// <summary>
        /// The order is hDC, hBm, then the name, unlike ids 53 and 54, which put the name first.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(51)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveBitmapIntoMetaFile(long hDC, long hBm, [System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Uses the same parameter order as id 51, so only the DispId tells the two apart.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(52)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveBitmapIntoEnhMetaFile(long hDC, long hBm, [System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Takes the name first and then the Dib, with no hDC argument, unlike id 51.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(53)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveDIBIntoMetaFile([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long Dib);

        /// <summary>
        /// Has the same signature as id 53.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(54)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveDIBIntoEnhMetaFile([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long Dib);

        /// <summary>
        /// hMF is a long passed by value. Width and Height are int, and Enhanced is a bool chosen
        /// per call.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(55)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long DrawMetaFileIntoBitmap(long hMF, int Width, int Height, bool Enhanced);

        /// <summary>
        /// hWnd is a long passed by value, and the result is a long.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(56)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long PlaceMetaFileIntoBMPFromCLP(long hWnd);

        /// <summary>
        /// Has the same single-argument signature as id 56.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(57)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long PlaceMetaFileIntoDIBFromCLP(long hWnd);

        /// <summary>
        /// hMem is passed by value as a long, so the caller's variable is not changed by the call.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(58)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadASCIIIntoBitmap(long hMem);

        /// <summary>
        /// bAnsi is a bool that follows the BSTR name.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(59)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadASCIIFile([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, bool bAnsi);

        /// <summary>
        /// One long in and one long out, like ExpandCompressedDIB at 39.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(60)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CompressDIB(long Dib);

        /// <summary>
        /// Returns int and takes only the name. GetNumberOfImagesInFile at 80 also reports through
        /// a ref int.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(61)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetNumberOfImagesInFaxFile([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// nImage is short, so the largest index that fits is 32767.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(62)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadColorFaxPage([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, short nImage);

        /// <summary>
        /// Returns void, so the call gives back nothing to test.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(63)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void InvertMonoDIB(long Dib);

        /// <summary>
        /// nImage is short, as in id 62, and the returned long has the type that the Dib parameters
        /// take.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(64)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadImageIntoDIB([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, short nImage);

        /// <summary>
        /// Returns a short, the same type as the Format argument of ids 66 and 79.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(65)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        short GetImageFormat([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// nImage, Format and Compression are three shorts in a row. Id 79 extends this list with
        /// FillOrder and Dialog.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(66)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveDIBInImageFormat([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long Dib, short nImage, short Format, short Compression);

        /// <summary>
        /// Returns a long from a BSTR name, like ids 26 and 27.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(67)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long Load32BitDIB([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Takes hDib and returns a long; the argument is passed by value.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(68)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long Convert32BitDIBTo24Bit(long hDib);

        /// <summary>
        /// Takes two longs after the name, h24BitDib before h32BitDib. Both are long, so the
        /// compiler cannot catch them swapped.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(69)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool Save32BitDIB([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long h24BitDib, long h32BitDib);

        /// <summary>
        /// Returns short, unlike GetDIBBitCount at 92, which returns int.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(70)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        short GetBMPBitDepth([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Takes a BSTR name and returns a long.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(71)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadNonRGBDIB([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Takes the name first and then the Dib, as SaveDIB does.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(72)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveNonRGBDIB([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long Dib);

        /// <summary>
        /// Takes hDib and returns int; id 74 returns int for a file name instead.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(73)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBColorSpace(long hDib);

        /// <summary>
        /// Takes a BSTR name rather than a DIB value and returns int.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(74)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetBMPColorSpace([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Takes a BSTR name and returns a long, like id 26.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(75)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadMetaFileIntoBitmap([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Returns void. Both arguments are BSTRs with szURL first, so a swapped pair compiles
        /// unnoticed.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(76)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void DownloadImageFileURL([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string szURL, [System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string szFileName);

        /// <summary>
        /// Dib is passed by value, so the caller's variable still holds the same number after the
        /// call. The result is a bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(77)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool DropDIB(long Dib);

        /// <summary>
        /// Has the same shape as id 77, for a value named Bitmap.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(78)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool DropBitmap(long Bitmap);

        /// <summary>
        /// Takes seven parameters: the five of id 66, then FillOrder as a short and Dialog as a
        /// bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(79)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveDIBInImageFormatExt([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long Dib, short nImage, short Format, short Compression, short FillOrder, bool Dialog);

        /// <summary>
        /// Error must be an int variable assigned before the call, and the count itself is the int
        /// return value.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(80)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetNumberOfImagesInFile([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, ref int Error);

        /// <summary>
        /// Each of the six ref variables must have exactly its declared type: Width, Height, DPIX
        /// and DPIY are int, and BitCount and Format are short. Image is an int here, whereas
        /// nImage is short elsewhere.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(81)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetImageInfoStructure([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, int Image, ref int Width, ref int Height, ref short BitCount, ref int DPIX, ref int DPIY, ref short Format);

        /// <summary>
        /// Returns int. Id 84 takes int DPI, so the value passes back without a cast.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(82)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBHorizontalDPI(long Dib);

        /// <summary>
        /// Returns int, the same as id 82.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(83)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBVerticalDPI(long Dib);

        /// <summary>
        /// DPI is int, and the call returns bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(84)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBHorizontalDPI(long Dib, int DPI);

        /// <summary>
        /// Has the same shape as id 84.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(85)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBVerticalDPI(long Dib, int DPI);

        /// <summary>
        /// From here to id 101, each Get member returns int and each Set member takes one int and
        /// returns bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(86)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBWidth(long Dib);

        /// <summary>
        /// Returns int, like id 86.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(87)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBHeight(long Dib);

        /// <summary>
        /// Width is int, so the result of GetDIBWidth passes straight in.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(88)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBWidth(long Dib, int Width);

        /// <summary>
        /// Has the same shape as id 88.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(89)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBHeight(long Dib, int Height);

        /// <summary>
        /// Returns int, like the other getters of the run.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(90)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBPlanes(long Dib);

        /// <summary>
        /// Planes is int, the type GetDIBPlanes returns.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(91)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBPlanes(long Dib, int Planes);

        /// <summary>
        /// Returns int, while the ref BitCount of id 81 is short, so copying between them needs an
        /// explicit cast in one direction.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(92)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBBitCount(long Dib);

        /// <summary>
        /// BitCount is int here, unlike the short BitCount of CreateEmptyDIB at 104.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(93)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBBitCount(long Dib, int BitCount);

        /// <summary>
        /// Returns int, like the other getters of the run.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(94)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBCompression(long Dib);

        /// <summary>
        /// Compression is int here, while SaveDIBInImageFormat at 66 takes its Compression as
        /// short.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(95)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBCompression(long Dib, int Compression);

        /// <summary>
        /// Returns int, like the other getters of the run.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(96)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBSizeImage(long Dib);

        /// <summary>
        /// SizeImage is int, the type GetDIBSizeImage returns.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(97)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBSizeImage(long Dib, int SizeImage);

        /// <summary>
        /// Returns int, like the other getters of the run.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(98)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBClrUsed(long Dib);

        /// <summary>
        /// ClrUsed is int, the type GetDIBClrUsed returns.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(99)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBClrUsed(long Dib, int ClrUsed);

        /// <summary>
        /// Returns int and is the last getter of the run.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(100)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int GetDIBClrImportant(long Dib);

        /// <summary>
        /// Id 101 closes the run of get and set members that began at 86.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(101)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SetDIBClrImportant(long Dib, int ClrImportant);

        /// <summary>
        /// Has the same signature as IsImageBlank at 45 and returns short.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(102)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        short IsImageBlack(long Dib, int nRatio, short sRed, short sGreen, short sBlue);

        /// <summary>
        /// Red, Green and Blue are shorts, and the result is an int.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(103)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        int LookupColorInDIBPalette(long hDib, short Red, short Green, short Blue);

        /// <summary>
        /// Width and Height are int, but XRes, YRes and BitCount are short; IsWhite is a bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(104)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CreateEmptyDIB(int Width, int Height, short XRes, short YRes, short BitCount, bool IsWhite);

        /// <summary>
        /// WidthInInch and HeightInInch are float. 8.5f is exactly representable as a float, while
        /// 0.1f is not.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(105)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CreateEmptyDIBByInchAndDPI(float WidthInInch, float HeightInInch, short XRes, short YRes, short BitCount, bool IsWhite);

        /// <summary>
        /// Mixes float sizes with int Width and Height.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(106)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CreateEmptyDIBByInchAndPixel(float WidthInInch, float HeightInInch, int Width, int Height, short BitCount, bool IsWhite);

        /// <summary>
        /// WidthInMM and HeightInMM are int, so only whole numbers can be passed.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(107)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CreateEmptyDIBByMMAndDPI(int WidthInMM, int HeightInMM, short XRes, short YRes, short BitCount, bool IsWhite);

        /// <summary>
        /// All four size arguments are int.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(108)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long CreateEmptyDIBByMMAndPixel(int WidthInMM, int HeightInMM, int Width, int Height, short BitCount, bool IsWhite);

        /// <summary>
        /// Returns void, unlike LoadImageIntoDIB at 64, which takes the same short nImage and
        /// returns a long.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(109)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void LoadImageFromURL([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string szURL, short nImage);

        /// <summary>
        /// underFirstDib is a bool. Both DIB values are long, so their order is not checked by the
        /// compiler.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(110)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long MergeTwoDIBs(long FirstDib, long SecondDib, bool underFirstDib);

        /// <summary>
        /// nIntControl is int, matching Halftone at 41. ConvertToMonochromeBitmap at 19 has no such
        /// argument.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(111)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long ConvertToMonochromeDIB(long hDib, int nIntControl);

        /// <summary>
        /// -552 is the standard automation DispId for an About box. It is the only negative id here
        /// and must stay as it is, because hosts look up the dialog by that fixed value.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(-552)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void AboutBox();

        /// <summary>
        /// Has the same signature as id 27 under its own number, and both ids must stay.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(112)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long LoadDIBFromFile2([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Has the same signature as id 4 under its own number.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(113)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        long RotateDIB902(long Dib);

        /// <summary>
        /// Has the same signature as id 30. Id 115 is the highest number in use.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(114)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=global::System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        bool SaveDIB2([System.Runtime.InteropServices.MarshalAsAttribute(UnmanagedType.BStr)] string FileName, long Dib);
    }
}
