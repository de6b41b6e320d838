/*
 * Declares the late-bound COM dispatch interface of a one-dimensional barcode control, along with
 * int enums for its codes. Every member is reached through IDispatch::Invoke by its DispId, so
 * binding depends on the DispId values and the interface Guid, not on member names or declaration
 * order. The members split into two kinds. Operations take an image handle passed as a long and
 * return a short, int, long or bool: per-symbology reads (axis-aligned or skewed), automatic
 * reads, position detection, white-rectangle search, writing and noise removal. Parameterless
 * getters report state the control keeps between calls, so what they return depends on which
 * operation ran before them. No member signature uses the enums, so their values cross as plain
 * numbers.
 */
namespace BIBRW1DLib {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// TypeLibType 4112 combines the TypeLibTypeFlags values FDispatchable (4096) and FHidden (16).
    /// With ComImport, the Guid is the interface ID requested when a runtime callable wrapper is
    /// cast to this type, so it must stay exactly as the control registers it or the cast fails.
    /// InterfaceIsIDispatch makes every call go through Invoke rather than a vtable slot.
    /// </summary>
    [TypeLibType(4112)]
    [Guid("023F39C5-3254-4740-B791-320F5AB5E024")]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DBiBrw1D {
        /// <summary>
        /// Each Rect property get or set is a separate dispatch round trip. Because the type is
        /// short, coordinates and sizes are limited to -32768..32767.
        /// </summary>
        [DispId(1)]
        short RectLeftTopX { get; set; }
        [DispId(2)]
        short RectLeftTopY { get; set; }
        [DispId(3)]
        short RectHorizontalSize { get; set; }
        [DispId(4)]
        short RectVerticalSize { get; set; }
        /// <summary>
        /// The property is a short while enumBarCodeDirections is int-based, so an enum value needs
        /// an explicit cast. For example, (short)enumBarCodeDirections.BARCODE_TOP_TO_BOTTOM gives
        /// 2.
        /// </summary>
        [DispId(5)]
        short BarcodeDirection { get; set; }
        /// <summary>
        /// Like BarcodeDirection, this takes a short, so a value from enumBarCodeStandards (0 to
        /// 11) must be cast explicitly, for example (short)enumBarCodeStandards.BARCODETYPE_EAN13
        /// gives 5.
        /// </summary>
        [DispId(6)]
        short BarcodeStandard { get; set; }
        /// <summary>
        /// Has the same parameter list as WriteBarCodeToRectangle but returns int. The managed
        /// cBuffer string is marshalled as a BSTR, and the bool arguments travel as VARIANT
        /// booleans because the interface is dispatch-only. PreserveSig makes the declared return
        /// value the call's result.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(90)]
        int GetBarCodeWidth(long hDIB, [MarshalAs(UnmanagedType.BStr)] string cBuffer, short iMinimalBarWidth, short iMinimalSpaceWidth, short iRatio, short iEmptyFrameSize, bool bOpacity, bool bWriteText);

        
        /// <summary>
        /// The axis-aligned reads use DispIds 26 and 28 to 38, which do not follow the declaration
        /// order; reordering these declarations is harmless as long as each DispId stays with its
        /// method. Each read returns only a short, so any text it produces can come back only
        /// through the string getters GetCoding, GetBarcodeValue or GetBuffer.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(26)]
        short ReadHorVerCodabarBarCode(
                    [In()] long hDIB);
        
        // Read a Code11 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(28)]
        short ReadHorVerCode11BarCode(
                    [In()] long hDIB);
        
        // Read a Code39 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(30)]
        short ReadHorVerCode39BarCode(
                    [In()] long hDIB);
        
        // Read a Industrial 2 from 5 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(33)]
        short ReadHorVerIndustrial25BarCode(
                    [In()] long hDIB);
        
        // Read a Interleaved 2 from 5 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(34)]
        short ReadHorVerInterleaved25BarCode(
                    [In()] long hDIB);
        
        // Read a Matrix 2 from 5 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(35)]
        short ReadHorVerMatrix25BarCode(
                    [In()] long hDIB);
        
        // Read a Plessey bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(36)]
        short ReadHorVerPlesseyBarCode(
                    [In()] long hDIB);
        
        // Read a Code128 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(29)]
        short ReadHorVerCode128BarCode(
                    [In()] long hDIB);
        
        // Read a EAN8 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(32)]
        short ReadHorVerEAN8BarCode(
                    [In()] long hDIB);
        
        // Read a EAN13 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(31)]
        short ReadHorVerEAN13BarCode(
                    [In()] long hDIB);
        
        // Read a UPC-A bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(37)]
        short ReadHorVerUPCABarCode(
                    [In()] long hDIB);
        
        // Read a UPC-E bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(38)]
        short ReadHorVerUPCEBarCode(
                    [In()] long hDIB);
        
        /// <summary>
        /// The skewed reads occupy DispIds 39 to 50, a separate block from the axis-aligned ones.
        /// Like those reads, they take only the image handle as a long and return a short.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(39)]
        short ReadSkewedCodabarBarCode(
                    [In()] long hDIB);
        
        // Read a Code11 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(40)]
        short ReadSkewedCode11BarCode(
                    [In()] long hDIB);
        
        // Read a Code39 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(42)]
        short ReadSkewedCode39BarCode(
                    [In()] long hDIB);
        
        // Read a Industrial 2 from 5 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(45)]
        short ReadSkewedIndustrial25BarCode(
                    [In()] long hDIB);
        
        // Read a Interleaved 2 from 5 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(46)]
        short ReadSkewedInterleaved25BarCode(
                    [In()] long hDIB);
        
        // Read a Matrix 2 from 5 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(47)]
        short ReadSkewedMatrix25BarCode(
                    [In()] long hDIB);
        
        // Read a Plessey bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(48)]
        short ReadSkewedPlesseyBarCode(
                    [In()] long hDIB);
        
        // Read a Code128 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(41)]
        short ReadSkewedCode128BarCode(
                    [In()] long hDIB);
        
        // Read a EAN8 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(44)]
        short ReadSkewedEAN8BarCode(
                    [In()] long hDIB);
        
        // Read a EAN13 bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(43)]
        short ReadSkewedEAN13BarCode(
                    [In()] long hDIB);
        
        // Read a UPC-A bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(49)]
        short ReadSkewedUPCABarCode(
                    [In()] long hDIB);
        
        // Read a UPC-E bar code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(50)]
        short ReadSkewedUPCEBarCode(
                    [In()] long hDIB);
        
        /// <summary>
        /// Unlike the per-symbology reads above, this call takes no symbology argument, so its
        /// arguments do not choose which standard applies. It sits at DispId 9, apart from both
        /// read blocks.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(9)]
        short AutomaticReadHorVerBarCode(
                    [In()] long hDIB);
        
        /// <summary>
        /// This is the skewed counterpart of AutomaticReadHorVerBarCode at DispId 13, with the same
        /// single image-handle argument and short result.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(13)]
        short AutomaticReadSkewedBarCode(
                    [In()] long hDIB);
        
        // Return the orientation of all found Barcodes
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(17)]
        short GetBarCodeOrientation(
                    [In()] long hDIB);
        
