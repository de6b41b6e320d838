/*
 * Exposes a hosted COM control, identified by the class id on AxBIDIB, as a Windows Forms
 * component whose public methods forward image and handle operations straight to the control's
 * _DBIDIB interface. AttachInterfaces stores that interface in ocx. Each public method first
 * checks ocx and throws InvalidActiveXStateException while it is null; otherwise it passes its
 * arguments through and returns the control's result unchanged. CreateSink builds an
 * AxBIDIBEventMulticaster with a reference to this host and connects it through a connection-point
 * cookie, and the two internal Raise methods fire URLLoadImageComplete and
 * URLDownloadImageFileComplete. CreateSink passes ocx to the cookie, so it hands the control a
 * real reference only when AttachInterfaces has already run; DetachSink releases the cookie.
 */
namespace AxBIDIBLib
{
    /// <summary>
    /// DefaultEvent names URLLoadImageComplete, and the designer can only find it while the event
    /// declared below keeps exactly that spelling. DesignTimeVisible(true) lets the component
    /// appear in design-time tools.
    /// </summary>
    [System.ComponentModel.DesignTimeVisible(true)]
    [System.Windows.Forms.AxHost.ClsidAttribute("{d2797899-be27-4cdb-892f-4fdc26ea9ba9}")]
    [System.ComponentModel.DefaultEvent("URLLoadImageComplete")]
    public class AxBIDIB : Stubs.AxHost
    {
        /// <summary>
        /// This reference is null until AttachInterfaces succeeds, and every method checks it
        /// before use.
        /// </summary>
        private BIDIBLib._DBIDIB ocx;

        /// <summary>
        /// Created in CreateSink and handed to the control as the event sink.
        /// </summary>
        private AxBIDIBEventMulticaster eventMulticaster;

        /// <summary>
        /// Set only when CreateSink connects successfully. DetachSink relies on the surrounding
        /// catch when this is still null.
        /// </summary>
        private Stubs.AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// The string passed to the base constructor must match the ClsidAttribute on the class;
        /// AxHost uses it to create the hosted control.
        /// </summary>
        public AxBIDIB() : 
                base("d2797899-be27-4cdb-892f-4fdc26ea9ba9")
        {
            // Registers AboutBox as the about-box handler. That method throws
            // InvalidActiveXStateException if it runs before the control is attached.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }

        /// <summary>
        /// Raised through RaiseOnURLLoadImageComplete, which the multicaster calls.
        /// </summary>
        public event _DBIDIBEvents_URLLoadImageCompleteEventHandler URLLoadImageComplete;

        /// <summary>
        /// Raised through RaiseOnURLDownloadImageFileComplete, and carries plain EventArgs.
        /// </summary>
        public event System.EventHandler URLDownloadImageFileComplete;

        public virtual bool SetDIBSizeImage(long dib, int sizeImage)
        {
            // Every wrapper method starts with this guard. It turns a call made before
            // AttachInterfaces has set ocx, or after that attach failed, into
            // InvalidActiveXStateException naming the method, rather than a
            // NullReferenceException.
            if ((this.ocx == null))
            {
                // The first argument is a string literal that is not tied to the method's name.
                // Renaming SetDIBSizeImage leaves the message naming the old name unless the
                // literal is changed too, and the same holds for every guard below. MethodInvoke
                // marks the failed access as a method call rather than a property access.
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBSizeImage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // dib and sizeImage go to the control in the order received. The returned bool is not
            // inspected, so false reaches the caller as a value, not an exception. Any exception
            // raised by the call is not caught here.
            bool retVal = this.ocx.SetDIBSizeImage(dib, sizeImage);
            return retVal;
        }

        /// <summary>
        /// Reads through the same kind of dib handle that SetDIBClrUsed writes with. The int comes
        /// straight from the control and nothing is cached, so two calls always query the control
        /// twice.
        /// </summary>
        public virtual int GetDIBClrUsed(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBClrUsed", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBClrUsed(dib);
            return retVal;
        }

        /// <summary>
        /// Paired with GetDIBClrUsed. The bool result is the only report of the outcome: the
        /// wrapper neither throws on false nor reads the value back.
        /// </summary>
        public virtual bool SetDIBClrUsed(long dib, int clrUsed)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBClrUsed", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBClrUsed(dib, clrUsed);
            return retVal;
        }

        /// <summary>
        /// Same shape as GetDIBClrUsed: one long handle goes in and an int comes back untouched.
        /// </summary>
        public virtual int GetDIBClrImportant(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBClrImportant", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBClrImportant(dib);
            return retVal;
        }

        /// <summary>
        /// Forwards clrImportant with the handle. A caller who wants to confirm the change must
        /// call GetDIBClrImportant, since nothing here does.
        /// </summary>
        public virtual bool SetDIBClrImportant(long dib, int clrImportant)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBClrImportant", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBClrImportant(dib, clrImportant);
            return retVal;
        }

        /// <summary>
        /// The three colour components are short, so an int must be cast to fit. In an unchecked
        /// context (short)40000 becomes -25536 before it reaches the control. nRatio stays an int,
        /// and the short result is returned without interpretation.
        /// </summary>
        public virtual short IsImageBlack(long dib, int nRatio, short sRed, short sGreen, short sBlue)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsImageBlack", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.IsImageBlack(dib, nRatio, sRed, sGreen, sBlue);
            return retVal;
        }

