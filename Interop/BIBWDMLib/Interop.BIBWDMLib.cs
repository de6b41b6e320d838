/*
 * Declares .NET bindings for a COM control. Two enums name rotation steps and numeric result
 * codes. An IDispatch interface lists the control's properties and methods, and a creatable class
 * exposes the same members for direct use. A sealed sink class holds a connection cookie for
 * events. Every member call is routed through IDispatch by its dispatch ID, so those IDs, not the
 * .NET names, must match the control's type library.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BIBWDMLib
{
    /// <summary>
    /// Quarter-turn steps numbered 0 to 3, where the value times 90 gives the angle: for example, 2
    /// gives 180 degrees.
    /// </summary>
    public enum enumBiBwDMRotations
    {
        DM_ROTATION_0 = 0,
        DM_ROTATION_90 = 1,
        DM_ROTATION_180 = 2,
        DM_ROTATION_270 = 3,
    }

    /// <summary>
    /// Zero means success and each failure has its own negative value, so a caller can detect any
    /// failure with a less-than-zero test.
    /// </summary>
    public enum enumBiBwDMErrorCodes
    {
        BARCODEDMW_NO_ERROR = 0,
        BARCODEDMW_PARAMETER_ERROR = -1,
        BARCODEDMW_MEMORY_ERROR = -2,
        BARCODEDMW_DATASTREAM_TOO_LARGE = -3,
        BARCODEDMW_NOT_ENOUGH_SPACE = -4,
    }

    /// <summary>
    /// Calls on this interface are late-bound through IDispatch::Invoke, and each member is found
    /// by its DispId; FHidden keeps the interface out of type browsers.
    /// </summary>
    [ComImport]
    [Guid("3E02ABAB-7F78-4B62-A2BB-B323AEC1BBC7")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden)]
    public interface _DBiBwDM
    {
        [DispId(1)]
        short Orientation { get; set; }
        [DispId(2)]
        short QuietZoneSize { get; set; }
        [DispId(3)]
        short ErrorCode { get; set; }
        [DispId(4)]
        short CellSize { get; set; }
        [DispId(5)]
        bool EnableStructuredAppend { get; set; }
        [DispId(6)]
        int FileID { get; set; }
        [DispId(7)]
        short DMIndex { get; set; }
        [DispId(8)]
        short DMTotalNum { get; set; }
        /// <summary>
        /// PreserveSig passes the control's returned value straight back instead of turning a
        /// failure HRESULT into an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(14)]
        short GetDataMatrixSize(long hDIB, short StartX, short StartY);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(9)]
        bool SetBarcodeArrayLength(int Length);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(10)]
        bool SetBarcodeArrayElementAt(int Element, short Value);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(11)]
        short GetBarcodeArrayElementA(int Element);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(12)]
        int GetBarcodeArrayLength();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(13)]
        int WriteDataMatrix(long hDIB, short StartX, short StartY);

        /// <summary>
        /// -552 is the standard stock dispatch ID for an ActiveX control's About box.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(-552)]
        void AboutBox();
    }

    /// <summary>
    /// FCanCreate lets the runtime create the object from its GUID, FLicensed means creation goes
    /// through the COM licensing class factory, and FControl marks it as an ActiveX control; the
    /// ComSourceInterfaces string is a name list ended by two null characters.
    /// </summary>
    [ComImport]
    [Guid("705ECC76-8EA8-488B-94FD-F9DA16FD683F")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    [ComSourceInterfaces("BIBWDMLib._DBiBwDMEvents\0\0")]
    public class BiBwDMClass : _DBiBwDM, BiBwDM, _DBiBwDMEvents_Event
    {
        /// <summary>
        /// Each extern member is forwarded to the COM object, and its DispId must equal the one on
        /// the same member of _DBiBwDM, or the two routes would reach different members of the
        /// control.
        /// </summary>
        [DispId(1)]
        public virtual extern short Orientation { get; set; }
        [DispId(2)]
        public virtual extern short QuietZoneSize { get; set; }
        [DispId(3)]
        public virtual extern short ErrorCode { get; set; }
        [DispId(4)]
        public virtual extern short CellSize { get; set; }
        [DispId(5)]
        public virtual extern bool EnableStructuredAppend { get; set; }
        [DispId(6)]
        public virtual extern int FileID { get; set; }
        [DispId(7)]
        public virtual extern short DMIndex { get; set; }
        [DispId(8)]
        public virtual extern short DMTotalNum { get; set; }
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(14)]
        public virtual extern short GetDataMatrixSize(long hDIB, short StartX, short StartY);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(9)]
        public virtual extern bool SetBarcodeArrayLength([In] int Length);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(10)]
        public virtual extern bool SetBarcodeArrayElementAt([In] int Element, [In] short Value);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(11)]
        public virtual extern short GetBarcodeArrayElementA([In] int Element);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(12)]
        public virtual extern int GetBarcodeArrayLength();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(13)]
        public virtual extern int WriteDataMatrix([In] long hDIB, [In] short StartX, [In] short StartY);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(-552)]
        public virtual extern void AboutBox();
    }

    /// <summary>
    /// Receives events raised by the control; its constructor is internal, so only this assembly
    /// can create one.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _DBiBwDMEvents_SinkHelper : _DBiBwDMEvents
    {
        /// <summary>
        /// Starts at zero and is public so the code that connects this sink can store the
        /// connection's cookie in it.
        /// </summary>
        public int m_dwCookie;

        internal _DBiBwDMEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
        }
    }
}
