/*
 * Wraps one COM object in a control host and forwards five short properties and five methods to it
 * through the ocx field. AttachInterfaces is the only place ocx is set. While ocx is null, every
 * forwarding member throws InvalidActiveXStateException, naming itself and whether it was a get, a
 * set or a call. CreateSink connects an event multicaster to the object through a connection point
 * cookie, DetachSink disconnects it, and both swallow any exception.
 */
namespace AxZenteNix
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
[AxHost.ClsidAttribute("{b31cfd28-4476-4cbf-a465-fed4dde54290}")]
[System.ComponentModel.DesignTimeVisible(true)]
public class AxSolneTorQR : AxHost {

	/// <summary>
	/// Typed as the component's dispatch interface. It stays null when the cast in AttachInterfaces
	/// fails, because that exception is caught there.
	/// </summary>
	private BIBWQRLib._DBiBwQR ocx;

	private AxSolneTorQREventMulticaster eventMulticaster;

	/// <summary>
	/// Set by CreateSink and read only by DetachSink. It is still null if CreateSink threw before
	/// assigning it.
	/// </summary>
	private ConnectionPointCookie cookie;

	public AxSolneTorQR():base("b31cfd28-4476-4cbf-a465-fed4dde54290"){
		// AboutBox is registered before any object is attached, so invoking it that early reaches
		// the ocx null check and throws.
		SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
	}

	/// <summary>
	/// DispIds 1 to 5 on these properties tag each one for dispatch. Hidden keeps the designer from
	/// serializing them, so values have to be assigned in code once ocx is attached.
	/// </summary>
	[DispIdAttribute(1)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short PixelSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("PixelSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.PixelSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("PixelSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.PixelSize = value;
		}
	}

	[DispIdAttribute(2)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short QuietZoneSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("QuietZoneSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.QuietZoneSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("QuietZoneSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.QuietZoneSize = value;
		}
	}

	[DispIdAttribute(3)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short Orientation{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("Orientation", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.Orientation;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("Orientation", ActiveXInvokeKind.PropertySet);
			}
			ocx.Orientation = value;
		}
	}

	[DispIdAttribute(4)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short ECCLevel{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("ECCLevel", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.ECCLevel;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("ECCLevel", ActiveXInvokeKind.PropertySet);
			}
			ocx.ECCLevel = value;
		}
	}

	[DispIdAttribute(5)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short ErrorCode{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("ErrorCode", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.ErrorCode;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("ErrorCode", ActiveXInvokeKind.PropertySet);
			}
			ocx.ErrorCode = value;
		}
	}

	/// <summary>
	/// The component's int is handed back unchanged, and the wrapper does not inspect hDIB.
	/// </summary>
	public virtual int WriteQRBarcode(long hDIB, short startX, short startY){
		if(ocx == null) {
			throw new InvalidActiveXStateException("WriteQRBarcode", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.WriteQRBarcode(hDIB, startX, startY);
		return ret;
	}

	/// <summary>
	/// The wrapper range-checks neither this length nor the element index below. The component
	/// decides, and its bool is returned as is.
	/// </summary>
	public virtual bool SetBarcodeArrayLength(int length){
		if(ocx == null) {
			throw new InvalidActiveXStateException("SetBarcodeArrayLength", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.SetBarcodeArrayLength(length);
		return ret;
	}

	public virtual bool SetBarcodeArrayElementAt(int element, short value){
		if(ocx == null) {
			throw new InvalidActiveXStateException("SetBarcodeArrayElementAt", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.SetBarcodeArrayElementAt(element, value);
		return ret;
	}

	public virtual short GetQRWidth(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetQRWidth", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetQRWidth(hDIB);
		return ret;
	}

	public virtual void AboutBox(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
		}
		ocx.AboutBox();
	}

	/// <summary>
	/// The multicaster gets this control as its parent, and the cookie binds it to ocx for the
	/// _DBiBwQREvents interface. Because ocx is passed in, AttachInterfaces has to have run first.
	/// Any failure is swallowed and leaves cookie unset.
	/// </summary>
	protected override void CreateSink(){
		try {
			eventMulticaster = new AxSolneTorQREventMulticaster(this);
			cookie = new ConnectionPointCookie(ocx, eventMulticaster, typeof(BIBWQRLib._DBiBwQREvents));
		} catch (Exception ) {
		}
	}

	/// <summary>
	/// If CreateSink failed, cookie is null, and the resulting NullReferenceException is caught
	/// here with everything else.
	/// </summary>
	protected override void DetachSink(){
		try {
			cookie.Disconnect();
		} catch (Exception ) {
		}
	}

	/// <summary>
	/// A failed cast of GetOcx's result is swallowed and leaves ocx null, so every later member
	/// throws InvalidActiveXStateException instead of reaching the object.
	/// </summary>
	protected override void AttachInterfaces() {
		try {
			ocx = (BIBWQRLib._DBiBwQR) GetOcx();
		} catch (Exception ) {
		}
	}
}
}
