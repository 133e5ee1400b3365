/*
 * A hidden interface reached only through IUnknown vtable calls, not IDispatch. GetImgAttrs
 * returns bit depth, width and height through out parameters.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IMActX8
{
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ComConversionLoss]
	[Guid("98D8DC2B-AB60-4564-8A0B-C5930B1E8F94")]
	[InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
	public interface IAttributesInternal
	{
    [MethodImpl(MethodImplOptions.InternalCall)]
    void GetMap([Out] IntPtr __MIDL_0022);

		[MethodImpl(MethodImplOptions.InternalCall)]
    void GetImgAttrs(out int nBitDepth, out int Width, out int Height);
	}
}
