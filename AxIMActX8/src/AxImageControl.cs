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
			
			set
			{
				// The setter stores the value on the host first, so the value is kept even when no
				// component exists yet. It then pushes the value to the component when there is
				// one.
				base.Enabled = value;
				if(ocx != null) 
					ocx.Enabled = (bool)value;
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
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Picture", AxHost.ActiveXInvokeKind.PropertyGet);
                return (string)(ocx.Picture);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Picture", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Picture = (string)value;
            }
        }

        [DispId(2), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageWidth
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ImageWidth);
            }
        }

        [DispId(3), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageHeight
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ImageHeight);
            }
        }

        [DispId(4), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageColors
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageColors", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ImageColors);
            }
        }

        [DispId(5), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleLeft
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ScaleLeft);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleLeft", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleLeft = (int)value;
            }
        }

        [DispId(6), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleTop
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleTop", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ScaleTop);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleTop", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleTop = (int)value;
            }
        }

        [DispId(7), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleWidth
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ScaleWidth);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleWidth", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleWidth = (int)value;
            }
        }

        [DispId(8), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Scrollbars
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Scrollbars", AxHost.ActiveXInvokeKind.PropertyGet);
                return (bool)(ocx.Scrollbars);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Scrollbars", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Scrollbars = (bool)value;
            }
        }

        /// <summary>
        /// The Ctl prefix keeps this name from colliding with Control.Select(). The property maps
        /// to the component's Select property.
        /// </summary>
        [DispId(9), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtlSelect
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("CtlSelect", AxHost.ActiveXInvokeKind.PropertyGet);
                return (bool)(ocx.Select);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("CtlSelect", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Select = (bool)value;
            }
        }

        [DispId(10), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Magnification
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Magnification", AxHost.ActiveXInvokeKind.PropertyGet);
                return (short)(ocx.Magnification);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Magnification", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Magnification = (short)value;
            }
        }

        [DispId(11), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SrcLeft
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.SrcLeft);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcLeft", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SrcLeft = (int)value;
            }
        }

        [DispId(12), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SrcTop
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcTop", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.SrcTop);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcTop", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SrcTop = (int)value;
            }
        }

        [DispId(13), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SrcRight
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcRight", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.SrcRight);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcRight", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SrcRight = (int)value;
            }
        }

        [DispId(14), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int SrcBottom
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcBottom", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.SrcBottom);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SrcBottom", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SrcBottom = (int)value;
            }
        }

        [DispId(15), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoDraw
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AutoDraw", AxHost.ActiveXInvokeKind.PropertyGet);
                return (bool)(ocx.AutoDraw);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AutoDraw", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.AutoDraw = (bool)value;
            }
        }

        [DispId(16), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageXRes
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageXRes", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ImageXRes);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageXRes", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ImageXRes = (int)value;
            }
        }

        [DispId(17), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageYRes
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageYRes", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ImageYRes);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageYRes", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ImageYRes = (int)value;
            }
        }

        [DispId(18), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)]
        public virtual short ExtensionCount
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ExtensionCount", AxHost.ActiveXInvokeKind.PropertyGet);
                return (short)(ocx.ExtensionCount);
            }
        }

        [DispId(19), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string SaveOptions
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SaveOptions", AxHost.ActiveXInvokeKind.PropertyGet);
                return (string)(ocx.SaveOptions);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("SaveOptions", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.SaveOptions = (string)value;
            }
        }

        [DispId(20), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short PaletteEntries
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PaletteEntries", AxHost.ActiveXInvokeKind.PropertyGet);
                return (short)(ocx.PaletteEntries);
            }
        }

        [DispId(21), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageFlags
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageFlags", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ImageFlags);
            }

        }

        [DispId(22), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Quality
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Quality", AxHost.ActiveXInvokeKind.PropertyGet);
                return (short)(ocx.Quality);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Quality", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Quality = (short)value;
            }
        }

        [DispId(23), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int EmbedLength
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("EmbedLength", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.EmbedLength);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("EmbedLength", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.EmbedLength = (int)value;
            }
        }

        [DispId(24), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int EmbedOffset
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("EmbedOffset", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.EmbedOffset);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("EmbedOffset", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.EmbedOffset = (int)value;
            }
        }

        [DispId(25), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Ext
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Ext", AxHost.ActiveXInvokeKind.PropertyGet);
                return (string)(ocx.Ext);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Ext", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Ext = (string)value;
            }
        }

        [DispId(26), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Bindable(true)]
        public virtual int DisplayColors
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DisplayColors", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.DisplayColors);
            }
        }

        [DispId(27), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AppendImage
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AppendImage", AxHost.ActiveXInvokeKind.PropertyGet);
                return (bool)(ocx.AppendImage);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AppendImage", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.AppendImage = (bool)value;
            }
        }

        [DispId(28), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool StatusEnabled
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("StatusEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
                return (bool)(ocx.StatusEnabled);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("StatusEnabled", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.StatusEnabled = (bool)value;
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
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hDC", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.hDC);
            }
        }

        [DispId(30), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hDIB
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hDIB", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.hDIB);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hDIB", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.hDIB = (int)value;
            }
        }

        [DispId(31), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hImage
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hImage", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.hImage);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hImage", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.hImage = (int)value;
            }
        }

        [DispId(32), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hPalette
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hPalette", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.hPalette);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hPalette", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.hPalette = (int)value;
            }
        }

        [DispId(33), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int PrnHdc
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PrnHdc", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.PrnHdc);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PrnHdc", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PrnHdc = (int)value;
            }
        }

        [DispId(34), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string MemoryFormat
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MemoryFormat", AxHost.ActiveXInvokeKind.PropertyGet);
                return (string)(ocx.MemoryFormat);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MemoryFormat", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.MemoryFormat = (string)value;
            }
        }

        [DispId(35), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ImageDataSize
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageDataSize", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ImageDataSize);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageDataSize", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ImageDataSize = (int)value;
            }
        }

        [DispId(36), ComAliasName("System.Int32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int hImageData
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hImageData", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.hImageData);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hImageData", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.hImageData = (int)value;
            }
        }

        [DispId(37), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int Pages
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Pages", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.Pages);
            }
        }

        [DispId(38), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual int PageNumber
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PageNumber", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.PageNumber);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("PageNumber", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.PageNumber = (int)value;
            }
        }

        [DispId(39), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DstTop
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstTop", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.DstTop);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstTop", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DstTop = (int)value;
            }
        }

        [DispId(40), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DstLeft
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.DstLeft);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstLeft", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DstLeft = (int)value;
            }
        }

        [DispId(41), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DstRight
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstRight", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.DstRight);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstRight", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DstRight = (int)value;
            }
        }

        [DispId(42), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int DstBottom
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstBottom", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.DstBottom);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DstBottom", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DstBottom = (int)value;
            }
        }

        [DispId(43), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int LoadStatus
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("LoadStatus", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.LoadStatus);
            }
        }

        /// <summary>
        /// -525 is the standard dispatch id for ReadyState.
        /// </summary>
        [DispId(-525), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ReadyState
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ReadyState", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ReadyState);
            }
        }

        /// <summary>
        /// -515 is the standard dispatch id for the window handle. The handle belongs to the
        /// component's window and is read-only here.
        /// </summary>
        [DispId(-515), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.Int32"), Browsable(false)]
        public virtual int hWnd
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.hWnd);
            }
        }

        [DispId(44), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ScaleHeight
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                return (int)(ocx.ScaleHeight);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleHeight", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleHeight = (int)value;
            }
        }

        [DispId(46), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumCompression Compression
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Compression", AxHost.ActiveXInvokeKind.PropertyGet);
                return (IMActX8.enumCompression)(ocx.Compression);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Compression", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Compression = (IMActX8.enumCompression)value;
            }
        }

        [DispId(47), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumAutoScale AutoScale
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AutoScale", AxHost.ActiveXInvokeKind.PropertyGet);
                return (IMActX8.enumAutoScale)(ocx.AutoScale);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("AutoScale", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.AutoScale = (IMActX8.enumAutoScale)value;
            }
        }

        [DispId(48), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumOverwrite Overwrite
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Overwrite", AxHost.ActiveXInvokeKind.PropertyGet);
                return (IMActX8.enumOverwrite)(ocx.Overwrite);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Overwrite", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.Overwrite = (IMActX8.enumOverwrite)value;
            }
        }

        [DispId(49), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumScaleMethod ScaleMethod
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleMethod", AxHost.ActiveXInvokeKind.PropertyGet);
                return (IMActX8.enumScaleMethod)(ocx.ScaleMethod);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ScaleMethod", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.ScaleMethod = (IMActX8.enumScaleMethod)value;
            }
        }

        [DispId(50), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumDitherMethod DitherMethod
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DitherMethod", AxHost.ActiveXInvokeKind.PropertyGet);
                return (IMActX8.enumDitherMethod)(ocx.DitherMethod);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DitherMethod", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DitherMethod = (IMActX8.enumDitherMethod)value;
            }
        }




		/// <summary>
		/// -501 is the stock BackColor dispatch id. The component stores an OLE color, so values
		/// are converted in both directions.
		/// </summary>
		[Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-501), ComAliasName("System.UInt32")]
		public override System.Drawing.Color BackColor
		{
			get
			{
				// The rule is the same as for Enabled: the host's own value is the fallback
				// whenever the component is absent or its properties are not valid.
				if (ocx !=null && PropsValid())
					return GetColorFromOleColor(ocx.BackColor);
				else
					return base.BackColor;
			}
			set
			{
				// Setting the host first keeps BackColor consistent for the form even before the
				// component exists.
				base.BackColor = value;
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
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("VBPicture", AxHost.ActiveXInvokeKind.PropertyGet);
                return (Image)(GetPictureFromIPicture(ocx.VBPicture));
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("VBPicture", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.VBPicture = (stdole.IPictureDisp)GetIPictureFromPicture(value);
            }
        }

        /// <summary>
        /// -504 is the stock BorderStyle dispatch id.
        /// </summary>
        [Bindable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-504)]
        public virtual short BorderStyle
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                return (short)(ocx.BorderStyle);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.BorderStyle = (short)value;
            }
        }

        [DispId(76), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual IMActX8.enumMousePointer MousePointer
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertyGet);
                return (IMActX8.enumMousePointer)(ocx.MousePointer);
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.MousePointer = (IMActX8.enumMousePointer)value;
            }
        }

        /// <summary>
        /// -522 is the stock MouseIcon dispatch id. The value is converted between an Image and an
        /// OLE picture on each access, just as VBPicture is.
        /// </summary>
        [DispId(-522), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("stdole.IPictureDisp")]
        public virtual Image MouseIcon
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                return (Image)(GetPictureFromIPicture(ocx.MouseIcon));
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.MouseIcon = (stdole.IPictureDisp)GetIPictureFromPicture(value);
            }
        }


        [DispId(83), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public virtual short ImageBitDepth
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageBitDepth", AxHost.ActiveXInvokeKind.PropertyGet);
                return (short)(ocx.ImageBitDepth);
            }
        }

        /// <summary>
        /// The value is returned as a plain object exactly as the component supplies it. Callers
        /// must know its shape themselves.
        /// </summary>
        [DispId(89), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object ImageAttributes
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("ImageAttributes", AxHost.ActiveXInvokeKind.PropertyGet);
                return (object)(ocx.ImageAttributes);
            }
        }

        #endregion

        #region Event Wrappers for AxHost Implementation

        private System.EventHandler a;

		/// <summary>
		/// Handlers are kept in a private delegate and called from RaiseOnReadyStateChange when the
		/// component fires the event.
		/// </summary>
		public event System.EventHandler ReadyStateChange
		{
            // Add and remove lock on this instance. Without the lock, two threads subscribing at
            // once could each combine from the same old delegate and one handler would be lost.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { a = (System.EventHandler)System.Delegate.Combine(a, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { a = (System.EventHandler)System.Delegate.Remove(a, value); }
		}
		
        private _IImageControlEvents_KeyUpEventHandler b;

        /// <summary>
        /// The Event suffix keeps this name from colliding with Control's inherited KeyUp event.
        /// The same applies to KeyPressEvent, KeyDownEvent, MouseUpEvent, MouseDownEvent,
        /// MouseMoveEvent, PaintEvent and ClickEvent.
        /// </summary>
        public event _IImageControlEvents_KeyUpEventHandler KeyUpEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { b = (_IImageControlEvents_KeyUpEventHandler)System.Delegate.Combine(b, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { b = (_IImageControlEvents_KeyUpEventHandler)System.Delegate.Remove(b, value); }
        }

        private _IImageControlEvents_KeyPressEventHandler c;

        public event _IImageControlEvents_KeyPressEventHandler KeyPressEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { c = (_IImageControlEvents_KeyPressEventHandler)System.Delegate.Combine(c, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { c = (_IImageControlEvents_KeyPressEventHandler)System.Delegate.Remove(c, value); }
        }

        private _IImageControlEvents_KeyDownEventHandler d;

        public event _IImageControlEvents_KeyDownEventHandler KeyDownEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { d = (_IImageControlEvents_KeyDownEventHandler)System.Delegate.Combine(d, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { d = (_IImageControlEvents_KeyDownEventHandler)System.Delegate.Remove(d, value); }
        }

        private _IImageControlEvents_SelectEventHandler f;

        public event _IImageControlEvents_SelectEventHandler SelectEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { f = (_IImageControlEvents_SelectEventHandler)System.Delegate.Combine(f, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { f = (_IImageControlEvents_SelectEventHandler)System.Delegate.Remove(f, value); }
        }

        private _IImageControlEvents_ScrollEventHandler g;

        public event _IImageControlEvents_ScrollEventHandler Scroll
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { g = (_IImageControlEvents_ScrollEventHandler)System.Delegate.Combine(g, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { g = (_IImageControlEvents_ScrollEventHandler)System.Delegate.Remove(g, value); }
        }

        private System.EventHandler h;

        public event System.EventHandler PaintEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { h = (System.EventHandler)System.Delegate.Combine(h, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { h = (System.EventHandler)System.Delegate.Remove(h, value); }
        }

        private _IImageControlEvents_MouseUpEventHandler i;

        public event _IImageControlEvents_MouseUpEventHandler MouseUpEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { i = (_IImageControlEvents_MouseUpEventHandler)System.Delegate.Combine(i, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { i = (_IImageControlEvents_MouseUpEventHandler)System.Delegate.Remove(i, value); }
        }

        private _IImageControlEvents_MouseDownEventHandler j;

        public event _IImageControlEvents_MouseDownEventHandler MouseDownEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { j = (_IImageControlEvents_MouseDownEventHandler)System.Delegate.Combine(j, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { j = (_IImageControlEvents_MouseDownEventHandler)System.Delegate.Remove(j, value); }
        }

        private _IImageControlEvents_MouseMoveEventHandler k;

        public event _IImageControlEvents_MouseMoveEventHandler MouseMoveEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { k = (_IImageControlEvents_MouseMoveEventHandler)System.Delegate.Combine(k, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { k = (_IImageControlEvents_MouseMoveEventHandler)System.Delegate.Remove(k, value); }
        }

        private System.EventHandler l;

        public event System.EventHandler DblClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { l = (System.EventHandler)System.Delegate.Combine(l, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { l = (System.EventHandler)System.Delegate.Remove(l, value); }
        }

        private System.EventHandler m;

        public event System.EventHandler ClickEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { m = (System.EventHandler)System.Delegate.Combine(m, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { m = (System.EventHandler)System.Delegate.Remove(m, value); }
        }

        private _IImageControlEvents_StatusEventHandler n;

        /// <summary>
        /// Status is the class's DefaultEvent, so the designer wires this event when the control is
        /// double-clicked.
        /// </summary>
        public event _IImageControlEvents_StatusEventHandler Status
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { n = (_IImageControlEvents_StatusEventHandler)System.Delegate.Combine(n, value); }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { n = (_IImageControlEvents_StatusEventHandler)System.Delegate.Remove(n, value); }
        }

        #endregion

        #region IImageControl Interface

        /// <summary>
        /// Optional parameters are passed by reference as objects so they marshal as COM variants.
        /// The component may write back into them.
        /// </summary>
        public virtual void Deskew([Optional] ref object quality, [Optional] ref object bgColor)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Deskew", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Deskew(ref quality, ref bgColor);
        }

        /// <summary>
        /// The bits object is passed by reference as a variant. Its expected layout is defined by
        /// the component.
        /// </summary>
        public virtual void SetRow(int row, ref object bits, [Optional] ref object start)
        {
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
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("GetRow", AxHost.ActiveXInvokeKind.MethodInvoke);
            return (object)(ocx.GetRow(row, ref start, ref len));
        }

        /// <summary>
        /// The source image is passed as an untyped object. The remaining options are optional
        /// variants the component may update.
        /// </summary>
        public virtual void Merge(object srcImage, [Optional] ref object xOffset, [Optional] ref object yOffset, [Optional] ref object options, [Optional] ref object transparency, [Optional] ref object transparentRGB)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Merge", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Merge(srcImage, ref xOffset, ref yOffset, ref options, ref transparency, ref transparentRGB);
        }

        public virtual void Crop(int left, int top, int right, int bottom)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Crop", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Crop(left, top, right, bottom);
        }

        public virtual void set_Blue(short index, int pVal)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("set_Blue", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.set_Blue(index, pVal);
        }

        public virtual int get_Blue(short index)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("get_Blue", AxHost.ActiveXInvokeKind.MethodInvoke);
            return (int)(ocx.get_Blue(index));
        }

        public virtual void set_Green(short index, int pVal)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("set_Green", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.set_Green(index, pVal);
        }

        public virtual int get_Green(short index)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("get_Green", AxHost.ActiveXInvokeKind.MethodInvoke);
            return (int)(ocx.get_Green(index));
        }

        public virtual void set_Red(short index, int pVal)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("set_Red", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.set_Red(index, pVal);
        }

        public virtual int get_Red(short index)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("get_Red", AxHost.ActiveXInvokeKind.MethodInvoke);
            return (int)(ocx.get_Red(index));
        }

        /// <summary>
        /// The Ctl prefix avoids a clash with Control.Capture. The call forwards to the component's
        /// Capture method.
        /// </summary>
        public virtual void CtlCapture(int hWnd, short options)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("CtlCapture", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Capture(hWnd, options);
        }

        public virtual void FilterLow(int offset, int scale, ref object kernel)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("FilterLow", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.FilterLow(offset, scale, ref kernel);
        }

        public virtual void SaveToStream()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SaveToStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.SaveToStream();
        }

        public virtual void OnEndPage()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("OnEndPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.OnEndPage();
        }

        public virtual void OnStartPage(object piUnk)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("OnStartPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.OnStartPage(piUnk);
        }

        public virtual string get_Extension(short index)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("get_Extension", AxHost.ActiveXInvokeKind.MethodInvoke);
            return (string)(ocx.get_Extension(index));
        }

        /// <summary>
        /// The Ctl prefix avoids hiding Control.Refresh(). The call forwards to the component's own
        /// Refresh.
        /// </summary>
        public virtual void CtlRefresh()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("CtlRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Refresh();
        }

        /// <summary>
        /// The component's return value is passed through unchanged as a string.
        /// </summary>
        public virtual string SaveAs(string fileName, [Optional] ref object saveAttributes)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SaveAs", AxHost.ActiveXInvokeKind.MethodInvoke);
            return (string)(ocx.SaveAs(fileName, ref saveAttributes));
        }

        public virtual void ReduceTo(int nColors, bool greyScale, bool optimizedPalette)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ReduceTo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ReduceTo(nColors, greyScale, optimizedPalette);
        }

        public virtual void IncreaseTo(short bitDepth)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("IncreaseTo", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.IncreaseTo(bitDepth);
        }

        public virtual void CreateBitmap(int width, int height, short bitDepth)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("CreateBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.CreateBitmap(width, height, bitDepth);
        }

        public virtual void Contrast(short percentage, short median, IMActX8.Channels channel)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Contrast", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Contrast(percentage, median, (IMActX8.Channels)channel);
        }

        public virtual void Gamma(float gammaValue)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Gamma", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Gamma(gammaValue);
        }

        public virtual void ScaleImage(int newWidth, int newHeight)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ScaleImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ScaleImage(newWidth, newHeight);
        }

        public virtual void ReduceToPalette(int hPalette)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ReduceToPalette", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.ReduceToPalette(hPalette);
        }

        public virtual void Filter(IMActX8.enumFilterTypes filterType)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Filter", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Filter((IMActX8.enumFilterTypes)filterType);
        }

        /// <summary>
        /// backColor is an unsigned color value handed straight to the component. The component's
        /// int result is returned as is.
        /// </summary>
        public virtual int Rotate(int degrees, uint backColor)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Rotate", AxHost.ActiveXInvokeKind.MethodInvoke);
            return (int)(ocx.Rotate(degrees, backColor));
        }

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

        public virtual void RePaint()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("RePaint", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.RePaint();
        }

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

        public virtual void Invert()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Invert", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Invert();
        }

        public virtual void Brightness(short brightValue)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("Brightness", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.Brightness(brightValue);
        }

        public virtual bool GetFileName()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("GetFileName", AxHost.ActiveXInvokeKind.MethodInvoke);
            return (bool)(ocx.GetFileName());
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
            if (a != null) a((object)sender, (System.EventArgs)e);
        }

        internal void RaiseOnKeyUpEvent(object sender, _IImageControlEvents_KeyUpEvent e)
        {
            if (b != null) b((object)sender, (_IImageControlEvents_KeyUpEvent)e);
        }

        internal void RaiseOnKeyPressEvent(object sender, _IImageControlEvents_KeyPressEvent e)
        {
            if (c != null) c((object)sender, (_IImageControlEvents_KeyPressEvent)e);
        }

        internal void RaiseOnKeyDownEvent(object sender, _IImageControlEvents_KeyDownEvent e)
        {
            if (d != null) d((object)sender, (_IImageControlEvents_KeyDownEvent)e);
        }

        internal void RaiseOnSelectEvent(object sender, _IImageControlEvents_SelectEvent e)
        {
            if (f != null) f((object)sender, (_IImageControlEvents_SelectEvent)e);
        }

        internal void RaiseOnScroll(object sender, _IImageControlEvents_ScrollEvent e)
        {
            if (g != null) g((object)sender, (_IImageControlEvents_ScrollEvent)e);
        }

        internal void RaiseOnPaintEvent(object sender, System.EventArgs e)
        {
            if (h != null) h((object)sender, (System.EventArgs)e);
        }

        internal void RaiseOnMouseUpEvent(object sender, _IImageControlEvents_MouseUpEvent e)
        {
            if (i != null) i((object)sender, (_IImageControlEvents_MouseUpEvent)e);
        }

        internal void RaiseOnMouseDownEvent(object sender, _IImageControlEvents_MouseDownEvent e)
        {
            if (j != null) j((object)sender, (_IImageControlEvents_MouseDownEvent)e);
        }

        internal void RaiseOnMouseMoveEvent(object sender, _IImageControlEvents_MouseMoveEvent e)
        {
            if (k != null) k((object)sender, (_IImageControlEvents_MouseMoveEvent)e);
        }

        internal void RaiseOnDblClick(object sender, System.EventArgs e)
        {
            if (l != null) l((object)sender, (System.EventArgs)e);
        }

        internal void RaiseOnClickEvent(object sender, System.EventArgs e)
        {
            if (m != null) m((object)sender, (System.EventArgs)e);
        }

        internal void RaiseOnStatus(object sender, _IImageControlEvents_StatusEvent e)
        {
            if (n != null) n((object)sender, (_IImageControlEvents_StatusEvent)e);
        }

		#endregion
	}
}
