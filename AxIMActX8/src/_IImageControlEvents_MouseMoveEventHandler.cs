namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the mouseMove event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_MouseMoveEventHandler(object sender, AxIMActX8._IImageControlEvents_MouseMoveEvent e);
}
