namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents keyDown EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_KeyDownEvent
    {
        /// <summary>
        /// Public mutable field, so any handler can change it before later handlers see the same
        /// instance.
        /// </summary>
        public short keyCode;
        
        public short shift;
        
        public _IImageControlEvents_KeyDownEvent(short keyCode, short shift)
        {
            this.keyCode = keyCode;
            // Values are copied as received, with no validation.
            this.shift = shift;
        }
    }
}