        // Retrieve the BarCodePosStruct array
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(18)]
        bool GetBarCodePositionStructValues(
                    [In()] long BarCodePosStruct, 
                    [In()] short Index);
        
        // Find some largest white rectangle in the image
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(25)]
        short GetLargestWhiteRectangle(
                    [In()] long hDIB, 
                    [In()] short iMina, 
                    [In()] short iMinb, 
                    [In()] short nOrientation);
        
        // Finds the positions of Barcode bars in an image.
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(14)]
        int DetectBarCodePositions(
                    [In()] long hDIB, 
                    [In()] short nDilationSize, 
                    [In()] short iMinimalBarNumber, 
                    [In()] double dMinimalSideLengthRatio, 
                    [In()] double dMaxDistanceRatio, 
                    [In()] short iEnlargePercent, 
                    [In()] double dMaxAngleDifference);
        
        // Free the BarCodePosStruct array
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(8)]
        void FreeBarCodePositionStruct(
                    [In()] long BarCodePosStruct);
        
        // Writes a new Bar Code to an rctangular area
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(51)]
        long WriteBarCodeToRectangle(
                    [In()] long hDIB, 
                    [In(), MarshalAs(UnmanagedType.BStr)] string cBuffer, 
                    [In()] short iMinimalBarWidth, 
                    [In()] short iMinimalSpaceWidth, 
                    [In()] short iRatio, 
                    [In()] short iEmptyFrameSize, 
                    [In()] bool bOpacity, 
                    [In()] bool bWriteText);
        
        // Returns the score
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(10)]
        float GetScore();
        
        // Returns the name of encoding
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCoding();
        
        // Returns the string value of the image
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(12)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetBarcodeValue();
        
        // Returns the number of Barcodes
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(15)]
        short GetBarCodeNum();
        
        // Returns the Error Code
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(16)]
        short GetErrCode();
        
        // Returns the top point of the BarCode, x coordinate
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(19)]
        short GetLeftTopX();
        
        // Returns the top point of the BarCode, y coordinate
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(20)]
        short GetLeftTopY();
        
        // Returns the bottom point of the BarCode, x coordinate
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(21)]
        short GetRightBottomX();
        
        // Returns the bottom point of the BarCode, y coordinate
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(22)]
        short GetRightBottomY();
        
        // Returns the Orientation
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(23)]
        double GetOrientation();
        
        // Returns the bar width number of the BarCode
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(24)]
        short GetBarNumber();
        
        // Returns the buffer
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(27)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetBuffer();
        
        // Returns the angle
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(52)]
        int GetAngle();
        
        /// <summary>
        /// Returns a long, matching the width of the hDIB argument, and takes a parent handle as a
        /// long as well. When iShowProgress comes from enumBiBrw1DProgressCodes, cast it to short,
        /// since enum values don't convert implicitly. DispId 53 is the highest positive id in the
        /// interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(53)]
        long Barcode1DRemoveNoise(
                    [In()] long hDIB, 
                    [In()] short N, 
                    [In()] short iShowProgress, 
                    [In()] long hParent);
        
        // About Box
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();
    }
    
    /// <summary>
    /// The values are 0 and 1, so (short)DISPLAY_PROGRESS gives 1 wherever a short argument is
    /// expected.
    /// </summary>
    public enum enumBiBrw1DProgressCodes {
        
        DISPLAY_NONE = 0,
        
        DISPLAY_PROGRESS = 1,
    }
    
    /// <summary>
    /// These values fit the short nOrientation parameter of GetLargestWhiteRectangle only after an
    /// explicit cast. For example, (short)WHITERECT_PORTRAIT gives 2.
    /// </summary>
    public enum enumRectangleOrientations {
        
        WHITERECT_NONE = 0,
        
        WHITERECT_LANDSCAPE = 1,
        
        WHITERECT_PORTRAIT = 2,
    }
    
    /// <summary>
    /// The values run 0, 1, 2 from the left or top edge, through the centre, to the right or bottom
    /// edge.
    /// </summary>
    public enum enumBarCodeAlignments {
        
        BARCODE_ALIGN_LEFT_TOP = 0,
        
        BARCODE_ALIGN_CENTER = 1,
        
        BARCODE_ALIGN_RIGHT_BOTTOM = 2,
    }
    
    /// <summary>
    /// Values 0 and 1 are the two horizontal reading directions and 2 and 3 the two vertical ones,
    /// so value / 2 separates the axis: 3 / 2 = 1 means vertical.
    /// </summary>
    public enum enumBarCodeDirections {
        
        BARCODE_LEFT_TO_RIGHT = 0,
        
        BARCODE_RIGHT_TO_LEFT = 1,
        
        BARCODE_TOP_TO_BOTTOM = 2,
        
        BARCODE_BOTTOM_TO_TOP = 3,
    }
    
    /// <summary>
    /// Zero means success and every failure is negative. This means a caller comparing a short
    /// result from GetErrCode can test &lt; 0 for any error without listing each code.
    /// </summary>
    public enum enumBarCodeErrors {
        
        BARCODE_NO_ERROR = 0,
        
        /// <summary>
        /// -1 is the first failure code; the codes then count down by one per kind of error.
        /// </summary>
        BARCODE_PARAMETER_ERROR = -1,
        
        BARCODE_MEMORY_ERROR = -2,
        
        BARCODE_INVALID_BARCODE_TYPE = -3,
        
        BARCODE_INVALID_BARCODE_VALUE = -4,
        
        /// <summary>
        /// -5 is kept apart from the parameter and memory failures, so "nothing found" can be told
        /// from a call that failed outright.
        /// </summary>
        BARCODE_NO_BARCODE_FOUND = -5,
        
        /// <summary>
        /// -6 is the lowest defined code. A result below -6 matches none of these names, and
        /// Enum.IsDefined returns false for it.
        /// </summary>
        BARCODE_NOT_ENOUGH_SPACE = -6,
    }
    
    /// <summary>
    /// The numbering follows alphabetical order of the names (Codabar 0 through UPC-E 11), not the
    /// order of the DispIds of the read methods. For example, Code128 is 2 here, while its
    /// axis-aligned read is DispId 29 and its skewed read DispId 41.
    /// </summary>
    public enum enumBarCodeStandards {
        
        BARCODETYPE_CODABAR = 0,
        
        BARCODETYPE_CODE11 = 1,
        
        BARCODETYPE_CODE128 = 2,
        
        BARCODETYPE_CODE39 = 3,
        
        BARCODETYPE_EAN8 = 4,
        
        BARCODETYPE_EAN13 = 5,
        
        BARCODETYPE_INDUSTRIAL2FROM5 = 6,
        
        BARCODETYPE_INTERLEAVED2FROM5 = 7,
        
        BARCODETYPE_MATRIX2FROM5 = 8,
        
        BARCODETYPE_PLESSEY = 9,
        
        BARCODETYPE_UPCA = 10,
        
        /// <summary>
        /// 11 is the highest standard, so valid values cover 0 to 11, which is twelve standards,
        /// matching the twelve read methods in each of the axis-aligned and skewed groups.
        /// </summary>
        BARCODETYPE_UPCE = 11,
    }
}
