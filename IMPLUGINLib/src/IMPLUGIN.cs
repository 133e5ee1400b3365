/*
 * Declares the managed view of a COM plug-in component: the dual interface IPlugIn, its creatable
 * class PlugInClass, and the _PlugInEvents interface through which the component raises Status
 * with a percentage. No member here has a managed body, so every call crosses into the COM object
 * and each string crosses as a BSTR. The indexed getters take an int position, and PlugInCount is
 * the count exposed beside them. _PlugInEvents_SinkHelper receives Status callbacks and passes
 * them on to a managed delegate.
 */
namespace IMPLUGINLib {

/// <summary>
/// TypeLibType 4160 is FDual plus FDispatchable, so the interface can be reached through both its
/// vtable and IDispatch; the Guid identifies the interface to COM and must not change.
/// </summary>
[System.Runtime.InteropServices.ComImportAttribute()]
[System.Runtime.InteropServices.GuidAttribute("270AD159-E4C6-47CF-ABF1-A4DCB23DE03F")]
[System.Runtime.InteropServices.TypeLibTypeAttribute(((System.Int16)(4160)))]
public interface IPlugIn {
    
    /// <summary>
    /// Takes an index and returns a BSTR that the interop layer turns into a managed string; what
    /// the index may range over is decided by the COM object, not here.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(1)]
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    string get_Title([System.Runtime.InteropServices.InAttribute()] int nIndex);
    
