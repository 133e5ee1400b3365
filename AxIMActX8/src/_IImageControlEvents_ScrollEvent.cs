namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents scroll EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_ScrollEvent
    {
        public float scaleLeft;
        
        public float scaleTop;
        
        /// <summary>
        /// Both scale values are stored without range checks, so zero or negative values pass
        /// straight through.
        /// </summary>
        public _IImageControlEvents_ScrollEvent(float scaleLeft, float scaleTop)
        {
            this.scaleLeft = scaleLeft;
            this.scaleTop = scaleTop;
        }
    }
}