        /// <summary>
        /// Takes hDib and three short colour parts in red, green, blue order, the same component
        /// order as IsImageBlack. The int from the control is returned as is.
        /// </summary>
        public virtual int LookupColorInDIBPalette(long hDib, short red, short green, short blue)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LookupColorInDIBPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.LookupColorInDIBPalette(hDib, red, green, blue);
            return retVal;
        }

        /// <summary>
        /// Pixel width and height are int, while xRes, yRes and bitCount are short. The long result
        /// is returned without being stored, so the wrapper keeps no record of it, and any later
        /// use or release is up to the caller.
        /// </summary>
        public virtual long CreateEmptyDIB(int width, int height, short xRes, short yRes, short bitCount, bool isWhite)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateEmptyDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.CreateEmptyDIB(width, height, xRes, yRes, bitCount, isWhite);
            return retVal;
        }

        /// <summary>
        /// The sizes here are float inches, so a fractional value such as 8.5 reaches the control
        /// as 8.5f with no rounding in this wrapper. Resolution and bit count use the same short
        /// types as CreateEmptyDIB.
        /// </summary>
        public virtual long CreateEmptyDIBByInchAndDPI(float widthInInch, float heightInInch, short xRes, short yRes, short bitCount, bool isWhite)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateEmptyDIBByInchAndDPI", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.CreateEmptyDIBByInchAndDPI(widthInInch, heightInInch, xRes, yRes, bitCount, isWhite);
            return retVal;
        }

        /// <summary>
        /// Differs from CreateEmptyDIBByInchAndDPI only in taking int pixel counts where that
        /// method takes the two short resolution values. Both the inch sizes and the pixel counts
        /// are forwarded, with no check here that they agree.
        /// </summary>
        public virtual long CreateEmptyDIBByInchAndPixel(float widthInInch, float heightInInch, int width, int height, short bitCount, bool isWhite)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateEmptyDIBByInchAndPixel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.CreateEmptyDIBByInchAndPixel(widthInInch, heightInInch, width, height, bitCount, isWhite);
            return retVal;
        }

        /// <summary>
        /// The millimetre sizes are int, so a caller holding 210.5 must convert it first. An
        /// explicit (int) cast truncates it to 210, and that truncated value is what the control
        /// sees.
        /// </summary>
        public virtual long CreateEmptyDIBByMMAndDPI(int widthInMM, int heightInMM, short xRes, short yRes, short bitCount, bool isWhite)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateEmptyDIBByMMAndDPI", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.CreateEmptyDIBByMMAndDPI(widthInMM, heightInMM, xRes, yRes, bitCount, isWhite);
            return retVal;
        }

        /// <summary>
        /// Passes int millimetre sizes and int pixel sizes, six arguments in declared order. A swap
        /// between width and height is not caught, because all four share one type.
        /// </summary>
        public virtual long CreateEmptyDIBByMMAndPixel(int widthInMM, int heightInMM, int width, int height, short bitCount, bool isWhite)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateEmptyDIBByMMAndPixel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.CreateEmptyDIBByMMAndPixel(widthInMM, heightInMM, width, height, bitCount, isWhite);
            return retVal;
        }

        /// <summary>
        /// Returns before any result is known. Completion is reported through the
        /// URLLoadImageComplete event, which only fires if CreateSink connected the sink.
        /// </summary>
        public virtual void LoadImageFromURL(string szURL, short nImage)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadImageFromURL", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The call is void, so nothing about success comes back here. A caller that needs the
            // outcome must have subscribed to URLLoadImageComplete before calling.
            this.ocx.LoadImageFromURL(szURL, nImage);
        }

        /// <summary>
        /// firstDib and secondDib are both long, so passing them in reverse compiles silently.
        /// underFirstDib is forwarded as the third argument without change.
        /// </summary>
        public virtual long MergeTwoDIBs(long firstDib, long secondDib, bool underFirstDib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MergeTwoDIBs", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.MergeTwoDIBs(firstDib, secondDib, underFirstDib);
            return retVal;
        }

        /// <summary>
        /// Forwards hDib and the int nIntControl unchanged and returns the control's long.
        /// ConvertToMonochromeBitmap, further down, takes a single handle and no int.
        /// </summary>
        public virtual long ConvertToMonochromeDIB(long hDib, int nIntControl)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertToMonochromeDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ConvertToMonochromeDIB(hDib, nIntControl);
            return retVal;
        }

        /// <summary>
        /// The constructor registers this method as the about-box delegate, so anything invoking
        /// that delegate reaches this guard. It sends no arguments and returns nothing from the
        /// control.
        /// </summary>
        public virtual void AboutBox()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }

        /// <summary>
        /// Calls the control's LoadDIBFromFile2 member, which is distinct from the member behind
        /// LoadDIBFromFile near the end of the class. The two wrappers share a signature but reach
        /// different interface members.
        /// </summary>
        public virtual long LoadDIBFromFile2(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadDIBFromFile2", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadDIBFromFile2(fileName);
            return retVal;
        }

        /// <summary>
        /// Calls RotateDIB902, a separate interface member from RotateDIB90. Both take one long and
        /// return a long, so choosing the wrong one compiles without warning.
        /// </summary>
        public virtual long RotateDIB902(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RotateDIB902", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.RotateDIB902(dib);
            return retVal;
        }

        /// <summary>
        /// The file name comes first and the handle second, the reverse of SaveBitmapIntoMetaFile's
        /// order. The bool from the control is passed back unchanged.
        /// </summary>
        public virtual bool SaveDIB2(string fileName, long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveDIB2", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveDIB2(fileName, dib);
            return retVal;
        }

        /// <summary>
        /// Only the file name is passed, and the bool comes back untouched. No System.IO call is
        /// made here, so no file-system exception arises in this wrapper itself.
        /// </summary>
        public virtual bool DeleteImageFile(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteImageFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DeleteImageFile(fileName);
            return retVal;
        }

        /// <summary>
        /// Returns a short straight from the control. The format parameter of SaveDIBInImageFormat
        /// is also short, so this value fits there without a cast.
        /// </summary>
        public virtual short GetImageFormat(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetImageFormat", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.GetImageFormat(fileName);
            return retVal;
        }

        /// <summary>
        /// nImage, format and compression are adjacent shorts, so a swap among them compiles.
        /// SaveDIBInImageFormatExt takes these same five arguments first and then adds fillOrder
        /// and dialog.
        /// </summary>
        public virtual bool SaveDIBInImageFormat(string fileName, long dib, short nImage, short format, short compression)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveDIBInImageFormat", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveDIBInImageFormat(fileName, dib, nImage, format, compression);
            return retVal;
        }

        /// <summary>
        /// Takes only a file name. The long from the control is returned unchanged and not kept, so
        /// any pairing with Convert32BitDIBTo24Bit or Save32BitDIB is left to the caller.
        /// </summary>
        public virtual long Load32BitDIB(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Load32BitDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.Load32BitDIB(fileName);
            return retVal;
        }

        /// <summary>
        /// One long goes in and one long comes out. The argument is passed by value, so after the
        /// call the caller still holds its own handle as well as the result.
        /// </summary>
        public virtual long Convert32BitDIBTo24Bit(long hDib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Convert32BitDIBTo24Bit", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.Convert32BitDIBTo24Bit(hDib);
            return retVal;
        }

        /// <summary>
        /// Takes two handles, h24BitDib and h32BitDib, and passes them to the control in that
        /// order. Swapping the arguments is not caught here.
        /// </summary>
        public virtual bool Save32BitDIB(string fileName, long h24BitDib, long h32BitDib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Save32BitDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // As in SaveDIB2, the file name leads, and here two handles follow. The bool is passed
            // back with no inspection.
            bool retVal = this.ocx.Save32BitDIB(fileName, h24BitDib, h32BitDib);
            return retVal;
        }

        /// <summary>
        /// Reads from a file name, unlike GetDIBBitCount, which takes a long handle and returns an
        /// int. The short here is neither widened nor checked.
        /// </summary>
        public virtual short GetBMPBitDepth(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetBMPBitDepth", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.GetBMPBitDepth(fileName);
            return retVal;
        }

        /// <summary>
        /// Returns the control's long for the named file. SaveNonRGBDIB takes a handle of the same
        /// type, but nothing here ties the two together.
        /// </summary>
        public virtual long LoadNonRGBDIB(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadNonRGBDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadNonRGBDIB(fileName);
            return retVal;
        }

        /// <summary>
        /// Uses the same parameter order as SaveDIB2, file name then handle, and returns the
        /// control's bool unchanged.
        /// </summary>
        public virtual bool SaveNonRGBDIB(string fileName, long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveNonRGBDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveNonRGBDIB(fileName, dib);
            return retVal;
        }

        /// <summary>
        /// Handle-based counterpart of GetBMPColorSpace. Both return int, so their results can be
        /// compared directly without conversion.
        /// </summary>
        public virtual int GetDIBColorSpace(long hDib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBColorSpace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBColorSpace(hDib);
            return retVal;
        }

        /// <summary>
        /// Takes a file name where GetDIBColorSpace takes a handle. The wrapper does not interpret
        /// the int that comes back.
        /// </summary>
        public virtual int GetBMPColorSpace(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetBMPColorSpace", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetBMPColorSpace(fileName);
            return retVal;
        }

        /// <summary>
        /// Loads by file name and returns a long. DrawMetaFileIntoBitmap, later in the class, takes
        /// a long hMF, a size and an enhanced flag instead of a path.
        /// </summary>
        public virtual long LoadMetaFileIntoBitmap(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadMetaFileIntoBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadMetaFileIntoBitmap(fileName);
            return retVal;
        }

        /// <summary>
        /// Like LoadImageFromURL, this returns right away. The form learns of completion only
        /// through URLDownloadImageFileComplete.
        /// </summary>
        public virtual void DownloadImageFileURL(string szURL, string szFileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DownloadImageFileURL", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // szURL and szFileName are forwarded in that order. Both are strings, so swapping them
            // compiles, and this wrapper does no path or URL validation.
            this.ocx.DownloadImageFileURL(szURL, szFileName);
        }

        /// <summary>
        /// Hands the DIB handle to the control and returns its bool result.
        /// </summary>
        public virtual bool DropDIB(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DropDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The caller's long is passed by value, so whatever the control does, the caller's
            // variable still holds the same number after the call.
            bool retVal = this.ocx.DropDIB(dib);
            return retVal;
        }

        /// <summary>
        /// Hands the bitmap handle to the control and returns its bool result.
        /// </summary>
        public virtual bool DropBitmap(long bitmap)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DropBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Follows the same by-value rule as DropDIB: the caller's bitmap variable keeps its
            // number, and the bool alone reports the outcome.
            bool retVal = this.ocx.DropBitmap(bitmap);
            return retVal;
        }

        /// <summary>
        /// Extends SaveDIBInImageFormat with a short fillOrder and a bool dialog. Seven arguments
        /// cross in declared order, four of them adjacent shorts, so the compiler cannot catch an
        /// ordering error among those.
        /// </summary>
        public virtual bool SaveDIBInImageFormatExt(string fileName, long dib, short nImage, short format, short compression, short fillOrder, bool dialog)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveDIBInImageFormatExt", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveDIBInImageFormatExt(fileName, dib, nImage, format, compression, fillOrder, dialog);
            return retVal;
        }

        /// <summary>
        /// error is passed by reference, so the control can write an error code back through it;
        /// the caller reads it after the call.
        /// </summary>
        public virtual int GetNumberOfImagesInFile(string fileName, ref int error)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetNumberOfImagesInFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Because error is ref, C# requires it to be assigned before the call, and its initial
            // value is what the control receives. The int count and the error value are separate
            // results.
            int retVal = this.ocx.GetNumberOfImagesInFile(fileName, ref error);
            return retVal;
        }

        /// <summary>
        /// All outputs come back through the ref parameters. The int return value is passed through
        /// unchanged from the control.
        /// </summary>
        public virtual int GetImageInfoStructure(string fileName, int image, ref int width, ref int height, ref short bitCount, ref int dPIX, ref int dPIY, ref short format)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetImageInfoStructure", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // C# requires each of the six ref variables to be definitely assigned before this
            // call, for example to 0. The int image index is passed by value.
            int retVal = this.ocx.GetImageInfoStructure(fileName, image, ref width, ref height, ref bitCount, ref dPIX, ref dPIY, ref format);
            return retVal;
        }

        /// <summary>
        /// Horizontal counterpart of GetDIBVerticalDPI. It returns the same int type that
        /// SetDIBHorizontalDPI accepts.
        /// </summary>
        public virtual int GetDIBHorizontalDPI(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBHorizontalDPI", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBHorizontalDPI(dib);
            return retVal;
        }

        /// <summary>
        /// Same shape as GetDIBHorizontalDPI. Each call returns one axis, so the caller needs both
        /// calls to get both values.
        /// </summary>
        public virtual int GetDIBVerticalDPI(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBVerticalDPI", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBVerticalDPI(dib);
            return retVal;
        }

        /// <summary>
        /// Forwards dPI for the horizontal axis only. The vertical value is set separately through
        /// SetDIBVerticalDPI.
        /// </summary>
        public virtual bool SetDIBHorizontalDPI(long dib, int dPI)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBHorizontalDPI", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBHorizontalDPI(dib, dPI);
            return retVal;
        }

        /// <summary>
        /// Vertical counterpart of SetDIBHorizontalDPI. The bool from the control is the only
        /// result, and nothing reads the value back.
        /// </summary>
        public virtual bool SetDIBVerticalDPI(long dib, int dPI)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBVerticalDPI", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBVerticalDPI(dib, dPI);
            return retVal;
        }

        /// <summary>
        /// Width comes back as int, matching the int width parameters of SetDIBWidth and
        /// CreateEmptyDIB, so values pass between them without casts.
        /// </summary>
        public virtual int GetDIBWidth(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBWidth(dib);
            return retVal;
        }

        /// <summary>
        /// Returns height as int. As with GetDIBWidth, each call goes to the control afresh.
        /// </summary>
        public virtual int GetDIBHeight(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBHeight(dib);
            return retVal;
        }

        /// <summary>
        /// Sends a new width for the given dib. Height is handled by SetDIBHeight, and nothing in
        /// the wrapper keeps the two consistent.
        /// </summary>
        public virtual bool SetDIBWidth(long dib, int width)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBWidth(dib, width);
            return retVal;
        }

        /// <summary>
        /// Height counterpart of SetDIBWidth. It returns the control's bool without acting on it.
        /// </summary>
        public virtual bool SetDIBHeight(long dib, int height)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBHeight(dib, height);
            return retVal;
        }

        /// <summary>
        /// Reads planes as int. No range is enforced here on the value that comes back.
        /// </summary>
        public virtual int GetDIBPlanes(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBPlanes", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBPlanes(dib);
            return retVal;
        }

        /// <summary>
        /// planes is forwarded as any int, including negative values and zero, because the wrapper
        /// checks no range.
        /// </summary>
        public virtual bool SetDIBPlanes(long dib, int planes)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBPlanes", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBPlanes(dib, planes);
            return retVal;
        }

        /// <summary>
        /// Returns the bit count as int, while CreateEmptyDIB and its variants take bitCount as
        /// short. Reusing this result there needs a cast, for example (short)24.
        /// </summary>
        public virtual int GetDIBBitCount(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBBitCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBBitCount(dib);
            return retVal;
        }

        /// <summary>
        /// Accepts an int bit count, wider than the short used by the CreateEmptyDIB family. Any
        /// int value reaches the control unchanged.
        /// </summary>
        public virtual bool SetDIBBitCount(long dib, int bitCount)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBBitCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBBitCount(dib, bitCount);
            return retVal;
        }

        /// <summary>
        /// Compression is an int here but a short in SaveDIBInImageFormat, so moving a value
        /// between the two needs a cast.
        /// </summary>
        public virtual int GetDIBCompression(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBCompression", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBCompression(dib);
            return retVal;
        }

        /// <summary>
        /// Takes the same int type that GetDIBCompression returns and forwards it with the dib
        /// handle. The bool comes back unchanged.
        /// </summary>
        public virtual bool SetDIBCompression(long dib, int compression)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBCompression", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBCompression(dib, compression);
            return retVal;
        }

        /// <summary>
        /// Read side of SetDIBSizeImage at the top of the class. Both use int for the size.
        /// </summary>
        public virtual int GetDIBSizeImage(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBSizeImage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDIBSizeImage(dib);
            return retVal;
        }

        /// <summary>
        /// The error code goes to the control as is, and its returned text is passed through
        /// unchanged; the wrapper keeps no error state of its own.
        /// </summary>
        public virtual string BitmaniErrorString(short errorCode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BitmaniErrorString", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // errorCode is a short, the same type BitmaniError returns, so that result can be
            // passed here directly.
            string retVal = this.ocx.BitmaniErrorString(errorCode);
            return retVal;
        }

        /// <summary>
        /// Sends no arguments. The short comes from the control at the moment of the call, and
        /// nothing here stores it.
        /// </summary>
        public virtual short BitmaniError()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BitmaniError", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.BitmaniError();
            return retVal;
        }

        /// <summary>
        /// Passes the code to the control and returns its short result unchanged.
        /// </summary>
        public virtual short SetBitmaniError(short errorCode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetBitmaniError", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The wrapper does not compare the returned short with errorCode; it just hands it
            // back.
            short retVal = this.ocx.SetBitmaniError(errorCode);
            return retVal;
        }

        /// <summary>
        /// xExt and yExt are filled by the control through the ref parameters, and the handle it
        /// returns is passed straight through.
        /// </summary>
        public virtual long SplitDIB(long hInput, int xSize, int ySize, long hOutput, ref int xExt, ref int yExt)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SplitDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // hOutput is passed by value, so only xExt and yExt can change in the caller, and both
            // must be assigned before the call. The returned long is separate from hOutput.
            long retVal = this.ocx.SplitDIB(hInput, xSize, ySize, hOutput, ref xExt, ref yExt);
            return retVal;
        }

        /// <summary>
        /// dibs is a single long, not an array, and is passed together with the two int sizes. The
        /// control's long is returned unchanged.
        /// </summary>
        public virtual long MergeDIBs(long dibs, int xSize, int ySize)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MergeDIBs", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.MergeDIBs(dibs, xSize, ySize);
            return retVal;
        }

        /// <summary>
        /// nDirection is a bool, so only two values can reach the control for it. nIncrement is an
        /// int forwarded unchanged.
        /// </summary>
        public virtual long SkewDIB(long dib, bool nDirection, int nIncrement)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkewDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.SkewDIB(dib, nDirection, nIncrement);
            return retVal;
        }

        /// <summary>
        /// One handle goes in and a long comes out, the same shape as CompressDIB further down.
        /// This wrapper neither pairs nor checks the two.
        /// </summary>
        public virtual long ExpandCompressedDIB(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ExpandCompressedDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ExpandCompressedDIB(dib);
            return retVal;
        }

        /// <summary>
        /// After the long dib come seven shorts in the order nXOrg, nYOrg, nXInpLength,
        /// nYInpLength, xScale, yScale, nMethod. Any swap among them compiles, and each is limited
        /// to -32768 through 32767.
        /// </summary>
        public virtual long ScaleGrayDIB(long dib, short nXOrg, short nYOrg, short nXInpLength, short nYInpLength, short xScale, short yScale, short nMethod)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ScaleGrayDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ScaleGrayDIB(dib, nXOrg, nYOrg, nXInpLength, nYInpLength, xScale, yScale, nMethod);
            return retVal;
        }

        /// <summary>
        /// nMethod is a short and nIntControl an int, the same int parameter name
        /// ConvertToMonochromeDIB uses. Both go through unchanged.
        /// </summary>
        public virtual long Halftone(long dib, short nMethod, int nIntControl)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Halftone", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.Halftone(dib, nMethod, nIntControl);
            return retVal;
        }

        /// <summary>
        /// The four int edges come in left, top, right, bottom order. Nothing here checks that left
        /// is below right or top below bottom, so any combination reaches the control.
        /// </summary>
        public virtual long CropDIB(long dib, int left, int top, int right, int bottom)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CropDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.CropDIB(dib, left, top, right, bottom);
            return retVal;
        }

        /// <summary>
        /// Forwards a short nMethod and a bool bPsychovisual. ConvMonoDIBtoGrayscale and
        /// ConvertMonoDIBtoGrayscale take a short method but no bool.
        /// </summary>
        public virtual long ConvColorDIBtoGrayscale(long dib, short nMethod, bool bPsychovisual)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvColorDIBtoGrayscale", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ConvColorDIBtoGrayscale(dib, nMethod, bPsychovisual);
            return retVal;
        }

        /// <summary>
        /// The two result handles come back through hTop and hBottom; the bool is passed through
        /// unchanged.
        /// </summary>
        public virtual bool CutDIB(long dib, int height, ref long hTop, ref long hBottom)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CutDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // hTop and hBottom are ref, so the caller's variables must be assigned before the
            // call, for example to 0. height is a plain int passed by value.
            bool retVal = this.ocx.CutDIB(dib, height, ref hTop, ref hBottom);
            return retVal;
        }

        /// <summary>
        /// Has the same signature as IsImageBlack, short colour parts included, but calls the
        /// control's IsImageBlank member. The compiler cannot tell the two apart by their
        /// arguments.
        /// </summary>
        public virtual short IsImageBlank(long dib, int nRatio, short sRed, short sGreen, short sBlue)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IsImageBlank", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short retVal = this.ocx.IsImageBlank(dib, nRatio, sRed, sGreen, sBlue);
            return retVal;
        }

        /// <summary>
        /// nIncrement is a double here, unlike SkewDIB's int nIncrement, so a fractional value such
        /// as 12.5 reaches the control without truncation.
        /// </summary>
        public virtual long RotateDIB(long dib, double nIncrement)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RotateDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.RotateDIB(dib, nIncrement);
            return retVal;
        }

        /// <summary>
        /// The colour is written into color by reference. The bool result comes from the control
        /// unchanged.
        /// </summary>
        public virtual bool GetDIBPixelColor(long dib, int x, int y, ref long color)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDIBPixelColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // color is a ref long here, while SetDIBPixelColor takes color as int. Passing a value
            // read here back into the setter needs a cast, which keeps only the low 32 bits.
            bool retVal = this.ocx.GetDIBPixelColor(dib, x, y, ref color);
            return retVal;
        }

        /// <summary>
        /// x and y are int and forwarded unchanged. Nothing here checks them against GetDIBWidth or
        /// GetDIBHeight.
        /// </summary>
        public virtual bool SetDIBPixelColor(long dib, int x, int y, int color)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetDIBPixelColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDIBPixelColor(dib, x, y, color);
            return retVal;
        }

        /// <summary>
        /// format is a short passed with the file name. The long result is returned without being
        /// kept.
        /// </summary>
        public virtual long LoadClipboardFormat(string fileName, short format)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadClipboardFormat", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadClipboardFormat(fileName, format);
            return retVal;
        }

        /// <summary>
        /// Uses the same argument order as SaveDIB, file name then handle.
        /// </summary>
        public virtual bool SaveClipboardFormat(string fileName, long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveClipboardFormat", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveClipboardFormat(fileName, dib);
            return retVal;
        }

        /// <summary>
        /// hDC comes first, then hBm, with fileName last, unlike the DIB save methods, which take
        /// the name first.
        /// </summary>
        public virtual bool SaveBitmapIntoMetaFile(long hDC, long hBm, string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveBitmapIntoMetaFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveBitmapIntoMetaFile(hDC, hBm, fileName);
            return retVal;
        }

        /// <summary>
        /// Same argument order as SaveBitmapIntoMetaFile; only the interface member called differs.
        /// </summary>
        public virtual bool SaveBitmapIntoEnhMetaFile(long hDC, long hBm, string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveBitmapIntoEnhMetaFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveBitmapIntoEnhMetaFile(hDC, hBm, fileName);
            return retVal;
        }

        /// <summary>
        /// The name comes first and the handle second, matching SaveDIB. The bool is returned
        /// unchanged.
        /// </summary>
        public virtual bool SaveDIBIntoMetaFile(string fileName, long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveDIBIntoMetaFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveDIBIntoMetaFile(fileName, dib);
            return retVal;
        }

        /// <summary>
        /// Takes the same parameters as SaveDIBIntoMetaFile but calls the control's
        /// SaveDIBIntoEnhMetaFile member.
        /// </summary>
        public virtual bool SaveDIBIntoEnhMetaFile(string fileName, long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveDIBIntoEnhMetaFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveDIBIntoEnhMetaFile(fileName, dib);
            return retVal;
        }

        /// <summary>
        /// hMF and the int width and height are forwarded with the bool enhanced. The long result
        /// is handed back unexamined.
        /// </summary>
        public virtual long DrawMetaFileIntoBitmap(long hMF, int width, int height, bool enhanced)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DrawMetaFileIntoBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.DrawMetaFileIntoBitmap(hMF, width, height, enhanced);
            return retVal;
        }

        /// <summary>
        /// Takes a window handle as a long, so an IntPtr such as Control.Handle needs ToInt64() to
        /// fit.
        /// </summary>
        public virtual long PlaceMetaFileIntoBMPFromCLP(long hWnd)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PlaceMetaFileIntoBMPFromCLP", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.PlaceMetaFileIntoBMPFromCLP(hWnd);
            return retVal;
        }

        /// <summary>
        /// Takes the same input as PlaceMetaFileIntoBMPFromCLP but calls a different interface
        /// member and returns its long.
        /// </summary>
        public virtual long PlaceMetaFileIntoDIBFromCLP(long hWnd)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PlaceMetaFileIntoDIBFromCLP", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.PlaceMetaFileIntoDIBFromCLP(hWnd);
            return retVal;
        }

        /// <summary>
        /// hMem is a long passed by value. The wrapper neither allocates nor frees anything around
        /// the call.
        /// </summary>
        public virtual long LoadASCIIIntoBitmap(long hMem)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadASCIIIntoBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadASCIIIntoBitmap(hMem);
            return retVal;
        }

        /// <summary>
        /// bAnsi is forwarded as is with the file name. This wrapper applies no text encoding; the
        /// .NET string goes to the control as given.
        /// </summary>
        public virtual long LoadASCIIFile(string fileName, bool bAnsi)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadASCIIFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadASCIIFile(fileName, bAnsi);
            return retVal;
        }

        /// <summary>
        /// One long goes in and one long comes out, with nothing retained here, the same shape as
        /// ExpandCompressedDIB.
        /// </summary>
        public virtual long CompressDIB(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompressDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.CompressDIB(dib);
            return retVal;
        }

        /// <summary>
        /// Unlike GetNumberOfImagesInFile, it has no ref error parameter, so the int is the only
        /// result that reaches the caller.
        /// </summary>
        public virtual int GetNumberOfImagesInFaxFile(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetNumberOfImagesInFaxFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetNumberOfImagesInFaxFile(fileName);
            return retVal;
        }

        /// <summary>
        /// nImage is a short, so an index above 32767 cannot be expressed. The long returned comes
        /// straight from the control.
        /// </summary>
        public virtual long LoadColorFaxPage(string fileName, short nImage)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadColorFaxPage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadColorFaxPage(fileName, nImage);
            return retVal;
        }

        /// <summary>
        /// It is void, so no result of any kind comes back. The dib value is passed by value, so
        /// the caller's variable is unchanged.
        /// </summary>
        public virtual void InvertMonoDIB(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InvertMonoDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.InvertMonoDIB(dib);
        }

        /// <summary>
        /// Takes the same file name and short nImage pair as LoadColorFaxPage but reaches a
        /// different interface member.
        /// </summary>
        public virtual long LoadImageIntoDIB(string fileName, short nImage)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadImageIntoDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadImageIntoDIB(fileName, nImage);
            return retVal;
        }

        /// <summary>
        /// Returns a long, while RotateBitmap180 below returns a bool, so callers cannot treat the
        /// bitmap rotations alike.
        /// </summary>
        public virtual long RotateBitmap90(long hBmOld)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RotateBitmap90", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.RotateBitmap90(hBmOld);
            return retVal;
        }

        /// <summary>
        /// Returns only a bool, unlike RotateBitmap90 and RotateBitmap270, which return a long, so
        /// no handle comes back from this one.
        /// </summary>
        public virtual bool RotateBitmap180(long hBm)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RotateBitmap180", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.RotateBitmap180(hBm);
            return retVal;
        }

        /// <summary>
        /// Same shape as RotateBitmap90: hBmOld goes in and a long comes out.
        /// </summary>
        public virtual long RotateBitmap270(long hBmOld)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RotateBitmap270", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.RotateBitmap270(hBmOld);
            return retVal;
        }

        /// <summary>
        /// Takes a single long and returns one. RotateDIB180 keeps this long return, unlike
        /// RotateBitmap180.
        /// </summary>
        public virtual long RotateDIB90(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RotateDIB90", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.RotateDIB90(dib);
            return retVal;
        }

        /// <summary>
        /// Returns a long like the other DIB rotations, whereas RotateBitmap180 returns a bool.
        /// </summary>
        public virtual long RotateDIB180(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RotateDIB180", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.RotateDIB180(dib);
            return retVal;
        }

        /// <summary>
        /// Shape is identical to RotateDIB90 and RotateDIB180: one long in, one long out.
        /// </summary>
        public virtual long RotateDIB270(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RotateDIB270", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.RotateDIB270(dib);
            return retVal;
        }

        /// <summary>
        /// Takes hBm and returns a long, the same shape as the DIB flips below.
        /// </summary>
        public virtual long FlipBitmapVertical(long hBm)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FlipBitmapVertical", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.FlipBitmapVertical(hBm);
            return retVal;
        }

        /// <summary>
        /// Horizontal counterpart of FlipBitmapVertical. Both take one long and return one.
        /// </summary>
        public virtual long FlipBitmapHorizontal(long hBm)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FlipBitmapHorizontal", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.FlipBitmapHorizontal(hBm);
            return retVal;
        }

        /// <summary>
        /// DIB counterpart of FlipBitmapVertical. The argument is passed by value, so the caller's
        /// variable is left as it was.
        /// </summary>
        public virtual long FlipDIBVertical(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FlipDIBVertical", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.FlipDIBVertical(dib);
            return retVal;
        }

        /// <summary>
        /// Each of the four flips calls its own interface member, and they share nothing here
        /// beyond the guard.
        /// </summary>
        public virtual long FlipDIBHorizontal(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FlipDIBHorizontal", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.FlipDIBHorizontal(dib);
            return retVal;
        }

        /// <summary>
        /// Returns a bool rather than a handle, like RotateBitmap180.
        /// </summary>
        public virtual bool InvertBitmap(long hBm)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InvertBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.InvertBitmap(hBm);
            return retVal;
        }

        /// <summary>
        /// Sends no arguments. The string from the control is not checked for null or empty before
        /// it is returned.
        /// </summary>
        public virtual string GetImageVersion()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetImageVersion", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetImageVersion();
            return retVal;
        }

        /// <summary>
        /// Sends no arguments. The long is read from the control on every call and is not cached.
        /// </summary>
        public virtual long GetCurrentPalette()
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetCurrentPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.GetCurrentPalette();
            return retVal;
        }

        /// <summary>
        /// lpColor is a long passed by value, so the control cannot change the caller's variable;
        /// the bool is the only direct result.
        /// </summary>
        public virtual bool GetSystemPalette(long lpColor)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSystemPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetSystemPalette(lpColor);
            return retVal;
        }

        /// <summary>
        /// bitmap and palette are adjacent longs, so swapping them compiles. They reach the control
        /// in the declared order.
        /// </summary>
        public virtual long ConvertBitmapToDIB(long bitmap, long palette)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertBitmapToDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ConvertBitmapToDIB(bitmap, palette);
            return retVal;
        }

        /// <summary>
        /// Takes a single handle and returns a long. This wrapper does not link the result to the
        /// dib.
        /// </summary>
        public virtual long CreateDIBPalette(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateDIBPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.CreateDIBPalette(dib);
            return retVal;
        }

        /// <summary>
        /// Counterpart of ConvertBitmapToDIB in the other direction, but it takes only the dib and
        /// no palette.
        /// </summary>
        public virtual long ConvertDIBToBitmap(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertDIBToBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ConvertDIBToBitmap(dib);
            return retVal;
        }

        /// <summary>
        /// Returns a long rather than the bool that InvertBitmap returns.
        /// </summary>
        public virtual long InvertDIBPalette(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InvertDIBPalette", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.InvertDIBPalette(dib);
            return retVal;
        }

        /// <summary>
        /// Bitmap counterpart of ConvertToMonochromeDIB, with no int control value.
        /// </summary>
        public virtual long ConvertToMonochromeBitmap(long hBm)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertToMonochromeBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ConvertToMonochromeBitmap(hBm);
            return retVal;
        }

        /// <summary>
        /// Same signature as ConvMonoDIBtoGrayscale further down, but it calls a different
        /// interface member, so choosing between the two is up to the caller.
        /// </summary>
        public virtual long ConvertMonoDIBtoGrayscale(long dib, short method)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertMonoDIBtoGrayscale", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ConvertMonoDIBtoGrayscale(dib, method);
            return retVal;
        }

        /// <summary>
        /// Argument order is x, y, dest, src, mask, mode, and it is forwarded unchanged. No check
        /// is made that the handles are valid or belong to this control.
        /// </summary>
        public virtual long CombineDIB(short x, short y, long dest, long src, long mask, short mode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CombineDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // mask takes no default value in C#, so every call must supply one, for example 0. The
            // long result is returned untouched.
            long retVal = this.ocx.CombineDIB(x, y, dest, src, mask, mode);
            return retVal;
        }

        /// <summary>
        /// Same argument order as CombineDIB, forwarded unchanged to the control.
        /// </summary>
        public virtual long CombineBMP(short x, short y, long dest, long src, long mask, short mode)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CombineBMP", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The six values go to the control's CombineBMP member rather than CombineDIB, and the
            // long result is returned unchanged.
            long retVal = this.ocx.CombineBMP(x, y, dest, src, mask, mode);
            return retVal;
        }

        /// <summary>
        /// One long goes in and one long comes out. Nothing here checks the input's bit count with
        /// GetDIBBitCount first.
        /// </summary>
        public virtual long Convert8to24(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Convert8to24", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.Convert8to24(dib);
            return retVal;
        }

        /// <summary>
        /// Same signature as ConvertMonoDIBtoGrayscale above, but it is bound to the control's
        /// ConvMonoDIBtoGrayscale member.
        /// </summary>
        public virtual long ConvMonoDIBtoGrayscale(long dib, short method)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvMonoDIBtoGrayscale", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ConvMonoDIBtoGrayscale(dib, method);
            return retVal;
        }

        /// <summary>
        /// method comes before the two int sizes, unlike ScaleGrayDIB, where nMethod is last. xSize
        /// and ySize are forwarded unchanged.
        /// </summary>
        public virtual long ScaleDIB(long dib, short method, int xSize, int ySize)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ScaleDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ScaleDIB(dib, method, xSize, ySize);
            return retVal;
        }

        /// <summary>
        /// Loads by file name and returns a long. LoadDIBFromFile below has the same signature but
        /// calls a different interface member.
        /// </summary>
        public virtual long LoadBitmapFromFile(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadBitmapFromFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadBitmapFromFile(fileName);
            return retVal;
        }

        /// <summary>
        /// Distinct from LoadDIBFromFile2 earlier in the class, although both take a file name and
        /// return a long.
        /// </summary>
        public virtual long LoadDIBFromFile(string fileName)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("LoadDIBFromFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.LoadDIBFromFile(fileName);
            return retVal;
        }

        /// <summary>
        /// fh is a long passed by value. The control's long result is returned as is.
        /// </summary>
        public virtual long ReadDIBInfo(long fh)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReadDIBInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.ReadDIBInfo(fh);
            return retVal;
        }

        /// <summary>
        /// Takes the file name, then the bitmap handle, then the palette handle, so hPal must be
        /// supplied on every call.
        /// </summary>
        public virtual bool SaveBitmap(string fileName, long hBm, long hPal)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveBitmap(fileName, hBm, hPal);
            return retVal;
        }

        /// <summary>
        /// The name comes first and the handle second. The bool comes straight from the control.
        /// </summary>
        public virtual bool SaveDIB(string fileName, long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SaveDIB(fileName, dib);
            return retVal;
        }

        /// <summary>
        /// Returns the control's long. The caller's hBm variable is passed by value and stays as it
        /// was.
        /// </summary>
        public virtual long DuplicateBitmap(long hBm)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DuplicateBitmap", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.DuplicateBitmap(hBm);
            return retVal;
        }

        /// <summary>
        /// As with DuplicateBitmap, the argument and the result are two separate longs, and the
        /// caller manages both.
        /// </summary>
        public virtual long DuplicateDIB(long dib)
        {
            if ((this.ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DuplicateDIB", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            long retVal = this.ocx.DuplicateDIB(dib);
            return retVal;
        }
        /// <summary>
        /// Opens the event connection point on the control so its events reach the multicaster,
        /// which forwards them to RaiseOnURLLoadImageComplete and
        /// RaiseOnURLDownloadImageFileComplete. Any failure is swallowed, so a control without that
        /// connection point still hosts, but URLLoadImageComplete and URLDownloadImageFileComplete
        /// never fire and cookie stays null.
        /// </summary>
        protected override void CreateSink()
        {
            // Create the event multicaster object
            try
            {
                // The multicaster must exist before the cookie is built, because the cookie hands
                // it to the control as the sink object.
                this.eventMulticaster = new AxBIDIBEventMulticaster(this);

                // Hook up the event handlers
                this.cookie = new Stubs.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(BIDIBLib._DBIDIBEvents));
            }

            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Undoes CreateSink. If CreateSink failed, cookie is null and Disconnect throws a
        /// NullReferenceException; the catch below absorbs that, so teardown never fails because
        /// the sink was never attached.
        /// </summary>
        protected override void DetachSink()

                    {
            // release the connection to the event connection point (okay to call if not connected)
            try
            {
                // The field keeps its reference after Disconnect, so a later DetachSink calls
                // Disconnect again on the same cookie. Any exception from that second call is also
                // swallowed.
                this.cookie.Disconnect();
            }

            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Binds the typed interface that every wrapper method calls through. If the cast throws,
        /// the exception is swallowed and ocx stays null, so each later method call raises
        /// InvalidActiveXStateException instead of failing here.
        /// </summary>
        protected override void AttachInterfaces()
        {
            // get a typed reference back from the ActiveX control
            try
            {
                // Until this assignment has run, ocx is null and every public method throws, so no
                // control method can be called before the host has attached its interfaces.
                this.ocx = ((BIDIBLib._DBIDIB)(this.GetOcx()));
            }

            catch (System.Exception)
            {
            }
        }

        /// <summary>
        /// Called by the event multicaster when the control raises its URL load event. The sender
        /// and event object are passed on unchanged. With no subscribers the event is dropped
        /// without error.
        /// </summary>
        internal void RaiseOnURLLoadImageComplete(object sender, _DBIDIBEvents_URLLoadImageCompleteEvent e)
        {
            // The event field is read once for the null test and again for the call. If the last
            // handler is removed on another thread in between, the call can see null.
            if ((this.URLLoadImageComplete != null))
            {
                // Handlers run in the order they subscribed. If one throws, later handlers do not
                // run and the exception goes back to whoever called this method.
                this.URLLoadImageComplete(sender, e);
            }
        }

        /// <summary>
        /// Same forwarding rule as the load event. With no subscribers the download notification is
        /// lost, and nothing queues it for handlers added later.
        /// </summary>
        internal void RaiseOnURLDownloadImageFileComplete(object sender, System.EventArgs e)
        {
            // Handlers see e only as System.EventArgs, which exposes no URL or file name. A caller
            // that needs the values it passed to DownloadImageFileURL must keep them itself.
            if ((this.URLDownloadImageFileComplete != null))
            {
                // sender is passed on exactly as received and is not replaced with this host, so
                // handlers should not assume it is the AxBIDIB instance.
                this.URLDownloadImageFileComplete(sender, e);
            }
        }
    }
}
