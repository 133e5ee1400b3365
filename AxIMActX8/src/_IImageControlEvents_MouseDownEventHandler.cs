namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the mouseDown event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_MouseDownEventHandler(object sender, AxIMActX8._IImageControlEvents_MouseDownEvent e);
}
