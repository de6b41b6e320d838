/*
 * Declares the managed side of a COM image library's event interface, plus the integer constants
 * its calls use. The IDispatch event interface _DBIDIBEvents has two notifications, bound by
 * dispatch ID. Each notification has a delegate with the same parameter list for handlers. Every
 * enum member has an explicit value, so the number, not the name or the declaration position, is
 * what crosses the boundary. Renumbering a member would silently change its meaning. The code
 * holds no state and imposes no call order.
 */
namespace BIDIBLib
{
    using global::System;
    using global::System.ComponentModel;
    using global::System.Diagnostics;
    using global::System.Runtime.CompilerServices;
    using global::System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with InterfaceIsIDispatch means calls reach these methods through IDispatch by the
    /// DispId on each one. Dispatch therefore matches on DispId rather than on the method name, and
    /// the DispIds must stay as they are.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("5634CFBA-629E-4A79-931C-99F2CE63C631")]
    [ComImport()]
    public interface _DBIDIBEvents
    {
        
        /// <summary>
        /// There is no managed body: InternalCall with MethodCodeType.Runtime leaves the runtime to
        /// supply the call. PreserveSig keeps the signature as written instead of mapping a
        /// returned HRESULT to an exception. hDib is a C# long, a 64-bit signed integer.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(1)]
        void URLLoadImageComplete(long hDib);
        
        /// <summary>
        /// Takes no arguments, so this notification carries no data beyond the fact that it fired.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(2)]
        void URLDownloadImageFileComplete();
    }

    /// <summary>
    /// Mirrors the DispId 1 method's single long parameter. ComVisible(false) keeps this delegate
    /// type out of what is exposed to COM.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DBIDIBEvents_URLLoadImageCompleteEventHandler(long hDib);
    
    /// <summary>
    /// Parameterless, matching the DispId 2 method.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DBIDIBEvents_URLDownloadImageFileCompleteEventHandler();
    
    /// <summary>
    /// Its two values equal flagRGB and flagBITFIELDS in enumCompressionFlags (0 and 3). For
    /// example, casting 3 from one type to the other lands on bitfields or flagBITFIELDS. The
    /// values 1 and 2 have no name here.
    /// </summary>
    public enum enumDIBHdrCompressionType
    {
        
        rgb = 0,
        
        bitfields = 3,
    }

    /// <summary>
    /// Members run from 0 through 18 with no gaps.
    /// </summary>
    public enum enumFileFormats
    {
        
        /// <summary>
        /// Holding 0 makes this the value of default(enumFileFormats), so an unset field of this
        /// type reads as imgffUnknown.
        /// </summary>
        imgffUnknown = 0,
        
        imgffTiff = 1,
        
        imgffPcx = 2,
        
        imgffDcx = 3,
        
        imgffGif = 4,
        
        imgffTga = 5,
        
        imgffBmp = 6,
        
        imgffWmf = 7,
        
        imgffClp = 8,
        
        imgffFax = 9,
        
        imgffTxt = 10,
        
        imgffAll = 11,
        
        imgffCals = 12,
        
        imgffJpeg = 13,
        
        imgffPng = 14,
        
        imgffEmf = 15,
        
        imgffGamma = 16,
        
        imgffBicom = 17,
        
        imgffPdf = 18,
    }
    
    /// <summary>
    /// Values 0 to 3 and 10 to 17 are named. Casting 4 through 9 yields an unnamed value, for which
    /// Enum.IsDefined returns false.
    /// </summary>
    public enum enumCompressionFlags
    {
        
        flagRGB = 0,
        
        flagRLE8 = 1,
        
        flagRLE4 = 2,
        
        flagBITFIELDS = 3,
        
        /// <summary>
        /// The numbering jumps here from 3 to 10.
        /// </summary>
        flagYUV = 10,
        
        flagCMY = 11,
        
        flagCMYK = 12,
        
        flagYIQ = 13,
        
        flagHSV = 14,
        
        flagHSI = 15,
        
        flagXYZ = 16,
        
        flagLAB = 17,
    }
    
    /// <summary>
    /// default(enumCombinationMode) is combopaque because that member holds 0.
    /// </summary>
    public enum enumCombinationMode
    {
        
        combopaque = 0,
        
        combTransparent = 1,
    }

    /// <summary>
    /// Numbering starts at 201, so 0, the value of an unset field of this type, matches no member.
    /// A switch over the members would take its default branch for it.
    /// </summary>
    public enum enumCompressionModes
    {

        imgcmNoComp = 201,

        imgcmPackBits = 202,

        imgcmLzw = 203,

        imgcmLzwDiff = 204,

        imgcmCcittG2 = 205,

