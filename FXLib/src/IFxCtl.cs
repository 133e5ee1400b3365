/*
 * Declares the COM interop view of an image-list effects control. Callers fill a list of images
 * (AddImage, LoadList, set_Image), tune each entry through index-keyed accessor pairs, and run it
 * with Play. Each get/set pair shares one DispId, so both calls reach the same control property.
 * The runtime routes every member through the COM object, so no member has a managed body. Stock
 * ambient members use the negative standard OLE DispIds, and the list-specific members use small
 * positive ones.
 */
namespace FXLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;

    /// <summary>
    /// Dual interface flags 0x1040; the DispIds and member order must match the control's type
    /// library, since calls bind by vtable slot as well as by DispId.
    /// </summary>
    [ComImport, TypeLibType((short) 0x1040), Guid("711A38F3-C42D-43CA-8F08-F4AC1B37C043")]
    public interface IFxCtl
    {
        /// <summary>
        /// Same DispIds as the coclass; a changed number here would call a different member at run
        /// time.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(-522)]
        void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);
        /// <summary>
        /// The control's indexed properties appear as get_/set_ method pairs marked SpecialName,
        /// because each COM property takes an index argument. The index is a 16-bit short, so
        /// values above 32767 cannot be passed, while MoveImage and ImageCount use int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(5)]
        EFFECTS get_Effect([In] short nIndex);
        [DispId(5), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        void set_Effect([In] short nIndex, [In] EFFECTS pVal);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(6)]
        EFFECT_DIRECTIONS get_Direction([In] short nIndex);
        [DispId(6), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        void set_Direction([In] short nIndex, [In] EFFECT_DIRECTIONS pVal);
        [SpecialName, MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        EFFECT_MODIFIERS get_Modifier([In] short nIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(7)]
        void set_Modifier([In] short nIndex, [In] EFFECT_MODIFIERS pVal);
        /// <summary>
        /// Steps are short here, but AddImage accepts them as int. A value above 32767 given to
        /// AddImage therefore cannot be read back unchanged through this getter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(8)]
        short get_Step1([In] short nIndex);
        [DispId(8), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        void set_Step1([In] short nIndex, [In] short pVal);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(9), SpecialName]
        short get_Step2([In] short nIndex);
        [DispId(9), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        void set_Step2([In] short nIndex, [In] short pVal);
        /// <summary>
        /// By-reference BSTR: the control may replace the file name string after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
        void LoadList([MarshalAs(UnmanagedType.BStr)] ref string szFilename);
        /// <summary>
        /// SaveList takes the file name by reference, as LoadList does. Callers must pass a string
        /// variable rather than a literal, and should read that variable again after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
        void SaveList([MarshalAs(UnmanagedType.BStr)] ref string szFilename);
        /// <summary>
        /// The index goes in by value with no In attribute, unlike the accessor pairs; the
        /// marshalling result is the same for a short.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.InternalCall)]
        void Play(short nIndex);
        [DispId(0x10), MethodImpl(MethodImplOptions.InternalCall)]
        void ClearList();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x11)]
        void RemoveImage(short nIndex);
        /// <summary>
        /// Optional arguments map to missing values, so the control applies its own defaults for
        /// effect, direction, modifier, steps and delay.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)]
        void AddImage([MarshalAs(UnmanagedType.BStr)] string szImage, [Optional] EFFECTS nEffect, [Optional] EFFECT_DIRECTIONS nDirection, [Optional] EFFECT_MODIFIERS nModifier, [Optional] int nStep1, [Optional] int nStep2, [Optional] int nDelay);
        /// <summary>
        /// When bForce is omitted it is sent as a missing value, so the control makes its own
        /// choice.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(20)]
        void LoadImage(short nIndex, [Optional] bool bForce);
        [DispId(0x15), MethodImpl(MethodImplOptions.InternalCall)]
        void WorkShop();
        /// <summary>
        /// Both positions are 32-bit ints, matching ImageCount rather than the short indices of the
        /// accessor pairs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x16)]
        void MoveImage(int nIndex, int nPlace);
        /// <summary>
        /// Per-image delay shares DispId 0x17 for get and set.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x17)]
        int get_ImageDelay(short nIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(0x17)]
        void set_ImageDelay(short nIndex, [In] int pVal);
        /// <summary>
        /// DispId -552 is the standard OLE AboutBox id, which containers call to show the control's
        /// about dialog.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall)]
        void AboutBox();
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_Image([In] short nIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        void set_Image([In] short nIndex, [In, MarshalAs(UnmanagedType.BStr)] string pVal);
        /// <summary>
        /// OLE_COLOR travels as a uint in COLORREF layout 0x00BBGGRR, so pure red is 0x000000FF. A
        /// value with the high bit 0x80000000 set names a system color index instead of an RGB
        /// value.
        /// </summary>
        [DispId(-501), ComAliasName("stdole.OLE_COLOR")]
        uint BackColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-503), ComAliasName("stdole.OLE_COLOR")]
        uint BorderColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-505)]
        int BorderWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-514)]
        bool Enabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// This property has a getter only; the window handle comes back as a 32-bit OLE_HANDLE.
        /// </summary>
        [DispId(-515), ComAliasName("stdole.OLE_HANDLE")]
        int Window { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(-516)]
        bool TabStop { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-519)]
        bool BorderVisible { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-521)]
        int MousePointer { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The property setter is the by-reference put, while let_MouseIcon is the by-value put;
        /// both address DispId -522.
        /// </summary>
        [DispId(-522), ComAliasName("stdole.IPictureDisp")]
        stdole.IPictureDisp MouseIcon { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1)]
        bool Continuous { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The string is marshalled as a BSTR in both directions, so each get returns a new managed
        /// string.
        /// </summary>
        [DispId(10)]
        string BaseDir { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// GlobalDelay has no index, unlike get_ImageDelay and set_ImageDelay, which hold a delay
        /// for each image.
        /// </summary>
        [DispId(11)]
        int GlobalDelay { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(12)]
        bool FixedPalette { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// ImageCount is a read-only 32-bit int, the same width MoveImage uses for its positions.
        /// </summary>
        [DispId(19)]
        int ImageCount { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }
}
