/*
 * Declares the managed view of a COM image control's dual interface so that .NET code can call the
 * control directly. Every member is an InternalCall with no body: the runtime routes each call to
 * the underlying COM object through its vtable, and late-bound callers reach the same members
 * through the DispId on each one. No member uses PreserveSig, so a failing HRESULT surfaces as an
 * exception and any declared return value comes from the method's retval slot. Strings cross as
 * BSTRs, optional arguments as VARIANTs, pictures as IPictureDisp, and handles and colors as
 * 32-bit integers.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IMActX8
{
	/// <summary>
	/// Dual interface; the vtable order of these members must match the type library, since
	/// early-bound calls depend on slot position.
	/// </summary>
	[ComImport]
	[Guid("7995D7FA-A379-499C-9247-682EC12C2E49")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface IImageControl
	{
    /// <summary>
    /// A dual interface's vtable starts with the three IUnknown and four IDispatch slots, so this
    /// first member sits in slot 7 and each later member follows in declaration order. The bool
    /// return is marshalled as a VARIANT_BOOL, the COM interop default for bool.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(45)]
    bool GetFileName();

    /// <summary>
    /// BrightValue is a 16-bit signed value, so a caller holding an int must cast it. The control
    /// decides which values it accepts.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(52)]
    void Brightness([In] short BrightValue);

    /// <summary>
    /// Invert through ImagePaste take no arguments and return nothing. On the managed side, their
    /// only visible result is success or an exception raised from the HRESULT.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(53)]
    void Invert();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(54)]
    void MirrorVertical();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(55)]
    void MirrorHorizontal();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(56)]
    void ImageCut();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(57)]
    void ImageCopy();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(58)]
    void ImagePaste();

    /// <summary>
    /// RePaint (DispId 59) and Refresh (DispId 74) are separate members, so late-bound callers must
    /// not treat the two names as aliases.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(59)]
    void RePaint();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(60)]
    void PrintImage();

    /// <summary>
    /// SelectPrinter crosses as a VARIANT_BOOL. PrintStart, PrintNextPage and PrintEndDoc are
    /// independent calls at DispIds 61 to 63, and nothing in this interface enforces an order
    /// between them.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(61)]
    void PrintStart([In] bool SelectPrinter);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(62)]
    void PrintNextPage();

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(63)]
    void PrintEndDoc();

    /// <summary>
    /// BackColor is an OLE_COLOR, a 32-bit COLORREF value, not a .NET Color.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(64)]
    int Rotate([In] int Degrees, [In][ComAliasName("stdole.OLE_COLOR")] uint BackColor);

    /// <summary>
    /// enumFilterTypes crosses as its underlying integer. An int cast to the enum that matches no
    /// named member still reaches the control unchanged.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(65)]
    void Filter([In] enumFilterTypes FilterType);

    /// <summary>
    /// hPalette is an OLE_HANDLE, a 32-bit handle passed as int.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(66)]
    void ReduceToPalette([In][ComAliasName("stdole.OLE_HANDLE")] int hPalette);

    /// <summary>
    /// The new size is passed as two separate 32-bit ints, width first and height second.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(67)]
    void ScaleImage([In] int newWidth, [In] int newHeight);

    /// <summary>
    /// GammaValue marshals as a 4-byte single-precision float. It is not widened to double.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(68)]
    void Gamma([In] float GammaValue);

    /// <summary>
    /// Channel is a bit mask from Channels; All is 7 (Red 4 + Green 2 + Blue 1).
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(69)]
    void Contrast([In] short Percentage, [In] short Median, [In] Channels Channel);

    /// <summary>
    /// Width and Height are 32-bit, while BitDepth is a 16-bit short, the same type the
    /// ImageBitDepth property returns.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(70)]
    void CreateBitmap([In] int Width, [In] int Height, [In] short BitDepth);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(71)]
    void IncreaseTo([In] short BitDepth);

    /// <summary>
    /// nColors is a 32-bit count, and both flags cross as VARIANT_BOOL.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(72)]
    void ReduceTo([In] int nColors, [In] bool GreyScale, [In] bool OptimizedPalette);

    /// <summary>
    /// SaveAttributes is optional; when omitted, interop passes a missing-parameter VARIANT.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(73)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string SaveAs([In][MarshalAs(UnmanagedType.BStr)] string FileName, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object SaveAttributes);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(74)]
    void Refresh();

    /// <summary>
    /// let_ marks a by-value property put; the picture is passed as IPictureDisp from stdole.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(75)]
    [SpecialName]
    void let_VBPicture([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

    /// <summary>
    /// Shares DispId -522, the standard DISPID_MOUSEICON, with the MouseIcon property below. This
    /// method is the by-value put, and the property's setter is the by-reference put; late-bound
    /// callers choose between them through the invoke flag.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(-522)]
    [SpecialName]
    void let_MouseIcon([In][MarshalAs(UnmanagedType.Interface)][ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp pVal);

    /// <summary>
    /// FHidden only hides this member from object browsers, and it stays callable. piUnk is passed
    /// as a raw IUnknown pointer rather than as an IDispatch.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(79)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    void OnStartPage([In][MarshalAs(UnmanagedType.IUnknown)] object piUnk);

    /// <summary>
    /// Hidden like OnStartPage, with the next DispId, 80.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(80)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    void OnEndPage();

    /// <summary>
    /// Takes no arguments and returns nothing through this signature.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(81)]
    void SaveToStream();

    /// <summary>
    /// Kernel is required here, unlike the Optional VARIANTs elsewhere, and crosses as a VARIANT
    /// reference marked In. Offset and Scale are plain 32-bit ints.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(82)]
    void FilterLow([In] int Offset, [In] int Scale, [In][MarshalAs(UnmanagedType.Struct)] ref object Kernel);

    /// <summary>
    /// hWnd is an OLE_HANDLE passed as a 32-bit int.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(84)]
    void Capture([In][ComAliasName("stdole.OLE_HANDLE")] int hWnd, [In] short Options);

    /// <summary>
    /// Get and set share DispId 85 as one indexed property; index selects a palette entry.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(85)]
    [SpecialName]
    int get_Red([In] short index);

    /// <summary>
    /// The index comes first and the new value last, following the COM property-put rule that the
    /// value is the final parameter.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(85)]
    [SpecialName]
    void set_Red([In] short index, [In] int pVal);

    /// <summary>
    /// FNonBrowsable keeps Green out of property browsers. Otherwise it follows Red's indexed
    /// get/set pattern under its own DispId, 86.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(86)]
    [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
    [SpecialName]
    int get_Green([In] short index);

		/// <summary>
		/// The getter and setter share DispId 86, and a late-bound call tells them apart only by
		/// the invoke flag.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(86)]
    [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
    [SpecialName]
    void set_Green([In] short index, [In] int pVal);

    /// <summary>
    /// Blue repeats the Green pattern under DispId 87: non-browsable, indexed by a short, with an
    /// int value.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(87)]
    [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
    [SpecialName]
    int get_Blue([In] short index);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(87)]
    [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
    [SpecialName]
    void set_Blue([In] short index, [In] int pVal);

    /// <summary>
    /// The region is given as four edges in left, top, right, bottom order. Passing an origin and
    /// size instead would send different values without any error.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(88)]
    void Crop([In] int Left, [In] int Top, [In] int Right, [In] int Bottom);

    /// <summary>
    /// All optional arguments are VARIANTs passed by ref; pass Type.Missing to omit any of them.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(90)]
    void Merge([In][MarshalAs(UnmanagedType.IDispatch)] object SrcImage, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object xOffset, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object yOffset, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object Options, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object Transparency, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object TransparentRGB);

    /// <summary>
    /// Start and Len are optional VARIANTs; the row comes back as a VARIANT.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(91)]
    [return: MarshalAs(UnmanagedType.Struct)]
    object GetRow([In] int Row, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object Start, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object Len);

    /// <summary>
    /// Bits is passed by ref as a VARIANT; Start is optional.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(92)]
    void SetRow([In] int Row, [In][MarshalAs(UnmanagedType.Struct)] ref object Bits, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object Start);

    /// <summary>
    /// Both arguments are optional VARIANTs. In C# a COM call may omit them, and the compiler then
    /// supplies Type.Missing, which reaches the control as a missing-parameter VARIANT.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(93)]
    void Deskew([Optional][In][MarshalAs(UnmanagedType.Struct)] ref object Quality, [Optional][In][MarshalAs(UnmanagedType.Struct)] ref object BgColor);

    /// <summary>
    /// Only a getter is declared, so this indexed string property is read-only here. The marshaler
    /// converts the returned BSTR to a managed string and frees the original.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(77)]
    [SpecialName]
    [return: MarshalAs(UnmanagedType.BStr)]
    string get_Extension([In] short index);

    /// <summary>
    /// Picture can be a normal C# property because it takes no index, unlike Red, Green, Blue and
    /// Extension, which must be exposed as get_ and set_ methods.
    /// </summary>
    [DispId(1)]
    string Picture
    {
        // The return: and param: targets attach the BSTR marshalling to the getter's result and
        // the setter's value respectively.
        [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get;
        [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// DispId -514 is the standard DISPID_ENABLED, so containers that use stock properties find it
    /// without knowing this interface.
    /// </summary>
    [DispId(-514)]
    bool Enabled
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// No setter is declared, so assigning ImageWidth, ImageHeight or ImageColors is a compile
    /// error rather than a runtime failure.
    /// </summary>
    [DispId(2)]
    int ImageWidth
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(3)]
    int ImageHeight
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(4)]
    int ImageColors
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    /// <summary>
    /// ScaleLeft, ScaleTop and ScaleWidth use DispIds 5 to 7, but ScaleHeight is declared much
    /// later at DispId 44. Moving ScaleHeight next to the others would shift its vtable slot.
    /// </summary>
    [DispId(5)]
    int ScaleLeft
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(6)]
    int ScaleTop
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(7)]
    int ScaleWidth
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(8)]
    bool Scrollbars
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(9)]
    bool Select
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// Magnification is a 16-bit short, unlike the 32-bit coordinate properties around it.
    /// </summary>
    [DispId(10)]
    short Magnification
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// The Src properties (DispIds 11 to 14) are declared left, top, right, bottom, while the Dst
    /// properties (39 to 42) are declared top, left, right, bottom. Look them up by name, not by
    /// position.
    /// </summary>
    [DispId(11)]
    int SrcLeft
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(12)]
    int SrcTop
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(13)]
    int SrcRight
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(14)]
    int SrcBottom
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(15)]
    bool AutoDraw
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(16)]
    int ImageXRes
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(17)]
    int ImageYRes
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// ExtensionCount is read-only and has the same short type as the index that get_Extension
    /// takes.
    /// </summary>
    [DispId(18)]
    short ExtensionCount
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(19)]
    string SaveOptions
    {
        [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get;
        [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(20)]
    short PaletteEntries
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(21)]
    int ImageFlags
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    /// <summary>
    /// This Quality property (DispId 22, a short) is a separate member from Deskew's optional
    /// Quality VARIANT argument.
    /// </summary>
    [DispId(22)]
    short Quality
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(23)]
    int EmbedLength
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(24)]
    int EmbedOffset
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(25)]
    string Ext
    {
        [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get;
        [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(26)]
    int DisplayColors
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(27)]
    bool AppendImage
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(28)]
    bool StatusEnabled
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// hDC, hDIB, hImage, hPalette, PrnHdc and hImageData are plain 32-bit ints with no
    /// ComAliasName. Only hDC is get-only; the others can also be set.
    /// </summary>
    [DispId(29)]
    int hDC
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(30)]
    int hDIB
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(31)]
    int hImage
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(32)]
    int hPalette
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(33)]
    int PrnHdc
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(34)]
    string MemoryFormat
    {
        [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get;
        [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(35)]
    int ImageDataSize
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(36)]
    int hImageData
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// Pages is read-only, while PageNumber can be both read and set.
    /// </summary>
    [DispId(37)]
    int Pages
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(38)]
    int PageNumber
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(39)]
    int DstTop
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(40)]
    int DstLeft
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(41)]
    int DstRight
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(42)]
    int DstBottom
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// LoadStatus and ReadyState have no setters. ReadyState uses -525, the standard
    /// DISPID_READYSTATE.
    /// </summary>
    [DispId(43)]
    int LoadStatus
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(-525)]
    int ReadyState
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    /// <summary>
    /// DispId -515 is the standard DISPID_HWND. This property is a separate member from the hWnd
    /// parameter of Capture.
    /// </summary>
    [DispId(-515)]
    int hWnd
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    [DispId(44)]
    int ScaleHeight
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// Each enum-typed property from Compression to DitherMethod crosses as its underlying integer
    /// under its own DispId, 46 to 50.
    /// </summary>
    [DispId(46)]
    enumCompression Compression
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(47)]
    enumAutoScale AutoScale
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(48)]
    enumOverwrite Overwrite
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(49)]
    enumScaleMethod ScaleMethod
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(50)]
    enumDitherMethod DitherMethod
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// DispId -501 is the standard DISPID_BACKCOLOR. With a uint type, OLE_COLOR values that have
    /// the high bit set, such as 0x80000005, fit without casting from a negative int.
    /// </summary>
    [DispId(-501)]
    [ComAliasName("stdole.OLE_COLOR")] uint BackColor
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// VBPicture shares DispId 75 with let_VBPicture. This property's setter is the by-reference
    /// put, and that method is the by-value put.
    /// </summary>
    [DispId(75)]
    [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp VBPicture
    {
        [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get;
        [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// DispId -504 is the standard DISPID_BORDERSTYLE, typed as a 16-bit short.
    /// </summary>
    [DispId(-504)]
    short BorderStyle
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    [DispId(76)]
    enumMousePointer MousePointer
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
        [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// MouseIcon's setter is the by-reference put for DispId -522, and let_MouseIcon above is the
    /// by-value put.
    /// </summary>
    [DispId(-522)]
    [ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp MouseIcon
    {
        [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get;
        [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set;
    }

    /// <summary>
    /// ImageBitDepth is read-only and has the same short type that CreateBitmap and IncreaseTo take
    /// for BitDepth.
    /// </summary>
    [DispId(83)]
    short ImageBitDepth
    {
        [MethodImpl(MethodImplOptions.InternalCall)] get;
    }

    /// <summary>
    /// The attributes object comes back as a plain IDispatch with no typed interface, so callers
    /// must reach its members through late binding, for example via dynamic.
    /// </summary>
    [DispId(89)]
    object ImageAttributes
    {
        [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall)] get;
    }
	}
}
