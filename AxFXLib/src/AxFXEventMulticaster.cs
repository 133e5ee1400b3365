namespace AxFXLib
{
    /// <summary>
    /// Receives the control's events and raises them on the parent wrapper.
    /// </summary>
    public class AxFXEventMulticaster : FXLib._FxCtlEvents
    {
        /// <summary>
        /// The parent AxFX.
        /// </summary>
        AxFX parent;

        /// <summary>
        /// Creates a multicaster that raises events on the given parent.
        /// </summary>
        /// <param name="parent">The parent AxFX.</param>
        public AxFXEventMulticaster(AxFX parent)
        {
            this.parent = parent;
        }

        public virtual void NewImage(ref bool bCancel, short nIndex)
        {
            _FxCtlEvents_NewImageEvent e = new _FxCtlEvents_NewImageEvent(bCancel, nIndex);
            this.parent.RaiseOnNewImage(this.parent, e);
            // Copy the listeners' choice back through the ref parameter, so the control learns
            // whether the new image was cancelled.
            bCancel = e.bCancel;
        }
    }
}
