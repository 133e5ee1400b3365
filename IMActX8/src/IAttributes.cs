/*
 * A dual COM collection interface, callable through the vtable or IDispatch, for enumerating,
 * clearing, removing and adding named entries held by the native object.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IMActX8
{
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[Guid("0C7AC109-3D8F-42E2-874D-D2D0C69E2F9F")]
	public interface IAttributes : IEnumerable
	{
    /// <summary>
    /// The new modifier hides IEnumerable.GetEnumerator so that this COM slot, DispId -4, is the
    /// one called.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(-4)]
    [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
    [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    new IEnumerator GetEnumerator();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(1)]
    void Clear();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(2)]
    void Remove([In][MarshalAs(UnmanagedType.Struct)] object Name);

    /// <summary>
    /// Name goes as a BSTR and Value by reference as a VARIANT, with Type giving its data type.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(3)]
    void Add([In][MarshalAs(UnmanagedType.BStr)] string Name, [In][MarshalAs(UnmanagedType.Struct)] ref object Value, [In] tagDataType Type);
  }
}
