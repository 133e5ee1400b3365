namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents mouseMove EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_MouseMoveEvent
    {
        public short button;
        
        public short shift;
        
        public float x;
        
        public float y;
        
        public _IImageControlEvents_MouseMoveEvent(short button, short shift, float x, 
                float y)
        {
            // A new instance is created for each move event, so handlers should not keep a
            // reference expecting it to update.
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
}
