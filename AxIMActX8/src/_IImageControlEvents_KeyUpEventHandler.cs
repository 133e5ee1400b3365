namespace AxIMActX8
{
    /// <remarks>
    ///Represents the method that will handle the keyUp event of a _IImageControlEvents.
    /// </remarks>
    public delegate void _IImageControlEvents_KeyUpEventHandler(object sender, AxIMActX8._IImageControlEvents_KeyUpEvent e);
}
