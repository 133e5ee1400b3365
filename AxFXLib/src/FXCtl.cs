/*
 * Wraps a COM ActiveX control in a Windows Forms AxHost so it can sit on a form and be driven from
 * .NET code. AxHost creates the COM object from the class id, then calls AttachInterfaces, which
 * stores the control's IFxCtl interface in ocx. It also calls CreateSink, which connects an event
 * sink to the control's event interface, and DetachSink later disconnects it. Most properties and
 * methods check ocx, throw InvalidActiveXStateException while it is null, and otherwise forward
 * the call unchanged, converting colors and pictures between .NET and OLE types. The NewImage
 * event goes out through RaiseOnNewImage with a small argument object holding a cancel flag and an
 * image index.
 */
using System.Windows.Forms;

namespace AxFXLib
{


    /// <summary>
    /// ToolboxItem and DesignTimeVisible let the forms designer offer and show the control, and
    /// DefaultEvent makes NewImage the event the designer wires on double-click. The class id here
    /// must match the string passed to the base constructor.
    /// </summary>
    [System.ComponentModel.ToolboxItemAttribute(true)]
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [System.ComponentModel.DefaultEventAttribute("NewImage")]
    [System.Windows.Forms.AxHost.ClsidAttribute("{3d2a636a-4223-478c-b189-738a5fbdb223}")]
    public class AxFX : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// Stays null until AttachInterfaces succeeds; every forwarding member tests it before
        /// touching the COM object.
        /// </summary>
        private FXLib.IFxCtl ocx;

        /// <summary>
        /// Sink object handed to the COM connection point in CreateSink; it is built with a
        /// reference back to this control.
        /// </summary>
        private AxFXEventMulticaster eventMulticaster;

        /// <summary>
        /// Handle of the connection made in CreateSink, which DetachSink uses to disconnect; it
        /// stays null if connecting failed.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// AxHost uses this class id string to create the COM object, so it has to stay identical
        /// to the ClsidAttribute value above.
        /// </summary>
        public AxFX() : 
                base("3d2a636a-4223-478c-b189-738a5fbdb223")
        {
            // Registers AboutBox so that AxHost's about-box command reaches the control's own
            // about box; that path therefore also throws while ocx is null.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }
        /// <summary>
        /// -501 is the standard COM dispatch id for the background color, and the alias records
        /// that COM carries it as an unsigned OLE_COLOR. Unlike most members here, it never throws
        /// when ocx is null and falls back to the base value instead.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-501)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [System.ComponentModel.BrowsableAttribute(true)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public override System.Drawing.Color BackColor {
            get {
                // PropsValid is AxHost's check that the control's properties may be read; before
                // that, the getter returns the Windows Forms value.
                if (((this.ocx != null) 
                            && this.PropsValid())) {
                    // The COM side returns an OLE_COLOR number, which is turned into a Color here.
                    return GetColorFromOleColor(this.ocx.BackColor);
                }
                return base.BackColor;
            }
            set {
                // The base value is set first, so it is kept on the Windows Forms side even when
                // no COM object is attached yet; the value is forwarded only when ocx exists.
                base.BackColor = value;
                if ((this.ocx != null)) {
                    this.ocx.BackColor = GetOleColorFromColor(value);
                }
            }
        }

        /// <summary>
        /// -503 is the standard border color dispatch id. Hidden serialization keeps the designer
        /// from writing assignments for it, and reading it before the COM object exists throws
        /// rather than falling back.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.UInt32")]
        [System.Runtime.InteropServices.DispIdAttribute(-503)]
        public virtual System.Drawing.Color BorderColor {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BorderColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.BorderColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BorderColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderColor = GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// -505 is the standard border width dispatch id; the int goes through unchecked, so any
        /// range rule is the COM control's.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.DispIdAttribute(-505)]
        public virtual int BorderWidth {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BorderWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BorderWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderWidth = value;
            }
        }

