/*
 * Turns callbacks from the image control's event interface, IMActX8._IImageControlEvents, into
 * calls to the matching Raise method on one AxImageControl. Each callback builds an argument
 * object and passes the stored control as sender. Callbacks without parameters send a fresh
 * System.EventArgs. The others send a wrapper object that holds the callback's values unchanged.
 * The only shared state is the parent reference set in the constructor.
 */
namespace AxIMActX8
{
    
    
    using System;
    
    
    /// <remarks>
    /// Supports multiple-event multicasting from AxImageControl.
    /// </remarks>
    public class AxImageControlEventMulticaster : IMActX8._IImageControlEvents
    {
        
        /// <summary>
        /// Receives every forwarded event. Nothing checks it for null, so a null given to the
        /// constructor makes each later callback throw NullReferenceException.
        /// </summary>
        private AxImageControl parent;
        
        /// <summary>
        /// AxImageControlEventMulticaster constructor, save a
        /// reference to the parent AxImageControl.
        /// </summary>
        public AxImageControlEventMulticaster(AxImageControl parent)
        {
            this.parent = parent;
        }
        
        public virtual void ReadyStateChange()
        {
            // A new EventArgs is made for each call rather than shared between calls.
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnReadyStateChange(this.parent, e);
        }
        
        public virtual void KeyUp(short keyCode, short shift)
        {
            // Key code and shift state are copied as received, with no translation.
            _IImageControlEvents_KeyUpEvent e = new _IImageControlEvents_KeyUpEvent(keyCode, 
                    shift);
            this.parent.RaiseOnKeyUpEvent(this.parent, e);
        }
        
        public virtual void KeyPress(short keyAscii)
        {
            _IImageControlEvents_KeyPressEvent e = new _IImageControlEvents_KeyPressEvent(keyAscii);
            this.parent.RaiseOnKeyPressEvent(this.parent, e);
        }
        
        public virtual void KeyDown(short keyCode, short shift)
        {
            _IImageControlEvents_KeyDownEvent e = new _IImageControlEvents_KeyDownEvent(keyCode, 
                    shift);
            this.parent.RaiseOnKeyDownEvent(this.parent, e);
        }
        
        /// <summary>
        /// The corner values are stored in the order x1, y1, x2, y2 with no sorting, so x2 can be
        /// smaller than x1 if the control reports it that way.
        /// </summary>
        public virtual void Select(float x1, float y1, float x2, float y2)
        {
            _IImageControlEvents_SelectEvent e = new _IImageControlEvents_SelectEvent(x1, y1, x2, 
                    y2);
            this.parent.RaiseOnSelectEvent(this.parent, e);
        }
        
        public virtual void Scroll(float scaleLeft, float scaleTop)
        {
            // Both scale values pass through unchanged.
            _IImageControlEvents_ScrollEvent e = new _IImageControlEvents_ScrollEvent(scaleLeft, scaleTop);
            this.parent.RaiseOnScroll(this.parent, e);
        }
        
        public virtual void Paint()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnPaintEvent(this.parent, e);
        }
        
        public virtual void MouseUp(short button, short shift, float x, float y)
        {
            // Button, shift and the two coordinates are copied as received, with no unit
            // conversion here, and the same holds for MouseDown and MouseMove.
            _IImageControlEvents_MouseUpEvent e = new _IImageControlEvents_MouseUpEvent(button, 
                    shift, x, y);
            this.parent.RaiseOnMouseUpEvent(this.parent, e);
        }
        
        public virtual void MouseDown(short button, short shift, float x, float y)
        {
            _IImageControlEvents_MouseDownEvent e = new _IImageControlEvents_MouseDownEvent(button, 
                    shift, x, y);
            this.parent.RaiseOnMouseDownEvent(this.parent, e);
        }
        
        public virtual void MouseMove(short button, short shift, float x, float y)
        {
            _IImageControlEvents_MouseMoveEvent e = new _IImageControlEvents_MouseMoveEvent(button, 
                    shift, x, y);
            this.parent.RaiseOnMouseMoveEvent(this.parent, e);
        }
        
        public virtual void DblClick()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnDblClick(this.parent, e);
        }
        
        public virtual void Click()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnClickEvent(this.parent, e);
        }
        
        public virtual void Status(int percentage)
        {
            // The percentage is forwarded without clamping, so values outside 0 to 100 reach
            // handlers as given.
            _IImageControlEvents_StatusEvent e = new _IImageControlEvents_StatusEvent(percentage);
            this.parent.RaiseOnStatus(this.parent, e);
        }
    }
}
