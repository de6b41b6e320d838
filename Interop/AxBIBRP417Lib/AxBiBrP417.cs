/*
 * Exposes a component's properties and methods through a class derived from the aliased
 * Stubs.AxHost, and adds an event sink class. Each public member forwards its call to the
 * interface held in ocx and returns the result unchanged. Three overrides do the setup:
 * AttachInterfaces fills ocx from GetOcx, CreateSink builds the multicaster and a connection-point
 * cookie from ocx, and DetachSink disconnects that cookie. Every member first checks ocx and
 * throws InvalidActiveXStateException, carrying its own name and invoke kind, when ocx is null.
 * Errors inside the three overrides are caught and dropped, so a failed attach shows up later as
 * that exception.
 */
namespace AxBIBRP417Lib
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
[AxHost.ClsidAttribute("{bdded169-605f-4a80-83ea-3974a20be7b7}")]
[System.ComponentModel.DesignTimeVisible(true)]
public class AxBiBrP417 : AxHost {

	/// <summary>
	/// Only AttachInterfaces assigns this. It stays null if GetOcx throws or returns an object that
	/// does not implement _DBiBrP417.
	/// </summary>
	private BIBRP417Lib._DBiBrP417 ocx;

	/// <summary>
	/// Built in CreateSink with this control as its parent; nothing else in this class reads it
	/// afterwards.
	/// </summary>
	private AxBiBrP417EventMulticaster eventMulticaster;

	/// <summary>
	/// Holds the connection that CreateSink makes and that DetachSink closes. It stays null if
	/// CreateSink threw.
	/// </summary>
	private ConnectionPointCookie cookie;

	/// <summary>
	/// The CLSID string must equal the one in ClsidAttribute above. The About box delegate is
	/// AboutBox, so invoking it before ocx is attached throws InvalidActiveXStateException.
	/// </summary>
	public AxBiBrP417():base("bdded169-605f-4a80-83ea-3974a20be7b7"){
		SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
	}

	/// <summary>
	/// DispIdAttribute values 1 to 6 set the dispatch IDs of the six properties. Serialization is
	/// hidden because each value lives in the component, and reading it with no attached ocx
	/// throws.
	/// </summary>
	[DispIdAttribute(1)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short rectLeftTopX{
		get{
			// For example, reading rectLeftTopX before ocx is set throws with "rectLeftTopX" and
			// PropertyGet; the setter reports PropertySet instead.
			if(ocx == null) {
				throw new InvalidActiveXStateException("rectLeftTopX", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.rectLeftTopX;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("rectLeftTopX", ActiveXInvokeKind.PropertySet);
			}
			ocx.rectLeftTopX = value;
		}
	}

	[DispIdAttribute(2)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short rectLeftTopY{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("rectLeftTopY", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.rectLeftTopY;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("rectLeftTopY", ActiveXInvokeKind.PropertySet);
			}
			ocx.rectLeftTopY = value;
		}
	}

	[DispIdAttribute(3)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short rectHorizontalSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("rectHorizontalSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.rectHorizontalSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("rectHorizontalSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.rectHorizontalSize = value;
		}
	}

	[DispIdAttribute(4)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short rectVerticalSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("rectVerticalSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.rectVerticalSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("rectVerticalSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.rectVerticalSize = value;
		}
	}

	[DispIdAttribute(5)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short FilterSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("FilterSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.FilterSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("FilterSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.FilterSize = value;
		}
	}

	[DispIdAttribute(6)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short MinimalQuietZoneSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("MinimalQuietZoneSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.MinimalQuietZoneSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("MinimalQuietZoneSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.MinimalQuietZoneSize = value;
		}
	}

	/// <summary>
	/// The handle goes through as a 64-bit long and the count as a short, neither changed. The
	/// short result is whatever the component reports.
	/// </summary>
	public virtual short ReleaseP417Struct(long p417StructHandle, short numOfElements){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReleaseP417Struct", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReleaseP417Struct(p417StructHandle, numOfElements);
		return ret;
	}

	/// <summary>
	/// Takes the same long handle type as ReleaseP417Struct, plus an element number. The bool
	/// result comes straight from the component.
	/// </summary>
	public virtual bool GetP417StructElement(long p417StructHandle, short elementNum){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetP417StructElement", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.GetP417StructElement(p417StructHandle, elementNum);
		return ret;
	}

	public virtual int GetP417StringLength(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetP417StringLength", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.GetP417StringLength();
		return ret;
	}

	public virtual short GetECCLevel(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetECCLevel", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetECCLevel();
		return ret;
	}

	public virtual int GetAngle(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetAngle", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.GetAngle();
		return ret;
	}

	public virtual int GetBarcodeNum(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarcodeNum", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.GetBarcodeNum();
		return ret;
	}

	/// <summary>
	/// The 64-bit result has the same type as the handle parameters of ReleaseP417Struct and
	/// GetP417StructElement.
	/// </summary>
	public virtual long ReadAllP417BarcodesOnImage(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadAllP417BarcodesOnImage", ActiveXInvokeKind.MethodInvoke);
		}
		long ret = ocx.ReadAllP417BarcodesOnImage(hDIB);
		return ret;
	}

	/// <summary>
	/// All four arguments pass through unchanged, hWnd included as a 64-bit long. The meaning of n
	/// and iShowProgress is set by the component.
	/// </summary>
	public virtual long ReadAllPDF417BarRemoveNoise(long hDIB, short n, short iShowProgress, long hWnd){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadAllPDF417BarRemoveNoise", ActiveXInvokeKind.MethodInvoke);
		}
		long ret = ocx.ReadAllPDF417BarRemoveNoise(hDIB, n, iShowProgress, hWnd);
		return ret;
	}

