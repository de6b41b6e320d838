/*
 * Wraps a data-matrix barcode component. Eight short properties plus the int FileID, and a set of
 * methods, forward straight to the interface held in ocx. Each member first throws
 * InvalidActiveXStateException when ocx is null, naming the member and whether it was a get, set
 * or method call. The properties carry DispId 1 through 9 and are hidden from designer
 * serialization, so designer-generated code does not write them. AttachInterfaces fills ocx, and
 * CreateSink connects an AxBiBrDMEventMulticaster through a cookie that DetachSink disconnects;
 * exceptions in all three are caught and discarded.
 */
namespace AxGalleDex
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
[AxHost.ClsidAttribute("{a8b237f2-8283-4ec6-84aa-254fa3419d16}")]
[System.ComponentModel.DesignTimeVisible(true)]
public class AxBiBrDM : AxHost {

	/// <summary>
	/// Null until AttachInterfaces succeeds. Every property getter and setter and every method
	/// tests it before touching the component.
	/// </summary>
	private GalleDex._DBiBrDM ocx;

	private AxBiBrDMEventMulticaster eventMulticaster;

	private ConnectionPointCookie cookie;

	public AxBiBrDM():base("a8b237f2-8283-4ec6-84aa-254fa3419d16"){
		SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
	}

	/// <summary>
	/// The wrapper adds no range checks or caching, so each get or set here reaches the component
	/// on every access.
	/// </summary>
	[DispIdAttribute(1)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short rectLeftTopX{
		get{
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

	/// <summary>
	/// The four rect values are separate shorts, so setting a whole rectangle means four separate
	/// writes to the component.
	/// </summary>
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

	/// <summary>
	/// Forwarded as is; whatever limits apply to the value are left to the component.
	/// </summary>
	[DispIdAttribute(5)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short MinimalCellSize{
		get{
			if(ocx == null) {
				throw new InvalidActiveXStateException("MinimalCellSize", ActiveXInvokeKind.PropertyGet);
			}
			return ocx.MinimalCellSize;
		}
		set{
			if(ocx == null) {
				throw new InvalidActiveXStateException("MinimalCellSize", ActiveXInvokeKind.PropertySet);
			}
			ocx.MinimalCellSize = value;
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
	/// Plain pass-through. The wrapper does not relate this value to DMTotalNum.
	/// </summary>
	[DispIdAttribute(7)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual short DMIndex{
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
	public virtual short DMTotalNum{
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
	/// FileID is the only int property. A value such as 40000 fits here but exceeds the 32767
	/// maximum of the short properties above.
	/// </summary>
	[DispIdAttribute(9)]
	[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
	public virtual int FileID{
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

	/// <summary>
	/// Takes the handle as a long and returns the component's short result unchanged.
	/// </summary>
	public virtual short ReleaseDataMatrixStruct(long dmStructHandle, short numOfElements){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReleaseDataMatrixStruct", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.ReleaseDataMatrixStruct(dmStructHandle, numOfElements);
		return ret;
	}

	/// <summary>
	/// This method and DetermineDataMatrixStringLength take the same handle-and-index pair, and
	/// both pass the bool result through untouched.
	/// </summary>
	public virtual bool GetDataMatrixStructElement(long dataMatrixStructHandle, short elementNum){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetDataMatrixStructElement", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.GetDataMatrixStructElement(dataMatrixStructHandle, elementNum);
		return ret;
	}

	/// <summary>
	/// Takes no arguments, so any value it reports comes from state the component holds from
	/// earlier calls.
	/// </summary>
	public virtual int GetDataMatrixStringLength(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetDataMatrixStringLength", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.GetDataMatrixStringLength();
		return ret;
	}

	public virtual short GetCheckSumOK(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetCheckSumOK", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetCheckSumOK();
		return ret;
	}

	public virtual short GetAngle(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetAngle", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetAngle();
		return ret;
	}

	public virtual bool DetermineDataMatrixStringLength(long dataMatrixStructHandle, short elementNum){
		if(ocx == null) {
			throw new InvalidActiveXStateException("DetermineDataMatrixStringLength", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.DetermineDataMatrixStringLength(dataMatrixStructHandle, elementNum);
		return ret;
	}

	/// <summary>
	/// hDIB is a long handle passed through as is; the int result comes straight from the
	/// component.
	/// </summary>
	public virtual int ReadAllDataMatricesOnImage(long hDIB){
		if(ocx == null) {
			throw new InvalidActiveXStateException("ReadAllDataMatricesOnImage", ActiveXInvokeKind.MethodInvoke);
		}
		int ret = ocx.ReadAllDataMatricesOnImage(hDIB);
		return ret;
	}

	public virtual short GetBarcodeNum(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("GetBarcodeNum", ActiveXInvokeKind.MethodInvoke);
		}
		short ret = ocx.GetBarcodeNum();
		return ret;
	}

	/// <summary>
	/// The three barcode-array members forward directly. The wrapper keeps no copy of the length,
	/// so every read asks the component.
	/// </summary>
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
	/// All four arguments, including hParent, go to the component unchanged, and the returned long
	/// is not inspected.
	/// </summary>
	public virtual long BarcodeDataMatrixRemoveNoise(long hDIB, short n, short iShowProgress, long hParent){
		if(ocx == null) {
			throw new InvalidActiveXStateException("BarcodeDataMatrixRemoveNoise", ActiveXInvokeKind.MethodInvoke);
		}
		long ret = ocx.BarcodeDataMatrixRemoveNoise(hDIB, n, iShowProgress, hParent);
		return ret;
	}

	/// <summary>
	/// The registered about-box delegate ends up here, so it also throws while ocx is null.
	/// </summary>
	public virtual void AboutBox(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
		}
		ocx.AboutBox();
	}

	/// <summary>
	/// Uses ocx as the event source, so it depends on AttachInterfaces having assigned ocx. If
	/// building the multicaster or cookie throws, the exception is dropped and cookie can remain
	/// null.
	/// </summary>
	protected override void CreateSink(){
		try {
			eventMulticaster = new AxBiBrDMEventMulticaster(this);
			cookie = new ConnectionPointCookie(ocx, eventMulticaster, typeof(GalleDex._DBiBrDMEvents));
		} catch (Exception ) {
		}
	}

	/// <summary>
	/// With cookie null, Disconnect throws NullReferenceException, which this catch absorbs.
	/// </summary>
	protected override void DetachSink(){
		try {
			cookie.Disconnect();
		} catch (Exception ) {
		}
	}

	/// <summary>
	/// A failed cast or GetOcx error is discarded, leaving ocx null so every later member access
	/// throws InvalidActiveXStateException.
	/// </summary>
	protected override void AttachInterfaces() {
		try {
			ocx = (GalleDex._DBiBrDM) GetOcx();
		} catch (Exception ) {
		}
	}
}
}
