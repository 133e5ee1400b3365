namespace AxIMPLUGINLib {
    public class AxPlugInEventMulticaster : IMPLUGINLib._PlugInEvents {
        private AxPlugIn parent;
        public AxPlugInEventMulticaster(AxPlugIn parent) {
            this.parent = parent;
        }
        public virtual void Status(short nPercent) {
            _PlugInEvents_StatusEvent e =
                new _PlugInEvents_StatusEvent(nPercent);
            this.parent.RaiseOnStatus(this.parent, e);
        }
    }
}
