/*
 * Managed delegate with NewImage's signature, hidden from COM, for subscribing to that event.
 */
namespace FXLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;

    [ComVisible(false)]
    public delegate void _FxCtlEvents_NewImageEventHandler([In, Out] ref bool bCancel, [In] short nIndex);
}
