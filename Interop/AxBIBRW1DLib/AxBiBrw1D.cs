/*
 * Presents a third component through a Stubs.AxHost subclass. Its six properties and a long list
 * of methods each check ocx, then forward to the _DBiBrw1D interface and return the result
 * unchanged. Most methods take a 64-bit hDIB plus shorts, doubles, bools or a string, and return
 * short, int, long, float, double, string or bool exactly as the component reports.
 * AttachInterfaces sets ocx from GetOcx. CreateSink then connects an AxBiBrw1DEventMulticaster to
 * the _DBiBrw1DEvents connection point, and DetachSink disconnects it through the stored cookie.
 * Exceptions in those three overrides are caught and ignored, so calling any member before a
 * successful attach throws InvalidActiveXStateException carrying that member's name.
 */
namespace AxBIBRW1DLib
{
using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;
using AxHost = Stubs.AxHost;

/// <summary>
/// Hosts the component and forwards the members that the programs call; the GUID here must
/// match the string passed to the base constructor.
/// </summary>
[AxHost.ClsidAttribute("{1654831e-d587-41a8-9bf9-1ff19b286611}")]
[System.ComponentModel.DesignTimeVisible(true)]
public class AxBiBrw1D : AxHost {

	/// <summary>
	/// Assigned only in AttachInterfaces. A null value here is what makes every member below throw
	/// instead of forwarding.
	/// </summary>
	private BIBRW1DLib._DBiBrw1D ocx;

	/// <summary>
	/// Created by CreateSink with this control as parent. The field is not read anywhere else in
	/// this class.
	/// </summary>
	private AxBiBrw1DEventMulticaster eventMulticaster;

	/// <summary>
	/// Filled by CreateSink and consumed by DetachSink. It stays null when CreateSink threw.
	/// </summary>
	private ConnectionPointCookie cookie;

	/// <summary>
	/// The CLSID passed to the base constructor must match the ClsidAttribute value. The About box
	/// delegate calls AboutBox, which throws until ocx is attached.
	/// </summary>
	public AxBiBrw1D():base("1654831e-d587-41a8-9bf9-1ff19b286611"){
		SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
	}

