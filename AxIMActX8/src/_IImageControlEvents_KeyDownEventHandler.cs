namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the keyDown event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_KeyDownEventHandler(object sender, AxIMActX8._IImageControlEvents_KeyDownEvent e);
}
