/*
 * Declares the interop types for a PDF417 reading component. There is a dispatch interface bound
 * by DispId, a COM class implementing it with extern members that carry the same ids, and a
 * coclass interface that shares the dispatch interface's GUID and names the class through CoClass.
 * An empty events interface and a sink helper for it complete the set. No member has a managed
 * body, so each call is dispatched to the COM object and its result is whatever value the
 * component returns.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BIBRP417Lib
{
    /// <summary>
    /// The PDF417 reader's dispatch interface; calls are bound by DispId, as on the QR reader.
    /// </summary>
    [Guid("8C0F8577-1AB4-4F63-80F3-00D12CB97404"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DBiBrP417
    {
        /// <summary>
        /// Each property's getter and setter share one DispId, and COM tells them apart by invoke
        /// kind. All four rect values are shorts, so an int variable needs an explicit cast before
        /// assignment.
        /// </summary>
        [DispId(1)]
        short rectLeftTopX { get; set; }
        [DispId(2)]
        short rectLeftTopY { get; set; }
        [DispId(3)]
        short rectHorizontalSize { get; set; }
        [DispId(4)]
        short rectVerticalSize { get; set; }
        /// <summary>
        /// FilterSize and MinimalQuietZoneSize are plain shorts, and nothing on the managed side
        /// limits their range.
        /// </summary>
        [DispId(5)]
        short FilterSize { get; set; }
        [DispId(6)]
        short MinimalQuietZoneSize { get; set; }
        /// <summary>
        /// The struct handle is a plain long that the garbage collector neither tracks nor frees.
        /// NumOfElements is a short, so at most 32767 can be passed.
        /// </summary>
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short ReleaseP417Struct(long P417StructHandle, short NumOfElements);
        /// <summary>
        /// ElementNum is a short, narrower than the int count from GetBarcodeNum. Passing that
        /// count here takes an explicit cast in C#.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool GetP417StructElement(long P417StructHandle, short ElementNum);
        /// <summary>
        /// Takes no arguments, so the length it returns comes from state in the component instance.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int GetP417StringLength();
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetECCLevel();
        /// <summary>
        /// An int, so the angle arrives as a whole number.
        /// </summary>
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int GetAngle();
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int GetBarcodeNum();
        /// <summary>
        /// Both the image handle and the result are longs, the same type as the P417StructHandle
        /// parameters above.
        /// </summary>
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        long ReadAllP417BarcodesOnImage(long hDIB);
        [DispId(16), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool SetBarcodeArrayLength(int Length);
        /// <summary>
        /// Array lengths and indexes are ints here, while element values come back as shorts. For
        /// example, index 40000 is accepted by the type, but any value read back fits in -32768 to
        /// 32767.
        /// </summary>
        [DispId(18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetBarcodeArrayElementA(int Element);
        [DispId(19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int GetBarcodeArrayLength();
        /// <summary>
        /// iShowProgress is a short rather than a bool, and hWnd travels as a long. Like
        /// ReadAllP417BarcodesOnImage, this returns a long.
        /// </summary>
        [DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        long ReadAllPDF417BarRemoveNoise(long hDIB, short N, short iShowProgress, long hWnd);
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AboutBox();
    }

    /// <summary>
    /// Each extern member repeats the DispId of its _DBiBrP417 counterpart, so a call made through
    /// the class or through either interface reaches the same dispatch member. Changing an id on
    /// one side only would send the two routes to different members.
    /// </summary>
    [ComImport, Guid("BDDED169-605F-4A80-83EA-3974A20BE7B7"), ComSourceInterfaces("BIBRP417Lib._DBiBrP417Events\0\0"), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None)]
    public class BiBrP417Class : _DBiBrP417, BiBrP417, _DBiBrP417Events_Event
    {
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
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short ReleaseP417Struct(long P417StructHandle, short NumOfElements);
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool GetP417StructElement(long P417StructHandle, short ElementNum);
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int GetP417StringLength();
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetECCLevel();
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int GetAngle();
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int GetBarcodeNum();
        /// <summary>
        /// The class-side signature has to stay identical to the interface's, because calls through
        /// a BiBrP417Class reference use this declaration.
        /// </summary>
        [DispId(14), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern long ReadAllP417BarcodesOnImage(long hDIB);
        [DispId(16), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool SetBarcodeArrayLength(int Length);
        [DispId(18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetBarcodeArrayElementA(int Element);
        [DispId(19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int GetBarcodeArrayLength();
        [DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern long ReadAllPDF417BarRemoveNoise(long hDIB, short N, short iShowProgress, long hWnd);
        [DispId(-552), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AboutBox();
    }

    /// <summary>
    /// Because of CoClass, writing new BiBrP417() in C# creates a BiBrP417Class. The GUID matches
    /// _DBiBrP417's, so a cast to this interface asks COM for the same IID.
    /// </summary>
    [ComImport, CoClass(typeof(BiBrP417Class)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("8C0F8577-1AB4-4F63-80F3-00D12CB97404")]
    public interface BiBrP417 : _DBiBrP417, _DBiBrP417Events_Event
    {
    }

    /// <summary>
    /// The events interface whose IID the event provider asks the connection point container for.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("18D47005-991B-47E9-A723-76390067C3F8")]
    public interface _DBiBrP417Events
    {
    }

    /// <summary>
    /// Managed-only and empty, so the class offers no .NET events to subscribe to.
    /// </summary>
    [ComVisible(false)]
    public interface _DBiBrP417Events_Event
    {
    }

    /// <summary>
    /// Implements the empty events interface, so a connected sink exposes no methods for the
    /// component to call. The constructor is internal, so only this assembly can create one.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DBiBrP417Events_SinkHelper : _DBiBrP417Events
    {
        /// <summary>
        /// Public and mutable. It starts at 0, and nothing in this file assigns it anything else.
        /// </summary>
        public int m_dwCookie;

        internal _DBiBrP417Events_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }
}
