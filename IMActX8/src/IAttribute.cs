/*
 * A dual COM interface with one call, Load, reachable by vtable or through IDispatch at DispId 6.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IMActX8
{
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[Guid("9043509D-595A-4AD1-B80A-69A829B3EBB8")]
	public interface IAttribute
	{
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(6)]
    void Load();
  }
}
