// Stand-in for the TWAIN scanning ActiveX control and its scanner (ImTwain80.IImTwain, created for
// AxImTwain's CLSID). A device can't be had, so this is a plain stand-in: two sources with a
// capability table each, and pages "scanned" from the image files in the folder that the
// environment variable SCANNER_PAGES names, cropped to the negotiated frame and converted to the
// negotiated pixel type and resolution.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ImTwain80;

namespace Stubs
{
    [Guid("4B07BFC7-D255-49CB-B14D-11FEA9F617B4")]
    public class TwainControl : IImTwain
    {
        /// <summary>Each source as it starts a session, with its own defaults.</summary>
        private static readonly Func<Source>[] defaults = { Source.Flatbed, Source.Feeder };
        private readonly List<Source> sources = defaults.Select(make => make()).ToList();
        private Source current;
        private string log = "";
        private int maxPages = -1, scanned;
        private Transfer transfer = Transfer.Native;

        public TwainControl() { current = sources[0]; }

        private void Log(string line)
        {
            if (log != "") File.AppendAllText(log, DateTime.Now.ToString("HH:mm:ss.fff") + " " + line + Environment.NewLine);
        }

        /// <summary>
        /// TransferMode is only stored and logged: ScanPage returns a DIB handle whatever the mode,
        /// where a TWAIN memory or file transfer delivers the image in buffers or as a file.
        /// </summary>
        public Transfer TransferMode { get { return transfer; } set { transfer = value; Log("TransferMode " + value); } }
        public int MaxPages { get { return maxPages; } set { maxPages = value; Log("MaxPages " + value); } }
        public string DebugLogFile { get { return log; } set { log = value ?? ""; Log("DebugLogFile " + log); } }
        public bool Enabled { get; set; } = true;
        public ISources Sources { get { Log("Sources"); return new SourceList(sources); } }

        public IIdentity CurrentSource
        {
            get { Log("CurrentSource"); return current; }
            set
            {
                current = sources.First(s => s.ProductName == value.ProductName);
                scanned = 0;
                Log("CurrentSource " + current.ProductName);
            }
        }

        public bool GetCapability(int Capability, out object Value, out int DataType)
        {
            bool found = current.Get(Capability, out Value, out DataType);
            Log("GetCapability " + (Capabilities)Capability + (found ? " = " + Value : " not supported"));
            return found;
        }

        public bool NegotiateCapability(int Capability, object Value)
        {
            bool taken = current.Set(Capability, Value);
            Log("NegotiateCapability " + (Capabilities)Capability + " " + Value + (taken ? "" : " refused"));
            return taken;
        }

        public void SetCapability(int Capability, object Value, int DataType)
        {
            bool taken = current.Set(Capability, Value);
            Log("SetCapability " + (Capabilities)Capability + " " + Value + " " + (DataTypes)DataType + (taken ? "" : " refused"));
        }

        /// <summary>
        /// The next page of the batch as a DIB handle; 0 when the folder has no page left, MaxPages
        /// is reached or the user cancels the scanner window.
        /// </summary>
        public int ScanPage(bool ShowUI)
        {
            Log("ScanPage " + ShowUI);
            // This window only confirms or cancels the scan, where a TWAIN source asked to show
            // its user interface presents its own window, in which the user can set scan options
            // before the page is taken.
            if (ShowUI && Ask(current.ProductName, new Label { Text = "Ready to scan.", Dock = DockStyle.Fill }, "Scan") != DialogResult.OK)
                return 0;
            string folder = Environment.GetEnvironmentVariable("SCANNER_PAGES");
            string[] files = string.IsNullOrEmpty(folder) || !Directory.Exists(folder) ? new string[0]
                : Directory.GetFiles(folder).Where(f => Page.Extensions.Contains(Path.GetExtension(f).ToLowerInvariant())).OrderBy(f => f).ToArray();
            if (scanned >= files.Length || (maxPages >= 0 && scanned >= maxPages))
                return 0;
            Page page = current.Scan(files[scanned++]);
            Log("ScanPage gives " + page.Width + "x" + page.Height + " " + page.Depth + " bit");
            return HandleTable.Add(page.ToDib());
        }

        /// <summary>Ends the session: the next one starts from the source's own defaults and first page.</summary>
        public void CloseSource()
        {
            int i = sources.IndexOf(current);
            sources[i] = current = defaults[i]();
            scanned = 0;
            Log("CloseSource");
        }

        public void SelectScanner()
        {
            Log("SelectScanner");
            // A list of the two sources made here stands in for the Data Source Manager's Select
            // Source dialog, which lists the TWAIN sources installed on the machine.
            var list = new ListBox { Dock = DockStyle.Fill };
            list.Items.AddRange(sources.Select(s => (object)s.ProductName).ToArray());
            list.SelectedIndex = sources.IndexOf(current);
            if (Ask("Select Source", list, "OK") == DialogResult.OK)
                CurrentSource = sources[list.SelectedIndex];
        }