	/// <summary>
	/// Unlike the other two wrappers, these property names start with a capital letter. Each
	/// exception passes the exact name, such as "RectLeftTopX", so renaming a property means
	/// changing that string too. Dispatch IDs run from 1 to 6.
	/// </summary>
	[DispIdAttribute(1)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short RectLeftTopX{
		get{
			// Reading RectLeftTopX with ocx still null throws with "RectLeftTopX" and PropertyGet;
			// the setter throws with PropertySet.
			if(ocx == null) {
				throw new InvalidActiveXStateException("RectLeftTopX", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.RectLeftTopX;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("RectLeftTopX", ActiveXInvokeKind.PropertySet);
			}
			ocx.RectLeftTopX = value;
		}
	}

	[DispIdAttribute(2)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short RectLeftTopY{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("RectLeftTopY", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.RectLeftTopY;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("RectLeftTopY", ActiveXInvokeKind.PropertySet);
			}
			ocx.RectLeftTopY = value;
		}
	}

	[DispIdAttribute(3)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short RectHorizontalSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("RectHorizontalSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.RectHorizontalSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("RectHorizontalSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.RectHorizontalSize = value;
		}
	}

	[DispIdAttribute(4)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short RectVerticalSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("RectVerticalSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.RectVerticalSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("RectVerticalSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.RectVerticalSize = value;
		}
	}

	/// <summary>
	/// BarcodeDirection and BarcodeStandard are plain shorts forwarded both ways. The wrapper
	/// neither checks nor maps their values, so any accepted range is the component's.
	/// </summary>
	[DispIdAttribute(5)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short BarcodeDirection{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("BarcodeDirection", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.BarcodeDirection;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("BarcodeDirection", ActiveXInvokeKind.PropertySet);
			}
			ocx.BarcodeDirection = value;
		}
	}

	[DispIdAttribute(6)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short BarcodeStandard{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("BarcodeStandard", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.BarcodeStandard;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("BarcodeStandard", ActiveXInvokeKind.PropertySet);
			}
			ocx.BarcodeStandard = value;
		}
	}

	/// <summary>
	/// This takes exactly the same eight parameters as WriteBarCodeToRectangle, in the same order,
	/// all passed unchanged. To measure what will be written, give both calls identical arguments.
	/// The int result is returned as is.
	/// </summary>
	public virtual int GetBarCodeWidth(long hDIB, string cBuffer, short iMinimalBarWidth, short iMinimalSpaceWidth, short iRatio, short iEmptyFrameSize, bool bOpacity, bool bWriteText){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarCodeWidth", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.GetBarCodeWidth(hDIB, cBuffer, iMinimalBarWidth, iMinimalSpaceWidth, iRatio, iEmptyFrameSize, bOpacity, bWriteText);
		return ret;
	}

	/// <summary>
	/// This method and the eleven ReadHorVer methods after it share one shape: a single 64-bit hDIB
	/// in, a short out. Each differs only in the component method it forwards to and the name it
	/// reports when ocx is null.
	/// </summary>
	public virtual short ReadHorVerCodabarBarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerCodabarBarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerCodabarBarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerCode11BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerCode11BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerCode11BarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerCode39BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerCode39BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerCode39BarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerIndustrial25BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerIndustrial25BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerIndustrial25BarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerInterleaved25BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerInterleaved25BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerInterleaved25BarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerMatrix25BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerMatrix25BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerMatrix25BarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerPlesseyBarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerPlesseyBarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerPlesseyBarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerCode128BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerCode128BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerCode128BarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerEAN8BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerEAN8BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerEAN8BarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerEAN13BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerEAN13BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerEAN13BarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerUPCABarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerUPCABarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerUPCABarCode(hDIB);
		return ret;
	}

	public virtual short ReadHorVerUPCEBarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadHorVerUPCEBarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadHorVerUPCEBarCode(hDIB);
		return ret;
	}

	/// <summary>
	/// The twelve ReadSkewed methods mirror the ReadHorVer ones, with the same hDIB-in, short-out
	/// signature. Each forwards to the component method of the matching name.
	/// </summary>
	public virtual short ReadSkewedCodabarBarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedCodabarBarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedCodabarBarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedCode11BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedCode11BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedCode11BarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedCode39BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedCode39BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedCode39BarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedIndustrial25BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedIndustrial25BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedIndustrial25BarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedInterleaved25BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedInterleaved25BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedInterleaved25BarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedMatrix25BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedMatrix25BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedMatrix25BarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedPlesseyBarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedPlesseyBarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedPlesseyBarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedCode128BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedCode128BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedCode128BarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedEAN8BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedEAN8BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedEAN8BarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedEAN13BarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedEAN13BarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedEAN13BarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedUPCABarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedUPCABarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedUPCABarCode(hDIB);
		return ret;
	}

	public virtual short ReadSkewedUPCEBarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadSkewedUPCEBarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReadSkewedUPCEBarCode(hDIB);
		return ret;
	}

	/// <summary>
	/// Same hDIB-in, short-out form as the readers above. AutomaticReadSkewedBarCode below follows
	/// the identical pattern.
	/// </summary>
	public virtual short AutomaticReadHorVerBarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("AutomaticReadHorVerBarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.AutomaticReadHorVerBarCode(hDIB);
		return ret;
	}

	public virtual short AutomaticReadSkewedBarCode(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("AutomaticReadSkewedBarCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.AutomaticReadSkewedBarCode(hDIB);
		return ret;
	}

	/// <summary>
	/// Returns the component's short for the given hDIB. GetOrientation further down takes no image
	/// and returns a double instead.
	/// </summary>
	public virtual short GetBarCodeOrientation(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarCodeOrientation", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetBarCodeOrientation(hDIB);
		return ret;
	}

	/// <summary>
	/// barCodePosStruct has the same 64-bit long type as FreeBarCodePositionStruct's parameter.
	/// index is a short, and the bool result is passed back unchanged.
	/// </summary>
	public virtual bool GetBarCodePositionStructValues(long barCodePosStruct, short index){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarCodePositionStructValues", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.GetBarCodePositionStructValues(barCodePosStruct, index);
		return ret;
	}

	/// <summary>
	/// All four arguments, hDIB and three shorts, go to the component unchanged. Their permitted
	/// values and the meaning of the short result are the component's.
	/// </summary>
	public virtual short GetLargestWhiteRectangle(long hDIB, short iMina, short iMinb, short nOrientation){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetLargestWhiteRectangle", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetLargestWhiteRectangle(hDIB, iMina, iMinb, nOrientation);
		return ret;
	}

	/// <summary>
	/// Seven arguments are forwarded in order: hDIB, shorts and doubles. The wrapper neither
	/// validates the ratios or angle nor converts any value, and the int result is returned
	/// unchanged.
	/// </summary>
	public virtual int DetectBarCodePositions(long hDIB, short nDilationSize, short iMinimalBarNumber, double dMinimalSideLengthRatio, double dMaxDistanceRatio, short iEnlargePercent, double dMaxAngleDifference){
		if(ocx == null) {
			throw new InvalidActiveXStateException("DetectBarCodePositions", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.DetectBarCodePositions(hDIB, nDilationSize, iMinimalBarNumber, dMinimalSideLengthRatio, dMaxDistanceRatio, iEnlargePercent, dMaxAngleDifference);
		return ret;
	}

	/// <summary>
	/// The only method besides AboutBox that returns nothing. After the ocx check, it simply passes
	/// the 64-bit value on.
	/// </summary>
	public virtual void FreeBarCodePositionStruct(long barCodePosStruct){
		if(ocx == null) {
			throw new InvalidActiveXStateException("FreeBarCodePositionStruct", ActiveXInvokeKind.MethodInvoke);
		}
		ocx.FreeBarCodePositionStruct(barCodePosStruct);
	}

	/// <summary>
	/// Takes the same arguments as GetBarCodeWidth but returns a 64-bit long rather than an int.
	/// The result comes straight from the component.
	/// </summary>
	public virtual long WriteBarCodeToRectangle(long hDIB, string cBuffer, short iMinimalBarWidth, short iMinimalSpaceWidth, short iRatio, short iEmptyFrameSize, bool bOpacity, bool bWriteText){
		if(ocx == null) {
			throw new InvalidActiveXStateException("WriteBarCodeToRectangle", ActiveXInvokeKind.MethodInvoke);
		}
		long ret = ocx.WriteBarCodeToRectangle(hDIB, cBuffer, iMinimalBarWidth, iMinimalSpaceWidth, iRatio, iEmptyFrameSize, bOpacity, bWriteText);
		return ret;
	}

	/// <summary>
	/// The float is returned unchanged. This wrapper keeps no copy of any reading result.
	/// </summary>
	public virtual float GetScore(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetScore", ActiveXInvokeKind.MethodInvoke);
		}
		float ret = ocx.GetScore();
		return ret;
	}

	/// <summary>
	/// Returns the component's string unchanged. GetBarcodeValue and GetBuffer below work the same
	/// way.
	/// </summary>
	public virtual string GetCoding(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetCoding", ActiveXInvokeKind.MethodInvoke);
		}
		string ret = ocx.GetCoding();
		return ret;
	}

	public virtual string GetBarcodeValue(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarcodeValue", ActiveXInvokeKind.MethodInvoke);
		}
		string ret = ocx.GetBarcodeValue();
		return ret;
	}

	/// <summary>
	/// Note the capital C, which sets it apart from the int GetBarcodeNum in the other wrappers.
	/// This one returns a short.
	/// </summary>
	public virtual short GetBarCodeNum(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarCodeNum", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetBarCodeNum();
		return ret;
	}

	/// <summary>
	/// Returns the component's short unchanged. This wrapper defines no codes of its own.
	/// </summary>
	public virtual short GetErrCode(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetErrCode", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetErrCode();
		return ret;
	}

	/// <summary>
	/// GetLeftTopX through GetRightBottomY return four corner coordinates as shorts, with no
	/// arguments. They read whatever values the component currently holds.
	/// </summary>
	public virtual short GetLeftTopX(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetLeftTopX", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetLeftTopX();
		return ret;
	}

	public virtual short GetLeftTopY(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetLeftTopY", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetLeftTopY();
		return ret;
	}

	public virtual short GetRightBottomX(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetRightBottomX", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetRightBottomX();
		return ret;
	}

	public virtual short GetRightBottomY(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetRightBottomY", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetRightBottomY();
		return ret;
	}

	/// <summary>
	/// Returns a double as is, unlike the short GetBarCodeOrientation above and the int GetAngle
	/// below.
	/// </summary>
	public virtual double GetOrientation(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetOrientation", ActiveXInvokeKind.MethodInvoke);
		}
		double ret = ocx.GetOrientation();
		return ret;
	}

	public virtual short GetBarNumber(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarNumber", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetBarNumber();
		return ret;
	}

	/// <summary>
	/// Returns the component's string exactly as given.
	/// </summary>
	public virtual string GetBuffer(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBuffer", ActiveXInvokeKind.MethodInvoke);
		}
		string ret = ocx.GetBuffer();
		return ret;
	}

	/// <summary>
	/// Returns an int, the same type as GetAngle in the other two wrappers.
	/// </summary>
	public virtual int GetAngle(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetAngle", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.GetAngle();
		return ret;
	}

	/// <summary>
	/// Forwards like the noise-removal calls in the other wrappers, except that the window argument
	/// is named hParent. It is still passed as a 64-bit long.
	/// </summary>
	public virtual long Barcode1DRemoveNoise(long hDIB, short n, short iShowProgress, long hParent){
		if(ocx == null) {
			throw new InvalidActiveXStateException("Barcode1DRemoveNoise", ActiveXInvokeKind.MethodInvoke);
		}
		long ret = ocx.Barcode1DRemoveNoise(hDIB, n, iShowProgress, hParent);
		return ret;
	}

	/// <summary>
	/// Also the target of the About box delegate set in the constructor. It throws if ocx is null
	/// at that moment.
	/// </summary>
	public virtual void AboutBox(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
		}
		ocx.AboutBox();
	}

	/// <summary>
	/// Depends on ocx already being set by AttachInterfaces. If either construction throws, the
	/// catch discards the error and cookie remains null.
	/// </summary>
	protected override void CreateSink(){
		try {
			eventMulticaster = new AxBiBrw1DEventMulticaster(this);
			cookie = new ConnectionPointCookie(ocx, eventMulticaster, typeof(BIBRW1DLib._DBiBrw1DEvents));
		} catch (Exception ) {
		}
	}

	protected override void DetachSink(){
		try {
			// A null cookie throws NullReferenceException here, and the catch discards it.
			// Teardown after a failed CreateSink therefore goes on quietly.
			cookie.Disconnect();
		} catch (Exception ) {
		}
	}

	protected override void AttachInterfaces() {
		try {
			// If this cast or GetOcx fails, the exception is swallowed and ocx stays null. Every
			// member then reports InvalidActiveXStateException.
			ocx = (BIBRW1DLib._DBiBrw1D) GetOcx();
		} catch (Exception ) {
		}
	}
}

/// <summary>
/// With ClassInterfaceType.None no class interface is generated, so the class is reachable from COM
/// only through _DBiBrw1DEvents.
/// </summary>
[ClassInterface(ClassInterfaceType.None)]
public class AxBiBrw1DEventMulticaster : BIBRW1DLib._DBiBrw1DEvents
{
	private AxBiBrw1D parent;

	public AxBiBrw1DEventMulticaster(AxBiBrw1D parent)
	{
		// The host reference passed by CreateSink is the only state this object holds.
		this.parent = parent;
	}
}
}
