/*
 * Declares a COM dispatch event interface with one event, NewImage, carrying a short index.
 */
namespace FXLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;

    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType((short) 0x1000), Guid("3BF1601A-5D37-477B-BE2E-B8599A1D8F45")]
    public interface _FxCtlEvents
    {
        /// <summary>
        /// Dispatch ID 1; bCancel is in/out, so a handler's change goes back to the caller.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void NewImage([In, Out] ref bool bCancel, [In] short nIndex);
    }
}
