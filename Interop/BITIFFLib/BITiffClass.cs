/*
 * Declares a managed wrapper class for a COM TIFF imaging control, so that .NET code can create
 * the native object and call it directly. Constructing the class creates the COM object registered
 * under the class GUID. No method has a managed body: the runtime forwards each call to the native
 * object through the interfaces the class implements. Text crosses the boundary as BSTRs, and
 * images, memory blocks and copy handles cross as long values. Multi-value data goes as a ref to
 * one element together with a count, and results come back as plain return values.
 */
namespace BITIFFLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with the Guid makes the runtime create the native object instead of running
    /// managed code. FLicensed marks the class as needing a license at creation time, and FControl
    /// marks it as a control. ClassInterface None means no class interface is generated, so callers
    /// reach members only through the implemented interfaces. ComSourceInterfaces lists the event
    /// interface in a double-null-terminated string, and _DBITiffEvents_Event hooks .NET event
    /// handlers to it.
    /// </summary>
    [ComSourceInterfaces("BITIFFLib._DBITiffEvents\0\0"), ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None), Guid("2324B5B7-D3EF-464C-BB35-06EFF8F11EB3")]
    public class BITiffClass : _DBITiff, BITiff, _DBITiffEvents_Event
    {
        /// <summary>
        /// The DispIds run from 1 to 0x43 in declaration order with no gaps, plus one standard ID
        /// at the end. Hex and decimal are only notation. Late-bound callers invoke members by
        /// these numbers, so renumbering or reordering them breaks those callers. The count comes
        /// back as a short, so it cannot exceed 32767.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        public virtual extern short GetNumberOfImagesInTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// The image index is a short, and the returned long is the DIB value that the save, encode
        /// and drop members accept. In COM interop a bool parameter marshals by default as a
        /// VARIANT_BOOL, so Dialog arrives on the native side as -1 or 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        public virtual extern long LoadTiffIntoDIB([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, bool Dialog);
        /// <summary>
        /// Compression is passed through unchecked, so any value the native side rejects shows up
        /// only as a false return.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveDIBInTiffFormat([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Compression, bool Dialog);
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveDIBInGammaTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, bool Hires);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        public virtual extern bool SaveDIBInBicomTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        public virtual extern bool UpdatePageNumbers([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// TabArray passes the address of one short. The declaration carries no length for it, so
        /// the callee decides how many entries it reads beyond the first one.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long DIBFormOverlay([MarshalAs(UnmanagedType.BStr)] string TiffFileName, [MarshalAs(UnmanagedType.BStr)] string TextFileName, short PageWidth, short PageLength, short Xmargin, short Ymargin, [MarshalAs(UnmanagedType.BStr)] string TypeFace, short FontPointSize, short XDPI, short YDPI, short LineSpace, ref short TabArray, int Flags);
        /// <summary>
        /// Offset is an int, but Width and Height are shorts, so dimensions are limited to 32767
        /// even when the offset into the file is larger.
        /// </summary>
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long DecodeCcittImageFrom([MarshalAs(UnmanagedType.BStr)] string FileName, short Compression, int Offset, short Width, short Height, short FillOrder, short ByteOrder);
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long DecodeMMRImage([MarshalAs(UnmanagedType.BStr)] string FileName, short Compression, int Offset, short Width, short Height, short FillOrder, short ByteOrder);
        /// <summary>
        /// Takes the same long DIB value that the loaders return, plus a short compression code.
        /// Success is reported only through the bool result.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool EncodeCcittImage([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Compression);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(11)]
        public virtual extern bool EncodeMMRImage([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Compression);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(12)]
        public virtual extern short GetByteOrder([MarshalAs(UnmanagedType.BStr)] string FileName);
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SetByteOrder([MarshalAs(UnmanagedType.BStr)] string FileName, short ByteOrder);
        /// <summary>
        /// Mode is a short that goes to the native side untouched. The wrapper itself neither
        /// validates it nor gives it meaning.
        /// </summary>
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool CopyTiffImageInFile([MarshalAs(UnmanagedType.BStr)] string SourceFile, short Image, [MarshalAs(UnmanagedType.BStr)] string DestinationFile, short Mode);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(15)]
        public virtual extern short GetNumberOfTags([MarshalAs(UnmanagedType.BStr)] string FileName, short Image);
        /// <summary>
        /// IDBuffer is one int passed by reference, and MaxCount is the only size information sent
        /// with it. Passing a MaxCount larger than the storage behind that reference would let the
        /// native side write past it. The int result comes back independently of what was written.
        /// </summary>
        [DispId(0x10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetTagIDs([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, ref int IDBuffer, int MaxCount);
        [DispId(0x11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool AddStringTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, [MarshalAs(UnmanagedType.BStr)] string Data);
        /// <summary>
        /// The marshaler turns the returned BSTR into a managed string and frees the native copy,
        /// so the caller has nothing to release.
        /// </summary>
        [DispId(0x12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetStringTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);
        /// <summary>
        /// Stores a single int value with a short type code. AddNumericTagBuffer is the variant
        /// that sends several values with an explicit count.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x13)]
        public virtual extern bool AddNumericTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, short Type, int Data);
        [DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetNumericTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);
        [DispId(0x15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DeleteTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x16)]
        public virtual extern short GetTagType([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x17)]
        public virtual extern int GetTagCount([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);
        /// <summary>
        /// Its short parameter has the same type as the result of BiTiffGetLastError, so that code
        /// can be passed in directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x18)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetErrorString(short ErrorCode);
        /// <summary>
        /// Returns a long opened against a file. CloseCopyHandle and CopyTiffImage take long
        /// handles of the same width.
        /// </summary>
        [DispId(0x19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long OpenForCopy([MarshalAs(UnmanagedType.BStr)] string FileName, short Mode);
        [DispId(0x1a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool CloseCopyHandle(long Handle);
        /// <summary>
        /// Unlike most members here, this one takes its image index as an int rather than a short.
        /// </summary>
        [DispId(0x1b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DeleteTiffImage([MarshalAs(UnmanagedType.BStr)] string lpszFileName, int nImage, bool bFast);
        /// <summary>
        /// Takes eight arguments with a mix of int, short and bool types. An argument given in the
        /// wrong position will still compile wherever the types happen to line up.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1c)]
        public virtual extern bool InsertTiffImage([MarshalAs(UnmanagedType.BStr)] string lpszFileName, long hDIB, int wCompMode, bool bDisplayDlg, short nFillOrder, int nImage, bool bFast, bool bChange);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1d)]
        public virtual extern bool ReorderTiffFile([MarshalAs(UnmanagedType.BStr)] string lpszFileName);
        [DispId(30), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool CopyTiffImage(long FromHandle, int Image, long ToHandle);
        [DispId(0x1f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveDIBInDialogicTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short CompMode);
        /// <summary>
        /// PagesArray and TabArray are single elements passed by reference. MaxPages is the only
        /// count supplied, so callers must give it with storage that matches.
        /// </summary>
        [DispId(0x20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CreateDIBFaxPageFromASCII(short MaxPages, ref int PagesArray, [MarshalAs(UnmanagedType.BStr)] string FileName, short PageWidth, short PageLength, short Xmargin, short Ymargin, [MarshalAs(UnmanagedType.BStr)] string TypeFace, short FontPointSize, short XDPI, short YDPI, short LineSpace, ref short TabArray, int Flags);
        /// <summary>
        /// Data points at the first of Count ints. Count tells the callee how many values follow
        /// that first reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x21)]
        public virtual extern bool AddNumericTagBuffer([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, short Type, ref int Data, int Count);
        /// <summary>
        /// Returns an int result, separate from whatever the native side writes through DataBuffer,
        /// which is bounded by MaxCount.
        /// </summary>
        [DispId(0x22), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetNumericTagBuffer([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, ref int DataBuffer, int MaxCount);
        /// <summary>
        /// Takes two BSTR file names and a short image index. The bool result is the only report of
        /// success.
        /// </summary>
        [DispId(0x23), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SplitTiffFile([MarshalAs(UnmanagedType.BStr)] string szSourceFileName, [MarshalAs(UnmanagedType.BStr)] string szNewFileName, short nImage);
        [DispId(0x24), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool CutTiffFile([MarshalAs(UnmanagedType.BStr)] string szSourceFileName, [MarshalAs(UnmanagedType.BStr)] string szPrefixFileName, short nImage);
        [DispId(0x25), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool MergeTiffFiles([MarshalAs(UnmanagedType.BStr)] string szDestinationFileName, [MarshalAs(UnmanagedType.BStr)] string szFileName);
        [DispId(0x26), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveNmsTIFF([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x27)]
        public virtual extern long LoadCALS([MarshalAs(UnmanagedType.BStr)] string FileName, bool Dialog);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(40)]
        public virtual extern bool SaveCALS([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Ori1, short Ori2, bool Dialog);
        /// <summary>
        /// Returns nothing, so the outcome of this call cannot be read from the call itself.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x29)]
        public virtual extern void DownloadImageFileURL([MarshalAs(UnmanagedType.BStr)] string szURL, [MarshalAs(UnmanagedType.BStr)] string szFileName);
        [DispId(0x2a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetTiffVersion();
        /// <summary>
        /// Takes the same long DIB value that LoadNonRGBTiffIntoDIB returns.
        /// </summary>
        [DispId(0x2b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveNonRGBDIBInTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName, long hDIB);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2c)]
        public virtual extern long LoadNonRGBTiffIntoDIB([MarshalAs(UnmanagedType.BStr)] string FileName, short nImage);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2d)]
        public virtual extern short GetTiffColorSpace([MarshalAs(UnmanagedType.BStr)] string FileName, short nImage);
        /// <summary>
        /// Takes none of the page or tab buffers that CreateDIBFaxPageFromASCII takes. It still
        /// receives MaxPages, so any per-page results stay on the native side.
        /// </summary>
        [DispId(0x2e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long CreateDIBFaxPageFromASCIIExt(short MaxPages, [MarshalAs(UnmanagedType.BStr)] string FileName, short PageWidth, short PageLength, short Xmargin, short Ymargin, [MarshalAs(UnmanagedType.BStr)] string TypeFace, short FontPointSize, short XDPI, short YDPI, short LineSpace, int Flags);
        /// <summary>
        /// Takes no file name or handle, so the tab stop it sets is state held by the native
        /// object. Later ASCII rendering calls on the same instance can depend on it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x2f)]
        public virtual extern bool SetTabStopInASCIIFile(short Num, short TabStop);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x30)]
        public virtual extern short GetTabStopInASCIIFile(short Num);
        /// <summary>
        /// Looks up a DIB by a short index into an array kept by the native object, not one held in
        /// managed code.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x31)]
        public virtual extern long GetDIBFromPagesArray(short Num);
        /// <summary>
        /// Takes no arguments and returns nothing, so it can act only on state held by the native
        /// object.
        /// </summary>
        [DispId(50), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void FreeASCIIPagesArray();
        [DispId(0x33), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short GetSizeOfASCIIPagesArray();
        [DispId(0x34), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short BiTiffGetLastError();
        /// <summary>
        /// Takes a long memory handle and an int image index, and returns a long DIB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x35)]
        public virtual extern long LoadTiffFromMemory(long hTiffInMemory, int nImage);
        /// <summary>
        /// Takes a long memory handle and a long DIB, and returns a long. CompMode and FillOrder
        /// are ints here, while the file-based savers use shorts.
        /// </summary>
        [DispId(0x36), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long SaveTiffToMemory(long hMem, long hDIB, int CompMode, int FillOrder);
        /// <summary>
        /// Releases a DIB by its long value. After this call, that value should no longer be passed
        /// to other members.
        /// </summary>
        [DispId(0x37), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DropDIB(long Dib);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x38)]
        public virtual extern bool DropBitmap(long Bitmap);
        /// <summary>
        /// Takes an int ratio, a short page index and three short color components. The result is a
        /// short.
        /// </summary>
        [DispId(0x39), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short FindBlankPage([MarshalAs(UnmanagedType.BStr)] string szTiffFileName, int nRatio, short iPage, short sRed, short sGreen, short sBlue);
        [DispId(0x3a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short FindBlackPage([MarshalAs(UnmanagedType.BStr)] string szTiffFileName, int nRatio, short iPage, short sRed, short sGreen, short sBlue);
        /// <summary>
        /// Like DownloadImageFileURL, this returns nothing, so callers cannot tell from the call
        /// whether it succeeded.
        /// </summary>
        [DispId(0x3b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void LoadImageFromURL([MarshalAs(UnmanagedType.BStr)] string szURL, short nImage);
        /// <summary>
        /// Takes an int which argument in addition to the file name and image index used by the
        /// other tag members.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(60)]
        public virtual extern int GetTagID([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int which);
        [DispId(0x3d), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int getNumericTagValue([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, int which);
        /// <summary>
        /// Takes only a length and returns nothing, so it works on an array held by the native
        /// object. DestroyTagArray, which takes no arguments at all, works on native state too.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x3e)]
        public virtual extern void CreateTagArray(int length);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x3f)]
        public virtual extern void DestroyTagArray();
        /// <summary>
        /// Has the same signature as AddNumericTag but a separate DispId, so the two are distinct
        /// native entry points.
        /// </summary>
        [DispId(0x40), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool AddNumericTagValue([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, short Type, int Data);
        [DispId(0x41), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SaveTiffForCiscoFormat([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Compression, short FillOrder, bool Dialog);
        [DispId(0x42), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool ConvertTiffToCiscoFormat([MarshalAs(UnmanagedType.BStr)] string FileName);
        /// <summary>
        /// DispId -552 is the standard about-box dispatch ID for ActiveX controls, which lets hosts
        /// call it without knowing this control's other IDs.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void AboutBox();
        /// <summary>
        /// This member takes 0x43 because the about-box entry uses the fixed standard ID rather
        /// than the next number in sequence.
        /// </summary>
        [DispId(0x43), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DeleteImageFile([MarshalAs(UnmanagedType.BStr)] string FileName);
    }
}
