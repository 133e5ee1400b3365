/*
 * Implements the event interface by forwarding each NewImage call to a stored delegate, doing
 * nothing while none is set.
 */
namespace FXLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;

    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _FxCtlEvents_SinkHelper : _FxCtlEvents
    {
        public FXLib._FxCtlEvents_NewImageEventHandler m_NewImageDelegate;
        public int m_dwCookie;

        internal _FxCtlEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_NewImageDelegate = null;
        }

        public void NewImage(ref bool bCancel, short nIndex)
        {
            if (this.m_NewImageDelegate != null)
            {
                // Passes bCancel by reference so the delegate's choice reaches the COM caller.
                this.m_NewImageDelegate(ref bCancel, nIndex);
            }
        }
    }
}
