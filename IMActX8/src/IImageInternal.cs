/*
 * A hidden IUnknown-only interface whose GetImgHandle returns a handle as a 32-bit int out
 * parameter, and which also has a hidden Dummy taking MergeFlags by reference.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IMActX8
{
	[ComImport]
	[Guid("30BFD386-3E50-4F3E-8D0B-64460F8AF35F")]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public interface IImageInternal
	{
    [MethodImpl(MethodImplOptions.InternalCall)]
		void GetImgHandle(out int __MIDL_0020);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    void Dummy([In] ref MergeFlags __MIDL_0021);
	}
}
