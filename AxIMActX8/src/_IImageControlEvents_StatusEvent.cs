namespace AxIMActX8
{
    
    
    using System;
    
    /// <summary>
    ///Wraps up the parameters for the 
    /// _IImageControlEvents status EventHandler delegates.
    /// </summary>
    public class _IImageControlEvents_StatusEvent
    {
        public int percentage;
        
        /// <summary>
        /// Stored unchanged, so out-of-range values reach the handlers as they arrived.
        /// </summary>
        public _IImageControlEvents_StatusEvent(int percentage) => this.percentage = percentage;
    }
}
