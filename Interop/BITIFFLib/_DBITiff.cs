/*
 * Declares a managed view of an existing COM dispatch interface for a TIFF and
 * device-independent-bitmap library, so .NET code can call its operations through late binding. No
 * logic lives here: each member is a signature whose DispId attribute selects the remote method.
 * The runtime marshals strings as BSTRs, bools as VARIANT_BOOLs and ref parameters as by-reference
 * arguments. Handles to bitmaps, memory blocks and copy sessions travel as 64-bit long values that
 * one call returns and later calls accept, so callers keep them and pass them back unchanged.
 */
namespace BITIFFLib
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid marks the interface as defined by the COM component, not by managed
    /// code; the Guid must equal the component's interface ID or casting a COM object to this type
    /// fails. Because the interface is dispatch-only, each call goes through IDispatch::Invoke with
    /// the DispId given below, so member order here has no effect but every DispId must match the
    /// type library.
    /// </summary>
    [ComImport]
    [Guid("32B50EF7-B92B-4864-A36F-89ECA490DD13")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DBITiff
    {
        /// <summary>
        /// Most members take a file path as a BSTR; a null managed string crosses as a null BSTR,
        /// and how that is handled is up to the component.
        /// </summary>
        [DispId(1)]
        short GetNumberOfImagesInTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// The returned long is an opaque bitmap handle of the kind other members, such as
        /// SaveDIBInTiffFormat, EncodeCcittImage and DropDIB, take back as their Dib or hDIB
        /// argument; managed code only stores and forwards it.
        /// </summary>
        [DispId(2)]
        long LoadTiffIntoDIB([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, bool Dialog);

        [DispId(3)]
        bool SaveDIBInTiffFormat([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Compression, bool Dialog);

        [DispId(4)]
        bool SaveDIBInGammaTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, bool Hires);

        [DispId(5)]
        bool SaveDIBInBicomTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);

        [DispId(6)]
        bool UpdatePageNumbers([MarshalAs(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// TabArray is declared ref short, so one short variable is passed by reference; handing
        /// over an array element this way does not by itself pass the rest of the array.
        /// </summary>
        [DispId(7)]
        long DIBFormOverlay([MarshalAs(UnmanagedType.BStr)] string TiffFileName, [MarshalAs(UnmanagedType.BStr)] string TextFileName, short PageWidth, short PageLength, short Xmargin, short Ymargin, [MarshalAs(UnmanagedType.BStr)] string TypeFace, short FontPointSize, short XDPI, short YDPI, short LineSpace, ref short TabArray, int Flags);

        [DispId(8)]
        long DecodeCcittImageFrom([MarshalAs(UnmanagedType.BStr)] string FileName, short Compression, int Offset, short Width, short Height, short FillOrder, short ByteOrder);
        
        [DispId(9)]
        long DecodeMMRImage([MarshalAs(UnmanagedType.BStr)] string FileName, short Compression, int Offset, short Width, short Height, short FillOrder, short ByteOrder);

        [DispId(10)]
        bool EncodeCcittImage([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Compression);

        [DispId(11)]
        bool EncodeMMRImage([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Compression);

        [DispId(12)]
        short GetByteOrder([MarshalAs(UnmanagedType.BStr)] string FileName);

        [DispId(13)]
        bool SetByteOrder([MarshalAs(UnmanagedType.BStr)] string FileName, short ByteOrder);

        [DispId(14)]
        bool CopyTiffImageInFile([MarshalAs(UnmanagedType.BStr)] string SourceFile, short Image, [MarshalAs(UnmanagedType.BStr)] string DestinationFile, short Mode);

        [DispId(15)]
        short GetNumberOfTags([MarshalAs(UnmanagedType.BStr)] string FileName, short Image);

        /// <summary>
        /// IDBuffer is likewise a single int passed by reference next to MaxCount, and the int
        /// result is returned as is with no check on this side.
        /// </summary>
        [DispId(16)]
        int GetTagIDs([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, ref int IDBuffer, int MaxCount);

        [DispId(17)]
        bool AddStringTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, [MarshalAs(UnmanagedType.BStr)] string Data);

        /// <summary>
        /// The marshaler turns the returned BSTR into a managed string and frees the unmanaged
        /// copy, so callers get an ordinary string with no cleanup duty.
        /// </summary>
        [DispId(18)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetStringTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);

        [DispId(19)]
        bool AddNumericTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, short Type, int Data);

        [DispId(20)]
        int GetNumericTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);

        [DispId(21)]
        bool DeleteTag([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);

        [DispId(22)]
        short GetTagType([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);

        [DispId(23)]
        int GetTagCount([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID);

        [DispId(24)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetErrorString(short ErrorCode);

        /// <summary>
        /// The returned handle is the kind CopyTiffImage takes as FromHandle or ToHandle and
        /// CloseCopyHandle takes to end it; nothing in this interface ties their lifetimes
        /// together, so pairing open and close calls is left to the caller.
        /// </summary>
        [DispId(25)]
        long OpenForCopy([MarshalAs(UnmanagedType.BStr)] string FileName, short Mode);

        [DispId(26)]
        bool CloseCopyHandle(long Handle);

        /// <summary>
        /// Image indexes here and in InsertTiffImage are int, not short, so values beyond 32767 can
        /// be passed here but not to members such as LoadTiffIntoDIB.
        /// </summary>
        [DispId(27)]
        bool DeleteTiffImage([MarshalAs(UnmanagedType.BStr)] string lpszFileName, int nImage, bool bFast);

        [DispId(28)]
        bool InsertTiffImage([MarshalAs(UnmanagedType.BStr)] string lpszFileName, long hDIB, int wCompMode, bool bDisplayDlg, short nFillOrder, int nImage, bool bFast, bool bChange);

        [DispId(29)]
        bool ReorderTiffFile([MarshalAs(UnmanagedType.BStr)] string lpszFileName);

        [DispId(30)]
        bool CopyTiffImage(long FromHandle, int Image, long ToHandle);
        
        [DispId(31)]
        bool SaveDIBInDialogicTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short CompMode);
        
        [DispId(32)]
        long CreateDIBFaxPageFromASCII(short MaxPages, ref int PagesArray, [MarshalAs(UnmanagedType.BStr)] string FileName, short PageWidth, short PageLength, short Xmargin, short Ymargin, [MarshalAs(UnmanagedType.BStr)] string TypeFace, short FontPointSize, short XDPI, short YDPI, short LineSpace, ref short TabArray, int Flags);

        [DispId(33)]
        bool AddNumericTagBuffer([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, short Type, ref int Data, int Count);
        
        [DispId(34)]
        int GetNumericTagBuffer([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, ref int DataBuffer, int MaxCount);
        
        [DispId(35)]
        bool SplitTiffFile([MarshalAs(UnmanagedType.BStr)] string szSourceFileName, [MarshalAs(UnmanagedType.BStr)] string szNewFileName, short nImage);
        
        [DispId(36)]
        bool CutTiffFile([MarshalAs(UnmanagedType.BStr)] string szSourceFileName, [MarshalAs(UnmanagedType.BStr)] string szPrefixFileName, short nImage);
        
        [DispId(37)]
        bool MergeTiffFiles([MarshalAs(UnmanagedType.BStr)] string szDestinationFileName, [MarshalAs(UnmanagedType.BStr)] string szFileName);

        [DispId(38)]
        bool SaveNmsTIFF([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib);

        [DispId(39)]
        long LoadCALS([MarshalAs(UnmanagedType.BStr)] string FileName, bool Dialog);

        [DispId(40)]
        bool SaveCALS([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Ori1, short Ori2, bool Dialog);

        /// <summary>
        /// Members returning void give the caller no result to inspect, so a failure can only reach
        /// managed code as an exception from the dispatch call.
        /// </summary>
        [DispId(41)]
        void DownloadImageFileURL([MarshalAs(UnmanagedType.BStr)] string szURL, [MarshalAs(UnmanagedType.BStr)] string szFileName);

        [DispId(42)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetTiffVersion();

        [DispId(43)]
        bool SaveNonRGBDIBInTiffFile([MarshalAs(UnmanagedType.BStr)] string FileName, long hDIB);

        [DispId(44)]
        long LoadNonRGBTiffIntoDIB([MarshalAs(UnmanagedType.BStr)] string FileName, short nImage);

        [DispId(45)]
        short GetTiffColorSpace([MarshalAs(UnmanagedType.BStr)] string FileName, short nImage);

        [DispId(46)]
        long CreateDIBFaxPageFromASCIIExt(short MaxPages, [MarshalAs(UnmanagedType.BStr)] string FileName, short PageWidth, short PageLength, short Xmargin, short Ymargin, [MarshalAs(UnmanagedType.BStr)] string TypeFace, short FontPointSize, short XDPI, short YDPI, short LineSpace, int Flags);

        /// <summary>
        /// SetTabStopInASCIIFile and GetTabStopInASCIIFile take no file or handle, so what they
        /// read and write is state kept by the component between calls.
        /// </summary>
        [DispId(47)]
        bool SetTabStopInASCIIFile(short Num, short TabStop);

        [DispId(48)]
        short GetTabStopInASCIIFile(short Num);

        /// <summary>
        /// GetDIBFromPagesArray, FreeASCIIPagesArray and GetSizeOfASCIIPagesArray also take no file
        /// or handle, so they act on a pages array held by the component, not on anything passed
        /// in.
        /// </summary>
        [DispId(49)]
        long GetDIBFromPagesArray(short Num);

        [DispId(50)]
        void FreeASCIIPagesArray();

        [DispId(51)]
        short GetSizeOfASCIIPagesArray();
        
        /// <summary>
        /// The short result has the same type as GetErrorString's ErrorCode parameter, so it can be
        /// passed straight there to get a message.
        /// </summary>
        [DispId(52)]
        short BiTiffGetLastError();
        
        [DispId(53)]
        long LoadTiffFromMemory(long hTiffInMemory, int nImage);
        
        /// <summary>
        /// Memory and bitmap handles are both long here, while CompMode and FillOrder are int
        /// rather than the short used by the file-based savers.
        /// </summary>
        [DispId(54)]
        long SaveTiffToMemory(long hMem, long hDIB, int CompMode, int FillOrder);
        
        /// <summary>
        /// The handle is passed by value, so the caller's long keeps its value after the call
        /// whatever the component does with it.
        /// </summary>
        [DispId(55)]
        bool DropDIB(long Dib);
        
        [DispId(56)]
        bool DropBitmap(long Bitmap);
             
        [DispId(57)]
        short FindBlankPage([MarshalAs(UnmanagedType.BStr)] string szTiffFileName, int nRatio, short iPage, short sRed, short sGreen, short sBlue);       

        [DispId(58)]
        short FindBlackPage([MarshalAs(UnmanagedType.BStr)] string szTiffFileName, int nRatio, short iPage, short sRed, short sGreen, short sBlue);       
       
        [DispId(59)]
        void LoadImageFromURL([MarshalAs(UnmanagedType.BStr)] string szURL, short nImage);

        [DispId(60)]
        int GetTagID([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int which);
 
        [DispId(61)]
        int getNumericTagValue([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, int which);


        /// <summary>
        /// CreateTagArray and DestroyTagArray take only a length or nothing at all, so the tag
        /// array they affect is component-side state shared across calls.
        /// </summary>
        [DispId(62)]
        void CreateTagArray(int length);

        [DispId(63)]
        void DestroyTagArray();

        [DispId(64)]
        bool AddNumericTagValue([MarshalAs(UnmanagedType.BStr)] string FileName, short Image, int TagID, short Type, int Data);

        [DispId(65)]
        bool SaveTiffForCiscoFormat([MarshalAs(UnmanagedType.BStr)] string FileName, long Dib, short Compression, short FillOrder, bool Dialog);

        [DispId(66)]
        bool ConvertTiffToCiscoFormat([MarshalAs(UnmanagedType.BStr)] string FileName);

        /// <summary>
        /// The value -552 is the standard DISPID_ABOUTBOX used by ActiveX controls, outside the
        /// 1-to-67 numbering of the other members; its place before DispId 67 does not matter
        /// because dispatch goes by number, not by order.
        /// </summary>
        [DispId(-552)]
        void AboutBox();

        [DispId(67)]
        bool DeleteImageFile([MarshalAs(UnmanagedType.BStr)] string FileName);
    }
}
