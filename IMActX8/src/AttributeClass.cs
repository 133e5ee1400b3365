/*
 * Declares a COM-imported class whose members have no managed bodies: creating it with new asks
 * COM for the object registered under the Guid, and the runtime forwards each call to that object.
 * It exposes four read-only values and a Load method, and also implements the ImgChanged event
 * interface.
 */
namespace IMActX8
{
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("D8504F17-2D3D-4C08-B805-55342C4C2E77")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AttributeClass : IAttribute, Attribute, _IImageControlImgChanged
    {
        /// <summary>
        /// DispId numbers let late-bound IDispatch callers reach a member by number; ImgChanged
        /// carries none here.
        /// </summary>
        [System.Runtime.InteropServices.DispId(6)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Load();
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ImgChanged();
        [System.Runtime.InteropServices.DispId(1)]
        public virtual extern string Name { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [System.Runtime.InteropServices.DispId(2)]
        public virtual extern tagDataType Type { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Marshalled as a VARIANT, so the runtime type of the returned object depends on the
        /// variant the COM object hands back.
        /// </summary>
        [System.Runtime.InteropServices.DispId(3)]
        public virtual extern object Value { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
        [System.Runtime.InteropServices.DispId(4)]
        public virtual extern int Flags { [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; }
    }
}
