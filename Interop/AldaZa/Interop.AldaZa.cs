#pragma warning disable CS1591

namespace AldaZa
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// Event sink wrapper for the control's event interface. It only stores a connection cookie;
    /// the shown code forwards no events.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DElnoRelEvents_SinkHelper : _DElnoRelEvents
    {
        
        /// <summary>
        /// Cookie for the event-sink connection point connection. It holds 0 until a connection is
        /// made, and it is needed to disconnect the sink later.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Internal, so only this assembly can create sinks; callers get them through event
        /// subscription.
        /// </summary>
        internal _DElnoRelEvents_SinkHelper()
        {
            // Zero marks the sink as not yet connected.
            this.m_dwCookie = 0;
        }
    }

    /// <summary>
    /// ElnoRel Control
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    [Guid("4ED4CBB4-A60E-4146-8457-42E7CD0518EF")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces(typeof(_DElnoRelEvents))]
    [ComImport()]
    public class ElnoRelClass : IPdf417BarcodeWriter, IPdf417Writer, _DElnoRelEvents_Event
    {
        [DispId(1)]
        public virtual extern bool TruncatedSymbol { get; set; }
        [DispId(2)]
        public virtual extern short Columns { get; set; }
        [DispId(3)]
        public virtual extern short Rows { get; set; }
        [DispId(4)]
        public virtual extern short ECCLevel { get; set; }
        [DispId(5)]
        public virtual extern short ModuleWidth { get; set; }
        [DispId(6)]
        public virtual extern short ModuleHeight { get; set; }
        [DispId(7)]
        public virtual extern short Orientation { get; set; }
        [DispId(8)]
        public virtual extern short ErrorCode { get; set; }
        [DispId(9)]
        public virtual extern short QuietZoneSize { get; set; }

        
        /// <summary>
        /// PDF417 Barcode Writer
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(10)]
        public virtual extern int WritePDF417Barcode(long hDIB, short StartX, short StartY);
        
        /// <summary>
        /// Sets size of the data array
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        public virtual extern bool SetBarcodeArrayLength(int Length);
        
        /// <summary>
        /// Sets the value of the element at a given index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(12)]
        public virtual extern bool SetBarcodeArrayElementAt(int Element, short Value);
        
        /// <summary>
        /// Returns the value of the element at a given index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(13)]
        public virtual extern short GetBarcodeArrayElementA(int Element);
        
        /// <summary>
        /// Returns the size of the data array
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(14)]
        public virtual extern int GetBarcodeArrayLength();
        
        /// <summary>
        /// Returns the width in pixels that the barcode will occupy
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(15)]
        public virtual extern short GetPDF417Width(long hDIB, short StartX, short StartY);
        
        /// <summary>
        /// Returns the height in pixels that the barcode will occupy
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(16)]
        public virtual extern short GetPDF417Height(long hDIB, short StartX, short StartY);

        /// <summary>
        /// About box.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-552)]
        public virtual extern void AboutBox();
    }

    /// <summary>
    /// ElnoRel Control
    /// </summary>
    [ComImport()]
    [Guid("7A637D37-FF5D-460D-8CF6-E91604977D20")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface IPdf417BarcodeWriter
    {
        [DispId(1)]
        bool TruncatedSymbol { get; set; }
        [DispId(2)]
        short Columns { get; set; }
        [DispId(3)]
        short Rows { get; set; }
        [DispId(4)]
        short ECCLevel { get; set; }
        [DispId(5)]
        short ModuleWidth { get; set; }
        [DispId(6)]
        short ModuleHeight { get; set; }
        [DispId(7)]
        short Orientation { get; set; }
        [DispId(8)]
        short ErrorCode { get; set; }
        [DispId(9)]
        short QuietZoneSize { get; set; }


        /// <summary>
        /// PDF417 Barcode Writer
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(10)]
        int WritePDF417Barcode(long hDIB, short StartX, short StartY);

        /// <summary>
        /// Sets size of the data array
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        bool SetBarcodeArrayLength(int Length);

        /// <summary>
        /// Sets the value of the element at a given index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(12)]
        bool SetBarcodeArrayElementAt(int Element, short Value);

        /// <summary>
        /// Returns the value of the element at a given index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(13)]
        short GetBarcodeArrayElementA(int Element);

        /// <summary>
        /// Returns the size of the data array
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(14)]
        int GetBarcodeArrayLength();

        /// <summary>
        /// Returns the width in pixels that the barcode will occupy
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(15)]
        short GetPDF417Width(long hDIB, short StartX, short StartY);

        /// <summary>
        /// Returns the height in pixels that the barcode will occupy
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(16)]
        short GetPDF417Height(long hDIB, short StartX, short StartY);

        /// <summary>
        /// About box.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();
    }
    
    /// <summary>
    /// Rotation steps of 90 degrees. The values 0 to 3 count quarter turns, so the angle is value
    /// times 90; for example, P417_ROTATION_270 = 3 gives 270 degrees.
    /// </summary>
    public enum enumElnoRelRotations
    {
        
        /// <summary>
        /// Barcode drawn unrotated.
        /// </summary>
        P417_ROTATION_0 = 0,
        
        P417_ROTATION_90 = 1,
        
        P417_ROTATION_180 = 2,
        
        P417_ROTATION_270 = 3,
    }
    
    /// <summary>
    /// PDF417 error-correction levels. Levels 0 through 8 map directly to the numeric value, and 9
    /// is reserved for automatic selection.
    /// </summary>
    public enum enumElnoRelErrorCorrectionLevels
    {
        
        /// <summary>
        /// Lowest level, with the least correction data.
        /// </summary>
        P417_ECC_LEVEL_0 = 0,
        
        P417_ECC_LEVEL_1 = 1,
        
        P417_ECC_LEVEL_2 = 2,
        
        P417_ECC_LEVEL_3 = 3,
        
        P417_ECC_LEVEL_4 = 4,
        
        P417_ECC_LEVEL_5 = 5,
        
        P417_ECC_LEVEL_6 = 6,
        
        /// <summary>
        /// Levels run contiguously, so a level can be cast from an int in the range 0 to 8.
        /// </summary>
        P417_ECC_LEVEL_7 = 7,
        
        P417_ECC_LEVEL_8 = 8,
        
        /// <summary>
        /// Not a real level; it asks the control to choose one, so don't treat it as level 9.
        /// </summary>
        P417_ECC_LEVEL_AUTO = 9,
    }
    
    /// <summary>
    /// Result codes returned by the writer. Success is 0 and every failure is negative, so callers
    /// can test for a result below zero.
    /// </summary>
    public enum Pdf417ErrorCodes
    {
        
        /// <summary>
        /// Writing succeeded.
        /// </summary>
        BARCODEP417W_NO_ERROR = 0,
        
        /// <summary>
        /// An argument such as the bitmap handle, the position or an index was rejected.
        /// </summary>
        BARCODEP417W_PARAMETER_ERROR = -1,
        
        BARCODEP417W_MEMORY_ERROR = -2,
        
        /// <summary>
        /// The data array holds more than one barcode can encode.
        /// </summary>
        BARCODEP417W_DATASTREAM_TOO_LARGE = -3,
        
        /// <summary>
        /// The barcode does not fit in the bitmap from the given start position. Compare
        /// GetPDF417Width and GetPDF417Height with the bitmap size before writing.
        /// </summary>
        BARCODEP417W_NOT_ENOUGH_SPACE = -4,
    }
}
#pragma warning restore CS1591
