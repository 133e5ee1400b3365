namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the mouseUp event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_MouseUpEventHandler(object sender, AxIMActX8._IImageControlEvents_MouseUpEvent e);
}