        imgcmCcittG31D = 206,

        imgcmCcittG32D = 207,

        imgcmCcittG4 = 208,

        imgcmJpeg = 209,
    }

    /// <summary>
    /// The uncompressed member holds 0 and is therefore the type's default value.
    /// </summary>
    public enum enumTGACompression
    {
        
        imgTgaUncomp = 0,
        
        imgTgaComp = 1,
    }

    /// <summary>
    /// Each value is a distinct power of two (32, 512, 1024, 2048, 4096), so no two members share a
    /// bit. Members are declared out of numeric order, so sorting by value differs from declaration
    /// order. The value 0 has no member.
    /// </summary>
    public enum enumPDFCompressionModes
    {

        pdfNoComp = 32,

        pdfCCITT = 2048,

        pdfJPEG = 4096,

        pdfRunLength = 1024,

        pdfFlate = 512,
    }

    /// <summary>
    /// Starts at 1, which leaves the default value 0 without a name.
    /// </summary>
    public enum enumFillOrderModes
    {
        
        imgfoNormal = 1,
        
        imgfoReverse = 2,
    }
    
    /// <summary>
    /// Codes run contiguously from 0 to 179, and LS_OK is the only zero. A comparison against LS_OK
    /// therefore separates success from every failure. The other members are grouped by name prefix
    /// into consecutive numeric blocks.
    /// </summary>
    public enum enumLoadSaveErrors
    {
        
        LS_OK = 0,
        
        /// <summary>
        /// Codes with the LS_I prefix, including the LS_IMG printer and clipboard entries, span 1
        /// to 32.
        /// </summary>
        LS_INOTENOUGHMEMORY = 1,
        
        LS_IDCCREATEERROR = 2,
        
        LS_IFILEOPENERROR = 3,
        
        LS_IFILEIOERROR = 4,
        
        LS_ICLIPOPENERROR = 5,
        
        LS_ICLIPRECERROR = 6,
        
        LS_IBITCOPYERROR = 7,
        
        LS_IPARAMETERERROR = 8,
        
        LS_IFILEFORMAT = 9,
        
        LS_ICREATEPALETTE = 10,
        
        LS_ICREATEBITMAP = 11,
        
        LS_IMETAMAPMODEERROR = 12,
        
        LS_IINVALIDBITSPIXEL = 13,
        
        LS_IFORMATNOTFOUND = 14,
        
        LS_IGETOBJECT = 15,
        
        LS_IMETAERROR = 16,
        
        LS_ILOCKMEMORY = 17,
        
        LS_IDIBCOMPRESSED = 18,
        
        LS_ISIZEERROR = 19,
        
        LS_IREJECTPARAM = 20,
        
        LS_IBADBITPIXEL = 21,
        
        LS_IBADCAPIXPARAM = 22,
        
        LS_IMG_PRINTERDC = 23,
        
        LS_IMG_PRINTERRASTER = 24,
        
        LS_IMG_PRINTERAPPDC = 25,
        
        LS_IMG_PRINTERESC4 = 26,
        
        LS_IMG_PRINTERESC5 = 27,
        
        LS_IMG_PRINTERESC6 = 28,
        
        LS_IMG_CLIPBOARD = 29,
        
        LS_IMG_PRINTCANCEL = 30,
        
        LS_INOTHINGTODO = 31,
        
        LS_IPAGENOTFOUND = 32,
        
        /// <summary>
        /// Codes with the LS_T prefix occupy 33 to 60.
        /// </summary>
        LS_TNOTENOUGHMEMORY = 33,
        
        LS_TBADOPENMODE = 34,
        
        LS_TINDEXOUTOFRANGE = 35,
        
        LS_TSTRIPOUTOFRANGE = 36,
        
        LS_TENDOFDATA = 37,
        
        LS_TFILEIOERROR = 38,
        
        LS_TPATHTOOLONG = 39,
        
        LS_TNOTTIFFILE = 40,
        
        LS_TBADTAG = 41,
        
        LS_TTOOFEWINFO = 42,
        
        LS_TUNKNOWNCOMPRESSION = 43,
        
        LS_TCOMPRESSIONFAILED = 44,
        
        LS_TNOSUCHTAG = 45,
        
        LS_TBADBYTEORDER = 46,
        
        LS_TBADBITORDER = 47,
        
        LS_TBADNUMBEROFCOLORS = 48,
        
        LS_TTOFEWCOLORINFO = 49,
        
        LS_TNOTCALSFILE = 50,
        
        LS_TNOEOFB = 51,
        
        LS_TBADEOFB = 52,
        
        LS_TBADWIDTH = 53,
        