        /// <summary>A small modal window holding the content, with an accept button and Cancel.</summary>
        private static DialogResult Ask(string title, Control content, string accept)
        {
            using (var form = new Form { Text = title, ClientSize = new Size(260, 160), FormBorderStyle = FormBorderStyle.FixedDialog })
            {
                var ok = new Button { Text = accept, DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Dock = DockStyle.Bottom };
                form.Controls.AddRange(new Control[] { content, ok, cancel });
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                return form.ShowDialog();
            }
        }

        private sealed class SourceList : ISources
        {
            private readonly List<Source> sources;
            public SourceList(List<Source> sources) { this.sources = sources; }
            public int Count { get { return sources.Count; } }
            public IIdentity Item(int Index) { return sources[Index - 1]; }
        }
    }

    public sealed class Enumeration : IEnumeration
    {
        public object[] List;
        public int Position;
        public int ItemCount { get { return List.Length; } }
        public object Items(int Index) { return List[Index - 1]; }
        public int Current { get { return Position; } }
    }

    public sealed class Range : IRange
    {
        public double Low, High, Value;
        public object Min { get { return Low; } }
        public object Max { get { return High; } }
        public object Current { get { return Value; } }
    }

    /// <summary>A scanner: its capability table and the physical area of its glass or feeder.</summary>
    public sealed class Source : IIdentity
    {
        private sealed class Capability
        {
            public DataTypes Type;
            public object[] Allowed;
            public double Min, Max;
            public bool IsRange;
            public object Value;
        }

        private readonly Dictionary<Capabilities, Capability> table = new Dictionary<Capabilities, Capability>();
        private readonly double width, height;
        /// <summary>The frame to scan, in inches.</summary>
        private RectangleF frame;

        public string ProductName { get; private set; }

        private Source(string name, double width, double height)
        {
            ProductName = name;
            this.width = width;
            this.height = height;
            frame = new RectangleF(0, 0, (float)width, (float)height);
            Enum(Capabilities.Orientation, DataTypes.UINT16, 0, 0, 3);
            Enum(Capabilities.X_Resolution, DataTypes.Fix32, 100.0, 75.0, 100.0, 150.0, 200.0, 300.0);
            Enum(Capabilities.Y_Resolution, DataTypes.Fix32, 100.0, 75.0, 100.0, 150.0, 200.0, 300.0);
            Enum(Capabilities.Pixel_Type, DataTypes.UINT16, 2, 0, 1, 2);
            Enum(Capabilities.Pixel_Flavor, DataTypes.UINT16, 0, 0, 1);
            Enum(Capabilities.Bit_Depth_Reduction, DataTypes.UINT16, 0, 0, 3);
            Enum(Capabilities.Unit, DataTypes.UINT16, 0, 0, 1, 5);
            One(Capabilities.Auto_Bright, DataTypes.Bool, false);
            table[Capabilities.Brightness] = new Capability { Type = DataTypes.Fix32, IsRange = true, Min = -1000, Max = 1000, Value = 0.0 };
            One(Capabilities.Contrast, DataTypes.Fix32, 0.0);
            One(Capabilities.Indicators, DataTypes.Bool, true);
        }

        public static Source Flatbed()
        {
            return new Source("Flatbed Scanner", 8.5, 11.7);
        }

        public static Source Feeder()
        {
            Source s = new Source("Sheet Feeder", 8.5, 14);
            s.Enum(Capabilities.Custom_Paper_Size, DataTypes.UINT16, (int)PaperSizes.US_Legal, (int)PaperSizes.US_Letter, (int)PaperSizes.US_Legal, (int)PaperSizes.A4_Letter);
            s.One(Capabilities.Duplex, DataTypes.UINT16, (int)Duplex_Options.One_Pass);
            s.One(Capabilities.Duplex_Enabled, DataTypes.Bool, false);
            s.One(Capabilities.Feeder_Enabled, DataTypes.Bool, true);
            s.One(Capabilities.Auto_Feed, DataTypes.Bool, true);
            return s;
        }

        private void Enum(Capabilities cap, DataTypes type, object value, params object[] allowed)
        {
            table[cap] = new Capability { Type = type, Allowed = allowed, Value = value };
        }

        private void One(Capabilities cap, DataTypes type, object value)
        {
            table[cap] = new Capability { Type = type, Value = value };
        }

        private object Value(Capabilities cap) { return table[cap].Value; }

        /// <summary>Inches to the current units.</summary>
        private double PerInch
        {
            get
            {
                switch ((Units)Convert.ToInt32(Value(Capabilities.Unit)))
                {
                    case Units.Centimeters: return 2.54;
                    case Units.Pixels: return Convert.ToDouble(Value(Capabilities.X_Resolution));
                    default: return 1;
                }
            }
        }

