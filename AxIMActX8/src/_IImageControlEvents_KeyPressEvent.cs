namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents keyPress EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_KeyPressEvent
    {
        /// <summary>
        /// Held as a short exactly as the control supplied it, not converted to a char.
        /// </summary>
        public short keyAscii;
        
        /// <summary>
        /// A handler that changes this field alters the value seen by any later handler.
        /// </summary>
        public _IImageControlEvents_KeyPressEvent(short keyAscii) => this.keyAscii = keyAscii;
    }
}
