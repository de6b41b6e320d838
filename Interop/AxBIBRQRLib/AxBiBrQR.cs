/*
 * Wraps a second component in the same way: a Stubs.AxHost subclass whose properties and methods
 * check ocx and then forward to the _DBiBrQR interface, returning each result unchanged. ocx comes
 * from AttachInterfaces. CreateSink then ties an event multicaster to the component's
 * _DBiBrQREvents connection point, and DetachSink releases that connection through the stored
 * cookie. All three overrides swallow their exceptions. As a result, an unattached control is
 * reported only when a member is used, as InvalidActiveXStateException naming that member.
 */
namespace AxBIBRQRLib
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
[AxHost.ClsidAttribute("{a8cce446-14e9-45ff-b607-f3942534b3df}")]
[System.ComponentModel.DesignTimeVisible(true)]
public class AxBiBrQR : AxHost {

	/// <summary>
	/// Null until AttachInterfaces casts GetOcx to _DBiBrQR successfully. Every public member
	/// throws rather than calling through while it is null.
	/// </summary>
	private BIBRQRLib._DBiBrQR ocx;

	private AxBiBrQREventMulticaster eventMulticaster;

	/// <summary>
	/// Set by CreateSink and used by DetachSink. It remains null when the connection could not be
	/// made.
	/// </summary>
	private ConnectionPointCookie cookie;

	/// <summary>
	/// The string passed to the base constructor and the ClsidAttribute GUID must stay identical.
	/// The About box delegate calls AboutBox, which requires an attached ocx.
	/// </summary>
	public AxBiBrQR():base("a8cce446-14e9-45ff-b607-f3942534b3df"){
		SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
	}

	/// <summary>
	/// The six properties carry dispatch IDs 1 to 6 and hold no state of their own. Each get and
	/// set is a direct round trip to the component.
	/// </summary>
	[DispIdAttribute(1)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short rectLeftTopX{
		get{
			// The exception records the property name and whether a get or a set was attempted.
			// Here that is "rectLeftTopX" with PropertyGet.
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
	/// Both arguments reach the component unchanged: the handle as a 64-bit long, the count as a
	/// short. The short result is passed back as is.
	/// </summary>
	public virtual short ReleaseQRStruct(long qrStructHandle, short numOfElements){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReleaseQRStruct", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReleaseQRStruct(qrStructHandle, numOfElements);
		return ret;
	}

	/// <summary>
	/// Uses the same long handle type as ReleaseQRStruct. The bool result is the component's own.
	/// </summary>
	public virtual bool GetQRStructElement(long qrStructHandle, short elementNum){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetQRStructElement", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.GetQRStructElement(qrStructHandle, elementNum);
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
	/// Unlike the PDF417 wrapper, whose reader returns long, this one returns int. The value is
	/// handed back exactly as the component gives it.
	/// </summary>
	public virtual int ReadAllQRBarcodesOnImage(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadAllQRBarcodesOnImage", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.ReadAllQRBarcodesOnImage(hDIB);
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

	/// <summary>
	/// The handle and hWnd go through as 64-bit longs, with n and iShowProgress as shorts, none of
	/// them altered. The long result comes back unchanged.
	/// </summary>
	public virtual long BarcodeQRRemoveNoise(long hDIB, short n, short iShowProgress, long hWnd){
		if(ocx == null) {
			throw new InvalidActiveXStateException("BarcodeQRRemoveNoise", ActiveXInvokeKind.MethodInvoke);
		}
		long ret = ocx.BarcodeQRRemoveNoise(hDIB, n, iShowProgress, hWnd);
		return ret;
	}

	/// <summary>
	/// Returns the component's short value unchanged; this wrapper attaches no meaning to it.
	/// </summary>
	public virtual short GetCheckSumOK(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetCheckSumOK", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetCheckSumOK();
		return ret;
	}

	public virtual void AboutBox(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
		}
		ocx.AboutBox();
	}

	/// <summary>
	/// CreateSink passes ocx to the cookie, so it needs AttachInterfaces to have run first. Any
	/// exception from either constructor is caught, leaving cookie null.
	/// </summary>
	protected override void CreateSink(){
		try {
			eventMulticaster = new AxBiBrQREventMulticaster(this);
			cookie = new ConnectionPointCookie(ocx, eventMulticaster, typeof(BIBRQRLib._DBiBrQREvents));
		} catch (Exception ) {
		}
	}

	protected override void DetachSink(){
		try {
			// A null cookie makes this throw NullReferenceException, which the catch discards, so
			// detaching never fails out of this method.
			cookie.Disconnect();
		} catch (Exception ) {
		}
	}

	protected override void AttachInterfaces() {
		try {
			// A failed GetOcx or cast is dropped here. ocx then stays null and each member throws
			// InvalidActiveXStateException when called.
			ocx = (BIBRQRLib._DBiBrQR) GetOcx();
		} catch (Exception ) {
		}
	}
}
}
