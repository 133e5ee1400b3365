// Stand-in for the slideshow-effects ActiveX control (FXLib.IFxCtl, created for AxFX's CLSID). The
// list, its file and the playing order are real; the transition effects are a renderer, so each
// image is shown plainly. Members that no job calls throw NotSupportedException naming the member.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using FXLib;

namespace Stubs
{
    /// <summary>
    /// Keeps an in-memory list of image entries and plays them in order. Play sets the next index
    /// and calls Step, which shows one entry and then starts the timer with that entry's Delay, or
    /// GlobalDelay when the Delay is zero or less, and never below 1 ms; each tick calls Step
    /// again. Before an entry is shown, its index goes to the NewImage handler of each sink that
    /// Sinks returns, and an entry a sink cancels is skipped at once. Past the end, Continuous
    /// wraps back to 0; otherwise playing stops with next at -1. Show copies the file's image into
    /// a Bitmap and disposes the loaded file image, and OnPaint scales that Bitmap to fit, centred
    /// inside the optional border. SaveList and LoadList use one tab-separated line per entry.
    /// </summary>
    [Guid("3D2A636A-4223-478C-B189-738A5FBDB223")]
    public class FxControl : StandInControl, IFxCtl
    {
        /// <summary>The steps an image takes when AddImage leaves them out.</summary>
        public const short DefaultSteps = 16;

        private sealed class Entry
        {
            public string Image;
            public EFFECTS Effect;
            public EFFECT_DIRECTIONS Direction;
            public EFFECT_MODIFIERS Modifier;
            public short Step1, Step2;
            public int Delay;
        }

        private readonly List<Entry> list = new List<Entry>();
        private readonly Timer player = new Timer();
        private int next = -1;
        private Image shown;
        private Color borderColor = Color.Black;
        private int borderWidth = 1;
        private bool borderVisible, fixedPalette;

        public bool Continuous { get; set; }
        public string BaseDir { get; set; } = "";
        public int GlobalDelay { get; set; } = 1000;
        public int ImageCount { get { return list.Count; } }

        public FxControl()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            // Its own colour, since the ambient one is read from the host, which asks this control.
            BackColor = Color.Black;
            player.Tick += delegate { Step(); };
        }

        private static Exception No([CallerMemberName] string member = null)
        {
            return new NotSupportedException(member + " is not supported by the slideshow control stand-in");
        }

        public void AddImage(string szImage, EFFECTS nEffect, EFFECT_DIRECTIONS nDirection, EFFECT_MODIFIERS nModifier, int nStep1, int nStep2, int nDelay)
        {
            list.Add(new Entry
            {
                Image = szImage, Effect = nEffect, Direction = nDirection, Modifier = nModifier,
                Step1 = (short)(nStep1 == 0 ? DefaultSteps : nStep1), Step2 = (short)(nStep2 == 0 ? DefaultSteps : nStep2), Delay = nDelay
            });
        }

        public void RemoveImage(short nIndex) { list.RemoveAt(nIndex); }

        public void ClearList()
        {
            list.Clear();
            player.Stop();
        }

        public void MoveImage(int nIndex, int nPlace)
        {
            Entry e = list[nIndex];
            if (nPlace < 0 || nPlace >= list.Count) throw new ArgumentOutOfRangeException("nPlace");
            list.RemoveAt(nIndex);
            list.Insert(nPlace, e);
        }

        /// <summary>The image's path, found against BaseDir when it is relative.</summary>
        private string PathOf(Entry e)
        {
            return Path.IsPathRooted(e.Image) || BaseDir == "" ? e.Image : Path.Combine(BaseDir, e.Image);
        }

        /// <summary>One line an image: its path (relative to BaseDir when under it) and its properties.</summary>
        public void SaveList(ref string szFilename)
        {
            string dir = BaseDir == "" ? null : Path.GetFullPath(BaseDir).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;
            File.WriteAllLines(szFilename, list.Select(e =>
            {
                string path = dir != null && Path.GetFullPath(PathOf(e)).StartsWith(dir) ? Path.GetFullPath(PathOf(e)).Substring(dir.Length) : e.Image;
                return string.Join("\t", path, (int)e.Effect, (int)e.Direction, (int)e.Modifier, e.Step1, e.Step2, e.Delay);
            }));
        }

        public void LoadList(ref string szFilename)
        {
            var loaded = new List<Entry>();
            foreach (string line in File.ReadAllLines(szFilename).Where(l => l.Trim() != ""))
            {
                string[] f = line.Split('\t');
                loaded.Add(new Entry
                {
                    Image = f[0], Effect = (EFFECTS)int.Parse(f[1]), Direction = (EFFECT_DIRECTIONS)int.Parse(f[2]),
                    Modifier = (EFFECT_MODIFIERS)int.Parse(f[3]), Step1 = short.Parse(f[4]), Step2 = short.Parse(f[5]), Delay = int.Parse(f[6])
                });
            }
            // Replaced only once the whole file is read, so a failed load leaves the list as it was.
            list.Clear();
            list.AddRange(loaded);
        }

