/*
 * Hosts a TWAIN scanning ActiveX control on a Windows Form through AxHost. The base class creates
 * the COM object from the class ID, and AttachInterfaces then casts it to IImTwain and stores it
 * in ocx. Each scanner property and method checks that ocx is set before forwarding the call, and
 * throws InvalidActiveXStateException when it is not, so callers must wait until the control has
 * been created and attached. Enabled is the exception: it falls back to the base value instead of
 * throwing. No event sink is connected.
 */
namespace AxImTwain80
{
	using System;
	using System.Runtime.InteropServices;
	using System.ComponentModel;
	using System.Windows.Forms;
	using ImTwain80;

	/// <summary>
	/// This class wraps the TWAIN scanning control and allows it to be hosted in a Windows Form.
	/// </summary>
	[
		DesignTimeVisible(true),
		ToolboxItem(true),
		ClsidAttribute("{4b07bfc7-d255-49cb-b14d-11fea9f617b4}")
	]
	public class AxImTwain : System.Windows.Forms.AxHost
	{
        /// <summary>
        /// The CLSID string passed to the base constructor must match the ClsidAttribute on the
        /// class.
        /// </summary>
        public AxImTwain()
		: 	base("4b07bfc7-d255-49cb-b14d-11fea9f617b4")
		{
		}

		#region AxHost Implementation

        /// <summary>
        /// This is the component's interface. It stays null until AttachInterfaces succeeds, and
        /// every wrapped member checks it before forwarding a call.
        /// </summary>
        private IImTwain ocx;

		/// <summary>
		/// DispId -514 is the standard OLE Enabled ID. Hidden serialization keeps the value out of
		/// the form's generated code.
		/// </summary>
		[DispId(-514), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(true), Bindable(true)]
		public override bool Enabled
		{
			get
			{
				// Reads from the control only when it is attached and AxHost reports its
				// properties as valid. Otherwise it returns the base value, so this getter never
				// throws.
				if ((ocx != null) && (PropsValid()))
					return ocx.Enabled;
				else
					return base.Enabled;
			}

			set
			{
				// The base value is set first, so it keeps the value even when the control is not
				// attached yet. The control itself is updated only when ocx exists.
				base.Enabled = value;
				if (ocx != null)
					ocx.Enabled = value;
			}
		}

        /// <summary>
        /// TransferMode takes the ImTwain80.Transfer enumeration, and the value passes to the
        /// control unchanged.
        /// </summary>
        [DispId(1), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ImTwain80.Transfer TransferMode
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("TransferMode", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.TransferMode;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("TransferMode", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.TransferMode = value;
            }
        }

        /// <summary>
        /// MaxPages is passed straight through, and this wrapper does no range check.
        /// </summary>
        [DispId(2), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int MaxPages
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MaxPages", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.MaxPages;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("MaxPages", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.MaxPages = value;
            }
        }

        /// <summary>
        /// DebugLogFile forwards the path string as given, and the wrapper does not check for null
        /// or empty values.
        /// </summary>
        [DispId(3), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string DebugLogFile
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DebugLogFile", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.DebugLogFile;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("DebugLogFile", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.DebugLogFile = value;
            }
        }

        /// <summary>
        /// CurrentSource returns the control's identity object, and the setter hands an identity
        /// object back to the control.
        /// </summary>
        [DispId(4), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ImTwain80.IIdentity CurrentSource
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("CurrentSource", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.CurrentSource;
            }

            set
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("CurrentSource", AxHost.ActiveXInvokeKind.PropertySet);
                ocx.CurrentSource = value;
            }
        }

        /// <summary>
        /// Sources has no setter, so the collection can only be read.
        /// </summary>
        [DispId(5), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ImTwain80.ISources Sources
        {
            get
            {
                if (ocx == null)
                    throw new AxHost.InvalidActiveXStateException("Sources", AxHost.ActiveXInvokeKind.PropertyGet);
                return ocx.Sources;
            }
        }

        /// <summary>
        /// The bool result and both out parameters come straight from the control's own call.
        /// </summary>
        public virtual bool GetCapability(int capability, out object value, out int dataType)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("GetCapability", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.GetCapability(capability, out value, out dataType);
        }

        /// <summary>
        /// Unlike SetCapability, this passes no data type and returns the control's bool result.
        /// </summary>
        public virtual bool NegotiateCapability(int capability, object value)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("NegotiateCapability", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.NegotiateCapability(capability, value);
        }

        public virtual void SetCapability(int capability, object value, int dataType)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SetCapability", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.SetCapability(capability, value, dataType);
        }

        /// <summary>
        /// Forwards showUI and returns the control's int result unchanged.
        /// </summary>
        public virtual int ScanPage(bool showUI)
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("ScanPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            return ocx.ScanPage(showUI);
        }

        public virtual void CloseSource()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("CloseSource", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.CloseSource();
        }

        public virtual void SelectScanner()
        {
            if (ocx == null)
                throw new AxHost.InvalidActiveXStateException("SelectScanner", AxHost.ActiveXInvokeKind.MethodInvoke);
            ocx.SelectScanner();
        }

        #endregion

        #region AxHost Attach/Detach Implementation

        /// <summary>
        /// The programs handle no event of the control, so there is no sink to connect.
        /// </summary>
        protected override void CreateSink()
        {
        }

        /// <summary>
        /// There is nothing to detach, which matches the empty CreateSink.
        /// </summary>
        protected override void DetachSink()
        {
        }

		/// <summary>
		/// AxHost calls this once the component has been instantiated. If the object does not
		/// implement IImTwain, ocx stays null and every wrapped member throws
		/// InvalidActiveXStateException.
		/// </summary>
		protected override void AttachInterfaces()
		{
			// The cast throws InvalidCastException when the object lacks IImTwain. Catching every
			// exception also covers failures inside GetOcx, and ocx stays null in both cases.
			try
			{
                ocx = (ImTwain80.IImTwain)GetOcx();
            }
			catch (Exception)
			{
			}
		}

        #endregion
	}
}
