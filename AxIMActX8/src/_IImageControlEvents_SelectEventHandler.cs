namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the select event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_SelectEventHandler(object sender, AxIMActX8._IImageControlEvents_SelectEvent e);
}
