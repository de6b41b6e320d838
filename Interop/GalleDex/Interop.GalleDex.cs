/*
 * Declares the COM interop layer for an ActiveX control that is reached through IDispatch: a
 * creatable class, the dispatch interface it implements, a hidden helper holding one integer
 * field, and two enums of numeric codes. The class and the interface declare the same properties
 * and methods with the same DispIds, so a call through either one reaches the same dispatch member
 * on the COM object. None of the members has a managed body, and no property value is held in a
 * managed field; all state lives inside the COM object. Changing a DispId in only one of the two
 * declarations would send calls to a different member or to none.
 */
namespace GalleDex
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// FHidden keeps this helper out of type-library browsers, and ClassInterfaceType.None stops a
    /// class interface from being generated, so COM sees only the interfaces the class implements.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DBiBrDMEvents_SinkHelper : _DBiBrDMEvents
    {
        /// <summary>
        /// Public so code outside the class can store and read it; the constructor sets it to zero,
        /// so a new helper starts from zero.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Internal, so only code in this assembly can create a helper, while any caller holding
        /// one can still reach the public field.
        /// </summary>
        internal _DBiBrDMEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }

    /// <summary>
    /// ComImport with this Guid makes new BiBrDMClass() create the registered COM object with that
    /// class id. ComSourceInterfaces takes a list of interface names ended by null characters and
    /// names the event source interface. FCanCreate and FControl mark the class as creatable and as
    /// a control.
    /// </summary>
    [ComImport, Guid("A8B237F2-8283-4EC6-84AA-254FA3419D16"), ClassInterface(
        ClassInterfaceType.None), ComSourceInterfaces(
        "GalleDex._DBiBrDMEvents\0\0"), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    public class BiBrDMClass : _DBiBrDM, BiBrDM, _DBiBrDMEvents_Event
    {
        /// <summary>
        /// Each extern member here has no managed body; the runtime routes the get, set or call to
        /// the COM object by this DispId.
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
        public virtual extern short MinimalCellSize { get; set; }
        [DispId(6)]
        public virtual extern short MinimalQuietZoneSize { get; set; }
        [DispId(7)]
        public virtual extern short DMIndex { get; set; }
        [DispId(8)]
        public virtual extern short DMTotalNum { get; set; }
        /// <summary>
        /// FileID is an int while the other properties are shorts, so values assigned to them must
        /// fit in 16 bits, for example 32767 at most.
        /// </summary>
        [DispId(9)]
        public virtual extern int FileID { get; set; }

        /// <summary>
        /// DispIds jump from 9 to 11, and later ones are written in hex: 0x10 is 16 and 0x19 is 25.
        /// They must stay equal to the ids in _DBiBrDM.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        public virtual extern short ReleaseDataMatrixStruct(long DMStructHandle, short NumOfElements);
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool GetDataMatrixStructElement(long DataMatrixStructHandle, short ElementNum);
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetDataMatrixStringLength();
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short GetCheckSumOK();
        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short GetAngle();
        [DispId(0x10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool DetermineDataMatrixStringLength(long DataMatrixStructHandle, short ElementNum);
        [DispId(0x11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int ReadAllDataMatricesOnImage(long hDIB);
        [DispId(0x12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short GetBarcodeNum();
        [DispId(0x13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern short ReadDataMatrix(long hDIB, short iMinCellSize);
        /// <summary>
        /// MarshalAs BStr makes the runtime take the result as a COM BSTR and convert it into a
        /// managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(20)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetOutpString();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x15)]
        public virtual extern bool SetBarcodeArrayLength(int Length);
        [DispId(0x16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool SetBarcodeArrayElementAt(int Element, short Value);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x17)]
        public virtual extern short GetBarcodeArrayElementA(int Element);
        [DispId(0x18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern int GetBarcodeArrayLength();
        [DispId(0x19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern long BarcodeDataMatrixRemoveNoise(long hDIB, short N, short iShowProgress, long hParent);
        /// <summary>
        /// DispId -552 is the standard DISPID_ABOUTBOX, the id COM containers use to show a
        /// control's About box.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-552)]
        public virtual extern void AboutBox();
    }

    /// <summary>
    /// InterfaceIsIDispatch makes calls go through IDispatch::Invoke, where each member is found by
    /// its DispId rather than by its place in a vtable, so member order here does not matter but
    /// the ids do.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("09E36889-5746-4CF0-9637-4C27BD17484D"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DBiBrDM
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
        short MinimalCellSize { get; set; }
        [DispId(6)]
        short MinimalQuietZoneSize { get; set; }
        [DispId(7)]
        short DMIndex { get; set; }
        [DispId(8)]
        short DMTotalNum { get; set; }
        [DispId(9)]
        int FileID { get; set; }

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(11)]
        short ReleaseDataMatrixStruct(long DMStructHandle, short NumOfElements);
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool GetDataMatrixStructElement(long DataMatrixStructHandle, short ElementNum);
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int GetDataMatrixStringLength();
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short GetCheckSumOK();
        [DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short GetAngle();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x10)]
        bool DetermineDataMatrixStringLength(long DataMatrixStructHandle, short ElementNum);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x11)]
        int ReadAllDataMatricesOnImage(long hDIB);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x12)]
        short GetBarcodeNum();
        [DispId(0x13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short ReadDataMatrix(long hDIB, short iMinCellSize);
        /// <summary>
        /// The return value is converted from a BSTR, matching the same member on BiBrDMClass; both
        /// declarations have to keep the same marshaling.
        /// </summary>
        [DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetOutpString();
        [DispId(0x15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool SetBarcodeArrayLength(int Length);
        [DispId(0x16), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool SetBarcodeArrayElementAt(int Element, short Value);
        [DispId(0x17), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        short GetBarcodeArrayElementA(int Element);
        [DispId(0x18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        int GetBarcodeArrayLength();
        [DispId(0x19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        long BarcodeDataMatrixRemoveNoise(long hDIB, short N, short iShowProgress, long hParent);
        /// <summary>
        /// Uses the same standard About box DispId as the class, so a container can call it through
        /// either type.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AboutBox();
    }

    /// <summary>
    /// Success is 0 and every failure value is negative, so a result below zero means an error. The
    /// members are listed out of numeric order, which has no effect because each one has an
    /// explicit value.
    /// </summary>
    public enum enumBiBrDMErrorCodes
    {
        BARCODEDMR_BARCODE_NOT_FOUND = -3,
        BARCODEDMR_MEMORY_ERROR = -2,
        BARCODEDMR_NO_ERROR = 0,
        BARCODEDMR_PARAMETER_ERROR = -1
    }

    /// <summary>
    /// Int-backed with two values, 0 and 1, so using one where a short is expected needs an
    /// explicit cast.
    /// </summary>
    public enum enumBiBrDMProgressCodes
    {
        DISPLAY_NONE = 0,
        DISPLAY_PROGRESS = 1
    }
}
