/*
 * Declares a creatable COM class whose methods have no managed body; the runtime forwards each
 * call to the native object, and no state is kept on the managed side. It merges the scriptable
 * collection members (enumerate, clear, remove, add) with the internal IUnknown members that
 * return a raw map pointer and image dimensions.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IMActX8
{
	[ComImport]
	[ClassInterface(ClassInterfaceType.None)]
	[ComConversionLoss]
	[Guid("BA3876DE-D8A5-4998-AE2C-B9BF05AE022C")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class AttributesClass : IAttributes, Attributes, IAttributesInternal, IEnumerable
	{
    /// <summary>
    /// DispId -4 is the COM new-enum slot; the custom marshaler turns the native IEnumVARIANT into
    /// an IEnumerator, so foreach works from .NET.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
    [DispId(-4)]
    [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public virtual extern IEnumerator GetEnumerator();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(1)]
    public virtual extern void Clear();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(2)]
    public virtual extern void Remove([In][MarshalAs(UnmanagedType.Struct)] object Name);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(3)]
    public virtual extern void Add([In][MarshalAs(UnmanagedType.BStr)] string Name, [In][MarshalAs(UnmanagedType.Struct)] ref object Value, [In] tagDataType Type);

    /// <summary>
    /// The pointer is passed through unmarshaled, so the caller owns whatever memory it refers to.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void GetMap([Out] IntPtr __MIDL_0022);

    [MethodImpl(MethodImplOptions.InternalCall)]
    public virtual extern void GetImgAttrs(out int nBitDepth, out int Width, out int Height);
  }
}