        /// <summary>Plays from the index: each image waits its own delay, or GlobalDelay when it has none.</summary>
        public void Play(short nIndex)
        {
            next = nIndex;
            Step();
        }

        private void Step()
        {
            player.Stop();
            while (next >= 0)
            {
                if (next >= list.Count)
                {
                    if (!Continuous || list.Count == 0) { next = -1; return; }
                    next = 0;
                }
                int index = next++;
                bool cancel = false;
                foreach (_FxCtlEvents sink in Sinks<_FxCtlEvents>()) sink.NewImage(ref cancel, (short)index);
                if (cancel) continue;
                Show(list[index]);
                player.Interval = Math.Max(1, list[index].Delay > 0 ? list[index].Delay : GlobalDelay);
                player.Start();
                return;
            }
        }

        public void LoadImage(short nIndex, bool bForce) { Show(list[nIndex]); }

        private void Show(Entry e)
        {
            Image image;
            using (Image file = Image.FromFile(PathOf(e))) image = new Bitmap(file);
            if (shown != null) shown.Dispose();
            shown = image;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.Clear(BackColor);
            Rectangle area = ClientRectangle;
            if (borderVisible)
            {
                using (var pen = new Pen(borderColor, borderWidth) { Alignment = System.Drawing.Drawing2D.PenAlignment.Inset })
                    e.Graphics.DrawRectangle(pen, 0, 0, area.Width - 1, area.Height - 1);
                area.Inflate(-borderWidth, -borderWidth);
            }
            if (shown == null || area.Width <= 0 || area.Height <= 0) return;
            double s = Math.Min((double)area.Width / shown.Width, (double)area.Height / shown.Height);
            int w = (int)(shown.Width * s), h = (int)(shown.Height * s);
            e.Graphics.DrawImage(shown, area.Left + (area.Width - w) / 2, area.Top + (area.Height - h) / 2, w, h);
        }

        public void AboutBox()
        {
            MessageBox.Show("Slideshow effects control (stand-in)", "About");
        }

        /// <summary>The control's own list editor can't be had: a plain window listing the entries.</summary>
        public void WorkShop()
        {
            using (var form = new Form { Text = "WorkShop", ClientSize = new Size(420, 240) })
            {
                var view = new ListBox { Dock = DockStyle.Fill };
                view.Items.AddRange(list.Select(e => (object)string.Format("{0}  {1} {2} {3}  steps {4}/{5}  delay {6}",
                    e.Image, e.Effect, e.Direction, e.Modifier, e.Step1, e.Step2, e.Delay)).ToArray());
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom };
                form.Controls.AddRange(new Control[] { view, ok });
                form.AcceptButton = ok;
                form.ShowDialog();
            }
        }

        public EFFECTS get_Effect(short nIndex) { return list[nIndex].Effect; }
        public void set_Effect(short nIndex, EFFECTS pVal) { list[nIndex].Effect = pVal; }
        public EFFECT_DIRECTIONS get_Direction(short nIndex) { return list[nIndex].Direction; }
        public void set_Direction(short nIndex, EFFECT_DIRECTIONS pVal) { list[nIndex].Direction = pVal; }
        public EFFECT_MODIFIERS get_Modifier(short nIndex) { return list[nIndex].Modifier; }
        public void set_Modifier(short nIndex, EFFECT_MODIFIERS pVal) { list[nIndex].Modifier = pVal; }
        public short get_Step1(short nIndex) { return list[nIndex].Step1; }
        public void set_Step1(short nIndex, short pVal) { list[nIndex].Step1 = pVal; }
        public short get_Step2(short nIndex) { return list[nIndex].Step2; }
        public void set_Step2(short nIndex, short pVal) { list[nIndex].Step2 = pVal; }
        public int get_ImageDelay(short nIndex) { return list[nIndex].Delay; }
        public void set_ImageDelay(short nIndex, int pVal) { list[nIndex].Delay = pVal; }
        public string get_Image(short nIndex) { return list[nIndex].Image; }
        public void set_Image(short nIndex, string pVal) { list[nIndex].Image = pVal; }

        uint IFxCtl.BackColor { get { return (uint)ColorTranslator.ToOle(BackColor); } set { BackColor = ColorTranslator.FromOle((int)value); } }
        uint IFxCtl.BorderColor { get { return (uint)ColorTranslator.ToOle(borderColor); } set { borderColor = ColorTranslator.FromOle((int)value); Invalidate(); } }
        int IFxCtl.BorderWidth { get { return borderWidth; } set { borderWidth = value; Invalidate(); } }
        bool IFxCtl.BorderVisible { get { return borderVisible; } set { borderVisible = value; Invalidate(); } }
        bool IFxCtl.FixedPalette { get { return fixedPalette; } set { fixedPalette = value; } }
        int IFxCtl.Window { get { throw No(); } }
        int IFxCtl.MousePointer { get { throw No(); } set { throw No(); } }
        stdole.IPictureDisp IFxCtl.MouseIcon { get { throw No(); } set { throw No(); } }
        public void let_MouseIcon(stdole.IPictureDisp ppMouseIcon) { throw No(); }
    }
}
