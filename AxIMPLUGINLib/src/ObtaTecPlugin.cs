/*
 * Hosts an ActiveX control in Windows Forms so .NET code can use its plug-in directory, list and
 * invoke calls. AxHost calls AttachInterfaces to load the control's interface into ocx. It calls
 * CreateSink and DetachSink to connect and disconnect an event multicaster for the control's
 * _PlugInEvents source, and RaiseOnStatus hands each Status event to the .NET subscribers. Every
 * property and method first checks ocx and throws InvalidActiveXStateException when it is null, so
 * calls only work once the control exists and its interface is attached.
 */
namespace AxIMPLUGINLib
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    
    
    [System.ComponentModel.ToolboxItemAttribute(true)]
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [DefaultEvent("Status")]
    [AxHost.ClsidAttribute("{b38e4e42-bc2a-47cc-b40d-4c267bac7d9e}")]
    public class AxPlugIn : AxHost
    {
        
        /// <summary>
        /// Set only in AttachInterfaces. It stays null before the control is created, or if the
        /// cast there fails, because that exception is swallowed.
        /// </summary>
        private IMPLUGINLib.IPlugIn ocx;
        
        private AxPlugInEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Holds the connection point link made in CreateSink so DetachSink can disconnect the same
        /// sink later.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Backing delegate for the Status event; handlers are added and removed only through the
        /// synchronized accessors below.
        /// </summary>
        _PlugInEvents_StatusEventHandler _PlugInEvents_StatusEvent;

        public AxPlugIn() : 
                base("b38e4e42-bc2a-47cc-b40d-4c267bac7d9e")
        {
            // Registers AboutBox as the host's about-box action, so a request from the designer
            // shows the control's own dialog.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(6)]
        public virtual string Directory
        {
            get
            {
                // Null here means the control is not yet created or the interface cast failed. The
                // exception names the member and whether it was a get, set or method call.
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Directory", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Directory;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Directory", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Directory = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(7)]
        public virtual int PlugInCount
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("PlugInCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PlugInCount;
            }
        }
        
        
        
        public event _PlugInEvents_StatusEventHandler Status
        {
            // Synchronized locks on this instance, so two threads adding or removing handlers at
            // once cannot lose each other's changes to the delegate.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                this._PlugInEvents_StatusEvent += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                this._PlugInEvents_StatusEvent -= value;
            }
        }
        
        
        public virtual void AboutBox()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        public virtual void About(string szFileName)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("About", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.About(szFileName);
        }
        
        public virtual string SelectPlugIns()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SelectPlugIns", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SelectPlugIns();
        }
        
        public virtual void InvokePlugIn(string szFileName, int hDIB)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("InvokePlugIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The file name and the int hDIB value go to the control unchanged; nothing is checked
            // on this side.
            this.ocx.InvokePlugIn(szFileName, hDIB);
        }
        
        public virtual string get_Category(int nIndex)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_Category", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // nIndex is passed with no range check here, so any bounds rule is the control's own.
            // PlugInCount gives the number of entries.
            return this.ocx.get_Category(nIndex);
        }
        
        public virtual string get_FileName(int nIndex)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_FileName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_FileName(nIndex);
        }
        
        public virtual string get_Title(int nIndex)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("get_Title", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Title(nIndex);
        }
        
        protected override void CreateSink()
        {
            try
            {
                // The multicaster is built around this host and then registered as a sink on the
                // control's _PlugInEvents connection point. If either step throws, cookie stays
                // unset and no Status events arrive.
                this.eventMulticaster = new AxPlugInEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(IMPLUGINLib._PlugInEvents));
            }
            catch (Exception)
            {
            }
        }
        
        protected override void DetachSink()
        {
            try
            {
                // If CreateSink failed, cookie is null and this call throws. The empty catch
                // absorbs that, so detaching never fails.
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }
        
        protected override void AttachInterfaces()
        {
            try
            {
                // GetOcx returns the underlying control object. If it does not implement IPlugIn
                // the cast throws, the catch swallows it, and ocx stays null.
                this.ocx = ((IMPLUGINLib.IPlugIn)(this.GetOcx()));
            }
            catch (Exception)
            {
            }
        }
        
        internal void RaiseOnStatus(object sender, _PlugInEvents_StatusEvent e)
        {
            // The delegate is null when nobody has subscribed, so the check skips the call instead
            // of throwing.
            if ((this._PlugInEvents_StatusEvent != null))
            {
                this._PlugInEvents_StatusEvent(sender, e);
            }
        }
    }
}

namespace AxIMPLUGINLib
{
        // A delegate type for hooking up .NET events to COM event sources
        public delegate void _PlugInEvents_StatusEventHandler(object sender, _PlugInEvents_StatusEvent e);
        
        public class _PlugInEvents_StatusEvent
        {
            
            /// <summary>
            /// Holds the short value from the Status event exactly as it was given; this class does
            /// no range check.
            /// </summary>
            public short nPercent;

            public _PlugInEvents_StatusEvent(short nPercent)
            {
                this.nPercent = nPercent;
            }
        }
}
