/*
 * Exposes a COM control as a managed control class: every property and method first checks that
 * the interface reference ocx is set, throws InvalidActiveXStateException naming the member and
 * access kind if not, and otherwise forwards the call and its arguments unchanged and returns the
 * result. ocx is assigned only in AttachInterfaces, so every member throws until that has run
 * successfully. CreateSink hooks an event multicaster to the control's event interface through a
 * connection-point cookie, and DetachSink releases it. Failures in all three hooks are swallowed.
 */
namespace AxBIBWDMLib
{
using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;
using AxHost = Stubs.AxHost;
/// <summary>
/// The class id given here matches the string passed to the base constructor; both must be changed
/// together.
/// </summary>
[AxHost.ClsidAttribute("{705ecc76-8ea8-488b-94fd-f9da16fd683f}")]
[System.ComponentModel.DesignTimeVisible(true)]
public class AxBiBwDM : AxHost {

	/// <summary>
	/// Null until AttachInterfaces succeeds; every guard below tests this field.
	/// </summary>
	private BIBWDMLib._DBiBwDM ocx;

	/// <summary>
	/// Receives the control's events; it is created with this wrapper so it can reach it.
	/// </summary>
	private AxBiBwDMEventMulticaster eventMulticaster;



	/// <summary>
	/// Set only by a successful CreateSink; DetachSink relies on it to disconnect.
	/// </summary>
	private ConnectionPointCookie cookie;


	public AxBiBwDM():base("705ecc76-8ea8-488b-94fd-f9da16fd683f"){
		// Registers AboutBox with the base class. AboutBox itself still throws if ocx is not yet
		// attached.
		SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
	}


	/// <summary>
	/// The DispId values 1 to 8 identify these properties on the COM interface. The Hidden setting
	/// keeps designer-generated code from writing them, so their values come only from the control
	/// or from runtime code.
	/// </summary>
	[DispIdAttribute(1)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual System.Int16 Orientation{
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

	[DispIdAttribute(2)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual System.Int16 QuietZoneSize{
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
	public virtual System.Int16 ErrorCode{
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

	[DispIdAttribute(4)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual System.Int16 CellSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("CellSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.CellSize;

		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("CellSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.CellSize = value;

		}
	}

	[DispIdAttribute(5)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual bool EnableStructuredAppend{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("EnableStructuredAppend", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.EnableStructuredAppend;

		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("EnableStructuredAppend", ActiveXInvokeKind.PropertySet);
			}
			ocx.EnableStructuredAppend = value;

		}
	}

	/// <summary>
	/// Unlike the neighbouring short properties, this one is a 32-bit integer, matching the
	/// interface type it forwards to.
	/// </summary>
	[DispIdAttribute(6)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual System.Int32 FileID{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("FileID", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.FileID;

		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("FileID", ActiveXInvokeKind.PropertySet);
			}
			ocx.FileID = value;

		}
	}

	[DispIdAttribute(7)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual System.Int16 DMIndex{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("DMIndex", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.DMIndex;

		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("DMIndex", ActiveXInvokeKind.PropertySet);
			}
			ocx.DMIndex = value;

		}
	}

	[DispIdAttribute(8)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual System.Int16 DMTotalNum{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("DMTotalNum", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.DMTotalNum;

		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("DMTotalNum", ActiveXInvokeKind.PropertySet);
			}
			ocx.DMTotalNum = value;

		}
	}

	/// <summary>
	/// Returns the control's own success flag. The wrapper does no checking of length.
	/// </summary>
	public virtual bool SetBarcodeArrayLength(int length){

		if(ocx == null) {
			throw new InvalidActiveXStateException("SetBarcodeArrayLength", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.SetBarcodeArrayLength(length);
		return ret;

	}

	/// <summary>
	/// The index and value pass straight through; any range check on element is up to the control.
	/// </summary>
	public virtual bool SetBarcodeArrayElementAt(int element, System.Int16 value){

		if(ocx == null) {
			throw new InvalidActiveXStateException("SetBarcodeArrayElementAt", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.SetBarcodeArrayElementAt(element, value);
		return ret;

	}

	/// <summary>
	/// Reads back one element at the given index, with the same pass-through behaviour as the
	/// setter above.
	/// </summary>
	public virtual System.Int16 GetBarcodeArrayElementA(int element){

		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarcodeArrayElementA", ActiveXInvokeKind.MethodInvoke);
		}
		System.Int16 ret = ocx.GetBarcodeArrayElementA(element);
		return ret;

	}

	public virtual System.Int32 GetBarcodeArrayLength(){

		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarcodeArrayLength", ActiveXInvokeKind.MethodInvoke);
		}
		System.Int32 ret = ocx.GetBarcodeArrayLength();
		return ret;

	}

	/// <summary>
	/// hDIB is passed as a 64-bit integer, and startX and startY as shorts, exactly as the
	/// interface declares them. The wrapper does not check the handle.
	/// </summary>
	public virtual System.Int32 WriteDataMatrix(long hDIB, System.Int16 startX, System.Int16 startY){

		if(ocx == null) {
			throw new InvalidActiveXStateException("WriteDataMatrix", ActiveXInvokeKind.MethodInvoke);
		}
		System.Int32 ret = ocx.WriteDataMatrix(hDIB, startX, startY);
		return ret;

	}

	/// <summary>
	/// Takes the same arguments as WriteDataMatrix and returns the control's short result
	/// unchanged.
	/// </summary>
	public virtual System.Int16 GetDataMatrixSize(long hDIB, System.Int16 startX, System.Int16 startY){

		if(ocx == null) {
			throw new InvalidActiveXStateException("GetDataMatrixSize", ActiveXInvokeKind.MethodInvoke);
		}
		System.Int16 ret = ocx.GetDataMatrixSize(hDIB, startX, startY);
		return ret;

	}

	public virtual void AboutBox(){

		if(ocx == null) {
			throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
		}
		ocx.AboutBox();

	}



	
	/// <summary>
	/// Uses ocx, so AttachInterfaces must have set it first. Otherwise the cookie constructor fails
	/// and the exception is swallowed, leaving no event connection.
	/// </summary>
	protected override void CreateSink(){
		try {
			eventMulticaster = new AxBiBwDMEventMulticaster(this);
			cookie = new ConnectionPointCookie(ocx, eventMulticaster, typeof(BIBWDMLib._DBiBwDMEvents));
		} catch (Exception ) {
		}
	}
	



	/// <summary>
	/// If CreateSink never produced a cookie, the call below fails and the catch discards the
	/// exception, so detaching becomes a no-op.
	/// </summary>
	protected override void DetachSink(){
		try {
			cookie.Disconnect();
		} catch (Exception ) {
		}
	}
	



	protected override void AttachInterfaces() {
		try {
			// If the object from GetOcx does not implement the interface, the cast throws, the
			// exception is swallowed, and ocx stays null. Every member then reports an invalid
			// ActiveX state.
			ocx = (BIBWDMLib._DBiBwDM) GetOcx();
		} catch (Exception ) {
		}
	}
	



}
}
