/*
 * Wraps a TIFF component. The two file methods and AboutBox forward to the component interface
 * held in ocx, and each throws InvalidActiveXStateException while ocx is null. AttachInterfaces
 * fills ocx from GetOcx, and CreateSink connects an event multicaster through a connection-point
 * cookie that DetachSink disconnects. Any exception in these three is caught and discarded.
 */
namespace AxBITIFFLib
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
[AxHost.ClsidAttribute("{2324b5b7-d3ef-464c-bb35-06eff8f11eb3}")]
[System.ComponentModel.DesignTimeVisible(true)]
public class AxBITiff : AxHost {

	/// <summary>
	/// Null until AttachInterfaces succeeds; every forwarding member tests it before calling.
	/// </summary>
	private BITIFFLib._DBITiff ocx;

	private AxBITiffEventMulticaster eventMulticaster;

	private ConnectionPointCookie cookie;

	/// <summary>
	/// Registers AboutBox as the about-box delegate, so that path gets the same null check.
	/// </summary>
	public AxBITiff():base("2324b5b7-d3ef-464c-bb35-06eff8f11eb3"){
		SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
	}

	public virtual long LoadTiffIntoDIB(string fileName, short image, bool dialog){
		if(ocx == null) {
			throw new InvalidActiveXStateException("LoadTiffIntoDIB", ActiveXInvokeKind.MethodInvoke);
		}
		long ret = ocx.LoadTiffIntoDIB(fileName, image, dialog);
		return ret;
	}

	public virtual bool SaveDIBInTiffFormat(string fileName, long dib, short compression, bool dialog){
		if(ocx == null) {
			throw new InvalidActiveXStateException("SaveDIBInTiffFormat", ActiveXInvokeKind.MethodInvoke);
		}
		bool ret = ocx.SaveDIBInTiffFormat(fileName, dib, compression, dialog);
		return ret;
	}

	public virtual void AboutBox(){
		if(ocx == null) {
			throw new InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
		}
		ocx.AboutBox();
	}

	/// <summary>
	/// Passes ocx as the event source, so it relies on AttachInterfaces having set ocx. If
	/// construction throws, cookie stays null and the Disconnect call in DetachSink throws inside
	/// its own catch.
	/// </summary>
	protected override void CreateSink(){
		try {
			eventMulticaster = new AxBITiffEventMulticaster(this);
			cookie = new ConnectionPointCookie(ocx, eventMulticaster, typeof(BITIFFLib._DBITiffEvents));
		} catch (Exception ) {
		}
	}

	protected override void DetachSink(){
		try {
			cookie.Disconnect();
		} catch (Exception ) {
		}
	}

	protected override void AttachInterfaces() {
		try {
			// A failed cast or GetOcx error leaves ocx null, so later calls throw
			// InvalidActiveXStateException.
			ocx = (BITIFFLib._DBITiff) GetOcx();
		} catch (Exception ) {
		}
	}
}

[ClassInterface(ClassInterfaceType.None)]
public class AxBITiffEventMulticaster : BITIFFLib._DBITiffEvents
{
	private AxBITiff parent;

	public AxBITiffEventMulticaster(AxBITiff parent)
	{
		this.parent = parent;
	}

	// The programs handle none of the TIFF library's events, so the wrapper raises none.
	public virtual void SplitProgress(short nTotalNumberOfImages, short nCurrentImage) { }

	public virtual void MergeProgress(short nTotalNumberOfImages, short nCurrentImage) { }

	public virtual void CutProgress(short nTotalNumberOfImages, short nCurrentImage) { }

	public virtual void URLLoadImageComplete(long hDIB) { }

	public virtual void URLDownloadImageFileComplete() { }
}
}
