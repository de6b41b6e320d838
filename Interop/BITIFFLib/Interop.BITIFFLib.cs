/*
 * Declares the COM-facing types of a TIFF imaging component. A dispatch-only event interface has
 * callbacks that report split, merge and cut progress and the completion of URL image loads and
 * downloads. Each event has a matching delegate with the same parameters so .NET handlers can
 * subscribe, and enums define option values passed to the component.
 */
namespace BITIFFLib {
    using System;
    using System.Runtime.InteropServices;


    /// <summary>
    /// The component raises these events through IDispatch, so each method is matched by its DispId
    /// rather than by name or order; changing an id stops that callback from arriving.
    /// </summary>
    [ComImport]
    [Guid("4D046FCB-85AB-4D9E-8089-4B303F0D6656")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _DBITiffEvents {

        [PreserveSig]
        [DispId(1)]
        void SplitProgress(short nTotalNumberOfImages, short nCurrentImage);

        [PreserveSig]
        [DispId(2)]
        void MergeProgress(short nTotalNumberOfImages, short nCurrentImage);

        [PreserveSig]
        [DispId(3)]
        void CutProgress(short nTotalNumberOfImages, short nCurrentImage);

        [PreserveSig]
        [DispId(4)]
        void URLLoadImageComplete(long hDIB);

        [PreserveSig]
        [DispId(5)]
        void URLDownloadImageFileComplete();
    }

    [ComVisible(false)]
    public delegate void _DBITiffEvents_SplitProgressEventHandler(

                    short nTotalNumberOfImages, 

                    short nCurrentImage);

    [ComVisible(false)]
    public delegate void _DBITiffEvents_MergeProgressEventHandler(

                    short nTotalNumberOfImages, 

                    short nCurrentImage);

    [ComVisible(false)]
    public delegate void _DBITiffEvents_CutProgressEventHandler(

                    short nTotalNumberOfImages, 

                    short nCurrentImage);

    [ComVisible(false)]
    public delegate void _DBITiffEvents_URLLoadImageCompleteEventHandler(

                    long hDIB);

    [ComVisible(false)]
    public delegate void _DBITiffEvents_URLDownloadImageFileCompleteEventHandler();

    /// <summary>
    /// Each value is a separate bit, so options can be combined, e.g. tifafTextItalic |
    /// tifafTextBold gives 6.
    /// </summary>
    public enum enumAsciiFlags {
        tifafMeasureInch = 1,
        tifafTextItalic = 2,
        tifafTextBold = 4,
        tifafMeasureMeter = 8
    }

    public enum enumByteOrder {
        /// <summary>
        /// 18761 is 0x4949 and 19789 is 0x4D4D, the two byte-order marks a TIFF header can start
        /// with.
        /// </summary>
        tifboLowToHigh = 18761,
        tifboHighToLow = 19789
    }

    public enum enumCCITTCompression {
        tifCcittNoComp,
        tifCcittG31dNoEol,
        tifCcittG31dEol,
        tifCcittG32d,
        tifCcittG4
    }

    public enum enumCompressionTypes {
        TCOMP_NOCOMP = 201,
        TCOMP_PACKBITS = 202,
        TCOMP_LZW = 203,
        TCOMP_LZW_DIFF = 204,
        TCOMP_CCITTG2 = 205,
        TCOMP_CCITTG31D = 206,
        TCOMP_CCITTG32D = 207,
        TCOMP_CCITTG4 = 208,
        TCOMP_JPEG = 209
    }

    public enum enumFillOrder {
        tiffoNormal = 1,
        tiffoReverse = 2
    }

    public enum enumOpenModes {
        tifomRead,
        tifomAppend = 2,
        /// <summary>
        /// Implicitly numbered after tifomAppend, so it is 3; no member has the value 1.
        /// </summary>
        tifomCreate
    }

    public enum enumTagTypes {
        tifttUnknown,
        tifttByte,
        tifttAscii,
        tifttShort,
        tifttLong,
        tifttRational
    }
}
