/*
 * Declares the COM interop surface for a licensed ActiveX control whose members take a handle
 * named hDIB, along with event and sink types and the named constants used with it. Callers create
 * the control through the BiBwQR interface, and every property and method is reached by its DispId
 * through IDispatch rather than by vtable position. A caller sets the short-valued properties,
 * loads the barcode data as an array of shorts, and calls WriteQRBarcode at a StartX/StartY
 * position. The three enums give names to short values whose names match ErrorCode, ECCLevel and
 * Orientation.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BIBWQRLib
{
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DBiBwQREvents_SinkHelper : _DBiBwQREvents
	{
		/// <summary>
		/// Public so that the code connecting this sink can store the cookie it receives; the
		/// constructor starts it at 0.
		/// </summary>
		public int m_dwCookie;


		internal _DBiBwQREvents_SinkHelper()
		{
			this.m_dwCookie = 0;
		}
	}

	/// <summary>
	/// ComVisible(false) keeps this interface out of COM type information, so it only exists on the
	/// .NET side for BiBwQR to inherit.
	/// </summary>
	[ComVisible(false)]
	public interface _DBiBwQREvents_Event
	{
	}

	/// <summary>
	/// CoClass makes `new BiBwQR()` in C# create a BiBwQRClass instance. The Guid equals that of
	/// _DBiBwQR, so both interfaces resolve to the same dispinterface.
	/// </summary>
	[ComImport, CoClass(typeof(BiBwQRClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("7A9374D4-5FDB-483C-8DCC-BA8BCD593D8D")]
	public interface BiBwQR : _DBiBwQR, _DBiBwQREvents_Event
	{
	}

	/// <summary>
	/// FLicensed marks creation as license-checked by COM. The ComSourceInterfaces string is a
	/// double-null-terminated list of event interface names, here naming just one.
	/// </summary>
	[ComImport, ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl), Guid("B31CFD28-4476-4CBF-A465-FED4DDE54290"), ComSourceInterfaces("BIBWQRLib._DBiBwQREvents\0\0")]
	public class BiBwQRClass : _DBiBwQR, BiBwQR, _DBiBwQREvents_Event
	{
        /// <summary>
        /// These extern properties have no .NET body; the runtime forwards each access by DispId,
        /// so the numbers must stay equal to those in _DBiBwQR.
        /// </summary>
        [DispId(1)]
        public virtual extern short PixelSize { get; set; }
        [DispId(2)]
        public virtual extern short QuietZoneSize { get; set; }
        [DispId(3)]
        public virtual extern short Orientation { get; set; }
        [DispId(4)]
        public virtual extern short ECCLevel { get; set; }
        [DispId(5)]
        public virtual extern short ErrorCode { get; set; }

		/// <summary>
		/// With PreserveSig, the int result is handed back as is instead of being turned into an
		/// exception. hDIB is a 64-bit long on the .NET side.
		/// </summary>
		[DispId(8), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		public virtual extern int WriteQRBarcode(long hDIB, short StartX, short StartY);
		
		[DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		public virtual extern bool SetBarcodeArrayLength(int Length);
		
		[DispId(10), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		public virtual extern bool SetBarcodeArrayElementAt(int Element, short Value);
		
		[DispId(11), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		public virtual extern short GetBarcodeArrayElementA(int Element);
		
		[DispId(12), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		public virtual extern int GetBarcodeArrayLength();
		
		[DispId(13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		public virtual extern short GetQRWidth(long hDIB);
		
		[DispId(14), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		public virtual extern short GetQRHeight(long hDIB);
		
		/// <summary>
		/// DispId -552 is the standard DISPID_ABOUTBOX slot for ActiveX controls.
		/// </summary>
		[DispId(-552), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), PreserveSig]
		public virtual extern void AboutBox();
	}

	[ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden), Guid("B2F43090-7F92-42CB-8142-2E4FFB7F8BF6")]
	public interface _DBiBwQREvents
	{
	}

	
	/// <summary>
	/// InterfaceIsIDispatch routes every call through IDispatch::Invoke, so member order here does
	/// not matter, but each DispId must match the control's type library.
	/// </summary>
	[ComImport, Guid("7A9374D4-5FDB-483C-8DCC-BA8BCD593D8D"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DBiBwQR
    {
        [DispId(1)]
        short PixelSize { get; set; }
        [DispId(2)]
        short QuietZoneSize { get; set; }
        [DispId(3)]
        short Orientation { get; set; }
        [DispId(4)]
        short ECCLevel { get; set; }
        [DispId(5)]
        short ErrorCode { get; set; }

        [DispId(8), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
		int WriteQRBarcode(long hDIB, short StartX, short StartY);
        
		[DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        bool SetBarcodeArrayLength(int Length);

        [DispId(10), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        bool SetBarcodeArrayElementAt(int Element, short Value);

        [DispId(11), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        short GetBarcodeArrayElementA(int Element);

        [DispId(12), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        int GetBarcodeArrayLength();

        [DispId(13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
		short GetQRWidth(long hDIB);

        [DispId(14), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
		short GetQRHeight(long hDIB);

        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), PreserveSig]
        void AboutBox();
    }

    // Enum Constant Definitions
    public enum enumBiBwQRErrorCodes
    {
        /// <summary>
        /// Zero means success, and every failure code is negative, so a caller can test for a value
        /// below zero.
        /// </summary>
        BARCODEQRW_NO_ERROR                     = 0,
        BARCODEQRW_PARAMETER_ERROR              = -1,
        BARCODEQRW_MEMORY_ERROR                 = -2,
        BARCODEQRW_DATASTREAM_TOO_LARGE         = -3,
        BARCODEQRW_NOT_ENOUGH_SPACE             = -4,
    };

    public enum enumBiBwQRErrorCorrectionLevels
    {
        QR_ECC_LEVEL_0                          = 0,
        QR_ECC_LEVEL_1                          = 1,
        QR_ECC_LEVEL_2                          = 2,
        QR_ECC_LEVEL_3                          = 3,
        QR_ECC_LEVEL_4                          = 4,
        QR_ECC_LEVEL_5                          = 5,
        QR_ECC_LEVEL_6                          = 6,
        QR_ECC_LEVEL_7                          = 7,
        QR_ECC_LEVEL_8                          = 8,
        /// <summary>
        /// AUTO takes the next value, 9, after the numbered levels 0 through 8.
        /// </summary>
        QR_ECC_LEVEL_AUTO                       = 9,
    };

    public enum enumBiBwQRRotations
    {
        /// <summary>
        /// These are indices rather than degrees: QR_ROTATION_90 is 1 and QR_ROTATION_270 is 3.
        /// </summary>
        QR_ROTATION_0                           = 0,
        QR_ROTATION_90                          = 1,
        QR_ROTATION_180                         = 2,
        QR_ROTATION_270                         = 3,
    };
}
