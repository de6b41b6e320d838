/*
 * Declares the COM class for a one-dimensional barcode component, as extern members bound to
 * DispIds with no managed code. Its members form several groups. There are short properties for a
 * rectangle and two modes, and per-symbology readers that take an image handle, in a
 * horizontal/vertical set and a skewed set, plus two automatic readers. Position detection works
 * with a separate struct handle, two methods share one text-and-sizing parameter list, and
 * parameterless getters such as GetScore and the corner getters complete the class. Only the
 * DispId decides which component routine a call reaches; member names and declaration order play
 * no part.
 */
namespace BIBRW1DLib
{
    /// <summary>
    /// COM class for the barcode component. FCanCreate allows direct creation, and FLicensed means
    /// creation passes through the component's licensing check. The event source name list is
    /// null-separated, hence the trailing nulls.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | global::System.Runtime.InteropServices.TypeLibTypeFlags.FLicensed | global::System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.ComSourceInterfaces("BIBRW1DLib._DBiBrw1DEvents\0\0")]
    [global::System.Runtime.InteropServices.Guid("1654831E-D587-41A8-9BF9-1FF19B286611")]
    [global::System.Runtime.InteropServices.ComImport()]
    public class BiBrw1DClass : global::BIBRW1DLib._DBiBrw1D, global::BIBRW1DLib.BiBrw1D, global::BIBRW1DLib._DBiBrw1DEvents_Event
    {
        /// <summary>
        /// Getter and setter share DispId 1, and COM tells them apart by invoke kind. Like the
        /// other five properties it is a short: the constant 120 assigns directly, but an int
        /// variable needs a cast such as (short)x.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1)]
        public virtual extern short RectLeftTopX { get; set; }
        [global::System.Runtime.InteropServices.DispId(2)]
        public virtual extern short RectLeftTopY { get; set; }
        /// <summary>
        /// RectHorizontalSize and RectVerticalSize, ids 3 and 4, are shorts as well. Nothing here
        /// rejects zero or negative values, so any such check belongs to the component.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(3)]
        public virtual extern short RectHorizontalSize { get; set; }
        [global::System.Runtime.InteropServices.DispId(4)]
        public virtual extern short RectVerticalSize { get; set; }
        /// <summary>
        /// BarcodeDirection and BarcodeStandard, ids 5 and 6, hold plain short codes. No enum
        /// constrains them, so the accepted values are whatever the component defines.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(5)]
        public virtual extern short BarcodeDirection { get; set; }
        [global::System.Runtime.InteropServices.DispId(6)]
        public virtual extern short BarcodeStandard { get; set; }
        /// <summary>
        /// Takes the same eight parameters in the same order as WriteBarCodeToRectangle. This one
        /// is id 90 and returns int; that one is id 51 and returns long. Dispatch arguments are
        /// positional, so swapping two shorts such as iMinimalBarWidth and iMinimalSpaceWidth still
        /// compiles but changes the call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(90)]
        public virtual extern int GetBarCodeWidth(long hDIB, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string cBuffer, short iMinimalBarWidth, short iMinimalSpaceWidth, short iRatio, short iEmptyFrameSize, bool bOpacity, bool bWriteText);