	public virtual bool SetBarcodeArrayLength(int length){
		if(ocx == null) {
			throw new InvalidActiveXStateException("SetBarcodeArrayLength", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.SetBarcodeArrayLength(length);
		return ret;
	}

	public virtual short GetBarcodeArrayElementA(int element){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarcodeArrayElementA", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetBarcodeArrayElementA(element);
		return ret;
	}

	public virtual int GetBarcodeArrayLength(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarcodeArrayLength", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.GetBarcodeArrayLength();
		return ret;
	}

	public virtual void AboutBox(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
		}
		ocx.AboutBox();
	}

	/// <summary>
	/// This reads ocx, so it only connects once AttachInterfaces has set it. If building the
	/// multicaster or the cookie throws, the catch drops the error and cookie stays null.
	/// </summary>
	protected override void CreateSink(){
		try {
			eventMulticaster = new AxBiBrP417EventMulticaster(this);
			cookie = new ConnectionPointCookie(ocx, eventMulticaster, typeof(BIBRP417Lib._DBiBrP417Events));
		} catch (Exception ) {
		}
	}

	protected override void DetachSink(){
		try {
			// If cookie is null, this throws NullReferenceException. The empty catch absorbs it,
			// so detaching after a failed CreateSink does nothing.
			cookie.Disconnect();
		} catch (Exception ) {
		}
	}

	protected override void AttachInterfaces() {
		try {
			// If GetOcx or the cast fails, ocx stays null, and the error surfaces on the first
			// member call as InvalidActiveXStateException.
			ocx = (BIBRP417Lib._DBiBrP417) GetOcx();
		} catch (Exception ) {
		}
	}
}

/// <summary>
/// ClassInterfaceType.None means no class interface is generated, so COM sees this class only
/// through _DBiBrP417Events. Its only state is the host that CreateSink passes in.
/// </summary>
[ClassInterface(ClassInterfaceType.None)]
public class AxBiBrP417EventMulticaster : BIBRP417Lib._DBiBrP417Events
{
	private AxBiBrP417 parent;

	public AxBiBrP417EventMulticaster(AxBiBrP417 parent)
	{
		this.parent = parent;
	}
}
}
