/*
 * Hosts a COM image component inside Windows Forms by deriving from AxHost, which creates the
 * component from the CLSID given to the base constructor. Once the component exists,
 * AttachInterfaces casts it to IImageControl and stores it in ocx. CreateSink then uses ocx to
 * subscribe an AxImageControlEventMulticaster, keeping the cookie that DetachSink later
 * disconnects. Public properties and methods pass straight through to ocx after a null check,
 * except Enabled and BackColor, which also keep the host's own value. Component events travel from
 * the multicaster into the internal Raise methods, which invoke handlers stored in private
 * delegate fields by the event accessors.
 */
using System.Security.Permissions;

[assembly : SecurityPermission(SecurityAction.RequestMinimum, UnmanagedCode=true)]

namespace AxIMActX8
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	using System.ComponentModel;
	using System.Drawing;
	using System.Windows.Forms;
	using IMActX8;
	
	/// <summary>
	/// This class wraps the COM control and allows it to be hosted in a Windows Form.
	/// </summary>
	[
		DesignTimeVisible(true),
		DefaultEvent("Status"),
		ToolboxItem(true),
		ClsidAttribute("{78e2413e-4b39-41d0-ac5a-910aba9bd8df}")
	]
	public class AxImageControl: System.Windows.Forms.AxHost
	{
        /// <summary>
        /// The CLSID string passed to the base constructor must match the ClsidAttribute on the
        /// class. AxHost creates the component from this string, so a mismatch would create a
        /// different class or fail to create anything.
        /// </summary>
        public AxImageControl() 
		: 	base("78e2413e-4b39-41d0-ac5a-910aba9bd8df")
		{
			
		}
		
		#region AxHost Implementation

        /// <summary>
        /// This is the component's interface. It stays null until AttachInterfaces succeeds, and
        /// every wrapped member checks it before forwarding a call.
        /// </summary>
        private IImageControl ocx;

        /// <summary>
        /// This field receives the component's event callbacks and routes them back to this
        /// wrapper's Raise methods.
        /// </summary>
        private AxImageControlEventMulticaster eventMulticaster;

		/// <summary>
		/// This field holds the connection-point subscription made in CreateSink. DetachSink uses
		/// it to unsubscribe.
		/// </summary>
		private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// -514 is the standard dispatch id for the stock Enabled property. It must stay as it is
		/// so the container and the component agree on which property is meant.
		/// </summary>
		[DispId(-514), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(true), Bindable(true)         ]
		public override bool Enabled
		{
			// The null test comes first, and && short-circuits. PropsValid is consulted, and
			// ocx.Enabled read, only once an interface has been attached, so a null ocx never
			// reaches the property read.
			get
			{
				// The getter reads the component only when it exists and its properties are valid.
				// At design time or before the component is created, it returns the value the host
				// stored.
				if ((ocx != null) && (PropsValid()))
					return ocx.Enabled;
				else
					return base.Enabled;
			}
			
			// Unlike the getter, the setter makes no PropsValid check. Any attached component
			// receives the new value at once, even while the getter would still report
			// base.Enabled.
			set
			{
				// The setter stores the value on the host first, so the value is kept even when no
				// component exists yet. It then pushes the value to the component when there is
				// one.
				base.Enabled = value;
				// With ocx null, the value is stored only in base.Enabled. AttachInterfaces
				// assigns ocx and does not copy this value across.
				if(ocx != null) 
					ocx.Enabled = value;
			}
		}
		
        /// <summary>
        /// Every member below follows the same rule. With no attached component it throws
        /// InvalidActiveXStateException naming the member and the kind of access, rather than
        /// failing with a null reference.
        /// </summary>
        [DispId(1), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Picture
        {
            // The string comes back exactly as the component returns it, so null or empty results
            // reach the caller unchanged.
            get
            {
                // The exception carries the wrapper's member name and PropertyGet, so the message
                // tells a failed read apart from a failed write of the same property.
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Picture", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Picture;
            }

            // Nothing is cached on the wrapper side. A set made before attachment throws instead
            // of being kept for later, which differs from Enabled and BackColor.
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Picture", AxHost.ActiveXInvokeKind.PropertySet);
                // A null or empty string is handed to the component as is; the wrapper applies no
                // check of its own.
                ocx.Picture = value;
            }
        }

        /// <summary>
        /// As on every property in this class, DesignerSerializationVisibility.Hidden keeps the
        /// designer from writing the value into generated form code. That matters because reading
        /// the property with no attached component throws.
        /// </summary>
        [DispId(2), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageWidth
        {
            // There is no setter, so ImageWidth is read-only through this wrapper and assigning it
            // does not compile.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                // The int is returned unchanged. Zero, negative or any other value the component
                // reports reaches the caller without validation.
                return ocx.ImageWidth;
            }
        }

        /// <summary>
        /// ImageHeight is getter-only, like ImageWidth.
        /// </summary>
        [DispId(3), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageHeight
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                // The value comes from the component on every read. Nothing is cached, so it
                // reflects the component's state at the moment of the call.
                return ocx.ImageHeight;
            }
        }

        /// <summary>
        /// ImageColors is read-only. Its range and meaning are set by the component and are not
        /// checked here.
        /// </summary>
        [DispId(4), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageColors
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageColors", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ImageColors;
            }
        }

        /// <summary>
        /// ScaleLeft, ScaleTop and ScaleWidth are declared together, while ScaleHeight sits further
        /// down under DispId 44. Any change to this group has to cover all four places.
        /// </summary>
        [DispId(5), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleLeft
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                // The read is a direct call into the component through the typed ocx interface.
                // The DispId attribute does not take part in the forwarding.
                return ocx.ScaleLeft;
            }

            // Each assignment is its own call into the component. Setting several Scale values in
            // a row makes several calls, and the wrapper does not batch or order them.
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleLeft", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleLeft = value;
            }
        }

        [DispId(6), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleTop
        {
            // The getter and setter below follow the same pattern as ScaleLeft: a null check, then
            // a direct forward to ocx.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleTop", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ScaleTop;
            }

            // The value passes through with no range check, so a negative ScaleTop reaches the
            // component unchanged.
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleTop", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleTop = value;
            }
        }

        [DispId(7), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleWidth
        {
            // ScaleWidth reads straight from the component; the wrapper keeps no copy of it.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ScaleWidth;
            }

            // No relation to ScaleLeft or ScaleHeight is enforced here, so any set of values is
            // forwarded as given.
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleWidth", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleWidth = value;
            }
        }

        /// <summary>
        /// A plain bool is passed along unchanged in both directions.
        /// </summary>
        [DispId(8), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Scrollbars
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Scrollbars", AxHost.ActiveXInvokeKind.PropertyGet);
                // If the component fails during the read, its exception propagates to the caller,
                // because nothing in this class catches errors from ocx calls.
                return ocx.Scrollbars;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Scrollbars", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Scrollbars = value;
            }
        }

        /// <summary>
        /// The Ctl prefix keeps this name from colliding with Control.Select(). The property maps
        /// to the component's Select property.
        /// </summary>
        [DispId(9), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtlSelect
        {
            // The value is read from ocx.Select, but the exception still names CtlSelect, the
            // wrapper's own member, so the message matches what the caller wrote.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("CtlSelect", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Select;
            }

            // The setter assigns ocx.Select. The name differs only on the wrapper side.
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("CtlSelect", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Select = value;
            }
        }

        /// <summary>
        /// Magnification is typed short, so only -32768 to 32767 can be passed. An int must be
        /// cast, and an unchecked cast of 40000 wraps to 40000 - 65536 = -25536 before it reaches
        /// the component.
        /// </summary>
        [DispId(10), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Magnification
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Magnification", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Magnification;
            }

            // The short value is forwarded without any range check of its own.
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Magnification", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Magnification = value;
            }
        }

        /// <summary>
        /// SrcLeft, SrcTop, SrcRight and SrcBottom are four independent properties. Setting one
        /// does not touch the others here, so any ordering or consistency between them is left to
        /// the component.
        /// </summary>
        [DispId(11), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SrcLeft
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.SrcLeft;
            }

            // Each Src edge is assigned in its own call. A caller changing a whole rectangle makes
            // four separate calls.
            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcLeft", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SrcLeft = value;
            }
        }

        [DispId(12), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SrcTop
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcTop", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.SrcTop;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcTop", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SrcTop = value;
            }
        }

        /// <summary>
        /// SrcRight is read-write like the other edges and forwards with no comparison against
        /// SrcLeft.
        /// </summary>
        [DispId(13), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SrcRight
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcRight", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.SrcRight;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcRight", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SrcRight = value;
            }
        }

        /// <summary>
        /// SrcBottom follows the same pattern as SrcRight, with no check against SrcTop.
        /// </summary>
        [DispId(14), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SrcBottom
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcBottom", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.SrcBottom;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcBottom", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SrcBottom = value;
            }
        }

        /// <summary>
        /// AutoDraw is read-write and holds no state in the wrapper; every access goes to the
        /// component.
        /// </summary>
        [DispId(15), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoDraw
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AutoDraw", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.AutoDraw;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AutoDraw", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.AutoDraw = value;
            }
        }

        /// <summary>
        /// ImageXRes and ImageYRes are separate int properties, each forwarded on its own, so
        /// setting one leaves the other untouched from the wrapper's side.
        /// </summary>
        [DispId(16), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageXRes
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageXRes", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ImageXRes;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageXRes", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ImageXRes = value;
            }
        }

        /// <summary>
        /// ImageYRes follows the same get and set path as ImageXRes.
        /// </summary>
        [DispId(17), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageYRes
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageYRes", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ImageYRes;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageYRes", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ImageYRes = value;
            }
        }

        /// <summary>
        /// ExtensionCount is a read-only short. get_Extension below takes a short index, the same
        /// type as this property.
        /// </summary>
        [DispId(18), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        public virtual short ExtensionCount
        {
            // This attribute is written as DesignerSerializationVisibilityAttribute, the full
            // class name; C# treats it the same as the shorter form used elsewhere.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ExtensionCount", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ExtensionCount;
            }
        }

        /// <summary>
        /// SaveOptions is a free-form string passed through in both directions with no parsing in
        /// the wrapper.
        /// </summary>
        [DispId(19), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string SaveOptions
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SaveOptions", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.SaveOptions;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SaveOptions", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SaveOptions = value;
            }
        }

        /// <summary>
        /// PaletteEntries is a read-only short. get_Red, get_Green and get_Blue below take a short
        /// index of the same type.
        /// </summary>
        [DispId(20), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short PaletteEntries
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PaletteEntries", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PaletteEntries;
            }
        }

        /// <summary>
        /// ImageFlags has only a getter, so the flags can be read but not assigned through this
        /// wrapper.
        /// </summary>
        [DispId(21), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageFlags
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageFlags", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ImageFlags;
            }

        }

        /// <summary>
        /// Quality is typed short, and values must fit in that range before they reach the
        /// component.
        /// </summary>
        [DispId(22), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Quality
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Quality", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Quality;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Quality", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Quality = value;
            }
        }

        /// <summary>
        /// EmbedLength and EmbedOffset are independent read-write ints. The wrapper checks neither
        /// against the other.
        /// </summary>
        [DispId(23), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int EmbedLength
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("EmbedLength", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.EmbedLength;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("EmbedLength", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.EmbedLength = value;
            }
        }

        /// <summary>
        /// EmbedOffset is forwarded unchanged, including zero or negative values.
        /// </summary>
        [DispId(24), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int EmbedOffset
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("EmbedOffset", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.EmbedOffset;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("EmbedOffset", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.EmbedOffset = value;
            }
        }

        /// <summary>
        /// Ext is a read-write string passed straight to and from the component.
        /// </summary>
        [DispId(25), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Ext
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Ext", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Ext;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Ext", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Ext = value;
            }
        }

        /// <summary>
        /// Bindable(true) marks DisplayColors for data binding. Since only a getter exists, a
        /// binding can read it but never write it.
        /// </summary>
        [DispId(26), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Bindable(true)]
        public virtual int DisplayColors
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DisplayColors", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.DisplayColors;
            }
        }

        /// <summary>
        /// AppendImage is a read-write bool with no state kept here.
        /// </summary>
        [DispId(27), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AppendImage
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AppendImage", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.AppendImage;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AppendImage", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.AppendImage = value;
            }
        }

        /// <summary>
        /// StatusEnabled is forwarded like any other bool. The Status event below is raised only if
        /// the component actually fires it through the multicaster.
        /// </summary>
        [DispId(28), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool StatusEnabled
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("StatusEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.StatusEnabled;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("StatusEnabled", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.StatusEnabled = value;
            }
        }

        /// <summary>
        /// Handle-type properties are exposed as int, matching the ComAliasName on them.
        /// Browsable(false) keeps them out of the property grid because they have no meaning at
        /// design time.
        /// </summary>
        [DispId(29), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hDC
        {
            // Only a getter is offered. The int is whatever handle value the component reports,
            // and nothing in this class releases it.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hDC", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.hDC;
            }
        }

        /// <summary>
        /// hDIB is read-write. Setting it hands a raw int to the component, and the wrapper keeps
        /// no reference, so the handle's lifetime is managed outside this class.
        /// </summary>
        [DispId(30), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hDIB
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hDIB", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.hDIB;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hDIB", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.hDIB = value;
            }
        }

        /// <summary>
        /// hImage passes a raw int in both directions; the wrapper neither owns nor frees the
        /// handle.
        /// </summary>
        [DispId(31), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hImage
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hImage", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.hImage;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hImage", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.hImage = value;
            }
        }

        /// <summary>
        /// hPalette is read-write. ReduceToPalette below also takes its palette as an int.
        /// </summary>
        [DispId(32), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hPalette
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hPalette", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.hPalette;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hPalette", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.hPalette = value;
            }
        }

        /// <summary>
        /// PrnHdc is forwarded as a plain int, like the other handle properties.
        /// </summary>
        [DispId(33), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int PrnHdc
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PrnHdc", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PrnHdc;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PrnHdc", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PrnHdc = value;
            }
        }

        /// <summary>
        /// MemoryFormat is a string passed through unchanged in both directions.
        /// </summary>
        [DispId(34), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string MemoryFormat
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MemoryFormat", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.MemoryFormat;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MemoryFormat", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.MemoryFormat = value;
            }
        }

        /// <summary>
        /// ImageDataSize is read-write. The wrapper does not relate it to hImageData; each is a
        /// separate call.
        /// </summary>
        [DispId(35), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageDataSize
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageDataSize", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ImageDataSize;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageDataSize", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ImageDataSize = value;
            }
        }

        /// <summary>
        /// hImageData follows the same handle pattern: an int passed through with ComAliasName set
        /// to System.Int32.
        /// </summary>
        [DispId(36), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hImageData
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hImageData", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.hImageData;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hImageData", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.hImageData = value;
            }
        }

        /// <summary>
        /// Pages is read-only and hidden from the property grid by Browsable(false). It is still
        /// public to code.
        /// </summary>
        [DispId(37), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int Pages
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Pages", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Pages;
            }
        }

        /// <summary>
        /// PageNumber is settable from code even though Browsable(false) keeps it out of the grid.
        /// The value is not checked against Pages here.
        /// </summary>
        [DispId(38), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int PageNumber
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PageNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.PageNumber;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PageNumber", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PageNumber = value;
            }
        }

        /// <summary>
        /// DstTop carries DispId 39 and DstLeft 40, so the ids do not follow the usual
        /// left-before-top order. Only the id, not the declaration order, ties each wrapper
        /// property to a component member.
        /// </summary>
        [DispId(39), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DstTop
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstTop", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.DstTop;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstTop", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DstTop = value;
            }
        }

        /// <summary>
        /// DstLeft is forwarded independently of the other Dst edges.
        /// </summary>
        [DispId(40), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DstLeft
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.DstLeft;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstLeft", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DstLeft = value;
            }
        }

        /// <summary>
        /// No comparison with DstLeft is made, so any value is forwarded as given.
        /// </summary>
        [DispId(41), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DstRight
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstRight", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.DstRight;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstRight", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DstRight = value;
            }
        }

        /// <summary>
        /// DstBottom completes the four Dst edges, each set and read in its own call.
        /// </summary>
        [DispId(42), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DstBottom
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstBottom", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.DstBottom;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstBottom", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DstBottom = value;
            }
        }

        /// <summary>
        /// LoadStatus is read-only and fetched fresh from the component on every access.
        /// </summary>
        [DispId(43), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int LoadStatus
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("LoadStatus", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.LoadStatus;
            }
        }

        /// <summary>
        /// -525 is the standard dispatch id for ReadyState.
        /// </summary>
        [DispId(-525), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ReadyState
        {
            // ReadyState is read-only here. The ReadyStateChange event below is the way to learn
            // of changes without polling.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ReadyState", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ReadyState;
            }
        }

        /// <summary>
        /// -515 is the standard dispatch id for the window handle. The handle belongs to the
        /// component's window and is read-only here.
        /// </summary>
        [DispId(-515), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.Int32"), Browsable(false)]
        public virtual int hWnd
        {
            // This reads the component's own window handle through ocx. It is a separate member
            // from the Handle property inherited from Control, and it is typed int.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.hWnd;
            }
        }

        /// <summary>
        /// ScaleHeight belongs with ScaleLeft, ScaleTop and ScaleWidth declared earlier, and
        /// follows the same read-write forwarding.
        /// </summary>
        [DispId(44), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleHeight
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ScaleHeight;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleHeight", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleHeight = value;
            }
        }

        /// <summary>
        /// Enum values are passed straight through. An int cast to enumCompression that matches no
        /// defined member is not rejected here.
        /// </summary>
        [DispId(46), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumCompression Compression
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Compression", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Compression;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Compression", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Compression = value;
            }
        }

        /// <summary>
        /// AutoScale is a read-write enum property forwarded without conversion.
        /// </summary>
        [DispId(47), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumAutoScale AutoScale
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AutoScale", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.AutoScale;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AutoScale", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.AutoScale = value;
            }
        }

        /// <summary>
        /// Overwrite is forwarded as an enumOverwrite value in both directions.
        /// </summary>
        [DispId(48), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumOverwrite Overwrite
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Overwrite", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Overwrite;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Overwrite", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Overwrite = value;
            }
        }

        /// <summary>
        /// ScaleMethod is forwarded unchanged. It is not checked against ScaleImage calls made
        /// later.
        /// </summary>
        [DispId(49), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumScaleMethod ScaleMethod
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleMethod", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ScaleMethod;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleMethod", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleMethod = value;
            }
        }

        /// <summary>
        /// DitherMethod is a read-write enum with no validation in the wrapper.
        /// </summary>
        [DispId(50), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumDitherMethod DitherMethod
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DitherMethod", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.DitherMethod;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DitherMethod", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DitherMethod = value;
            }
        }




		/// <summary>
		/// -501 is the stock BackColor dispatch id. The component stores an OLE color, so values
		/// are converted in both directions.
		/// </summary>
		[Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-501), ComAliasName("System.UInt32")]
		public override System.Drawing.Color BackColor
		{
			// GetColorFromOleColor converts the component's unsigned OLE value back into a
			// System.Drawing.Color on each read.
			get
			{
				// The rule is the same as for Enabled: the host's own value is the fallback
				// whenever the component is absent or its properties are not valid.
				if (ocx !=null && PropsValid())
					return GetColorFromOleColor(ocx.BackColor);
				else
					return base.BackColor;
			}
			// The host keeps its own BackColor, so the form reads a sensible color while the
			// component is absent or its properties are not yet valid.
			set
			{
				// Setting the host first keeps BackColor consistent for the form even before the
				// component exists.
				base.BackColor = value;
				// GetOleColorFromColor produces the OLE layout with red in the low byte. Color.Red
				// (255, 0, 0) becomes 0x000000FF, and Color.Blue becomes 0x00FF0000.
				if( ocx !=null ) 
					ocx.BackColor = GetOleColorFromColor(value);
			}
		}
		
        /// <summary>
        /// The component uses an OLE picture object. AxHost's helpers convert it to and from a
        /// System.Drawing.Image on each get and set.
        /// </summary>
        [DispId(75), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("stdole.IPictureDisp")]
        public virtual Image VBPicture
        {
            // The conversion from the component's picture runs on every read. Code that reads
            // VBPicture often repeats that work each time.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("VBPicture", AxHost.ActiveXInvokeKind.PropertyGet);
                // GetPictureFromIPicture is an AxHost helper that turns the OLE picture into a
                // System.Drawing.Image.
                return GetPictureFromIPicture(ocx.VBPicture);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("VBPicture", AxHost.ActiveXInvokeKind.PropertySet);
                // GetIPictureFromPicture returns a plain object, so the cast to
                // stdole.IPictureDisp is needed to match the component's property type.
                ocx.VBPicture = (stdole.IPictureDisp)GetIPictureFromPicture(value);
            }
        }

        /// <summary>
        /// -504 is the stock BorderStyle dispatch id.
        /// </summary>
        [Bindable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-504)]
        public virtual short BorderStyle
        {
            // BorderStyle is a short here, not a Windows Forms BorderStyle enum, so callers pass
            // the component's numeric value directly.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.BorderStyle;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.BorderStyle = value;
            }
        }

        [DispId(76), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumMousePointer MousePointer
        {
            // MousePointer is an IMActX8 enum forwarded unchanged in both directions.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.MousePointer;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.MousePointer = value;
            }
        }

        /// <summary>
        /// -522 is the stock MouseIcon dispatch id. The value is converted between an Image and an
        /// OLE picture on each access, just as VBPicture is.
        /// </summary>
        [DispId(-522), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("stdole.IPictureDisp")]
        public virtual Image MouseIcon
        {
            // Each read converts the component's picture into a new Image through the AxHost
            // helper.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                return GetPictureFromIPicture(ocx.MouseIcon);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertySet);
                // The same cast as VBPicture is needed, because the helper's return type is
                // object.
                ocx.MouseIcon = (stdole.IPictureDisp)GetIPictureFromPicture(value);
            }
        }


        /// <summary>
        /// ImageBitDepth is a read-only short. IncreaseTo and CreateBitmap below take their bit
        /// depth as a short too.
        /// </summary>
        [DispId(83), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual short ImageBitDepth
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageBitDepth", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ImageBitDepth;
            }
        }

        /// <summary>
        /// The value is returned as a plain object exactly as the component supplies it. Callers
        /// must know its shape themselves.
        /// </summary>
        [DispId(89), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object ImageAttributes
        {
            // Only a getter exists. Whatever object the component returns, including null, is
            // handed back without inspection.
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageAttributes", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.ImageAttributes;
            }
        }

        #endregion

        #region Event Wrappers for AxHost Implementation

        /// <summary>
        /// This field is null until a handler is added. The event accessors and
        /// RaiseOnReadyStateChange share it.
        /// </summary>
        private System.EventHandler readyStateChange;

		/// <summary>
		/// Handlers are kept in a private delegate and called from RaiseOnReadyStateChange when the
		/// component fires the event.
		/// </summary>
		public event System.EventHandler ReadyStateChange
		{
            // Add and remove lock on this instance. Without the lock, two threads subscribing at
            // once could each combine from the same old delegate and one handler would be lost.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { readyStateChange = (System.EventHandler)System.Delegate.Combine(readyStateChange, value); }
            // Delegate.Remove returns null once the last handler is gone, which lets the null
            // check in the Raise method skip the call.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { readyStateChange = (System.EventHandler)System.Delegate.Remove(readyStateChange, value); }
		}
		
        /// <summary>
        /// This field holds the KeyUpEvent handlers and stays null while none are subscribed.
        /// </summary>
        private _IImageControlEvents_KeyUpEventHandler keyUpEvent;

        /// <summary>
        /// The Event suffix keeps this name from colliding with Control's inherited KeyUp event.
        /// The same applies to KeyPressEvent, KeyDownEvent, MouseUpEvent, MouseDownEvent,
        /// MouseMoveEvent, PaintEvent and ClickEvent.
        /// </summary>
        public event _IImageControlEvents_KeyUpEventHandler KeyUpEvent
        {
            // Delegate.Combine returns a Delegate, so the cast back to the handler type is needed.
            // Combining with a null value returns the existing list unchanged.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { keyUpEvent = (_IImageControlEvents_KeyUpEventHandler)System.Delegate.Combine(keyUpEvent, value); }
            // Removing a handler that was never added leaves the field as it was, so an extra
            // remove is harmless.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { keyUpEvent = (_IImageControlEvents_KeyUpEventHandler)System.Delegate.Remove(keyUpEvent, value); }
        }

        /// <summary>
        /// This field holds the KeyPressEvent handlers. The accessors write it and
        /// RaiseOnKeyPressEvent reads it.
        /// </summary>
        private _IImageControlEvents_KeyPressEventHandler keyPressEvent;

        public event _IImageControlEvents_KeyPressEventHandler KeyPressEvent
        {
            // Adding the same handler twice puts it in the list twice, so it runs twice per event.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { keyPressEvent = (_IImageControlEvents_KeyPressEventHandler)System.Delegate.Combine(keyPressEvent, value); }
            // When a handler appears more than once, one remove takes off only its last
            // occurrence.
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { keyPressEvent = (_IImageControlEvents_KeyPressEventHandler)System.Delegate.Remove(keyPressEvent, value); }
        }

        /// <summary>
        /// This field holds the KeyDownEvent handlers.
        /// </summary>
        private _IImageControlEvents_KeyDownEventHandler keyDownEvent;

        public event _IImageControlEvents_KeyDownEventHandler KeyDownEvent
        {
            // The Synchronized attribute locks on this instance, as on every accessor here, so add
            // and remove calls on one control run one at a time.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { keyDownEvent = (_IImageControlEvents_KeyDownEventHandler)System.Delegate.Combine(keyDownEvent, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { keyDownEvent = (_IImageControlEvents_KeyDownEventHandler)System.Delegate.Remove(keyDownEvent, value); }
        }

        /// <summary>
        /// This field holds the SelectEvent handlers, fed by the component's Select event through
        /// the multicaster.
        /// </summary>
        private _IImageControlEvents_SelectEventHandler selectEvent;

        /// <summary>
        /// SelectEvent keeps the Event suffix, just as CtlSelect takes a prefix, so its name stays
        /// apart from the Select members on Control.
        /// </summary>
        public event _IImageControlEvents_SelectEventHandler SelectEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { selectEvent = (_IImageControlEvents_SelectEventHandler)System.Delegate.Combine(selectEvent, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { selectEvent = (_IImageControlEvents_SelectEventHandler)System.Delegate.Remove(selectEvent, value); }
        }

        /// <summary>
        /// This field holds the Scroll handlers. Scroll keeps the component's plain name with no
        /// suffix.
        /// </summary>
        private _IImageControlEvents_ScrollEventHandler scroll;

        public event _IImageControlEvents_ScrollEventHandler Scroll
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { scroll = (_IImageControlEvents_ScrollEventHandler)System.Delegate.Combine(scroll, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { scroll = (_IImageControlEvents_ScrollEventHandler)System.Delegate.Remove(scroll, value); }
        }

        /// <summary>
        /// PaintEvent uses a plain System.EventHandler, so its handlers receive no paint-specific
        /// data beyond sender and EventArgs.
        /// </summary>
        private System.EventHandler paintEvent;

        public event System.EventHandler PaintEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { paintEvent = (System.EventHandler)System.Delegate.Combine(paintEvent, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { paintEvent = (System.EventHandler)System.Delegate.Remove(paintEvent, value); }
        }

        /// <summary>
        /// This field holds the MouseUpEvent handlers, which take the component's own event-args
        /// type.
        /// </summary>
        private _IImageControlEvents_MouseUpEventHandler mouseUpEvent;

        public event _IImageControlEvents_MouseUpEventHandler MouseUpEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { mouseUpEvent = (_IImageControlEvents_MouseUpEventHandler)System.Delegate.Combine(mouseUpEvent, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { mouseUpEvent = (_IImageControlEvents_MouseUpEventHandler)System.Delegate.Remove(mouseUpEvent, value); }
        }

        /// <summary>
        /// This field holds the MouseDownEvent handlers.
        /// </summary>
        private _IImageControlEvents_MouseDownEventHandler mouseDownEvent;

        public event _IImageControlEvents_MouseDownEventHandler MouseDownEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { mouseDownEvent = (_IImageControlEvents_MouseDownEventHandler)System.Delegate.Combine(mouseDownEvent, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { mouseDownEvent = (_IImageControlEvents_MouseDownEventHandler)System.Delegate.Remove(mouseDownEvent, value); }
        }

        /// <summary>
        /// This field holds the MouseMoveEvent handlers, which can fire often. Every component
        /// event is delivered through RaiseOnMouseMoveEvent.
        /// </summary>
        private _IImageControlEvents_MouseMoveEventHandler mouseMoveEvent;

        public event _IImageControlEvents_MouseMoveEventHandler MouseMoveEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { mouseMoveEvent = (_IImageControlEvents_MouseMoveEventHandler)System.Delegate.Combine(mouseMoveEvent, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { mouseMoveEvent = (_IImageControlEvents_MouseMoveEventHandler)System.Delegate.Remove(mouseMoveEvent, value); }
        }

        /// <summary>
        /// This field holds the DblClick handlers. DblClick is a separate event from
        /// Control.DoubleClick.
        /// </summary>
        private System.EventHandler dblClick;

        public event System.EventHandler DblClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { dblClick = (System.EventHandler)System.Delegate.Combine(dblClick, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { dblClick = (System.EventHandler)System.Delegate.Remove(dblClick, value); }
        }

        /// <summary>
        /// This field holds the ClickEvent handlers, which are separate from the Click event
        /// inherited from Control.
        /// </summary>
        private System.EventHandler clickEvent;

        public event System.EventHandler ClickEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { clickEvent = (System.EventHandler)System.Delegate.Combine(clickEvent, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { clickEvent = (System.EventHandler)System.Delegate.Remove(clickEvent, value); }
        }

        /// <summary>
        /// This field holds the Status handlers for the class's default event.
        /// </summary>
        private _IImageControlEvents_StatusEventHandler status;

        /// <summary>
        /// Status is the class's DefaultEvent, so the designer wires this event when the control is
        /// double-clicked.
        /// </summary>
        public event _IImageControlEvents_StatusEventHandler Status
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { status = (_IImageControlEvents_StatusEventHandler)System.Delegate.Combine(status, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { status = (_IImageControlEvents_StatusEventHandler)System.Delegate.Remove(status, value); }
        }

        #endregion

        #region IImageControl Interface

        /// <summary>
        /// Optional parameters are passed by reference as objects so they marshal as COM variants.
        /// The component may write back into them.
        /// </summary>
        public virtual void Deskew([Optional] ref object quality, [Optional] ref object bgColor)
        {
            // The ref arguments are forwarded as the caller's own variables, so any value the
            // component writes back lands directly in them.
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Deskew", AxHost.ActiveXInvokeKind.MethodInvoke);
            // Failures inside the component propagate to the caller unchanged; no method in this
            // class catches errors from ocx calls.
            ocx.Deskew(ref quality, ref bgColor);
        }

        /// <summary>
        /// The bits object is passed by reference as a variant. Its expected layout is defined by
        /// the component.
        /// </summary>
        public virtual void SetRow(int row, ref object bits, [Optional] ref object start)
        {
            // bits is required and passed by reference, while start stays optional. Both reach the
            // component as the caller's own variables.
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SetRow", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.SetRow(row, ref bits, ref start);
        }

        /// <summary>
        /// The row data comes back as a variant object. The start and len arguments are optional
        /// variants passed by reference.
        /// </summary>
        public virtual object GetRow(int row, [Optional] ref object start, [Optional] ref object len)
        {
            // GetRow returns the component's variant result as an object. Callers cast it to
            // whatever shape they expect.
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("GetRow", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.GetRow(row, ref start, ref len);
        }

        /// <summary>
        /// The source image is passed as an untyped object. The remaining options are optional
        /// variants the component may update.
        /// </summary>
        public virtual void Merge(object srcImage, [Optional] ref object xOffset, [Optional] ref object yOffset, [Optional] ref object options, [Optional] ref object transparency, [Optional] ref object transparentRGB)
        {
            // srcImage is passed by value as an untyped object. The five trailing options are ref
            // variants the component may update.
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Merge", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Merge(srcImage, ref xOffset, ref yOffset, ref options, ref transparency, ref transparentRGB);
        }

        /// <summary>
        /// Crop forwards the four edges in left, top, right, bottom order. The wrapper does not
        /// check that right exceeds left or bottom exceeds top.
        /// </summary>
        public virtual void Crop(int left, int top, int right, int bottom)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Crop", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Crop(left, top, right, bottom);
        }

        /// <summary>
        /// The palette index is a short and the color value an int. Neither is range-checked here
        /// against PaletteEntries.
        /// </summary>
        public virtual void set_Blue(short index, int pVal)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("set_Blue", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.set_Blue(index, pVal);
        }

        /// <summary>
        /// get_Blue returns the component's int for the given index unchanged.
        /// </summary>
        public virtual int get_Blue(short index)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("get_Blue", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.get_Blue(index);
        }

        /// <summary>
        /// set_Green follows the same index and value pattern as set_Blue.
        /// </summary>
        public virtual void set_Green(short index, int pVal)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("set_Green", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.set_Green(index, pVal);
        }

        /// <summary>
        /// get_Green reads one palette component per call, so reading a whole palette takes one
        /// call per entry.
        /// </summary>
        public virtual int get_Green(short index)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("get_Green", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.get_Green(index);
        }

        /// <summary>
        /// set_Red completes the three per-channel setters, each changing only its own channel
        /// through its own call.
        /// </summary>
        public virtual void set_Red(short index, int pVal)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("set_Red", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.set_Red(index, pVal);
        }

        /// <summary>
        /// get_Red returns the red value for the given short index.
        /// </summary>
        public virtual int get_Red(short index)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("get_Red", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.get_Red(index);
        }

        /// <summary>
        /// The Ctl prefix avoids a clash with Control.Capture. The call forwards to the component's
        /// Capture method.
        /// </summary>
        public virtual void CtlCapture(int hWnd, short options)
        {
            // hWnd is passed as an int window handle and options as a short, both unchanged.
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("CtlCapture", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Capture(hWnd, options);
        }

        /// <summary>
        /// kernel is a required ref variant. The component may write back into the caller's
        /// variable.
        /// </summary>
        public virtual void FilterLow(int offset, int scale, ref object kernel)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("FilterLow", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FilterLow(offset, scale, ref kernel);
        }

        /// <summary>
        /// SaveToStream takes no arguments, so any settings it relies on must already be set on the
        /// component's properties.
        /// </summary>
        public virtual void SaveToStream()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SaveToStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.SaveToStream();
        }

        /// <summary>
        /// OnEndPage is forwarded with no arguments and no check of whether OnStartPage was called
        /// first.
        /// </summary>
        public virtual void OnEndPage()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("OnEndPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.OnEndPage();
        }

        /// <summary>
        /// piUnk is passed through as an untyped object without inspection.
        /// </summary>
        public virtual void OnStartPage(object piUnk)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("OnStartPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.OnStartPage(piUnk);
        }

        /// <summary>
        /// get_Extension takes a short index. ExtensionCount gives the number of entries, but the
        /// index is not checked against it here.
        /// </summary>
        public virtual string get_Extension(short index)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("get_Extension", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.get_Extension(index);
        }

        /// <summary>
        /// The Ctl prefix avoids hiding Control.Refresh(). The call forwards to the component's own
        /// Refresh.
        /// </summary>
        public virtual void CtlRefresh()
        {
            // The exception names CtlRefresh, while the call goes to ocx.Refresh, so the inherited
            // Control.Refresh is left untouched.
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("CtlRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Refresh();
        }

        /// <summary>
        /// The component's return value is passed through unchanged as a string.
        /// </summary>
        public virtual string SaveAs(string fileName, [Optional] ref object saveAttributes)
        {
            // saveAttributes is an optional ref variant, and the component may write back into the
            // caller's variable.
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SaveAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.SaveAs(fileName, ref saveAttributes);
        }

        /// <summary>
        /// nColors is an int and the two flags are bools, forwarded as given.
        /// </summary>
        public virtual void ReduceTo(int nColors, bool greyScale, bool optimizedPalette)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ReduceTo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ReduceTo(nColors, greyScale, optimizedPalette);
        }

        /// <summary>
        /// IncreaseTo takes a short bit depth, the same type ImageBitDepth reports.
        /// </summary>
        public virtual void IncreaseTo(short bitDepth)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("IncreaseTo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.IncreaseTo(bitDepth);
        }

        /// <summary>
        /// width and height are ints, and bitDepth is a short. No argument is validated before the
        /// call.
        /// </summary>
        public virtual void CreateBitmap(int width, int height, short bitDepth)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("CreateBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.CreateBitmap(width, height, bitDepth);
        }

        /// <summary>
        /// percentage and median are shorts, and channel is an IMActX8.Channels value, all
        /// forwarded unchanged.
        /// </summary>
        public virtual void Contrast(short percentage, short median, IMActX8.Channels channel)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Contrast", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Contrast(percentage, median, channel);
        }

        /// <summary>
        /// gammaValue is a float passed straight to the component. Zero or negative values are not
        /// filtered here.
        /// </summary>
        public virtual void Gamma(float gammaValue)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Gamma", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Gamma(gammaValue);
        }

        /// <summary>
        /// ScaleImage forwards the new width and height; the wrapper does not compare them with
        /// ImageWidth or ImageHeight.
        /// </summary>
        public virtual void ScaleImage(int newWidth, int newHeight)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ScaleImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ScaleImage(newWidth, newHeight);
        }

        /// <summary>
        /// The palette is passed as a raw int handle, matching the type of the hPalette property.
        /// </summary>
        public virtual void ReduceToPalette(int hPalette)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ReduceToPalette", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ReduceToPalette(hPalette);
        }

        /// <summary>
        /// filterType is an enum value forwarded as is. An out-of-range cast value is not rejected
        /// here.
        /// </summary>
        public virtual void Filter(IMActX8.enumFilterTypes filterType)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Filter", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Filter(filterType);
        }

        /// <summary>
        /// backColor is an unsigned color value handed straight to the component. The component's
        /// int result is returned as is.
        /// </summary>
        public virtual int Rotate(int degrees, uint backColor)
        {
            // degrees and backColor are forwarded unchanged, and the component's int result is
            // returned to the caller.
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Rotate", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.Rotate(degrees, backColor);
        }

        /// <summary>
        /// The wrapper enforces no order among PrintStart, PrintImage, PrintNextPage and
        /// PrintEndDoc. Each forwards on its own, so any required sequence is up to the component.
        /// </summary>
        public virtual void PrintEndDoc()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("PrintEndDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.PrintEndDoc();
        }

        public virtual void PrintNextPage()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("PrintNextPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.PrintNextPage();
        }

        /// <summary>
        /// selectPrinter is passed as a plain bool.
        /// </summary>
        public virtual void PrintStart(bool selectPrinter)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("PrintStart", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.PrintStart(selectPrinter);
        }

        public virtual void PrintImage()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("PrintImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.PrintImage();
        }

        /// <summary>
        /// RePaint forwards to the component and is separate from Control.Invalidate or Refresh on
        /// the host.
        /// </summary>
        public virtual void RePaint()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("RePaint", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.RePaint();
        }

        /// <summary>
        /// ImagePaste, ImageCopy and ImageCut forward with no arguments. Any clipboard handling
        /// happens inside the component, not here.
        /// </summary>
        public virtual void ImagePaste()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ImagePaste", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ImagePaste();
        }

        public virtual void ImageCopy()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ImageCopy", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ImageCopy();
        }

        public virtual void ImageCut()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ImageCut", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ImageCut();
        }

        /// <summary>
        /// MirrorHorizontal and MirrorVertical are separate calls, each forwarded with no
        /// arguments.
        /// </summary>
        public virtual void MirrorHorizontal()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("MirrorHorizontal", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.MirrorHorizontal();
        }

        public virtual void MirrorVertical()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("MirrorVertical", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.MirrorVertical();
        }

        /// <summary>
        /// Invert takes no arguments and is forwarded directly.
        /// </summary>
        public virtual void Invert()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Invert", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Invert();
        }

        /// <summary>
        /// brightValue is a short, so it must fit in -32768 to 32767 before the call.
        /// </summary>
        public virtual void Brightness(short brightValue)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Brightness", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Brightness(brightValue);
        }

        /// <summary>
        /// The bool result from the component is returned unchanged.
        /// </summary>
        public virtual bool GetFileName()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("GetFileName", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.GetFileName();
        }

        #endregion

        #region AxHost Attach/Detach Implementation

        /// <summary>
        /// This runs after the component exists. The multicaster is given this wrapper so incoming
        /// events can be re-raised on it.
        /// </summary>
        protected override void CreateSink()
        {
			// Create a new AxImageControlEventMulticaster object to handle events and pass them
			// to us for multicasting.
			try
			{
                // If building the multicaster or subscribing throws, for example because the
                // component is null or lacks the event interface, the exception is swallowed. The
                // control then works without raising any events, and cookie may stay null.
                eventMulticaster = new AxImageControlEventMulticaster(this);

				// Request the connection point for the event dispatch interface,
				// using the actual interface type.
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(IMActX8._IImageControlEvents));
			}
			catch(Exception)
			{
			}
	    }
	
		/// <summary>
		/// Unsubscribing lets the component release its reference to the multicaster.
		/// </summary>
		protected override void DetachSink()
		{
			// Any exception here is swallowed, including the one raised when cookie was never
			// assigned, so detaching never throws to the host.
			try
			{
				// Disconnect from the connection point.
				cookie.Disconnect();
			}
			catch(Exception)
			{
			}
	    }

		/// <summary>
		/// AxHost calls this once the component has been instantiated, before CreateSink.
		/// CreateSink needs ocx set to subscribe.
		/// </summary>
		protected override void AttachInterfaces()
		{
			// This method will be called when the underlying ActiveX control
			// has been instantiated.
			
			try
			{
                // If the object does not implement IImageControl, the cast throws and the
                // exception is swallowed. ocx then stays null and every wrapped member throws
                // InvalidActiveXStateException.
                ocx = (IMActX8.IImageControl)GetOcx();
                
            }
			catch(Exception)
			{
			}
		}

        #endregion

        #region Event Firing Support Routines

        /// <summary>
        /// The multicaster calls these Raise methods when the component fires an event. When
        /// nothing is subscribed the call does nothing.
        /// </summary>
        internal void RaiseOnReadyStateChange(object sender, System.EventArgs e)
        {
            // Handlers run in subscription order. If one throws, the later ones do not run and the
            // exception goes back to the caller of this method.
            if (readyStateChange != null) readyStateChange(sender, e);
        }

        internal void RaiseOnKeyUpEvent(object sender, _IImageControlEvents_KeyUpEvent e)
        {
            // The sender is passed along exactly as received, not replaced with this control.
            if (keyUpEvent != null) keyUpEvent(sender, e);
        }

        internal void RaiseOnKeyPressEvent(object sender, _IImageControlEvents_KeyPressEvent e)
        {
            // If no handler is subscribed, the field is null and the event is dropped.
            if (keyPressEvent != null) keyPressEvent(sender, e);
        }

        internal void RaiseOnKeyDownEvent(object sender, _IImageControlEvents_KeyDownEvent e)
        {
            // The event-args object is handed to every handler in turn, so a change made by one
            // handler is visible to the next.
            if (keyDownEvent != null) keyDownEvent(sender, e);
        }

        internal void RaiseOnSelectEvent(object sender, _IImageControlEvents_SelectEvent e)
        {
            // RaiseOnSelectEvent invokes the SelectEvent handlers with the component's Select
            // event arguments.
            if (selectEvent != null) selectEvent(sender, e);
        }

        internal void RaiseOnScroll(object sender, _IImageControlEvents_ScrollEvent e)
        {
            // RaiseOnScroll follows the same null check and invocation as the other Raise methods.
            if (scroll != null) scroll(sender, e);
        }

        internal void RaiseOnPaintEvent(object sender, System.EventArgs e)
        {
            // The plain EventArgs is forwarded to the PaintEvent handlers unchanged.
            if (paintEvent != null) paintEvent(sender, e);
        }

        internal void RaiseOnMouseUpEvent(object sender, _IImageControlEvents_MouseUpEvent e)
        {
            // MouseUpEvent handlers receive the component's own args type, not a Windows Forms
            // MouseEventArgs.
            if (mouseUpEvent != null) mouseUpEvent(sender, e);
        }

        internal void RaiseOnMouseDownEvent(object sender, _IImageControlEvents_MouseDownEvent e)
        {
            // MouseDownEvent handlers are invoked only when at least one is subscribed.
            if (mouseDownEvent != null) mouseDownEvent(sender, e);
        }

        internal void RaiseOnMouseMoveEvent(object sender, _IImageControlEvents_MouseMoveEvent e)
        {
            // Each mouse-move notification runs every subscribed handler synchronously on the
            // calling thread.
            if (mouseMoveEvent != null) mouseMoveEvent(sender, e);
        }

        internal void RaiseOnDblClick(object sender, System.EventArgs e)
        {
            // DblClick handlers receive the sender and plain EventArgs as passed in.
            if (dblClick != null) dblClick(sender, e);
        }

        internal void RaiseOnClickEvent(object sender, System.EventArgs e)
        {
            // ClickEvent handlers are invoked here and never through Control's own Click event.
            if (clickEvent != null) clickEvent(sender, e);
        }

        internal void RaiseOnStatus(object sender, _IImageControlEvents_StatusEvent e)
        {
            // The Status handlers, the class's default event, receive the component's status args
            // unchanged.
            if (status != null) status(sender, e);
        }

		#endregion
	}
}