    /// <summary>
    /// Read-write string property with dispatch id 6; the setter's value is marshalled in as a
    /// BSTR, so a managed string passed here is copied into COM-owned memory for the call.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(6)]
    string Directory {
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        get;
        [param: System.Runtime.InteropServices.InAttribute()]
        [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        set;
    }
    
    /// <summary>
    /// Read-only count with no marshalling attributes, because an int crosses COM unchanged.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(7)]
    int PlugInCount {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        get;
    }
    
    /// <summary>
    /// Same shape as get_Title: an index in, a BSTR out, under dispatch id 2.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(2)]
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    string get_FileName([System.Runtime.InteropServices.InAttribute()] int nIndex);
    
    [System.Runtime.InteropServices.DispIdAttribute(3)]
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    string get_Category([System.Runtime.InteropServices.InAttribute()] int nIndex);
    
    /// <summary>
    /// Sends a file name as a BSTR and hDIB as a plain 32-bit int; hDIB is passed by value, and
    /// nothing on this side interprets it.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(4)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    void InvokePlugIn([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string szFileName, [System.Runtime.InteropServices.InAttribute()] int hDIB);
    
    /// <summary>
    /// Takes no input and returns a BSTR; what the returned text contains is defined by the COM
    /// object.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(5)]
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    string SelectPlugIns();
    
    [System.Runtime.InteropServices.DispIdAttribute(8)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    void About([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string szFileName);
    
    /// <summary>
    /// Dispatch id -552 is the standard id OLE automation reserves for an about box, so containers
    /// can call it without knowing the interface.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(-552)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    void AboutBox();
}

/// <summary>
///_PlugInEvents SinkHelper.
/// </summary>
[System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
public sealed class _PlugInEvents_SinkHelper : _PlugInEvents {
    
    /// <summary>
    /// Starts at zero in the constructor and is public so that code holding the helper can record a
    /// connection cookie in it.
    /// </summary>
    public int m_dwCookie;
    
    /// <summary>
    /// Delegate that Status forwards to; it stays null until assigned.
    /// </summary>
    public _PlugInEvents_StatusEventHandler m_StatusDelegate;
    /// <summary>
    /// Implements the event interface, so the COM object's Status calls land here with the
    /// percentage already converted to a short.
    /// </summary>
    public void Status(short a) {
// With no delegate assigned the callback is dropped silently rather than throwing a
// NullReferenceException back into the COM caller.
if (m_StatusDelegate != null)        m_StatusDelegate(a);
    }
    /// <summary>
    /// Internal, so only code in this assembly can build a helper; it clears both fields
    /// explicitly.
    /// </summary>
    internal _PlugInEvents_SinkHelper() {
        m_dwCookie = 0;
        this.m_StatusDelegate = null;
    }
}

/// <summary>
/// InterfaceIsIDispatch means the component calls Status through IDispatch::Invoke by dispatch id,
/// so DispId 1 below must match the component's definition.
/// </summary>
[System.Runtime.InteropServices.ComImportAttribute()]
[System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
[System.Runtime.InteropServices.TypeLibTypeAttribute(((System.Int16)(4096)))]
[System.Runtime.InteropServices.GuidAttribute("BD426CAC-5F7F-4FD5-BF5F-7CABE9EA3ADE")]
public interface _PlugInEvents {
    
    /// <summary>
    /// PreserveSig keeps the method's signature as written instead of expecting an HRESULT to be
    /// turned into an exception.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(1)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    void Status([System.Runtime.InteropServices.InAttribute()] short nPercent);
}

/// <summary>
/// ComVisible false keeps this delegate type from being exposed to COM; it only carries Status
/// inside managed code.
/// </summary>
[System.Runtime.InteropServices.ComVisibleAttribute(false)]
public delegate void _PlugInEvents_StatusEventHandler([System.Runtime.InteropServices.InAttribute()] short nPercent);

/// <summary>
/// Declares no events, so PlugInClass gains no event members from implementing it.
/// </summary>
public interface _PlugInEvents_Event {
}

/// <summary>
///PlugIn Class
/// </summary>
[System.Runtime.InteropServices.CoClassAttribute(typeof(PlugInClass))]
[System.Runtime.InteropServices.GuidAttribute("270AD159-E4C6-47CF-ABF1-A4DCB23DE03F")]
public interface PlugIn : IPlugIn {
}

/// <summary>
/// ComImport with TypeLibType 2 (FCanCreate) lets managed code instantiate the COM class by this
/// Guid; ComSourceInterfaces names _PlugInEvents as its one source interface, ended by the double
/// null.
/// </summary>
[System.Runtime.InteropServices.ComImportAttribute()]
[System.Runtime.InteropServices.GuidAttribute("B38E4E42-BC2A-47CC-B40D-4C267BAC7D9E")]
[System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
[System.Runtime.InteropServices.ComSourceInterfacesAttribute("IMPLUGINLib._PlugInEvents\0\0")]
[System.Runtime.InteropServices.TypeLibTypeAttribute(((System.Int16)(2)))]
public class PlugInClass : IPlugIn, PlugIn, _PlugInEvents_Event {
    
    /// <summary>
    /// Each extern member mirrors the matching IPlugIn member with the same dispatch id, so calls
    /// through the class and through the interface reach the same COM method.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(1)]
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    public virtual extern string get_Title([System.Runtime.InteropServices.InAttribute()] int nIndex);
    
    /// <summary>
    /// Class-level copy of the Directory property, with the same BSTR marshalling on both accessors
    /// as in IPlugIn.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(6)]
    public virtual extern string Directory {
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        get;
        [param: System.Runtime.InteropServices.InAttribute()]
        [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        set;
    }
    
    /// <summary>
    /// Mirrors IPlugIn.PlugInCount under dispatch id 7.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(7)]
    public virtual extern int PlugInCount {
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        get;
    }
    
    [System.Runtime.InteropServices.DispIdAttribute(2)]
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    public virtual extern string get_FileName([System.Runtime.InteropServices.InAttribute()] int nIndex);
    
    [System.Runtime.InteropServices.DispIdAttribute(3)]
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    public virtual extern string get_Category([System.Runtime.InteropServices.InAttribute()] int nIndex);
    
    /// <summary>
    /// Mirrors IPlugIn.InvokePlugIn: a BSTR file name and a plain int hDIB.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(4)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    public virtual extern void InvokePlugIn([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string szFileName, [System.Runtime.InteropServices.InAttribute()] int hDIB);
    
    [System.Runtime.InteropServices.DispIdAttribute(5)]
    [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    public virtual extern string SelectPlugIns();
    
    [System.Runtime.InteropServices.DispIdAttribute(8)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    public virtual extern void About([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string szFileName);
    
    /// <summary>
    /// Mirrors the about-box entry under dispatch id -552.
    /// </summary>
    [System.Runtime.InteropServices.DispIdAttribute(-552)]
    [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    public virtual extern void AboutBox();
}
}
