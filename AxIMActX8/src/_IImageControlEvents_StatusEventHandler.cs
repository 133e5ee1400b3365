namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the status event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_StatusEventHandler(object sender, AxIMActX8._IImageControlEvents_StatusEvent e);
}
