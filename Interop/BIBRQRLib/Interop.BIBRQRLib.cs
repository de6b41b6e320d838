/*
 * Declares managed bindings for a COM control that reads QR barcodes. BiBrQRClass is a
 * runtime-implemented wrapper whose extern members forward to the COM object. _DBiBrQR is the
 * dispatch interface, carrying the same members under the same dispatch ids. Callers read and
 * write six short properties and call methods such as ReadAllQRBarcodesOnImage, and the runtime
 * routes each call through IDispatch by its DispId. Two enums give named integer values, and the
 * only managed state is the cookie field on the sink helper.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BIBRQRLib
{
    
    
    /// <summary>
    /// Hidden from type-library browsers and given no generated class interface, so it is reached
    /// only through the interface it implements; the internal constructor lets only code in this
    /// assembly create one.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DBiBrQREvents_SinkHelper : _DBiBrQREvents
    {
        /// <summary>
        /// Public and writable, so any value it holds is set from outside the class; the
        /// constructor only resets it to zero.
        /// </summary>
        public int m_dwCookie;

        internal _DBiBrQREvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    /// <summary>
    /// ComImport with ClassInterfaceType.None means the runtime creates the COM object by this Guid
    /// and exposes no generated class interface. The type-library flags mark it as creatable,
    /// licensed and a control, so creating it goes through COM licensing. ComSourceInterfaces names
    /// _DBiBrQREvents as the event source in a null-separated list that ends with a double null.
    /// </summary>
    [ComImport, Guid("A8CCE446-14E9-45FF-B607-F3942534B3DF"), ComSourceInterfaces("BIBRQRLib._DBiBrQREvents\0\0"), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None)]
    public class BiBrQRClass : _DBiBrQR, BiBrQR, _DBiBrQREvents_Event
    {
        /// <summary>
        /// Each property is a 16-bit signed value, so only -32768 to 32767 can be passed. Dispatch
        /// ids 1 to 6 must match those in _DBiBrQR because calls are bound by id, not by name.
        /// </summary>
        [DispId(1)]
        public virtual extern short rectLeftTopX { get; set; }
        [DispId(2)]
        public virtual extern short rectLeftTopY { get; set; }
        [DispId(3)]
        public virtual extern short rectHorizontalSize { get; set; }
        [DispId(4)]
        public virtual extern short rectVerticalSize { get; set; }
        [DispId(5)]
        public virtual extern short FilterSize { get; set; }
        [DispId(6)]
        public virtual extern short MinimalQuietZoneSize { get; set; }

        /// <summary>
        /// InternalCall with MethodCodeType.Runtime means the runtime supplies the body.
        /// PreserveSig hands back the COM method's own return value instead of turning a failure
        /// HRESULT into an exception, so callers must check each result themselves.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)]
        public virtual extern short ReleaseQRStruct(long QRStructHandle, short NumOfElements);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(9)]
        public virtual extern bool GetQRStructElement(long QRStructHandle, short ElementNum);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        public virtual extern int GetQRStringLength();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(11)]
        public virtual extern short GetECCLevel();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(12)]
        public virtual extern int GetAngle();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(13)]
        public virtual extern int GetBarcodeNum();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        public virtual extern int ReadAllQRBarcodesOnImage(long hDIB);
        /// <summary>
        /// The returned BSTR is copied into a managed string, and the marshaller frees the native
        /// BSTR after copying.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetOutpString();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(16)]
        public virtual extern bool SetBarcodeArrayLength(int Length);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(17)]
        public virtual extern bool SetBarcodeArrayElementAt(int Element, short Value);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(18)]
        public virtual extern short GetBarcodeArrayElementA(int Element);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(19)]
        public virtual extern int GetBarcodeArrayLength();
        /// <summary>
        /// Handles such as hDIB and hWnd travel as 64-bit long values rather than IntPtr, so
        /// callers convert window and bitmap handles to long before passing them.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(20)]
        public virtual extern long BarcodeQRRemoveNoise(long hDIB, short N, short iShowProgress, long hWnd);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(21)]
        public virtual extern short GetCheckSumOK();
        /// <summary>
        /// Dispatch id -552 is the standard id for an About box, so containers can show it without
        /// knowing the method name.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        public virtual extern void AboutBox();
    }

    /// <summary>
    /// Dispatch-only interface: calls go through IDispatch::Invoke by id, so the DispId on each
    /// member decides what the control runs, not the member's order or name. These ids mirror those
    /// on BiBrQRClass, and the hidden flag keeps the interface out of browsers.
    /// </summary>
    [Guid("6B1A3F05-8D1F-425B-89BD-4F6574D8282B"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DBiBrQR
    {
        [DispId(1)]
        short rectLeftTopX { get; set; }
        [DispId(2)]
        short rectLeftTopY { get; set; }
        [DispId(3)]
        short rectHorizontalSize { get; set; }
        [DispId(4)]
        short rectVerticalSize { get; set; }
        [DispId(5)]
        short FilterSize { get; set; }
        [DispId(6)]
        short MinimalQuietZoneSize { get; set; }

        /// <summary>
        /// The same PreserveSig rule applies as on the class: a returned short, bool or int is the
        /// control's own result, not an HRESULT, and failures do not throw.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)]
        short ReleaseQRStruct(long QRStructHandle, short NumOfElements);
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool GetQRStructElement(long QRStructHandle, short ElementNum);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        int GetQRStringLength();
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetECCLevel();
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int GetAngle();
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int GetBarcodeNum();
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int ReadAllQRBarcodesOnImage(long hDIB);
        [DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetOutpString();
        [DispId(16), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool SetBarcodeArrayLength(int Length);
        [DispId(17), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool SetBarcodeArrayElementAt(int Element, short Value);
        [DispId(18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetBarcodeArrayElementA(int Element);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(19)]
        int GetBarcodeArrayLength();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(20)]
        long BarcodeQRRemoveNoise(long hDIB, short N, short iShowProgress, long hWnd);
        [DispId(21), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetCheckSumOK();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        void AboutBox();
    }

    /// <summary>
    /// Zero means no error and every listed failure is negative, so a single test for less than
    /// zero catches all three failure codes.
    /// </summary>
    public enum enumBiBrQRErrorCodes
    {
        
        BARCODEQRR_NO_ERROR = 0,
        
        BARCODEQRR_PARAMETER_ERROR = -1,
        
        BARCODEQRR_MEMORY_ERROR = -2,
        
        BARCODEQRR_BARCODE_NOT_FOUND = -3,
    }
    /// <summary>
    /// Holds two named values: 0 for no display and 1 for progress display.
    /// </summary>
    public enum enumBiBrQRProgressCodes
    {
        
        DISPLAY_NONE = 0,
        
        DISPLAY_PROGRESS = 1,
    }
}