        /// <summary>
        /// Every member forwards to the COM object; there is no managed body. PreserveSig keeps
        /// each signature as written, so the declared return value is the whole result and no
        /// HRESULT is turned into an exception. The image handle travels as a C# long, which is 64
        /// bits wide.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(26)]
        public virtual extern short ReadHorVerCodabarBarCode(long hDIB);
        /// <summary>
        /// Every reader below has the signature short(long), so the compiler cannot notice a DispId
        /// attached to the wrong one. Code11 is 28 here and 40 in the skewed set.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(28)]
        public virtual extern short ReadHorVerCode11BarCode(long hDIB);
        /// <summary>
        /// Code39 is 30 here and 42 skewed.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(30)]
        public virtual extern short ReadHorVerCode39BarCode(long hDIB);
        /// <summary>
        /// Industrial25 is 33 here and 45 skewed.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(33)]
        public virtual extern short ReadHorVerIndustrial25BarCode(long hDIB);
        /// <summary>
        /// Interleaved25 is 34 here and 46 skewed.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(34)]
        public virtual extern short ReadHorVerInterleaved25BarCode(long hDIB);
        /// <summary>
        /// Matrix25 is 35 here and 47 skewed.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(35)]
        public virtual extern short ReadHorVerMatrix25BarCode(long hDIB);
        /// <summary>
        /// Plessey is 36 here and 48 skewed. Except for Codabar, which goes from 26 to 39, a step
        /// of 13, every skewed id is this set's id plus 12; for example, 36 + 12 = 48.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(36)]
        public virtual extern short ReadHorVerPlesseyBarCode(long hDIB);
        /// <summary>
        /// DispIds follow the type library, not the order of declaration. Code128 is 29, between
        /// Code11 at 28 and Code39 at 30. Each id must stay with its own method, or dispatch calls
        /// the wrong reader.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(29)]
        public virtual extern short ReadHorVerCode128BarCode(long hDIB);
        /// <summary>
        /// EAN8 is declared before EAN13 but carries 32 against EAN13's 31, so declaration order
        /// and id order differ here. EAN8 is 44 in the skewed set.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(32)]
        public virtual extern short ReadHorVerEAN8BarCode(long hDIB);
        /// <summary>
        /// EAN13 is 31 here and 43 skewed.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(31)]
        public virtual extern short ReadHorVerEAN13BarCode(long hDIB);
        /// <summary>
        /// UPCA is 37 here and 49 skewed.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(37)]
        public virtual extern short ReadHorVerUPCABarCode(long hDIB);
        /// <summary>
        /// UPCE is 38 here and 50 skewed, the highest reader id in both sets.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(38)]
        public virtual extern short ReadHorVerUPCEBarCode(long hDIB);
        /// <summary>
        /// The skewed readers use their own DispId range, 39 to 50. It parallels the horizontal and
        /// vertical readers at 26 to 38, but symbologies sit at different offsets, e.g. Code128 is
        /// 41 here and 29 there.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(39)]
        public virtual extern short ReadSkewedCodabarBarCode(long hDIB);
        /// <summary>
        /// Code11 at 40 directly follows Codabar at 39. In the other set they are 28 and 26, with
        /// GetBuffer's 27 between them.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(40)]
        public virtual extern short ReadSkewedCode11BarCode(long hDIB);
        /// <summary>
        /// Code39 is 42, one above Code128's 41.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(42)]
        public virtual extern short ReadSkewedCode39BarCode(long hDIB);
        /// <summary>
        /// 45 = 33 + 12, the Industrial25 id from the other set plus 12.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(45)]
        public virtual extern short ReadSkewedIndustrial25BarCode(long hDIB);
        /// <summary>
        /// 46 = 34 + 12.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(46)]
        public virtual extern short ReadSkewedInterleaved25BarCode(long hDIB);
        /// <summary>
        /// 47 = 35 + 12.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(47)]
        public virtual extern short ReadSkewedMatrix25BarCode(long hDIB);
        /// <summary>
        /// 48 = 36 + 12.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(48)]
        public virtual extern short ReadSkewedPlesseyBarCode(long hDIB);
        /// <summary>
        /// Declared after Plessey but carries 41, between Code11 at 40 and Code39 at 42. Moving
        /// this declaration does not change its id.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(41)]
        public virtual extern short ReadSkewedCode128BarCode(long hDIB);
        /// <summary>
        /// EAN8 at 44 and EAN13 at 43 below are declared in reverse id order.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(44)]
        public virtual extern short ReadSkewedEAN8BarCode(long hDIB);
        /// <summary>
        /// 43 = 31 + 12.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(43)]
        public virtual extern short ReadSkewedEAN13BarCode(long hDIB);
        /// <summary>
        /// 49 = 37 + 12.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(49)]
        public virtual extern short ReadSkewedUPCABarCode(long hDIB);
        /// <summary>
        /// 50 closes the skewed range. The next ids in use are 51, 52 and 53, for
        /// WriteBarCodeToRectangle, GetAngle and Barcode1DRemoveNoise.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(50)]
        public virtual extern short ReadSkewedUPCEBarCode(long hDIB);
        /// <summary>
        /// The two automatic readers take no symbology. DispId 9 covers the horizontal and vertical
        /// case and 13 the skewed case.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(9)]
        public virtual extern short AutomaticReadHorVerBarCode(long hDIB);
        /// <summary>
        /// Id 13 sits among the low ids, outside 39 to 50, so the skewed range alone does not
        /// locate every skewed reader.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(13)]
        public virtual extern short AutomaticReadSkewedBarCode(long hDIB);
        /// <summary>
        /// Unlike GetOrientation and GetAngle, this one takes the image itself. It returns a short,
        /// a third result type next to their double and int.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(17)]
        public virtual extern short GetBarCodeOrientation(long hDIB);
        /// <summary>
        /// BarCodePosStruct is an unmanaged pointer carried as a plain long. The garbage collector
        /// neither tracks nor releases it, and Index is only as wide as a short, up to 32767.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(18)]
        public virtual extern bool GetBarCodePositionStructValues(long BarCodePosStruct, short Index);
        /// <summary>
        /// Only a single short comes back, and with no out or ref parameters nothing else is
        /// returned directly. iMina, iMinb and nOrientation are passed positionally after the
        /// image.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(25)]
        public virtual extern short GetLargestWhiteRectangle(long hDIB, short iMina, short iMinb, short nOrientation);
        /// <summary>
        /// The seven arguments after the image mix shorts and doubles in a fixed positional order.
        /// A double parameter accepts an int value such as 2 implicitly, but an int variable for a
        /// short parameter needs a cast. The int result widens without a cast into the long struct
        /// handle that GetBarCodePositionStructValues and FreeBarCodePositionStruct take.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(14)]
        public virtual extern int DetectBarCodePositions(long hDIB, short nDilationSize, short iMinimalBarNumber, double dMinimalSideLengthRatio, double dMaxDistanceRatio, short iEnlargePercent, double dMaxAngleDifference);
        /// <summary>
        /// With a void return and PreserveSig, no success or failure status reaches the caller from
        /// this call.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(8)]
        public virtual extern void FreeBarCodePositionStruct(long BarCodePosStruct);
        /// <summary>
        /// cBuffer is marshaled as a BSTR, so a null string arrives as a null BSTR rather than an
        /// empty one. The result comes back as a 64-bit long.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(51)]
        public virtual extern long WriteBarCodeToRectangle(long hDIB, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] string cBuffer, short iMinimalBarWidth, short iMinimalSpaceWidth, short iRatio, short iEmptyFrameSize, bool bOpacity, bool bWriteText);
        /// <summary>
        /// This and the getters below take no image, so whatever they return comes from state held
        /// by this component instance, not from any argument.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(10)]
        public virtual extern float GetScore();
        /// <summary>
        /// The returned BSTR is copied into a managed string, and the marshaler frees the native
        /// copy. A null BSTR arrives as null, not as an empty string.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(11)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetCoding();
        /// <summary>
        /// Marshaled the same way as GetCoding at id 11. Each call yields a new managed string, so
        /// compare results with string equality, not reference equality.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(12)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetBarcodeValue();
        /// <summary>
        /// A short count, at most 32767. It fits the short Index of GetBarCodePositionStructValues
        /// without a cast.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(15)]
        public virtual extern short GetBarCodeNum();
        /// <summary>
        /// A method rather than a property, and this class declares no setter for the code.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(16)]
        public virtual extern short GetErrCode();
        /// <summary>
        /// Corner coordinates are shorts, limited to -32768 through 32767. A caller doing
        /// arithmetic on them should widen first, since 32767 + 1 wraps in a short.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(19)]
        public virtual extern short GetLeftTopX();
        /// <summary>
        /// Each corner getter is a separate dispatch call, so reading all four corners takes four
        /// round trips to the component.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(20)]
        public virtual extern short GetLeftTopY();
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(21)]
        public virtual extern short GetRightBottomX();
        /// <summary>
        /// C# arithmetic on two shorts yields an int. With 30000 and -30000, GetRightBottomY() -
        /// GetLeftTopY() gives 60000; only a cast back to short would wrap it, to -5536.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(22)]
        public virtual extern short GetRightBottomY();
        /// <summary>
        /// GetOrientation is a double, while GetAngle below is an int, so the angle from GetAngle
        /// carries no fractional part. For example, 12.5 can only appear through GetOrientation.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(23)]
        public virtual extern double GetOrientation();
        /// <summary>
        /// GetBarNumber (24) and GetBarCodeNum (15) are separate dispatch members. Both return
        /// short, so calling one in place of the other still compiles.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(24)]
        public virtual extern short GetBarNumber();
        /// <summary>
        /// Marshaled like GetCoding. Its id 27 sits between Codabar's 26 and Code11's 28 among the
        /// horizontal/vertical reader ids, so a check by reader-id range has to allow for it.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(27)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetBuffer();
        /// <summary>
        /// Declared among the getters but numbered 52, just after WriteBarCodeToRectangle at 51.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(52)]
        public virtual extern int GetAngle();
        /// <summary>
        /// hParent and the result are both carried as 64-bit longs. iShowProgress is a short, not a
        /// bool.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(53)]
        public virtual extern long Barcode1DRemoveNoise(long hDIB, short N, short iShowProgress, long hParent);
        /// <summary>
        /// -552 is the standard dispatch id for an ActiveX control's about box.
        /// </summary>
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.InteropServices.DispId(-552)]
        public virtual extern void AboutBox();
    }
}
