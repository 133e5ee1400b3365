namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents mouseDown EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_MouseDownEvent
    {
        /// <summary>
        /// The button and shift values arrive as raw shorts and are not converted to Windows Forms
        /// enums.
        /// </summary>
        public short button;
        
        public short shift;
        
        public float x;
        
        public float y;
        
        public _IImageControlEvents_MouseDownEvent(short button, short shift, float x, 
                float y)
        {
            // Coordinates are stored as given, in whatever units the control reports, with no
            // conversion to pixels.
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
}
