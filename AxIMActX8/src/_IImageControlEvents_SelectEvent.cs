namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents select EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_SelectEvent
    {
        public float x1;
        
        public float y1;
        
        public float x2;
        
        public float y2;
        
        /// <summary>
        /// No normalisation is applied, so x1 may exceed x2 and y1 may exceed y2.
        /// </summary>
        public _IImageControlEvents_SelectEvent(float x1, float y1, float x2, float y2)
        {
            this.x1 = x1;
            this.y1 = y1;
            this.x2 = x2;
            this.y2 = y2;
        }
    }
}
