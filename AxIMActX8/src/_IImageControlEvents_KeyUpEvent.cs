namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents keyUp EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_KeyUpEvent
    {
        public short keyCode;
        
        public short shift;
        
        public _IImageControlEvents_KeyUpEvent(short keyCode, short shift)
        {
            // Both values are stored unchanged; no key mapping is applied.
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }
}
