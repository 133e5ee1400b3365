namespace FXLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of FXClass.
    /// </summary>
    [ComImport, CoClass(typeof(FXClass)), Guid("711A38F3-C42D-43CA-8F08-F4AC1B37C043")]
    public interface FX : IFxCtl, _FxCtlEvents_Event
    {
    }

    /// <summary>
    /// The event provider takes NewImage handlers through its own event, so this declares nothing.
    /// </summary>
    [ComVisible(false)]
    public interface _FxCtlEvents_Event
    {
    }
}
