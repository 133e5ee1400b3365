using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ImTwain80
{
	/// <summary>
	/// Dual interface of the TWAIN scanning control, with the members the programs call.
	/// </summary>
	[ComImport]
	[Guid("BD2BF2D7-8A84-426B-B9A7-36C2469E1334")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IImTwain
	{
    [DispId(1)]
    Transfer TransferMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

    [DispId(2)]
    int MaxPages { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

    /// <summary>
    /// A file name turns the debug log on; an empty string turns it off.
    /// </summary>
    [DispId(3)]
    string DebugLogFile { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }

    [DispId(4)]
    IIdentity CurrentSource { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }

    [DispId(5)]
    ISources Sources { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

    [DispId(-514)]
    bool Enabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

    /// <summary>
    /// Value comes back as a VARIANT: a single value, or an IEnumeration, IRange or IFrame
    /// container. False when the source does not report the capability.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(6)]
    bool GetCapability([In] int Capability, [MarshalAs(UnmanagedType.Struct)] out object Value, out int DataType);

    /// <summary>
    /// False when the source refuses the value.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(7)]
    bool NegotiateCapability([In] int Capability, [In][MarshalAs(UnmanagedType.Struct)] object Value);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(8)]
    void SetCapability([In] int Capability, [In][MarshalAs(UnmanagedType.Struct)] object Value, [In] int DataType);

    /// <summary>
    /// Returns a DIB handle, or 0 when no page came.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(9)]
    int ScanPage([In] bool ShowUI);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(10)]
    void CloseSource();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(11)]
    void SelectScanner();
	}

	/// <summary>
	/// Identity of a TWAIN source.
	/// </summary>
	[ComImport]
	[Guid("294F1FAC-D5E4-4D9D-BB48-2BCA4F673B79")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IIdentity
	{
    [DispId(1)]
    string ProductName { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
	}

	/// <summary>
	/// The sources the source manager knows, counted from 1.
	/// </summary>
	[ComImport]
	[Guid("AB96F126-F285-4E01-8364-5E060F031AD5")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface ISources
	{
    [DispId(1)]
    int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(0)]
    IIdentity Item([In] int Index);
	}

	/// <summary>
	/// An enumeration container: items counted from 1, Current the position of the current item.
	/// </summary>
	[ComImport]
	[Guid("BCD21589-BFEE-4866-BAD0-75E859658866")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IEnumeration
	{
    [DispId(1)]
    int ItemCount { [MethodImpl(MethodImplOptions.InternalCall)] get; }

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(2)]
    [return: MarshalAs(UnmanagedType.Struct)]
    object Items([In] int Index);

    [DispId(3)]
    int Current { [MethodImpl(MethodImplOptions.InternalCall)] get; }
	}

	/// <summary>
	/// A range container.
	/// </summary>
	[ComImport]
	[Guid("3891EE20-67CE-4747-9278-CF3AF4A3F551")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IRange
	{
    [DispId(1)]
    object Min { [return: MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

    [DispId(2)]
    object Max { [return: MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

    [DispId(3)]
    object Current { [return: MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
	}

	/// <summary>
	/// A frame in the current units.
	/// </summary>
	[ComImport]
	[Guid("AB800444-3F3A-431F-A4B7-9A1E4A20762B")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IFrame
	{
    [DispId(1)]
    double Left { get; set; }
    [DispId(2)]
    double Top { get; set; }
    [DispId(3)]
    double Right { get; set; }
    [DispId(4)]
    double Bottom { get; set; }
	}

	[CoClass(typeof(FrameClass))]
	[Guid("AB800444-3F3A-431F-A4B7-9A1E4A20762B")]
	[ComImport]
	public interface Frame : IFrame
	{
	}

	/// <summary>
	/// An image layout: the frame to scan.
	/// </summary>
	[ComImport]
	[Guid("DFBFB5A0-C484-4090-B3E1-3082D85C0F71")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface ILayout
	{
    [DispId(1)]
    Frame Frame { get; set; }
	}

	[CoClass(typeof(LayoutClass))]
	[Guid("DFBFB5A0-C484-4090-B3E1-3082D85C0F71")]
	[ComImport]
	public interface Layout : ILayout
	{
	}

	/// <summary>
	/// The programs create frames with New, which COM activation can't serve here, so this is a
	/// plain class holding its values.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class FrameClass : IFrame, Frame
	{
    public virtual double Left { get; set; }
    public virtual double Top { get; set; }
    public virtual double Right { get; set; }
    public virtual double Bottom { get; set; }
	}

	/// <summary>
	/// A plain class holding its frame, for the same reason as FrameClass.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class LayoutClass : ILayout, Layout
	{
    private Frame frame = new FrameClass();
    public virtual Frame Frame { get { return frame; } set { frame = value; } }
	}
}