        LS_TNOJPEGDLL = 54,
        
        LS_TBADJPEGDLL = 55,
        
        LS_TFORMATCLIPBOARD = 56,
        
        LS_TOPENCLIPBOARD = 57,
        
        LS_TRECEIVECLIPBOARD = 58,
        
        LS_TIMAGENOTREGISTERED = 59,
        
        LS_TNOBIDLGS = 60,
        
        /// <summary>
        /// Codes with the LS_PCX prefix run from 61 to 78.
        /// </summary>
        LS_PCX_BUF_ALLOC = 61,
        
        LS_PCX_UNKNOWN_VERSION = 62,
        
        LS_PCX_UNKNOWN_ENCODING = 63,
        
        LS_PCX_FILEOPEN = 64,
        
        LS_PCX_BITMAP = 65,
        
        LS_PCX_CLIP_OPEN = 66,
        
        LS_PCX_HDC = 67,
        
        LS_PCX_TOO_SPECIAL_FORMAT = 68,
        
        LS_PCX_BAD_PALETTE = 69,
        
        LS_PCX_ERROR_GLOCK = 70,
        
        LS_PCX_ERROR_GALLOC = 71,
        
        LS_PCX_ERROR_USERFUNC = 72,
        
        LS_PCX_ERROR_BITMAPFORMAT = 73,
        
        LS_PCX_ERROR_GETCLIPBOARD = 74,
        
        LS_PCX_ERROR_READ = 75,
        
        LS_PCX_ERROR_WRITE = 76,
        
        LS_PCX_ERROR_IO = 77,
        
        LS_PCX_ERROR_COLORSPACE = 78,
        
        /// <summary>
        /// Codes with the LS_DCX prefix run from 79 to 86.
        /// </summary>
        LS_DCX_ERROR_INVALIDITEM = 79,
        
        LS_DCX_ERROR_BADFILETYPE = 80,
        
        LS_DCX_ERROR_BADOFFSET = 81,
        
        LS_DCX_ERROR_DISKSPACE = 82,
        
        LS_DCX_ERROR_DCXFULL = 83,
        
        LS_DCX_ERROR_DELETEFILE = 84,
        
        LS_DCX_ERROR_RENAMEFILE = 85,
        
        LS_DCX_ERROR_EMPTY = 86,
        
        /// <summary>
        /// Codes with the LS_G prefix run from 87 to 96.
        /// </summary>
        LS_GNOTENOUGHMEMORY = 87,
        
        LS_GBADOPENMODE = 88,
        
        LS_GINDEXOUTOFRANGE = 89,
        
        LS_GENDOFDATA = 90,
        
        LS_GFILEIOERROR = 91,
        
        LS_GPATHTOOLONG = 92,
        
        LS_GNOTGIFFILE = 93,
        
        LS_GCOMPRESSIONFAILED = 94,
        
        LS_GBADNUMBEROFCOLORS = 95,
        
        LS_GCLIPOPEN = 96,
        
        /// <summary>
        /// Codes with the LS_TGA prefix run from 97 to 136, the largest block in the enum.
        /// </summary>
        LS_TGA_ERROR_GALLOC = 97,
        
        LS_TGA_ERROR_GLOCK = 98,
        
        LS_TGA_ERROR_LALLOC = 99,
        
        LS_TGA_ERROR_LLOCK = 100,
        
        LS_TGA_ERROR_ORIG_GALLOC = 101,
        
        LS_TGA_ERROR_ORIG_GLOCK = 102,
        
        LS_TGA_ERROR_SCAN_GALLOC = 103,
        
        LS_TGA_ERROR_SCAN_GLOCK = 104,
        
        LS_TGA_ERROR_EXT_GALLOC = 105,
        
        LS_TGA_ERROR_EXT_GLOCK = 106,
        
        LS_TGA_ERROR_EXT_SIZE = 107,
        
        LS_TGA_ERROR_FILLEXT = 108,
        
        LS_TGA_ERROR_DEV_GALLOC = 109,
        
        LS_TGA_ERROR_DEV_GLOCK = 110,
        
        LS_TGA_ERROR_STAMP_GALLOC = 111,
        
        LS_TGA_ERROR_STAMP_GLOCK = 112,
        
        LS_TGA_ERROR_CORR_GALLOC = 113,
        
        LS_TGA_ERROR_CORR_GLOCK = 114,
        
        LS_TGA_ERROR_FILE_CORRUPTED = 115,
        
        LS_TGA_ERROR_NEWFILE_CORRUPTED = 116,
        
        LS_TGA_ERROR_NOT_NEW_FORMAT = 117,
        
        LS_TGA_ERROR_NOT_ENCODED = 118,
        
