/*
 * Declares the creatable managed class for a COM control. All of its members are extern methods
 * with no managed body, so the runtime hands each call to the native object. It implements
 * _DBIDIB, the coclass interface BIDIB and the empty event interface. Each member repeats the
 * DispId of the same-named member of _DBIDIB, often written here in hex where _DBIDIB uses
 * decimal. Values named Dib, hDib, hBm and the like cross as plain long integers that the caller
 * holds between calls, while file names and URLs cross as BSTR strings. Nothing is stored on the
 * managed side.
 */
namespace BIDIBLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;


    /// <summary>
    /// The GUID must match the class ID registered by the component, because ComImport makes the
    /// runtime create the object through COM from this ID. The FLicensed flag means creation can
    /// require a licence key, and FControl marks it as a control meant to be hosted on a form.
    /// </summary>
    [Guid("D2797899-BE27-4CDB-892F-4FDC26EA9BA9")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("BIDIBLib._DBIDIBEvents\0\0")]
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    public class BIDIBClass : _DBIDIB, BIDIB, _DBIDIBEvents_Event
    {
        /// <summary>
        /// Dispatch ID 115 is the highest in the class but is declared first, exactly as in
        /// _DBIDIB. Calls are matched by number, so the member may sit anywhere in the list.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(115)]
        public virtual extern bool DeleteImageFile([MarshalAs(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// Each DispId must equal the dispatch ID in the type library. Late-bound callers invoke
        /// members by this number, so renumbering or reusing an ID sends calls to a different
        /// native method. The order of the attributes above a member makes no difference.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long RotateBitmap90(long hBmOld);
        /// <summary>
        /// Unlike RotateBitmap90 and RotateBitmap270, this member returns bool rather than long.
        /// Its result is only true or false and has no value to pass into a call that takes a
        /// bitmap.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern bool RotateBitmap180(long hBm);
        /// <summary>
        /// hBmOld is passed by value, so the call cannot change the caller's variable; anything new
        /// comes back only as the long return value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern long RotateBitmap270(long hBmOld);
        /// <summary>
        /// RotateDIB902 at 0x71 has this same parameter list and return type, and a late-bound
        /// caller reaches one or the other only through the id it binds.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern long RotateDIB90(long Dib);
        /// <summary>
        /// Returns long, whereas RotateBitmap180 returns bool, so the DIB and bitmap forms differ
        /// here even though both take one long.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern long RotateDIB180(long Dib);
        /// <summary>
        /// Ids 4, 5 and 6 hold the three DIB rotations in a row. Each takes and returns a long, so
        /// swapping two ids would still compile but call a different member.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern long RotateDIB270(long Dib);
        /// <summary>
        /// FlipBitmapVertical and FlipBitmapHorizontal have identical signatures, so a mix-up of
        /// DispIds 7 and 8 would only show up at run time.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long FlipBitmapVertical(long hBm);
        /// <summary>
        /// Has the same long-in, long-out shape as id 7; only the DispId tells the two apart on the
        /// native side.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern long FlipBitmapHorizontal(long hBm);
        /// <summary>
        /// Ids 9 and 10 repeat the flip pair for values named Dib, and both also take one long and
        /// return one long.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(9)]
        public virtual extern long FlipDIBVertical(long Dib);
        /// <summary>
        /// As with id 9, the argument is passed by value and the return value is the only output.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(10)]
        public virtual extern long FlipDIBHorizontal(long Dib);
        /// <summary>
        /// Returns bool, while InvertDIBPalette at 0x12 returns long.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        public virtual extern bool InvertBitmap(long hBm);
        /// <summary>
        /// Takes no arguments. A null BSTR from the control arrives as a null string, so check the
        /// result before using it.
        /// </summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetImageVersion();
        /// <summary>
        /// Takes no arguments, so the returned long depends only on state inside the control or the
        /// system, not on anything the caller passes.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(13)]
        public virtual extern long GetCurrentPalette();
        /// <summary>
        /// lpColor is a long passed by value, so the call cannot write back into the caller's
        /// variable; only the bool result returns to managed code.
        /// </summary>
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool GetSystemPalette(long lpColor);
        /// <summary>
        /// Bitmap comes first and Palette second. Both are long, so the compiler cannot catch them
        /// given in the wrong order.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(15)]
        public virtual extern long ConvertBitmapToDIB(long Bitmap, long Palette);
        /// <summary>
        /// 0x10 is 16, the same id CreateDIBPalette carries in _DBIDIB.
        /// </summary>
        [DispId(0x10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CreateDIBPalette(long Dib);
        /// <summary>
        /// 0x11 is 17, matching ConvertDIBToBitmap in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x11)]
        public virtual extern long ConvertDIBToBitmap(long Dib);
        /// <summary>
        /// 0x12 is 18, matching InvertDIBPalette in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x12)]
        public virtual extern long InvertDIBPalette(long Dib);
        /// <summary>
        /// 0x13 is 19. The next member switches to decimal 20, but the sequence is unbroken.
        /// </summary>
        [DispId(0x13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long ConvertToMonochromeBitmap(long hBm);
        /// <summary>
        /// ConvMonoDIBtoGrayscale at 0x18 (24) takes the same long Dib and short Method. The two
        /// ids are separate entries, and each must keep its own number.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(20)]
        public virtual extern long ConvertMonoDIBtoGrayscale(long Dib, short Method);
        /// <summary>
        /// 0x15 is 21. X and Y are short, so offsets are limited to -32768 through 32767, and a
        /// cast such as (short)40000 wraps to -25536.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x15)]
        public virtual extern long CombineDIB(short X, short Y, long Dest, long Src, long Mask, short Mode);
        /// <summary>
        /// 0x16 is 22, with the same six parameters in the same order as CombineDIB. Dest, Src and
        /// Mask are all long, so the compiler does not check their order.
        /// </summary>
        [DispId(0x16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CombineBMP(short X, short Y, long Dest, long Src, long Mask, short Mode);
        /// <summary>
        /// 0x17 is 23, matching Convert8to24 in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x17)]
        public virtual extern long Convert8to24(long Dib);
        /// <summary>
        /// 0x18 is 24; see the member at 20 for the same signature.
        /// </summary>
        [DispId(0x18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long ConvMonoDIBtoGrayscale(long Dib, short Method);
        /// <summary>
        /// 0x19 is 25. Method is short but XSize and YSize are int, so sizes above 32767 pass
        /// without a cast.
        /// </summary>
        [DispId(0x19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long ScaleDIB(long Dib, short Method, int XSize, int YSize);
        /// <summary>
        /// 0x1a is 26. A null FileName reaches the control as a null BSTR.
        /// </summary>
        [DispId(0x1a)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long LoadBitmapFromFile([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x1b is 27. LoadDIBFromFile2 at 0x70 (112) takes the same single BSTR and returns a long
        /// too.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x1b)]
        public virtual extern long LoadDIBFromFile([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x1c is 28. fh is a plain long by value, so no managed stream or handle object crosses
        /// the call.
        /// </summary>
        [DispId(0x1c)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long ReadDIBInfo(long fh);
        /// <summary>
        /// 0x1d is 29. hPal is a long like the values returned by GetCurrentPalette and
        /// CreateDIBPalette, so those fit this slot by type.
        /// </summary>
        [DispId(0x1d)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveBitmap([MarshalAs(UnmanagedType.BStr)] string FileName, long hBm, long hPal);
        /// <summary>
        /// Decimal 30 here. SaveDIB2 at 0x72 (114) has the identical parameter list.
        /// </summary>
        [DispId(30)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveDIB([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);
        /// <summary>
        /// 0x1f is 31, matching DuplicateBitmap in _DBIDIB.
        /// </summary>
        [DispId(0x1f)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long DuplicateBitmap(long hBm);
        /// <summary>
        /// 0x20 is 32; the next member, BitmaniErrorString at 0x21, is 33.
        /// </summary>
        [DispId(0x20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long DuplicateDIB(long Dib);
        /// <summary>
        /// The return value is marshalled as a BSTR, and the interop layer turns it into a managed
        /// string.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x21)]
        public virtual extern string BitmaniErrorString(short ErrorCode);
        /// <summary>
        /// 0x22 is 34. Its short result has the type BitmaniErrorString takes, so
        /// BitmaniErrorString(BitmaniError()) needs no cast.
        /// </summary>
        [DispId(0x22)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short BitmaniError();
        /// <summary>
        /// 0x23 is 35. It takes and returns short, the same type as BitmaniError.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x23)]
        public virtual extern short SetBitmaniError(short ErrorCode);
        /// <summary>
        /// 0x24 is 36. XExt and YExt must be int variables assigned before the call, as C# requires
        /// for ref arguments.
        /// </summary>
        [DispId(0x24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long SplitDIB(long hInput, int XSize, int YSize, long hOutput, ref int XExt, ref int YExt);
        /// <summary>
        /// 0x25 is 37. XSize and YSize are int, as in SplitDIB at 0x24.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x25)]
        public virtual extern long MergeDIBs(long Dibs, int XSize, int YSize);
        /// <summary>
        /// 0x26 is 38. nDirection is declared bool, so only two values can be passed despite its
        /// prefix, and nIncrement is an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x26)]
        public virtual extern long SkewDIB(long Dib, bool nDirection, int nIncrement);
        /// <summary>
        /// 0x27 is 39, matching ExpandCompressedDIB in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x27)]
        public virtual extern long ExpandCompressedDIB(long Dib);
        /// <summary>
        /// Decimal 40. Every argument after Dib is short, so each is limited to -32768 through
        /// 32767.
        /// </summary>
        [DispId(40)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long ScaleGrayDIB(long Dib, short nXOrg, short nYOrg, short nXInpLength, short nYInpLength, short XScale, short YScale, short nMethod);
        /// <summary>
        /// 0x29 is 41. nMethod is short but nIntControl is int, the same type
        /// ConvertToMonochromeDIB at 0x6f uses for its nIntControl.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x29)]
        public virtual extern long Halftone(long Dib, short nMethod, int nIntControl);
        /// <summary>
        /// 0x2a is 42. Left, Top, Right and Bottom are four ints in that order, and the compiler
        /// cannot catch them given in another order.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x2a)]
        public virtual extern long CropDIB(long Dib, int Left, int Top, int Right, int Bottom);
        /// <summary>
        /// 0x2b is 43. bPsychovisual is a bool that follows the short nMethod.
        /// </summary>
        [DispId(0x2b)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long ConvColorDIBtoGrayscale(long Dib, short nMethod, bool bPsychovisual);
        /// <summary>
        /// 0x2c is 44. hTop and hBottom must be long variables assigned before the call, as C#
        /// requires for ref arguments.
        /// </summary>
        [DispId(0x2c)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool CutDIB(long Dib, int Height, ref long hTop, ref long hBottom);
        /// <summary>
        /// 0x2d is 45. It returns short, not bool, so the result is compared as a number.
        /// IsImageBlack at 0x66 has the same parameters and return type.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x2d)]
        public virtual extern short IsImageBlank(long Dib, int nRatio, short sRed, short sGreen, short sBlue);
        /// <summary>
        /// 0x2e is 46. nIncrement is a double, so a fractional value such as 12.5 passes unchanged,
        /// unlike the int nIncrement of SkewDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x2e)]
        public virtual extern long RotateDIB(long Dib, double nIncrement);
        /// <summary>
        /// 0x2f is 47. X and Y are int here, unlike the short X and Y of CombineDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x2f)]
        public virtual extern bool GetDIBPixelColor(long Dib, int X, int Y, ref long Color);
        /// <summary>
        /// 0x30 is 48. It returns bool, so each pixel write can be checked one at a time.
        /// </summary>
        [DispId(0x30)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SetDIBPixelColor(long Dib, int X, int Y, int Color);
        /// <summary>
        /// 0x31 is 49. Format is a short passed after the BSTR file name.
        /// </summary>
        [DispId(0x31)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long LoadClipboardFormat([MarshalAs(UnmanagedType.BStr)] string FileName, short Format);
        /// <summary>
        /// Decimal 50. It uses the same FileName-then-Dib order as SaveDIB.
        /// </summary>
        [DispId(50)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveClipboardFormat([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);
        /// <summary>
        /// 0x33 is 51. The file name comes last here, after hDC and hBm, whereas the DIB savers at
        /// 0x35 and 0x36 put it first.
        /// </summary>
        [DispId(0x33)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveBitmapIntoMetaFile(long hDC, long hBm, [MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x34 is 52, with the same parameter order as 0x33.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x34)]
        public virtual extern bool SaveBitmapIntoEnhMetaFile(long hDC, long hBm, [MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x35 is 53, matching SaveDIBIntoMetaFile in _DBIDIB.
        /// </summary>
        [DispId(0x35)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveDIBIntoMetaFile([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);
        /// <summary>
        /// 0x36 is 54, with the same signature as 0x35.
        /// </summary>
        [DispId(0x36)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveDIBIntoEnhMetaFile([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);
        /// <summary>
        /// 0x37 is 55. Enhanced is a single bool here, while saving uses separate members at 0x33
        /// to 0x36 for the plain and Enh forms.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x37)]
        public virtual extern long DrawMetaFileIntoBitmap(long hMF, int Width, int Height, bool Enhanced);
        /// <summary>
        /// 0x38 is 56. hWnd is a long passed by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x38)]
        public virtual extern long PlaceMetaFileIntoBMPFromCLP(long hWnd);
        /// <summary>
        /// 0x39 is 57, with the same single hWnd argument as 0x38.
        /// </summary>
        [DispId(0x39)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long PlaceMetaFileIntoDIBFromCLP(long hWnd);
        /// <summary>
        /// 0x3a is 58. hMem is a long passed by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x3a)]
        public virtual extern long LoadASCIIIntoBitmap(long hMem);
        /// <summary>
        /// 0x3b is 59. bAnsi is a bool after the file name.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x3b)]
        public virtual extern long LoadASCIIFile([MarshalAs(UnmanagedType.BStr)] string FileName, bool bAnsi);
        /// <summary>
        /// Decimal 60, matching CompressDIB in _DBIDIB.
        /// </summary>
        [DispId(60)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CompressDIB(long Dib);
        /// <summary>
        /// 0x3d is 61 and returns int. GetNumberOfImagesInFile at 80 also returns int but adds a
        /// ref Error.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x3d)]
        public virtual extern int GetNumberOfImagesInFaxFile([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x3e is 62. nImage is a short, so the largest index that fits is 32767.
        /// </summary>
        [DispId(0x3e)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long LoadColorFaxPage([MarshalAs(UnmanagedType.BStr)] string FileName, short nImage);
        /// <summary>
        /// 0x3f is 63. It returns void, so the call gives nothing back.
        /// </summary>
        [DispId(0x3f)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void InvertMonoDIB(long Dib);
        /// <summary>
        /// 0x40 is 64, and nImage is short here too.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x40)]
        public virtual extern long LoadImageIntoDIB([MarshalAs(UnmanagedType.BStr)] string FileName, short nImage);
        /// <summary>
        /// 0x41 is 65. It returns short, the same type SaveDIBInImageFormat takes for Format.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x41)]
        public virtual extern short GetImageFormat([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x42 is 66. nImage, Format and Compression are three shorts in a row, so the compiler
        /// does not check their order.
        /// </summary>
        [DispId(0x42)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveDIBInImageFormat([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short nImage, short Format, short Compression);
        /// <summary>
        /// 0x43 is 67, matching Load32BitDIB in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x43)]
        public virtual extern long Load32BitDIB([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x44 is 68, matching Convert32BitDIBTo24Bit in _DBIDIB.
        /// </summary>
        [DispId(0x44)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long Convert32BitDIBTo24Bit(long hDib);
        /// <summary>
        /// Save32BitDIB takes both a 24-bit and a 32-bit DIB handle.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x45)]
        public virtual extern bool Save32BitDIB([MarshalAs(UnmanagedType.BStr)] string FileName, long h24BitDib, long h32BitDib);
        /// <summary>
        /// Decimal 70, matching GetBMPBitDepth in _DBIDIB.
        /// </summary>
        [DispId(70)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short GetBMPBitDepth([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x47 is 71, matching LoadNonRGBDIB in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x47)]
        public virtual extern long LoadNonRGBDIB([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x48 is 72, matching SaveNonRGBDIB in _DBIDIB.
        /// </summary>
        [DispId(0x48)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveNonRGBDIB([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);
        /// <summary>
        /// 0x49 is 73 and returns int. GetBMPColorSpace at 0x4a also returns int but takes a file
        /// name.
        /// </summary>
        [DispId(0x49)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBColorSpace(long hDib);
        /// <summary>
        /// 0x4a is 74, matching GetBMPColorSpace in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x4a)]
        public virtual extern int GetBMPColorSpace([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x4b is 75, matching LoadMetaFileIntoBitmap in _DBIDIB.
        /// </summary>
        [DispId(0x4b)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long LoadMetaFileIntoBitmap([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// 0x4c is 76 and returns void. Both arguments are BSTRs, szURL first, so the compiler
        /// cannot catch them swapped.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x4c)]
        public virtual extern void DownloadImageFileURL([MarshalAs(UnmanagedType.BStr)] string szURL, [MarshalAs(UnmanagedType.BStr)] string szFileName);
        /// <summary>
        /// 0x4d is 77, matching DropDIB in _DBIDIB.
        /// </summary>
        [DispId(0x4d)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DropDIB(long Dib);
        /// <summary>
        /// 0x4e is 78, matching DropBitmap in _DBIDIB.
        /// </summary>
        [DispId(0x4e)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DropBitmap(long Bitmap);
        /// <summary>
        /// 0x4f is 79. It adds FillOrder as a short and Dialog as a bool after the three shorts of
        /// SaveDIBInImageFormat at 0x42.
        /// </summary>
        [DispId(0x4f)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveDIBInImageFormatExt([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short nImage, short Format, short Compression, short FillOrder, bool Dialog);
        /// <summary>
        /// Decimal 80. Error must be an int variable assigned before the call.
        /// </summary>
        [DispId(80)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetNumberOfImagesInFile([MarshalAs(UnmanagedType.BStr)] string FileName, ref int Error);
        /// <summary>
        /// 0x51 is 81. There are six ref outputs, and each variable must have exactly the declared
        /// type, so two of them must be short.
        /// </summary>
        [DispId(0x51)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetImageInfoStructure([MarshalAs(UnmanagedType.BStr)] string FileName, int Image, ref int Width, ref int Height, ref short BitCount, ref int DPIX, ref int DPIY, ref short Format);
        /// <summary>
        /// 0x52 is 82. It returns int, and the setter at 0x54 takes int DPI, so a read value passes
        /// back without a cast.
        /// </summary>
        [DispId(0x52)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBHorizontalDPI(long Dib);
        /// <summary>
        /// 0x53 is 83, matching GetDIBVerticalDPI in _DBIDIB.
        /// </summary>
        [DispId(0x53)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBVerticalDPI(long Dib);
        /// <summary>
        /// 0x54 is 84 and returns bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x54)]
        public virtual extern bool SetDIBHorizontalDPI(long Dib, int DPI);
        /// <summary>
        /// 0x55 is 85, with the same shape as 0x54.
        /// </summary>
        [DispId(0x55)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SetDIBVerticalDPI(long Dib, int DPI);
        /// <summary>
        /// 0x56 is 86. From here to 0x65, every getter returns int and every setter takes one int
        /// and returns bool.
        /// </summary>
        [DispId(0x56)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBWidth(long Dib);
        /// <summary>
        /// 0x57 is 87, matching GetDIBHeight in _DBIDIB.
        /// </summary>
        [DispId(0x57)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBHeight(long Dib);
        /// <summary>
        /// 0x58 is 88, matching SetDIBWidth in _DBIDIB.
        /// </summary>
        [DispId(0x58)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SetDIBWidth(long Dib, int Width);
        /// <summary>
        /// 0x59 is 89, matching SetDIBHeight in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x59)]
        public virtual extern bool SetDIBHeight(long Dib, int Height);
        /// <summary>
        /// Decimal 90, matching GetDIBPlanes in _DBIDIB.
        /// </summary>
        [DispId(90)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBPlanes(long Dib);
        /// <summary>
        /// 0x5b is 91, matching SetDIBPlanes in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x5b)]
        public virtual extern bool SetDIBPlanes(long Dib, int Planes);
        /// <summary>
        /// 0x5c is 92. It returns int, while the ref BitCount of GetImageInfoStructure is short.
        /// </summary>
        [DispId(0x5c)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBBitCount(long Dib);
        /// <summary>
        /// 0x5d is 93, matching SetDIBBitCount in _DBIDIB.
        /// </summary>
        [DispId(0x5d)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SetDIBBitCount(long Dib, int BitCount);
        /// <summary>
        /// 0x5e is 94, matching GetDIBCompression in _DBIDIB.
        /// </summary>
        [DispId(0x5e)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBCompression(long Dib);
        /// <summary>
        /// 0x5f is 95, matching SetDIBCompression in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x5f)]
        public virtual extern bool SetDIBCompression(long Dib, int Compression);
        /// <summary>
        /// 0x60 is 96, matching GetDIBSizeImage in _DBIDIB.
        /// </summary>
        [DispId(0x60)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBSizeImage(long Dib);
        /// <summary>
        /// 0x61 is 97, matching SetDIBSizeImage in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x61)]
        public virtual extern bool SetDIBSizeImage(long Dib, int SizeImage);
        /// <summary>
        /// 0x62 is 98, matching GetDIBClrUsed in _DBIDIB.
        /// </summary>
        [DispId(0x62)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBClrUsed(long Dib);
        /// <summary>
        /// 0x63 is 99, matching SetDIBClrUsed in _DBIDIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x63)]
        public virtual extern bool SetDIBClrUsed(long Dib, int ClrUsed);
        /// <summary>
        /// Decimal 100, matching GetDIBClrImportant in _DBIDIB.
        /// </summary>
        [DispId(100)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDIBClrImportant(long Dib);
        /// <summary>
        /// 0x65 is 101, which closes the get and set run that starts at 0x56.
        /// </summary>
        [DispId(0x65)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SetDIBClrImportant(long Dib, int ClrImportant);
        /// <summary>
        /// 0x66 is 102, with the same parameters and short return as IsImageBlank at 0x2d.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x66)]
        public virtual extern short IsImageBlack(long Dib, int nRatio, short sRed, short sGreen, short sBlue);
        /// <summary>
        /// 0x67 is 103. Red, Green and Blue are shorts, and the result is an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x67)]
        public virtual extern int LookupColorInDIBPalette(long hDib, short Red, short Green, short Blue);
        /// <summary>
        /// 0x68 is 104. Width and Height are int, but XRes, YRes and BitCount are short.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x68)]
        public virtual extern long CreateEmptyDIB(int Width, int Height, short XRes, short YRes, short BitCount, bool IsWhite);
        /// <summary>
        /// 0x69 is 105. WidthInInch and HeightInInch are float.
        /// </summary>
        [DispId(0x69)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CreateEmptyDIBByInchAndDPI(float WidthInInch, float HeightInInch, short XRes, short YRes, short BitCount, bool IsWhite);
        /// <summary>
        /// 0x6a is 106. It mixes float sizes with int Width and Height.
        /// </summary>
        [DispId(0x6a)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CreateEmptyDIBByInchAndPixel(float WidthInInch, float HeightInInch, int Width, int Height, short BitCount, bool IsWhite);
        /// <summary>
        /// 0x6b is 107. WidthInMM and HeightInMM are int, so only whole numbers can be passed.
        /// </summary>
        [DispId(0x6b)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CreateEmptyDIBByMMAndDPI(int WidthInMM, int HeightInMM, short XRes, short YRes, short BitCount, bool IsWhite);
        /// <summary>
        /// 0x6c is 108, and all four size arguments are int.
        /// </summary>
        [DispId(0x6c)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CreateEmptyDIBByMMAndPixel(int WidthInMM, int HeightInMM, int Width, int Height, short BitCount, bool IsWhite);
        /// <summary>
        /// 0x6d is 109. It returns void, unlike LoadImageIntoDIB at 0x40, which takes the same
        /// short nImage.
        /// </summary>
        [DispId(0x6d)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void LoadImageFromURL([MarshalAs(UnmanagedType.BStr)] string szURL, short nImage);
        /// <summary>
        /// Decimal 110. Both DIB values are long, so the compiler does not check their order;
        /// underFirstDib is a bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(110)]
        public virtual extern long MergeTwoDIBs(long FirstDib, long SecondDib, bool underFirstDib);
        /// <summary>
        /// 0x6f is 111, the last id before AboutBox and the group 0x70 to 0x72.
        /// </summary>
        [DispId(0x6f)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long ConvertToMonochromeDIB(long hDib, int nIntControl);
        /// <summary>
        /// -552 is the standard dispatch ID for an About box, which hosts call by that number. It
        /// must not be changed.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void AboutBox();
        /// <summary>
        /// This second form keeps the parameter list of LoadDIBFromFile under its own dispatch ID.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x70)]
        public virtual extern long LoadDIBFromFile2([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// This second form keeps the signature of RotateDIB90 under dispatch ID 0x71.
        /// </summary>
        [DispId(0x71)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long RotateDIB902(long Dib);
        /// <summary>
        /// This second form keeps the signature of SaveDIB under dispatch ID 0x72.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x72)]
        public virtual extern bool SaveDIB2([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);
    }
}
