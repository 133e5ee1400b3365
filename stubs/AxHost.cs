// Stand-in for the ActiveX container (System.Windows.Forms.AxHost). Mono's AxHost can't create or
// show a control off Windows and there is no COM here, so this one creates the stand-in control
// whose Guid is the wrapper's CLSID, found in the assemblies beside the program, docks it inside
// the host and advises event sinks through its IConnectionPointContainer. It is compiled into each
// Ax wrapper on non-Windows builds and has only the members the wrappers use.
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace System.Windows.Forms
{
    public abstract class AxHost : Control, ISupportInitialize
    {
        private static readonly Dictionary<Guid, Type> classes = new Dictionary<Guid, Type>();
        private readonly Guid clsid;
        private object ocx;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid) { Value = clsid; }
            public string Value { get; }
        }

        /// <summary>The persisted state of a control; the stand-ins keep none.</summary>
        [Serializable]
        public class State
        {
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
        public State OcxState { get; set; }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base(kind + " " + name + ": the ActiveX control is not created") { }
        }

        protected delegate void AboutBoxDelegate();

        private AboutBoxDelegate aboutBox;

        protected void SetAboutBoxDelegate(AboutBoxDelegate d) { aboutBox = d; }

        public void BeginInit() { }

        /// <summary>Creates the control for the CLSID, as COM would on EndInit.</summary>
        public void EndInit()
        {
            if (ocx != null) return;
            Type type = FindClass(clsid);
            if (type == null) return;
            ocx = Activator.CreateInstance(type);
            Control control = ocx as Control;
            if (control != null)
            {
                control.Dock = DockStyle.Fill;
                Controls.Add(control);
            }
            else
                Visible = false; // a control with no window shows nothing at run time
            AttachInterfaces();
            CreateSink();
        }

        /// <summary>
        /// A public class that is not [ComImport] and whose Guid is the CLSID, in the loaded
        /// assemblies or the ones beside the wrapper.
        /// </summary>
        private static Type FindClass(Guid clsid)
        {
            lock (classes)
            {
                Type found;
                if (classes.TryGetValue(clsid, out found)) return found;
                var assemblies = new List<Assembly>(AppDomain.CurrentDomain.GetAssemblies());
                string dir = Path.GetDirectoryName(typeof(AxHost).Assembly.Location);
                foreach (string file in Directory.GetFiles(dir, "*.dll"))
                {
                    try { assemblies.Add(Assembly.LoadFrom(file)); }
                    catch (Exception) { }
                }
                foreach (Assembly assembly in assemblies)
                {
                    Type[] types;
                    try { types = assembly.GetExportedTypes(); }
                    catch (Exception) { continue; }
                    foreach (Type t in types)
                    {
                        if (t.IsClass && !t.IsAbstract && !t.IsImport && t.IsDefined(typeof(GuidAttribute), false) && t.GUID == clsid)
                            found = t;
                    }
                    if (found != null) break;
                }
                classes[clsid] = found;
                return found;
            }
        }

        [Browsable(false), EditorBrowsable(EditorBrowsableState.Never)]
        public new virtual bool Enabled
        {
            get { return base.Enabled; }
            set { base.Enabled = value; }
        }

        protected object GetOcx() { return ocx; }

        /// <summary>Hands the focus on to the hosted control's window, as an ActiveX container does.</summary>
        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            Control control = ocx as Control;
            if (control != null && control.CanFocus) control.Focus();
        }

        protected bool PropsValid() { return ocx != null; }

        protected virtual void AttachInterfaces() { }

        protected virtual void CreateSink() { }

        protected virtual void DetachSink() { }

        protected override void Dispose(bool disposing)
        {
            if (disposing && ocx != null)
            {
                DetachSink();
                ocx = null;
            }
            base.Dispose(disposing);
        }

        /// <summary>Advises a sink on the control's connection point for the event interface.</summary>
        public class ConnectionPointCookie
        {
            private IConnectionPoint point;
            private int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                IConnectionPointContainer container = source as IConnectionPointContainer;
                if (container == null)
                    throw new InvalidCastException("The control has no connection points");
                Guid iid = eventInterface.GUID;
                container.FindConnectionPoint(ref iid, out point);
                point.Advise(sink, out cookie);
            }

            public void Disconnect()
            {
                if (point == null) return;
                point.Unadvise(cookie);
                point = null;
            }
        }

        protected static Color GetColorFromOleColor(uint color)
        {
            return ColorTranslator.FromOle((int)color);
        }

        protected static uint GetOleColorFromColor(Color color)
        {
            return (uint)ColorTranslator.ToOle(color);
        }

        protected static object GetIPictureFromPicture(Image image)
        {
            return image == null ? null : new Picture(image);
        }

        protected static Image GetPictureFromIPicture(object picture)
        {
            Picture p = picture as Picture;
            return p == null ? null : p.Image;
        }

        /// <summary>An OLE picture that holds an Image.</summary>
        private sealed class Picture : stdole.IPictureDisp
        {
            public readonly Image Image;
            public Picture(Image image) { Image = image; }
            public int Handle { get { return 0; } }
            public int hPal { get { return 0; } set { } }
            public short Type { get { return 1; } }
            public int Width { get { return Image.Width; } }
            public int Height { get { return Image.Height; } }
            public void Render(int hdc, int x, int y, int cx, int cy, int xSrc, int ySrc, int cxSrc, int cySrc, IntPtr prcWBounds)
            {
                throw new NotSupportedException("Render");
            }
        }
    }
}
