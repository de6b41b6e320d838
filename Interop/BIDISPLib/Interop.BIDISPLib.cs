/*
 * Forwards each event of the _DBIDispEvents interface to a matching delegate field. Each interface
 * method checks its own field and, when a handler is set, calls it with the same arguments;
 * otherwise it returns without doing anything. All state lives in public fields, so outside code
 * attaches or detaches a handler simply by assigning the field. The internal constructor starts
 * every field empty and the cookie at zero.
 */
namespace BIDISPLib {
    /// <summary>
    /// FHidden marks the type as hidden in the type library. ClassInterfaceType.None stops a class
    /// interface being generated, so COM clients reach this object only through the _DBIDispEvents
    /// interface it implements.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _DBIDispEvents_SinkHelper : _DBIDispEvents {
        
        /// <summary>
        /// There is one delegate per event, and a null field means that event is silently ignored.
        /// Assigning a combined delegate makes every handler in its invocation list run in turn for
        /// a single event.
        /// </summary>
        public _DBIDispEvents_ClickEventHandler m_ClickDelegate;
        
        public _DBIDispEvents_DblClickEventHandler m_DblClickDelegate;
        
        public _DBIDispEvents_KeyDownEventHandler m_KeyDownDelegate;
        
        public _DBIDispEvents_KeyPressEventHandler m_KeyPressDelegate;
        
        public _DBIDispEvents_KeyUpEventHandler m_KeyUpDelegate;
        
        public _DBIDispEvents_MouseDownEventHandler m_MouseDownDelegate;
        
        public _DBIDispEvents_MouseMoveEventHandler m_MouseMoveDelegate;
        
        public _DBIDispEvents_MouseUpEventHandler m_MouseUpDelegate;
        
        public _DBIDispEvents_ChangeEventHandler m_ChangeDelegate;
        
        public _DBIDispEvents_ResizeEventHandler m_ResizeDelegate;
        
        public _DBIDispEvents_ErrorEventHandler m_ErrorDelegate;
        
        public _DBIDispEvents_HScrollEventHandler m_HScrollDelegate;
        
        public _DBIDispEvents_VScrollEventHandler m_VScrollDelegate;
        
        public _DBIDispEvents_PaintEventHandler m_PaintDelegate;
        
        public _DBIDispEvents_CuttingEventHandler m_CuttingDelegate;
        
        public _DBIDispEvents_CropEventHandler m_CropDelegate;
        
        public _DBIDispEvents_NoCutEventHandler m_NoCutDelegate;
        
        public _DBIDispEvents_SelectImgAreaEventHandler m_SelectImgAreaDelegate;
        
        public _DBIDispEvents_SelectClientAreaEventHandler m_SelectClientAreaDelegate;
        
        public _DBIDispEvents_ZoomWithMouseDoneEventHandler m_ZoomWithMouseDoneDelegate;
        
        /// <summary>
        /// Holds an integer the sink keeps for its owner. It starts at 0, and no method here reads
        /// or changes it.
        /// </summary>
        public int m_dwCookie;
        
        public void Click() {
            if ((this.m_ClickDelegate != null)) {
                this.m_ClickDelegate();
            }
        }
        
        public void DblClick() {
            if ((this.m_DblClickDelegate != null)) {
                this.m_DblClickDelegate();
            }
        }
        
        /// <summary>
        /// keyCode is passed by ref, so a value changed by the handler flows back to the caller.
        /// With several handlers combined, each one sees the value left by the handler before it.
        /// </summary>
        public void KeyDown(ref short keyCode, short shift) {
            if ((this.m_KeyDownDelegate != null)) {
                this.m_KeyDownDelegate(ref keyCode, shift);
            }
        }
        
        /// <summary>
        /// keyAscii is by ref like keyCode in KeyDown, so a handler can replace the character that
        /// the caller receives back.
        /// </summary>
        public void KeyPress(ref short keyAscii) {
            if ((this.m_KeyPressDelegate != null)) {
                this.m_KeyPressDelegate(ref keyAscii);
            }
        }
        
        public void KeyUp(ref short keyCode, short shift) {
            if ((this.m_KeyUpDelegate != null)) {
                this.m_KeyUpDelegate(ref keyCode, shift);
            }
        }
        
        /// <summary>
        /// Button, shift and coordinates pass through unchanged. No conversion or range check
        /// happens here, so x and y arrive in whatever units the caller used.
        /// </summary>
        public void MouseDown(short button, short shift, int x, int y) {
            if ((this.m_MouseDownDelegate != null)) {
                this.m_MouseDownDelegate(button, shift, x, y);
            }
        }
        
