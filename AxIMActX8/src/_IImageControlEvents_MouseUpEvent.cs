namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents mouseUp EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_MouseUpEvent
    {
        public short button;
        
        public short shift;
        
        public float x;
        
        public float y;
        
        public _IImageControlEvents_MouseUpEvent(short button, short shift, float x, 
                float y)
        {
            // Fields are public and writable, so handlers later in the chain see any change made
            // by earlier ones.
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
}