        public bool Get(int capability, out object value, out int type)
        {
            var cap = (Capabilities)capability;
            type = (int)DataTypes.Fix32;
            switch (cap)
            {
                case Capabilities.ICAP_PHYSICALWIDTH: value = width * PerInch; return true;
                case Capabilities.ICAP_PHYSICALHEIGHT: value = height * PerInch; return true;
                case Capabilities.ICAP_FRAMES:
                    type = (int)DataTypes.FRAME;
                    value = new FrameClass { Left = frame.Left * PerInch, Top = frame.Top * PerInch, Right = frame.Right * PerInch, Bottom = frame.Bottom * PerInch };
                    return true;
            }
            Capability c;
            if (!table.TryGetValue(cap, out c)) { value = null; type = 0; return false; }
            type = (int)c.Type;
            if (c.IsRange)
                value = new Range { Low = c.Min, High = c.Max, Value = Convert.ToDouble(c.Value) };
            else if (c.Allowed != null)
                value = new Enumeration { List = c.Allowed, Position = Array.FindIndex(c.Allowed, a => Same(a, c.Value)) + 1 };
            else
                value = c.Value;
            return true;
        }

        private static bool Same(object a, object b)
        {
            return Convert.ToDouble(a) == Convert.ToDouble(b);
        }

        public bool Set(int capability, object value)
        {
            var cap = (Capabilities)capability;
            if (cap == Capabilities.ICAP_FRAMES || cap == Capabilities.Icap_Custom_Paper_Size)
            {
                IFrame f = value is ILayout ? ((ILayout)value).Frame : value as IFrame;
                if (f == null) return false;
                double k = PerInch;
                var r = RectangleF.FromLTRB((float)(f.Left / k), (float)(f.Top / k), (float)(f.Right / k), (float)(f.Bottom / k));
                if (r.Left < 0 || r.Top < 0 || r.Width <= 0 || r.Height <= 0 || r.Right > width + 0.01 || r.Bottom > height + 0.01)
                    return false;
                frame = r;
                return true;
            }
            Capability c;
            if (!table.TryGetValue(cap, out c)) return false;
            object v;
            try
            {
                if (c.Type == DataTypes.Bool)
                    v = Convert.ToBoolean(value);
                else if (c.IsRange)
                {
                    double d = Convert.ToDouble(value);
                    if (d < c.Min || d > c.Max) return false;
                    v = d;
                }
                else if (c.Allowed != null)
                {
                    v = c.Allowed.FirstOrDefault(a => Same(a, value));
                    if (v == null) return false;
                }
                else
                    v = c.Value is double ? (object)Convert.ToDouble(value) : Convert.ToInt32(value);
            }
            catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
            {
                return false; // a value that can't be converted to the capability's type is refused
            }
            if (cap == Capabilities.Custom_Paper_Size)
            {
                SizeF paper = (PaperSizes)Convert.ToInt32(v) == PaperSizes.US_Legal ? new SizeF(8.5f, 14f)
                    : (PaperSizes)Convert.ToInt32(v) == PaperSizes.A4_Letter ? new SizeF(8.27f, 11.69f) : new SizeF(8.5f, 11f);
                frame = new RectangleF(PointF.Empty, paper);
            }
            c.Value = v;
            return true;
        }

        /// <summary>
        /// The page in the file as this source would scan it: the physical area spans the whole
        /// image, the frame is cut out of it at the negotiated resolution, and the pixels take the
        /// negotiated pixel type.
        /// </summary>
        public Page Scan(string file)
        {
            // Only the frame, the two resolutions and the pixel type shape the result.
            // Orientation, brightness, contrast, pixel flavor, bit depth reduction and the feeder
            // and duplex settings are kept and reported but change no pixel, where a device
            // applies them to what it scans.
            Page source = Page.Read(file)[0];
            double xres = Convert.ToDouble(Value(Capabilities.X_Resolution));
            double yres = Convert.ToDouble(Value(Capabilities.Y_Resolution));
            int w = Math.Max(1, (int)Math.Round(frame.Width * xres)), h = Math.Max(1, (int)Math.Round(frame.Height * yres));
            var type = (PixelTypes)Convert.ToInt32(Value(Capabilities.Pixel_Type));
            int depth = type == PixelTypes.TWPT_BW ? 1 : type == PixelTypes.TWPT_GRAY ? 8 : 24;
            int[] px = new int[w * h];
            for (int y = 0; y < h; y++)
            {
                int sy = Math.Min(source.Height - 1, (int)((frame.Top + (y + 0.5) / yres) / height * source.Height));
                for (int x = 0; x < w; x++)
                {
                    int sx = Math.Min(source.Width - 1, (int)((frame.Left + (x + 0.5) / xres) / width * source.Width));
                    int p = source.Pixels[sy * source.Width + sx];
                    if (depth < 24)
                    {
                        int v = Page.Luma(p);
                        if (depth == 1) v = v < 128 ? 0 : 255;
                        p = Color.FromArgb(v, v, v).ToArgb();
                    }
                    px[y * w + x] = p;
                }
            }
            return new Page(w, h, depth, (int)Math.Round(xres), px);
        }
    }
}