        LS_TGA_ERROR_BITMAP = 119,
        
        LS_TGA_ERROR_IMAGETYPE = 120,
        
        LS_TGA_ERROR_NO_CLRMAP = 121,
        
        LS_TGA_ERROR_NO_EXTAREA = 122,
        
        LS_TGA_ERROR_NO_DEV = 123,
        
        LS_TGA_ERROR_NO_CLRCORR = 124,
        
        LS_TGA_ERROR_NO_STAMP = 125,
        
        LS_TGA_ERROR_BUF_GALLOC = 126,
        
        LS_TGA_ERROR_BUF_GLOCK = 127,
        
        LS_TGA_ERROR_CONV = 128,
        
        LS_TGA_ERROR_SCANLINE_GALLOC = 129,
        
        LS_TGA_ERROR_HDC = 130,
        
        LS_TGA_ERROR_PALETTE = 131,
        
        LS_TGA_ERROR_SET_DIBITS = 132,
        
        LS_TGA_ERROR_GET_DIBITS = 133,
        
        LS_TGA_ERROR_CREAT_BITMAP = 134,
        
        LS_TGA_ERROR_IO = 135,
        
        LS_TGA_ERROR_DOSFILE = 136,
        
        /// <summary>
        /// Codes with the LS_PNGERR prefix run from 137 to 146.
        /// </summary>
        LS_PNGERR_CREATE = 137,
        
        LS_PNGERR_OPEN = 138,
        
        LS_PNGERR_MEMORY = 139,
        
        LS_PNGERR_HANDLE = 140,
        
        LS_PNGERR_READING = 141,
        
        LS_PNGERR_WRITING = 142,
        
        LS_PNGERR_CREATEDIBITMAP = 143,
        
        LS_PNGERR_GETDIBITS = 144,
        
        LS_PNGERR_PALETTE = 145,
        
        LS_PNGERR_BITDEPTHORALPHA = 146,
        
        /// <summary>
        /// From here up to 179, the codes carry no format-specific prefix.
        /// </summary>
        LS_WINAPI_GETLASTERROR = 147,
        
        LS_INVALID_HANDLLS_VALUE = 148,
        
        LS_FILLS_ALREADY_EXISTS = 149,
        
        LS_INVALID_IMAGLS_SIZE = 150,
        
        LS_INVALID_BITSPERPIXEL = 151,
        
        LS_INVALID_STRING = 152,
        
        LS_NULL_POINTER = 153,
        
        LS_ZERO_BYTES_TO_WRITE = 154,
        
        LS_INVALID_DPI = 155,
        
        LS_MEMORY_ALLOCATION_ERROR = 156,
        
        LS_OBJECT_ALREADY_EXISTS = 157,
        
        LS_TOO_MANY_OBJECTS = 158,
        
        LS_INVALID_RESOURCLS_TYPE = 159,
        
        LS_INVALID_STREAM_SIZE = 160,
        
        LS_FILTER_NOT_SUPPORTED = 161,
        
        LS_NEGATIVLS_VALUE = 162,
        
        LS_TEMP_DIRECTORY_ERROR = 163,
        
        LS_TEMPFILLS_ERROR = 164,
        
        LS_INVALID_TIFF_DLL = 165,
        
        LS_ENCODING_FAILED = 166,
        
        LS_INVALID_JPEG_DLL = 167,
        
        LS_INVALID_PARAMETER = 168,
        
        LS_OPEN_FILLS_ERROR = 169,
        
        LS_NOT_PDF_FILE = 170,
        
        LS_PDF_VERSION_NOT_SUPPORTED = 171,
        
        LS_READ_FILLS_ERROR = 172,
        
        LS_ERROR_DURING_DECOMPRESSION = 173,
        
        LS_INVALID_PALETTE = 174,
        
        LS_COMPRESSION_NOT_SUPPORTED = 175,
        
        LS_CCITT_DECODING_FAILED = 176,
        
        LS_INVALID_PAGLS_NUMBER = 177,
        
        LS_PDF_OBJECT_NOT_INITIALIZED_USLS_INITPDF = 178,
        
        /// <summary>
        /// This is the highest value in the enum. Any integer above 179 or below 0 cast to this
        /// type matches no member.
        /// </summary>
        LS_UNSPECIFIED_ERROR = 179,
    }
    
    /// <summary>
    /// Values run 0 to 2. The no-antialiasing member holds 0 and is the type's default value.
    /// </summary>
    public enum enumAntialiasingTypes
    {
        
        alretectNoAntialiasing = 0,
        
        alretectAntialiasing33 = 1,
        
        alretectAntialiasing55 = 2,
    }
}