        /// <summary>
        /// -514 is the standard enabled dispatch id; it follows the same fallback pattern as
        /// BackColor, reading base.Enabled until ocx is set and PropsValid holds.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-514)]
        [System.ComponentModel.BrowsableAttribute(true)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public override bool Enabled {
            get {
                if (((this.ocx != null) 
                            && this.PropsValid())) {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set {
                // The base flag is updated even without a COM object, so Windows Forms still sees
                // the requested state.
                base.Enabled = value;
                if ((this.ocx != null)) {
                    this.ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// -515 is the standard window handle dispatch id; the handle comes back as an int and is
        /// read-only, and Browsable(false) hides it from the property grid.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-515)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.BrowsableAttribute(false)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("System.Int32")]
        public virtual int Window {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Window", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Window;
            }
        }

        /// <summary>
        /// -516 is the standard tab stop id. It is declared virtual rather than override, so it
        /// hides Control.TabStop: code holding the object as a Control reads the Windows Forms
        /// value, and code holding it as AxFX reaches the COM control.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.BrowsableAttribute(true)]
        [System.Runtime.InteropServices.DispIdAttribute(-516)]
        public virtual bool TabStop {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("TabStop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TabStop;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("TabStop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TabStop = value;
            }
        }

        /// <summary>
        /// -519 is the standard border visibility dispatch id, forwarded without conversion.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-519)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool BorderVisible {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BorderVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderVisible;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BorderVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderVisible = value;
            }
        }

        /// <summary>
        /// -521 is the standard mouse pointer dispatch id; the int code is passed through as is,
        /// with no mapping to a Windows Forms Cursor.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-521)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int MousePointer {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MousePointer;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MousePointer = value;
            }
        }

        /// <summary>
        /// -522 is the standard mouse icon dispatch id; COM carries an IPictureDisp, which AxHost's
        /// helpers convert to and from an Image in each direction.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-522)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.IPictureDisp")]
        public virtual System.Drawing.Image MouseIcon {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(this.ocx.MouseIcon);
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // GetIPictureFromPicture returns object, so the result is cast to the COM picture
                // interface the control's property expects.
                this.ocx.MouseIcon = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }

        /// <summary>
        /// From here on the dispatch ids are small positive numbers, the control's own members, as
        /// opposed to the negative stock ids above.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool Continuous {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Continuous", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Continuous;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("Continuous", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Continuous = value;
            }
        }

        /// <summary>
        /// The string is forwarded unchanged; this wrapper does not resolve or check paths.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string BaseDir {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BaseDir", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BaseDir;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("BaseDir", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BaseDir = value;
            }
        }

        /// <summary>
        /// The int is forwarded unchanged, with no unit conversion or range check.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int GlobalDelay {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GlobalDelay", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.GlobalDelay;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("GlobalDelay", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.GlobalDelay = value;
            }
        }

        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool FixedPalette {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FixedPalette", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FixedPalette;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("FixedPalette", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FixedPalette = value;
            }
        }

        /// <summary>
        /// Read-only count taken straight from the control each time it is read, never cached here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(
                        System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ImageCount {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("ImageCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ImageCount;
            }
        }

        public virtual void AboutBox()
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        /// <summary>
        /// Raised only through RaiseOnNewImage; it has no link of its own to the COM event.
        /// </summary>
        public event _FxCtlEvents_NewImageEventHandler NewImage;
        /// <summary>
        /// Indexed COM properties appear as get_/set_ method pairs because C# cannot declare a
        /// named property that takes arguments. The index is a short here, while MoveImage takes
        /// ints.
        /// </summary>
        public virtual void set_ImageDelay(short nIndex, int pVal)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_ImageDelay", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_ImageDelay(nIndex, pVal);
        }
        public virtual int get_ImageDelay(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_ImageDelay", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_ImageDelay(nIndex);
        }

        /// <summary>
        /// Both arguments are int, unlike the short indexes of the other per-image members, so an
        /// index such as 40000 compiles here but not with RemoveImage.
        /// </summary>
        public virtual void MoveImage(int nIndex, int nPlace)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("MoveImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveImage(nIndex, nPlace);
        }
        public virtual void WorkShop()
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("WorkShop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.WorkShop();
        }

        /// <summary>
        /// The Optional attribute marks bForce as optional in the COM signature; the value given is
        /// passed straight through.
        /// </summary>
        public virtual void LoadImage(short nIndex, [System.Runtime.InteropServices.Optional] bool bForce)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("LoadImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LoadImage(nIndex, bForce);
        }

        /// <summary>
        /// All seven arguments reach the control in the same order, and the wrapper applies no
        /// defaults of its own.
        /// </summary>
        public virtual void AddImage(
            string szImage, 
            [System.Runtime.InteropServices.Optional] FXLib.EFFECTS nEffect, 
            [System.Runtime.InteropServices.Optional] FXLib.EFFECT_DIRECTIONS nDirection, 
            [System.Runtime.InteropServices.Optional] FXLib.EFFECT_MODIFIERS nModifier, 
            [System.Runtime.InteropServices.Optional] int nStep1, 
            [System.Runtime.InteropServices.Optional] int nStep2, 
            [System.Runtime.InteropServices.Optional] int nDelay)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("AddImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AddImage(szImage, nEffect, nDirection, nModifier, nStep1, nStep2, nDelay);
        }

        public virtual void RemoveImage(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("RemoveImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RemoveImage(nIndex);
        }
        public virtual void ClearList()
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ClearList", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClearList();
        }

        public virtual void Play(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("Play", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Play(nIndex);
        }

        /// <summary>
        /// The ref mirrors the control's by-reference parameter: callers must pass a variable, and
        /// any change the control makes to the string is visible to them afterwards.
        /// </summary>
        public virtual void SaveList(ref string szFilename)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("SaveList", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SaveList(ref szFilename);
        }
        public virtual void LoadList(ref string szFilename)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("LoadList", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LoadList(ref szFilename);
        }

        /// <summary>
        /// The step value is a short here while AddImage takes int steps, so a step of 40000 can go
        /// through AddImage but not through this setter, since a short tops out at 32767.
        /// </summary>
        public virtual void set_Step2(short nIndex, short pVal)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_Step2", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Step2(nIndex, pVal);
        }
        public virtual short get_Step2(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_Step2", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Step2(nIndex);
        }
        public virtual void set_Step1(short nIndex, short pVal)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_Step1", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Step1(nIndex, pVal);
        }
        public virtual short get_Step1(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_Step1", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Step1(nIndex);
        }

        public virtual void set_Modifier(short nIndex, FXLib.EFFECT_MODIFIERS pVal)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_Modifier", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Modifier(nIndex, pVal);
        }

        public virtual FXLib.EFFECT_MODIFIERS get_Modifier(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_Modifier", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Modifier(nIndex);
        }

        public virtual void set_Direction(short nIndex, FXLib.EFFECT_DIRECTIONS pVal)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_Direction", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Direction(nIndex, pVal);
        }
        public virtual FXLib.EFFECT_DIRECTIONS get_Direction(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_Direction", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Direction(nIndex);
        }

        public virtual void set_Effect(short nIndex, FXLib.EFFECTS pVal)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_Effect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Effect(nIndex, pVal);
        }

        public virtual FXLib.EFFECTS get_Effect(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_Effect", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Effect(nIndex);
        }

        public virtual void set_Image(short nIndex, string pVal)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("set_Image", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_Image(nIndex, pVal);
        }
        public virtual string get_Image(short nIndex)
        {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("get_Image", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Image(nIndex);
        }
        /// <summary>
        /// Builds the multicaster bound to this control and connects it to the control's
        /// _FxCtlEvents connection point. Any exception is caught and dropped, which leaves cookie
        /// null and means no events arrive.
        /// </summary>
        protected override void CreateSink()
        {
            try {
                this.eventMulticaster = new AxFXEventMulticaster(this);
                // The connection is made on ocx, so it depends on AttachInterfaces having run; if
                // ocx is null the exception lands in the catch below.
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(FXLib._FxCtlEvents));
            }
            catch (System.Exception ) {
            }
        }

        /// <summary>
        /// Disconnects the sink connected in CreateSink; if that connection was never made, cookie
        /// is null and the resulting exception is caught here.
        /// </summary>
        protected override void DetachSink()
        {
            try {
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }

        /// <summary>
        /// GetOcx returns the underlying COM object, which is cast to IFxCtl. If the cast or the
        /// call fails, ocx stays null and later members throw InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try {
                this.ocx = ((FXLib.IFxCtl)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }

        /// <summary>
        /// Internal, so code in this assembly, such as an event sink, can raise NewImage. With no
        /// subscribers the null check makes the call do nothing, and the sender is passed on as
        /// given.
        /// </summary>
        internal void RaiseOnNewImage(object sender, _FxCtlEvents_NewImageEvent e)
        {
            if ((this.NewImage != null)) {
                this.NewImage(sender, e);
            }
        }

    }

    /// <summary>
    /// Carries the NewImage arguments as public mutable fields. It does not derive from EventArgs,
    /// which is why a custom delegate type is declared below.
    /// </summary>
    public class _FxCtlEvents_NewImageEvent
    {
        /// <summary>
        /// Handlers can overwrite this field; the class only stores it, so any effect of a change
        /// comes from whoever reads the field after the event is raised.
        /// </summary>
        public bool bCancel;

        /// <summary>
        /// A short, matching the index type of most per-image members above.
        /// </summary>
        public short nIndex;

        public _FxCtlEvents_NewImageEvent(bool bCancel, short nIndex)
        {
            this.bCancel = bCancel;
            this.nIndex = nIndex;
        }
    }

    /// <summary>
    /// Declared as a custom delegate rather than EventHandler of T because the argument class is
    /// not an EventArgs.
    /// </summary>
    public delegate void _FxCtlEvents_NewImageEventHandler(object sender, _FxCtlEvents_NewImageEvent e);
}
