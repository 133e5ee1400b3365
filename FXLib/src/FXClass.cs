/*
 * Declares the slideshow COM coclass for .NET. Each member is an extern InternalCall stub with no
 * managed body, and the runtime forwards it to the COM object by its DispId. The control holds an
 * indexed list of images. Callers add, remove, move or clear entries, and set the effect,
 * direction, modifier, step values and delay of each image by index. Images are played or loaded
 * by index, and the whole list can be saved to or loaded from a file. Stock OLE properties such as
 * colours, border and mouse pointer sit beside the control's own ones, and events come through the
 * _FxCtlEvents source interface.
 */
namespace FXLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;

    /// <summary>
    /// Coclass for the slideshow control; all members are forwarded to the COM object, so behaviour
    /// on bad indexes or files comes from the control, not from .NET.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ComSourceInterfaces("FXLib._FxCtlEvents\0\0"), ClassInterface(ClassInterfaceType.None), Guid("3D2A636A-4223-478C-B189-738A5FBDB223")]
    public class FXClass : IFxCtl, FX, _FxCtlEvents_Event
    {
        /// <summary>
        /// DispId -522 is the standard OLE MouseIcon property; "let_" marks a by-value property
        /// put, not a by-reference one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(-522)]
        public virtual extern void let_MouseIcon([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IPictureDisp")] stdole.IPictureDisp ppMouseIcon);
        /// <summary>
        /// Effect, Direction, Modifier, Step1 and Step2 are indexed properties: each getter shares
        /// its DispId with the matching setter, so both must change together.
        /// </summary>
        [SpecialName, DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern EFFECTS get_Effect([In] short nIndex);
        /// <summary>
        /// The index is a 16-bit short, so positions above 32767 cannot be addressed from .NET,
        /// although ImageCount is returned as an int.
        /// </summary>
        [DispId(5), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Effect([In] short nIndex, [In] EFFECTS pVal);
        /// <summary>
        /// Directions use EFFECT_DIRECTIONS, an enum separate from EFFECTS, so the compiler rejects
        /// a direction passed where an effect is expected.
        /// </summary>
        [SpecialName, DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern EFFECT_DIRECTIONS get_Direction([In] short nIndex);
        [SpecialName, DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_Direction([In] short nIndex, [In] EFFECT_DIRECTIONS pVal);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7), SpecialName]
        public virtual extern EFFECT_MODIFIERS get_Modifier([In] short nIndex);
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_Modifier([In] short nIndex, [In] EFFECT_MODIFIERS pVal);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(8)]
        public virtual extern short get_Step1([In] short nIndex);
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_Step1([In] short nIndex, [In] short pVal);
        [SpecialName, DispId(9), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern short get_Step2([In] short nIndex);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(9), SpecialName]
        public virtual extern void set_Step2([In] short nIndex, [In] short pVal);
        /// <summary>
        /// The file name is passed by reference as a BSTR, so the control may write a value back
        /// into the caller's string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
        public virtual extern void LoadList([MarshalAs(UnmanagedType.BStr)] ref string szFilename);
        /// <summary>
        /// The file name goes by reference, as in LoadList, so callers must pass a variable rather
        /// than a string literal.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
        public virtual extern void SaveList([MarshalAs(UnmanagedType.BStr)] ref string szFilename);
        /// <summary>
        /// Play and RemoveImage pass the index by value as a 16-bit integer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(15)]
        public virtual extern void Play(short nIndex);
        /// <summary>
        /// No managed copy of the list exists here. Clearing or removing acts only on the control's
        /// own list.
        /// </summary>
        [DispId(0x10), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ClearList();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x11)]
        public virtual extern void RemoveImage(short nIndex);
        /// <summary>
        /// The optional arguments are left as missing when omitted, letting the control choose its
        /// own defaults. Steps and delay are int here though the per-image Step1 and Step2
        /// properties are short.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)]
        public virtual extern void AddImage([MarshalAs(UnmanagedType.BStr)] string szImage, [Optional] EFFECTS nEffect, [Optional] EFFECT_DIRECTIONS nDirection, [Optional] EFFECT_MODIFIERS nModifier, [Optional] int nStep1, [Optional] int nStep2, [Optional] int nDelay);
        /// <summary>
        /// An omitted bForce is sent as missing, so the control's default applies.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(20)]
        public virtual extern void LoadImage(short nIndex, [Optional] bool bForce);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15)]
        public virtual extern void WorkShop();
        /// <summary>
        /// Takes int indexes while the other per-image members take short.
        /// </summary>
        [DispId(0x16), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void MoveImage(int nIndex, int nPlace);
        /// <summary>
        /// The per-image delay is an int, like GlobalDelay and AddImage's nDelay, unlike the short
        /// Step1 and Step2 values.
        /// </summary>
        [DispId(0x17), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_ImageDelay(short nIndex);
        [DispId(0x17), SpecialName, MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_ImageDelay(short nIndex, [In] int pVal);
        /// <summary>
        /// DispId -552 is the standard OLE AboutBox member.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-552)]
        public virtual extern void AboutBox();
        /// <summary>
        /// Image reads or replaces the file name stored at an index, marshalled as a BSTR both
        /// ways.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_Image([In] short nIndex);
        [MethodImpl(MethodImplOptions.InternalCall), SpecialName, DispId(4)]
        public virtual extern void set_Image([In] short nIndex, [In, MarshalAs(UnmanagedType.BStr)] string pVal);
        /// <summary>
        /// OLE_COLOR is exposed as uint, so callers convert System.Drawing colours themselves, for
        /// example with ColorTranslator.ToOle and a cast.
        /// </summary>
        [DispId(-501), ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint BackColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-503), ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint BorderColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-505)]
        public virtual extern int BorderWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Uses the same stock DispId -514 as the Enabled override in the TWAIN host.
        /// </summary>
        [DispId(-514)]
        public virtual extern bool Enabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Window is read-only, and the handle comes back as an int aliased to OLE_HANDLE.
        /// </summary>
        [DispId(-515), ComAliasName("stdole.OLE_HANDLE")]
        public virtual extern int Window { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(-516)]
        public virtual extern bool TabStop { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-519)]
        public virtual extern bool BorderVisible { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(-521)]
        public virtual extern int MousePointer { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The property setter and let_MouseIcon share DispId -522, so a change to one declaration
        /// must be matched in the other.
        /// </summary>
        [DispId(-522), ComAliasName("stdole.IPictureDisp")]
        public virtual extern stdole.IPictureDisp MouseIcon { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1)]
        public virtual extern bool Continuous { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(10)]
        public virtual extern string BaseDir { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(11)]
        public virtual extern int GlobalDelay { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(12)]
        public virtual extern bool FixedPalette { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// ImageCount is read-only, so the list size changes only through the list methods and
        /// cannot be set directly.
        /// </summary>
        [DispId(19)]
        public virtual extern int ImageCount { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }
}
