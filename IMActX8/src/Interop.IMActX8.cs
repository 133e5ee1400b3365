/*
 * Declares the .NET side of a COM image control, so managed code can create the control, call its
 * methods and properties, and receive its events. ImageControlClass is a ComImport class:
 * constructing it creates the COM object by its CLSID, and the runtime forwards every extern
 * member to that object. The control reports back through two source interfaces that
 * ComSourceInterfaces ties to the class: a dispatch one for mouse, keyboard, paint, scroll,
 * selection and progress events, and an IUnknown one for ImgChanged. The delegates give those
 * events .NET signatures. The enums supply the integer codes passed to Filter, Merge and the
 * enum-typed properties, and the Attribute interface reads one attribute's name, type, value and
 * flags.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using stdole;
using IMActX8;

namespace IMActX8
{
    #region Coclasses

    // Summary:
    //     Coclass wrapper class for ImageControl.
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("78E2413E-4B39-41D0-AC5A-910ABA9BD8DF")]
    [ComSourceInterfaces("IMActX8._IImageControlEvents\0IMActX8._IImageControlImgChanged\0\0")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport]
    public class ImageControlClass : IImageControl, ImageControl, _IImageControlEvents_Event, IImvbCtrlFactory, IImageInternal, _IImageControlImgChanged_Event
    {
        /// <summary>
        /// DispIds must match the control's type library; the runtime dispatches these calls by
        /// number, so renumbering or reordering members silently calls a different method.
        /// </summary>
        [DispId(45)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool GetFileName();
        /// <summary>
        /// BrightValue is a 16-bit short, so an int expression needs an explicit cast. Values
        /// outside -32768 to 32767 cannot be passed at all.
        /// </summary>
        [DispId(52)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Brightness([In] short BrightValue);
        /// <summary>
        /// The order of the DispId and MethodImpl attributes varies from member to member and has
        /// no effect; only the DispId value decides which control method runs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(53)]
        public virtual extern void Invert();
        [DispId(54)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void MirrorVertical();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(55)]
        public virtual extern void MirrorHorizontal();
        [DispId(56)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void ImageCut();
        [DispId(57)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void ImageCopy();
        [DispId(58)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void ImagePaste();
        [DispId(59)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void RePaint();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(60)]
        public virtual extern void PrintImage();
        /// <summary>
        /// SelectPrinter is a bool, which crosses COM as a VARIANT_BOOL (true is -1, false is 0);
        /// the marshaler converts it, so callers pass ordinary C# true or false.
        /// </summary>
        [DispId(61)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void PrintStart([In] bool SelectPrinter);
        [DispId(62)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void PrintNextPage();
        [DispId(63)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void PrintEndDoc();
        /// <summary>
        /// BackColor is an OLE_COLOR, so it carries the value in its low three bytes, not a .NET
        /// Color.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(64)]
        public virtual extern int Rotate([In] int Degrees, [In] [ComAliasName("stdole.OLE_COLOR")] uint BackColor);
        /// <summary>
        /// FilterType travels as the enum's int value, for example Emboss as 2 and LaPlaceSharpen
        /// as 8. An integer cast to enumFilterTypes still compiles even if no member has that
        /// value, and .NET passes it on unchecked.
        /// </summary>
        [DispId(65)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Filter([In] enumFilterTypes FilterType);
        /// <summary>
        /// hPalette is an int marked as OLE_HANDLE, the same type as the hPalette property at
        /// DispId 32, so that property's value can be passed here without conversion.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(66)]
        public virtual extern void ReduceToPalette([In] [ComAliasName("stdole.OLE_HANDLE")] int hPalette);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(67)]
        public virtual extern void ScaleImage([In] int newWidth, [In] int newHeight);
        /// <summary>
        /// GammaValue is a 32-bit float, so a literal needs the f suffix: Gamma(1.5f) compiles,
        /// while Gamma(1.5) is a double and does not.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(68)]
        public virtual extern void Gamma([In] float GammaValue);
        /// <summary>
        /// Percentage and Median are both shorts, so int arithmetic such as a slider value times 2
        /// must be cast back to short before the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(69)]
        public virtual extern void Contrast([In] short Percentage, [In] short Median, [In] Channels Channel);
        /// <summary>
        /// BitDepth is a short, the type that the ImageBitDepth property returns, so a depth read
        /// there can be handed straight back to CreateBitmap or IncreaseTo without a cast.
        /// </summary>
        [DispId(70)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void CreateBitmap([In] int Width, [In] int Height, [In] short BitDepth);
        [DispId(71)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void IncreaseTo([In] short BitDepth);
        [DispId(72)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void ReduceTo([In] int nColors, [In] bool GreyScale, [In] bool OptimizedPalette);
        /// <summary>
        /// Optional Variant arguments are passed by ref; to leave one out, pass Type.Missing so the
        /// control applies its own default.
        /// </summary>
        [DispId(73)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SaveAs([In] [MarshalAs(UnmanagedType.BStr)] string FileName, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object SaveAttributes);
        [DispId(74)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Refresh();
        /// <summary>
        /// A "let" accessor assigns the picture by value rather than by reference; the runtime maps
        /// it to a property put, not a put-by-reference.
        /// </summary>
        [DispId(75)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [SpecialName]
        public virtual extern void let_VBPicture([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] IPictureDisp pVal);
        /// <summary>
        /// Negative DispId -522 is the standard OLE number for MouseIcon, so containers recognise
        /// it as the stock property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(-522)]
        public virtual extern void let_MouseIcon([In] [MarshalAs(UnmanagedType.Interface)] [ComAliasName("stdole.IPictureDisp")] IPictureDisp pVal);
        /// <summary>
        /// FHidden only keeps this member out of type-library browsers; C# can still call it. piUnk
        /// is marshaled as a bare IUnknown pointer, so a COM object or a .NET object exposed
        /// through its COM wrapper is accepted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(79)]
        public virtual extern void OnStartPage([In] [MarshalAs(UnmanagedType.IUnknown)] object piUnk);
        [DispId(80)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void OnEndPage();
        [DispId(81)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void SaveToStream();
        /// <summary>
        /// Kernel is a required Variant passed by ref, unlike the optional Variants elsewhere. C#
        /// therefore needs an assignable variable for it, such as a local object holding the kernel
        /// array, not a literal or an expression.
        /// </summary>
        [DispId(82)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void FilterLow([In] int Offset, [In] int Scale, [In] [MarshalAs(UnmanagedType.Struct)] ref object Kernel);
        /// <summary>
        /// hWnd is also a 32-bit OLE_HANDLE, with the same limit on handle width.
        /// </summary>
        [DispId(84)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Capture([In] [ComAliasName("stdole.OLE_HANDLE")] int hWnd, [In] short Options);
        /// <summary>
        /// C# has no named indexed properties, so the Red property with its short index appears as
        /// get_Red and set_Red methods marked SpecialName rather than as a C# property.
        /// </summary>
        [DispId(85)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [SpecialName]
        public virtual extern int get_Red([In] short index);
        /// <summary>
        /// Getter and setter share DispId 85 because they are the two accessors of one indexed
        /// property; the index selects the palette entry.
        /// </summary>
        [DispId(85)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [SpecialName]
        public virtual extern void set_Red([In] short index, [In] int pVal);
        [SpecialName]
        [DispId(86)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
        public virtual extern int get_Green([In] short index);
        /// <summary>
        /// Shares DispId 86 with get_Green as the two halves of one indexed property, and is hidden
        /// from property browsers like its getter.
        /// </summary>
        [SpecialName]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
        [DispId(86)]
        public virtual extern void set_Green([In] short index, [In] int pVal);
        /// <summary>
        /// Blue uses the same short index type as Red and Green, so reading all three components of
        /// one entry takes three calls with the same index value.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(87)]
        [SpecialName]
        public virtual extern int get_Blue([In] short index);
        /// <summary>
        /// Shares DispId 87 with get_Blue; the two halves of one indexed property must keep the
        /// same number.
        /// </summary>
        [DispId(87)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FNonBrowsable)]
        [SpecialName]
        public virtual extern void set_Blue([In] short index, [In] int pVal);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(88)]
        public virtual extern void Crop([In] int Left, [In] int Top, [In] int Right, [In] int Bottom);
        /// <summary>
        /// Only SrcImage is required; offsets, options, transparency and colour are Variants that
        /// may be omitted with Type.Missing. Options takes MergeFlags values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(90)]
        public virtual extern void Merge([In] [MarshalAs(UnmanagedType.IDispatch)] object SrcImage, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object xOffset, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object yOffset, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object Options, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object Transparency, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object TransparentRGB);
        /// <summary>
        /// Start and Len may be omitted to read a whole row; the returned Variant holds the row
        /// data as an array.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(91)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object GetRow([In] int Row, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object Start, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object Len);
        /// <summary>
        /// Bits is passed by ref as a Variant array; Start may be omitted to write from the row's
        /// beginning.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [DispId(92)]
        public virtual extern void SetRow([In] int Row, [In] [MarshalAs(UnmanagedType.Struct)] ref object Bits, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object Start);
        /// <summary>
        /// Both arguments are optional by-ref Variants. Because they are ref, C# needs variables
        /// even to pass Type.Missing, for example object q = Type.Missing; then ref q.
        /// </summary>
        [DispId(93)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Deskew([Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object Quality, [Optional] [In] [MarshalAs(UnmanagedType.Struct)] ref object BgColor);
        /// <summary>
        /// Carries no DispId, so it is reachable only through a vtable interface, not by late-bound
        /// name lookup.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void GetImgHandle(out int __MIDL_0020);
        /// <summary>
        /// Hidden member whose only role is to get MergeFlags into the type library; it is not
        /// meant to be called.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Dummy([In] ref MergeFlags __MIDL_0021);
        /// <summary>
        /// Another indexed property surfaced as a method. The short index has the same type as
        /// ExtensionCount, and the BSTR result is copied into a .NET string and the native string
        /// freed by the marshaler.
        /// </summary>
        [DispId(77)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [SpecialName]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Extension([In] short index);
        /// <summary>
        /// Picture's getter and setter share DispId 1 and both marshal as BSTR. A .NET string is
        /// copied into a fresh BSTR on set, and the returned BSTR is converted and released on get.
        /// </summary>
        [DispId(1)]
        public virtual extern string Picture
        {
            [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// -514 is the standard OLE DispId for Enabled, so containers that manage the stock Enabled
        /// property talk to this one.
        /// </summary>
        [DispId(-514)]
        public virtual extern bool Enabled
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// ImageWidth has only a getter, so assigning to it is a compile error. ImageHeight,
        /// ImageColors, ExtensionCount, PaletteEntries, ImageFlags, DisplayColors, hDC, Pages,
        /// LoadStatus, ReadyState, hWnd, ImageBitDepth and ImageAttributes are likewise read-only.
        /// </summary>
        [DispId(2)]
        public virtual extern int ImageWidth
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(3)]
        public virtual extern int ImageHeight
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(4)]
        public virtual extern int ImageColors
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(5)]
        public virtual extern int ScaleLeft
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(6)]
        public virtual extern int ScaleTop
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(7)]
        public virtual extern int ScaleWidth
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(8)]
        public virtual extern bool Scrollbars
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// The Select property here and the Select event in _IImageControlEvents both use DispId 9.
        /// They do not clash, because DispIds are scoped to each dispatch interface.
        /// </summary>
        [DispId(9)]
        public virtual extern bool Select
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(10)]
        public virtual extern short Magnification
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// Src coordinates run Left, Top, Right, Bottom at DispIds 11 to 14, while the Dst group
        /// further down runs Top, Left, Right, Bottom at 39 to 42. Copying one block to make the
        /// other would swap Left and Top unless each number is checked.
        /// </summary>
        [DispId(11)]
        public virtual extern int SrcLeft
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(12)]
        public virtual extern int SrcTop
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(13)]
        public virtual extern int SrcRight
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(14)]
        public virtual extern int SrcBottom
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(15)]
        public virtual extern bool AutoDraw
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(16)]
        public virtual extern int ImageXRes
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(17)]
        public virtual extern int ImageYRes
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// ExtensionCount is a short, the same type as get_Extension's index, so a loop counter of
        /// type short covers the full range without casts.
        /// </summary>
        [DispId(18)]
        public virtual extern short ExtensionCount
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(19)]
        public virtual extern string SaveOptions
        {
            [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(20)]
        public virtual extern short PaletteEntries
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(21)]
        public virtual extern int ImageFlags
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(22)]
        public virtual extern short Quality
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(23)]
        public virtual extern int EmbedLength
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(24)]
        public virtual extern int EmbedOffset
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(25)]
        public virtual extern string Ext
        {
            [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(26)]
        public virtual extern int DisplayColors
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(27)]
        public virtual extern bool AppendImage
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(28)]
        public virtual extern bool StatusEnabled
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// hDC has no setter, while hDIB, hImage, hPalette, PrnHdc and hImageData below can be both
        /// read and assigned.
        /// </summary>
        [DispId(29)]
        public virtual extern int hDC
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(30)]
        public virtual extern int hDIB
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(31)]
        public virtual extern int hImage
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(32)]
        public virtual extern int hPalette
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(33)]
        public virtual extern int PrnHdc
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(34)]
        public virtual extern string MemoryFormat
        {
            [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(35)]
        public virtual extern int ImageDataSize
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(36)]
        public virtual extern int hImageData
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(37)]
        public virtual extern int Pages
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        [DispId(38)]
        public virtual extern int PageNumber
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// DstTop is 39 and DstLeft is 40, the reverse of the Src group's order. The numbers must
        /// stay as declared, whatever the member order.
        /// </summary>
        [DispId(39)]
        public virtual extern int DstTop
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(40)]
        public virtual extern int DstLeft
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(41)]
        public virtual extern int DstRight
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(42)]
        public virtual extern int DstBottom
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(43)]
        public virtual extern int LoadStatus
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        /// <summary>
        /// -525 is the standard OLE DispId for ReadyState, paired with the ReadyStateChange event
        /// at -609 on the events interface.
        /// </summary>
        [DispId(-525)]
        public virtual extern int ReadyState
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        /// <summary>
        /// -515 is the standard OLE DispId for hWnd. The window handle is returned as a 32-bit int.
        /// </summary>
        [DispId(-515)]
        public virtual extern int hWnd
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        /// <summary>
        /// ScaleHeight sits at DispId 44, apart from ScaleLeft, ScaleTop and ScaleWidth at 5 to 7,
        /// so the four Scale values cannot be found by counting from 5.
        /// </summary>
        [DispId(44)]
        public virtual extern int ScaleHeight
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// Enum-typed properties cross COM as their int value. If the control returns an integer
        /// with no matching member, .NET does not throw; the result is simply an unnamed
        /// enumCompression value.
        /// </summary>
        [DispId(46)]
        public virtual extern enumCompression Compression
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(47)]
        public virtual extern enumAutoScale AutoScale
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(48)]
        public virtual extern enumOverwrite Overwrite
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(49)]
        public virtual extern enumScaleMethod ScaleMethod
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(50)]
        public virtual extern enumDitherMethod DitherMethod
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// -501 is the standard OLE DispId for BackColor. As an OLE_COLOR, red sits in the lowest
        /// byte: red 255, green 128, blue 0 gives 0x000080FF, which is 33023. A high byte of 0x80
        /// instead marks a system colour index.
        /// </summary>
        [DispId(-501)]
        [ComAliasName("stdole.OLE_COLOR")] public virtual extern uint BackColor
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// VBPicture shares DispId 75 with let_VBPicture. This property's setter is the
        /// put-by-reference form of the same property, and its getter returns the picture through
        /// IPictureDisp.
        /// </summary>
        [DispId(75)]
        [ComAliasName("stdole.IPictureDisp")] public virtual extern stdole.IPictureDisp VBPicture
        {
            [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// -504 is the standard OLE DispId for BorderStyle. The value is a short, so int constants
        /// need a cast.
        /// </summary>
        [DispId(-504)]
        public virtual extern short BorderStyle
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// MousePointer takes enumMousePointer members as ints, e.g. HourGlass is 11 and Custom is
        /// 13.
        /// </summary>
        [DispId(76)]
        public virtual extern enumMousePointer MousePointer
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        /// <summary>
        /// Shares DispId -522 with let_MouseIcon. The setter here is the put-by-reference form, and
        /// let_MouseIcon is the by-value put.
        /// </summary>
        [DispId(-522)]
        [ComAliasName("stdole.IPictureDisp")] public virtual extern stdole.IPictureDisp MouseIcon
        {
            [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
            [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set;
        }

        [DispId(83)]
        public virtual extern short ImageBitDepth
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }

        /// <summary>
        /// ImageAttributes is typed only as object and marshaled as IDispatch, so callers use late
        /// binding or cast it to an interface. Such a cast runs QueryInterface and throws
        /// InvalidCastException if the object does not support that interface.
        /// </summary>
        [DispId(89)]
        public virtual extern object ImageAttributes
        {
            [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get;
        }
    }

    #endregion Coclasses

    #region Enumerators

    /// <summary>
    /// Values are single bits starting at 256, so several flags can be combined with bitwise OR;
    /// the low byte is kept free.
    /// </summary>
    public enum MergeFlags
    {
        /// <summary>
        /// Trans is bit 8 (0x100) and ColorToAlpha is bit 13 (0x2000). For example, Trans | ImgXOR
        /// is 256 + 524288 = 524544, passed boxed in Merge's Options Variant. 16384 and 32768 are
        /// unassigned, which keeps the two groups in separate bit ranges.
        /// </summary>
        Trans = 256,
        Trans2 = 512,
        TransIdx = 1024,
        TransIdxArray = 2048,
        ApplyAlpha = 4096,
        ColorToAlpha = 8192,
        /// <summary>
        /// The image operation flags start at 65536, apart from the transparency flags, so one of
        /// each group can be combined.
        /// </summary>
        ImgReplace = 65536,
        ImgAnd = 131072,
        ImgOR = 262144,
        ImgXOR = 524288
    }

    /// <summary>
    /// Members take implicit values 0, 1 and 2, and these integers are what AutoScale sends.
    /// Inserting a member above Stretch would change its value from 2.
    /// </summary>
    public enum enumAutoScale
    {
        NoScale,
        MaintainAspect,
        Stretch
    }

    /// <summary>
    /// Each value is a separate bit, so a mask can name several data types at once.
    /// </summary>
    public enum tagDataType
    {
        /// <summary>
        /// Binary starts at 1, not 0, so a mask of 0 has no member set. A mask such as Int16 |
        /// Int32 is 8 + 16 = 24; such a value matches no single member, so a switch over members
        /// would miss it.
        /// </summary>
        Binary = 1,
        Char = 2,
        Int8 = 4,
        Int16 = 8,
        Int32 = 16,
        Rational = 32,
        Float = 64,
        Double = 128,
        String = 256,
        Bool = 512
    }

    /// <summary>
    /// Implicit values run from None = 0 to Group4 = 5, in declaration order. Adding or reordering
    /// members changes the codes the Compression property sends.
    /// </summary>
    public enum enumCompression
    {
        None,
        LZW,
        Huffman,
        Packbits,
        Group3,
        Group4
    }

    /// <summary>
    /// NoDither is 0 and Floyd is 3. These implicit codes are what DitherMethod transfers, so
    /// members must keep their order.
    /// </summary>
    public enum enumDitherMethod
    {
        NoDither,
        Bayer,
        Burkes,
        Floyd
    }

    /// <summary>
    /// The value 7 is skipped; LaPlaceSharpen is pinned to 8 to match the control's numbering, so
    /// entries must not be renumbered.
    /// </summary>
    public enum enumFilterTypes
    {
        /// <summary>
        /// Sharpen through HorizontalEdge take the implicit values 0 to 6; only LaPlaceSharpen
        /// carries an explicit number.
        /// </summary>
        Sharpen,
        Blur,
        Emboss,
        EdgeDetect1,
        EdgeDetect2,
        VerticalEdge,
        HorizontalEdge,
        LaPlaceSharpen = 8
    }

    /// <summary>
    /// Custom is pinned to 13, the slot after the stock pointers; it pairs with the picture set
    /// through MouseIcon.
    /// </summary>
    public enum enumMousePointer
    {
        /// <summary>
        /// Default through NoDrop take 0 to 12 implicitly, so Custom's explicit 13 is also the next
        /// implicit value. Inserting a member before NoDrop would push NoDrop to 13 and give it the
        /// same value as Custom.
        /// </summary>
        Default,
        Arrow,
        Cross,
        IBeam,
        Icon,
        SizeAll,
        SizeNESW,
        SizeNS,
        SizeNWSW,
        SizeWE,
        UpArrow,
        HourGlass,
        NoDrop,
        Custom = 13
    }

    public enum enumOverwrite
    {
        /// <summary>
        /// No is 0, Yes is 1 and Prompt is 2. No is the enum's default, so an unset enumOverwrite
        /// field holds No.
        /// </summary>
        No,
        Yes,
        Prompt
    }

    public enum enumScaleMethod
    {
        /// <summary>
        /// DeleteBits is 0 through AntiAlias at 3; ScaleMethod sends these implicit values, so the
        /// declaration order fixes the codes.
        /// </summary>
        DeleteBits,
        AndBits,
        OrBits,
        AntiAlias
    }

    #endregion Enumerators

    #region Interfaces

    /// <summary>
    /// Dispatch-only source interface; the control raises these events by DispId, so the numbers
    /// must stay as they are.
    /// </summary>
    [Guid("EB8B6427-05E6-41ED-A480-74445AD48806")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport]
    public interface _IImageControlEvents
    {
        /// <summary>
        /// Percentage reports operation progress.
        /// </summary>
        [DispId(1)]
        [PreserveSig]
        void Status([In] int Percentage);
        /// <summary>
        /// PreserveSig keeps each event signature exactly as written, with no HRESULT-to-exception
        /// translation. Click and the other parameterless events carry no data, only the
        /// notification itself.
        /// </summary>
        [PreserveSig]
        [DispId(2)]
        void Click();
        [PreserveSig]
        [DispId(3)]
        void DblClick();
        /// <summary>
        /// Button and Shift are shorts and the coordinates are floats. The same four-argument shape
        /// is used by MouseDown and MouseUp, and their handler delegates must match it exactly.
        /// </summary>
        [PreserveSig]
        [DispId(4)]
        void MouseMove([In] short Button, [In] short Shift, [In] float X, [In] float Y);
        [DispId(5)]
        [PreserveSig]
        void MouseDown([In] short Button, [In] short Shift, [In] float X, [In] float Y);
        [PreserveSig]
        [DispId(6)]
        void MouseUp([In] short Button, [In] short Shift, [In] float X, [In] float Y);
        [DispId(7)]
        [PreserveSig]
        void Paint();
        /// <summary>
        /// The event reports ScaleLeft and ScaleTop as floats, whereas the ScaleLeft and ScaleTop
        /// properties are ints. Storing an event value into a property therefore needs an explicit
        /// cast, which truncates any fraction.
        /// </summary>
        [DispId(8)]
        [PreserveSig]
        void Scroll([In] float ScaleLeft, [In] float ScaleTop);
        /// <summary>
        /// The four floats give two corner points, (X1, Y1) and (X2, Y2). No order between them is
        /// enforced here, so a handler that needs the smaller coordinate should compare them.
        /// </summary>
        [PreserveSig]
        [DispId(9)]
        void Select([In] float X1, [In] float Y1, [In] float X2, [In] float Y2);
        [DispId(10)]
        [PreserveSig]
        void KeyDown([In] short KeyCode, [In] short Shift);
        /// <summary>
        /// KeyAscii is a short, so converting it to a char needs a cast, for example
        /// (char)KeyAscii.
        /// </summary>
        [PreserveSig]
        [DispId(11)]
        void KeyPress([In] short KeyAscii);
        [DispId(12)]
        [PreserveSig]
        void KeyUp([In] short KeyCode, [In] short Shift);
        /// <summary>
        /// -609 is the standard OLE DispId for ReadyStateChange; it must stay that value for hosts
        /// that watch control readiness.
        /// </summary>
        [DispId(-609)]
        [PreserveSig]
        void ReadyStateChange();
    }

    /// <summary>
    /// IUnknown-based source interface, so ImgChanged is called through the vtable and its method
    /// order is fixed.
    /// </summary>
    [Guid("AF126BFE-271E-4C25-B76E-CD0E1B1D1363")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    [ComImport]
    public interface _IImageControlImgChanged
    {
        /// <summary>
        /// ImgChanged is the interface's only method, so it occupies the vtable slot just after
        /// IUnknown's three. A sink must implement it at that position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void ImgChanged();
    }

    /// <summary>
    /// Coclass interface of ImageControlClass.
    /// </summary>
    [CoClass(typeof(ImageControlClass))]
    [Guid("7995D7FA-A379-499C-9247-682EC12C2E49")]
    [ComImport]
    public interface ImageControl : IImageControl, _IImageControlEvents_Event
    {
    }

    /// <summary>
    /// Declares no methods and is hidden in the type library. Casting the control to this type only
    /// runs QueryInterface for its IID, which succeeds or throws InvalidCastException.
    /// </summary>
    [Guid("0F3D7A52-96C4-4E0B-9C36-2A8B51E4D7A1")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComImport]
    public interface IImvbCtrlFactory
    {
    }

    /// <summary>
    /// The event providers take handlers through their add_ and remove_ methods, so these declare
    /// nothing.
    /// </summary>
    [ComVisible(false)]
    public interface _IImageControlEvents_Event
    {
    }

    /// <summary>
    /// Same empty shape as _IImageControlEvents_Event, for the ImgChanged source. ImageControlClass
    /// lists it among its interfaces so the event can be reached through the class.
    /// </summary>
    [ComVisible(false)]
    public interface _IImageControlImgChanged_Event
    {
    }

    /// <summary>
    /// Coclass interface of AttributeClass: one image attribute, as listed by ImageAttributes.
    /// </summary>
    [CoClass(typeof(AttributeClass))]
    [Guid("9043509D-595A-4AD1-B80A-69A829B3EBB8")]
    [ComImport]
    public interface Attribute : IAttribute
    {
        /// <summary>
        /// Name is marshaled as a BSTR and copied into a .NET string; all four Attribute members
        /// are read-only.
        /// </summary>
        [DispId(1)]
        string Name { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Type returns a tagDataType. Because that enum's members are single bits, a comparison
        /// with == fails when more than one bit is set; test with a mask instead.
        /// </summary>
        [DispId(2)]
        tagDataType Type { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Value comes back as a VARIANT converted to the matching .NET type, e.g. VT_I4 to int and
        /// VT_BSTR to string, so callers must test its runtime type before casting.
        /// </summary>
        [DispId(3)]
        object Value { [return: MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Flags is a plain int with no enum attached, so its bits are read as raw integers.
        /// </summary>
        [DispId(4)]
        int Flags { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    /// <summary>
    /// Coclass interface of AttributesClass.
    /// </summary>
    [CoClass(typeof(AttributesClass))]
    [Guid("0C7AC109-3D8F-42E2-874D-D2D0C69E2F9F")]
    [ComImport]
    public interface Attributes : IAttributes
    {
    }

    #endregion Interfaces

    #region Delegates

    /// <summary>
    /// Delegates are not COM-visible; they exist only for the .NET event adapters, and
    /// their signatures must match the matching source method exactly.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IImageControlEvents_ClickEventHandler();

    [ComVisible(false)]
    public delegate void _IImageControlEvents_DblClickEventHandler();

    /// <summary>
    /// Matches KeyDown(short KeyCode, short Shift) at DispId 10. KeyUp's delegate has the same
    /// shape but is a separate type, so one cannot be assigned where the other is expected.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IImageControlEvents_KeyDownEventHandler([In] short KeyCode, [In] short Shift);

    [ComVisible(false)]
    public delegate void _IImageControlEvents_KeyPressEventHandler([In] short KeyAscii);

    [ComVisible(false)]
    public delegate void _IImageControlEvents_KeyUpEventHandler([In] short KeyCode, [In] short Shift);

    [ComVisible(false)]
    public delegate void _IImageControlEvents_MouseDownEventHandler([In] short Button, [In] short Shift, [In] float X, [In] float Y);

    [ComVisible(false)]
    public delegate void _IImageControlEvents_MouseMoveEventHandler([In] short Button, [In] short Shift, [In] float X, [In] float Y);

    [ComVisible(false)]
    public delegate void _IImageControlEvents_MouseUpEventHandler([In] short Button, [In] short Shift, [In] float X, [In] float Y);

    [ComVisible(false)]
    public delegate void _IImageControlEvents_PaintEventHandler();

    [ComVisible(false)]
    public delegate void _IImageControlEvents_ReadyStateChangeEventHandler();

    /// <summary>
    /// The floats mirror the Scroll event's arguments, not the int ScaleLeft and ScaleTop
    /// properties.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IImageControlEvents_ScrollEventHandler([In] float ScaleLeft, [In] float ScaleTop);

    [ComVisible(false)]
    public delegate void _IImageControlEvents_SelectEventHandler([In] float X1, [In] float Y1, [In] float X2, [In] float Y2);

    /// <summary>
    /// Carries the Status event's int Percentage, the only event with a single int argument.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IImageControlEvents_StatusEventHandler([In] int Percentage);

    /// <summary>
    /// Serves the IUnknown-based ImgChanged source, not the dispatch events. Its empty signature
    /// matches ImgChanged(), which takes and returns nothing.
    /// </summary>
    [ComVisible(false)]
    public delegate void _IImageControlImgChanged_ImgChangedEventHandler();

    #endregion Delegates
}
