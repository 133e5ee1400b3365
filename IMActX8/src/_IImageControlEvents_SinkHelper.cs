/*
 * Receives event calls through the _IImageControlEvents interface and relays each one to a
 * matching public delegate field. Every handler method checks its own field first, so an event
 * whose delegate is null is dropped without error rather than throwing. Subscribers set the
 * delegate fields directly, and apart from those fields the class keeps only m_dwCookie as state.
 */
namespace IMActX8
{
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _IImageControlEvents_SinkHelper : _IImageControlEvents
    {
        /// <summary>
        /// Each field holds one delegate reference for its event: assigning a new delegate replaces
        /// the previous one, and null turns the event off.
        /// </summary>
        public _IImageControlEvents_ReadyStateChangeEventHandler m_ReadyStateChangeDelegate = null;
        public _IImageControlEvents_KeyUpEventHandler m_KeyUpDelegate = null;
        public _IImageControlEvents_KeyPressEventHandler m_KeyPressDelegate = null;
        public _IImageControlEvents_KeyDownEventHandler m_KeyDownDelegate = null;
        public _IImageControlEvents_SelectEventHandler m_SelectDelegate = null;
        public _IImageControlEvents_ScrollEventHandler m_ScrollDelegate = null;
        public _IImageControlEvents_PaintEventHandler m_PaintDelegate = null;
        public _IImageControlEvents_MouseUpEventHandler m_MouseUpDelegate = null;
        public _IImageControlEvents_MouseDownEventHandler m_MouseDownDelegate = null;
        public _IImageControlEvents_MouseMoveEventHandler m_MouseMoveDelegate = null;
        public _IImageControlEvents_DblClickEventHandler m_DblClickDelegate = null;
        public _IImageControlEvents_ClickEventHandler m_ClickDelegate = null;
        public _IImageControlEvents_StatusEventHandler m_StatusDelegate = null;
        /// <summary>
        /// Starts at 0 and is not written anywhere inside this class; because it is public, the
        /// code that registers the sink can store a value on the sink itself.
        /// </summary>
        public int m_dwCookie = 0;
        /// <summary>
        /// Internal, so only code in this assembly can create a sink.
        /// </summary>
        internal _IImageControlEvents_SinkHelper()
        {
        }
        public void ReadyStateChange()
        {
            if (this.m_ReadyStateChangeDelegate != null)
            {
                this.m_ReadyStateChangeDelegate();
            }
        }
        /// <summary>
        /// Arguments are passed to the delegate unchanged and in the same order; none is checked or
        /// converted.
        /// </summary>
        public void KeyUp(short a, short b)
        {
            if (this.m_KeyUpDelegate != null)
            {
                this.m_KeyUpDelegate(a, b);
            }
        }
        public void KeyPress(short a)
        {
            if (this.m_KeyPressDelegate != null)
            {
                this.m_KeyPressDelegate(a);
            }
        }
        public void KeyDown(short a, short b)
        {
            if (this.m_KeyDownDelegate != null)
            {
                this.m_KeyDownDelegate(a, b);
            }
        }
        /// <summary>
        /// The four floats reach the handler exactly as received, so a call with (1.5, 2, 10, 20)
        /// arrives as a=1.5, b=2, c=10, d=20.
        /// </summary>
        public void Select(float a, float b, float c, float d)
        {
            if (this.m_SelectDelegate != null)
            {
                this.m_SelectDelegate(a, b, c, d);
            }
        }
        public void Scroll(float a, float b)
        {
            if (this.m_ScrollDelegate != null)
            {
                this.m_ScrollDelegate(a, b);
            }
        }
        public void Paint()
        {
            if (this.m_PaintDelegate != null)
            {
                this.m_PaintDelegate();
            }
        }
        public void MouseUp(short a, short b, float c, float d)
        {
            if (this.m_MouseUpDelegate != null)
            {
                this.m_MouseUpDelegate(a, b, c, d);
            }
        }
        public void MouseDown(short a, short b, float c, float d)
        {
            if (this.m_MouseDownDelegate != null)
            {
                this.m_MouseDownDelegate(a, b, c, d);
            }
        }
        public void MouseMove(short a, short b, float c, float d)
        {
            if (this.m_MouseMoveDelegate != null)
            {
                this.m_MouseMoveDelegate(a, b, c, d);
            }
        }
        public void DblClick()
        {
            if (this.m_DblClickDelegate != null)
            {
                this.m_DblClickDelegate();
            }
        }
        public void Click()
        {
            if (this.m_ClickDelegate != null)
            {
                this.m_ClickDelegate();
            }
        }
        /// <summary>
        /// Same null-check pattern as the other handlers: with m_StatusDelegate null, a Status(5)
        /// call returns at once and the value is discarded.
        /// </summary>
        public void Status(int a)
        {
            if (this.m_StatusDelegate != null)
            {
                this.m_StatusDelegate(a);
            }
        }
    }
}