        public void MouseMove(short button, short shift, int x, int y) {
            if ((this.m_MouseMoveDelegate != null)) {
                this.m_MouseMoveDelegate(button, shift, x, y);
            }
        }
        
        public void MouseUp(short button, short shift, int x, int y) {
            if ((this.m_MouseUpDelegate != null)) {
                this.m_MouseUpDelegate(button, shift, x, y);
            }
        }
        
        public void Change() {
            if ((this.m_ChangeDelegate != null)) {
                this.m_ChangeDelegate();
            }
        }
        
        public void Resize() {
            if ((this.m_ResizeDelegate != null)) {
                this.m_ResizeDelegate();
            }
        }
        
        /// <summary>
        /// Only description and cancelDisplay are by ref, so a handler can rewrite the message or
        /// set cancelDisplay and the caller sees the new value. Changes a handler makes to the
        /// other arguments are lost, because they are passed by value.
        /// </summary>
        public void Error(short number, ref string description, int scode, string source, string helpFile, int helpContext, ref bool cancelDisplay) {
            if ((this.m_ErrorDelegate != null)) {
                this.m_ErrorDelegate(number, ref description, scode, source, helpFile, helpContext, ref cancelDisplay);
            }
        }
        
        public void HScroll() {
            if ((this.m_HScrollDelegate != null)) {
                this.m_HScrollDelegate();
            }
        }
        
        public void VScroll() {
            if ((this.m_VScrollDelegate != null)) {
                this.m_VScrollDelegate();
            }
        }
        
        /// <summary>
        /// hdc is forwarded as a 64-bit long exactly as received, with no validation of the value.
        /// </summary>
        public void Paint(long hdc) {
            if ((this.m_PaintDelegate != null)) {
                this.m_PaintDelegate(hdc);
            }
        }
        
        /// <summary>
        /// Both values go to the handler unchanged, and the sink neither compares nor orders them.
        /// </summary>
        public void Cutting(long first, long second) {
            if ((this.m_CuttingDelegate != null)) {
                this.m_CuttingDelegate(first, second);
            }
        }
        
        public void Crop(int value) {
            if ((this.m_CropDelegate != null)) {
                this.m_CropDelegate(value);
            }
        }
        
        public void NoCut() {
            if ((this.m_NoCutDelegate != null)) {
                this.m_NoCutDelegate();
            }
        }
        
        /// <summary>
        /// Edges are forwarded in left, top, right, bottom order with no check that left ≤ right or
        /// top ≤ bottom. Handlers therefore get whatever rectangle the caller supplied, including
        /// an inverted or empty one.
        /// </summary>
        public void SelectImgArea(int left, int top, int right, int bottom) {
            if ((this.m_SelectImgAreaDelegate != null)) {
                this.m_SelectImgAreaDelegate(left, top, right, bottom);
            }
        }
        
        /// <summary>
        /// This works the same as SelectImgArea, with the same parameter order and no validation.
        /// Only the delegate invoked differs.
        /// </summary>
        public void SelectClientArea(int left, int top, int right, int bottom) {
            if ((this.m_SelectClientAreaDelegate != null)) {
                this.m_SelectClientAreaDelegate(left, top, right, bottom);
            }
        }
        
        public void ZoomWithMouseDone() {
            if ((this.m_ZoomWithMouseDoneDelegate != null)) {
                this.m_ZoomWithMouseDoneDelegate();
            }
        }
        
        /// <summary>
        /// The constructor is internal, so only code in this assembly can create a sink. The
        /// explicit resets equal the field defaults and leave a new sink that ignores every event
        /// until a delegate is assigned.
        /// </summary>
        internal _DBIDispEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_ClickDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_KeyDownDelegate = null;
            this.m_KeyPressDelegate = null;
            this.m_KeyUpDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_MouseMoveDelegate = null;
            this.m_MouseUpDelegate = null;
            this.m_ChangeDelegate = null;
            this.m_ResizeDelegate = null;
            this.m_ErrorDelegate = null;
            this.m_HScrollDelegate = null;
            this.m_VScrollDelegate = null;
            this.m_PaintDelegate = null;
            this.m_CuttingDelegate = null;
            this.m_CropDelegate = null;
            this.m_NoCutDelegate = null;
            this.m_SelectImgAreaDelegate = null;
            this.m_SelectClientAreaDelegate = null;
            this.m_ZoomWithMouseDoneDelegate = null;
        }
    }
}
