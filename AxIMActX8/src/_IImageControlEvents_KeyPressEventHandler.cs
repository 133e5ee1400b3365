namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the keyPress event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_KeyPressEventHandler(object sender, AxIMActX8._IImageControlEvents_KeyPressEvent e);
}
