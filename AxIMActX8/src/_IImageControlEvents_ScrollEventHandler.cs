namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the scroll event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_ScrollEventHandler(object sender, AxIMActX8._IImageControlEvents_ScrollEvent e);
}
