// Stand-in for the image ActiveX control (IMActX8.IImageControl, created for AxImageControl's
// CLSID): a small working replacement that loads, shows, converts and saves images with
// System.Drawing, and TIFF with BitMiracle.LibTiff.NET. Members that no job calls throw
// NotSupportedException naming the member.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using IMActX8;

namespace Stubs
{
    /// <summary>
    /// Holds the loaded image as a list of Page objects plus the index of the current page, and
    /// relies on Page and TiffCodec for reading, TIFF writing, pixel arrays and DIBs. Load, the
    /// Picture setter, hDIB and hImage replace the whole list, while Rotate, ReduceTo and
    /// ScaleImage build a new Page from the current page's pixels and put it in place through
    /// Replace. Page changes end in Changed, which drops the cached Bitmap, so the next OnPaint
    /// rebuilds it from the current page. OnPaint then draws it stretched, fitted with its aspect
    /// kept, or at Magnification percent from the top-left corner. Members that need an image call
    /// Need, which throws InvalidOperationException when no page is loaded. Click, mouse and key
    /// events go to each sink that Sinks returns, with the mouse buttons and the Shift, Ctrl and
    /// Alt keys packed as bits 1, 2 and 4. hDIB and hImage pass images as small ints from
    /// HandleTable, and setting hDIB frees the handle it has read.
    /// </summary>
    [Guid("78E2413E-4B39-41D0-AC5A-910ABA9BD8DF")]
    public class ImageControl : StandInControl, IImageControl
    {
        private List<Page> pages = new List<Page>();
        private int pageNumber;
        private string picture = "";
        private Bitmap shown;
        private short magnification = 100;
        private enumAutoScale autoScale = enumAutoScale.NoScale;
        private enumCompression compression = enumCompression.LZW;
        private enumOverwrite overwrite = enumOverwrite.No;
        private enumScaleMethod scaleMethod = enumScaleMethod.DeleteBits;
        private bool appendImage, statusEnabled = true;
        private int prnHdc, dstLeft, dstTop, dstRight, dstBottom;

        public ImageControl()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            // Its own colour, since the ambient one is read from the host, which asks this control.
            BackColor = SystemColors.Window;
        }

        private static Exception No([CallerMemberName] string member = null)
        {
            return new NotSupportedException(member + " is not supported by the image control stand-in");
        }

        private Page Current { get { return pages.Count == 0 ? null : pages[pageNumber]; } }

        private Page Need()
        {
            if (Current == null) throw new InvalidOperationException("No image is loaded");
            return Current;
        }

        /// <summary>Replaces the current page and shows it.</summary>
        private void Replace(Page page)
        {
            pages[pageNumber] = page;
            Changed();
        }

        private void Changed()
        {
            if (shown != null) shown.Dispose();
            shown = null;
            Invalidate();
        }

        private void Load(string path)
        {
            pages = Page.Read(path);
            pageNumber = 0;
            picture = path;
            Changed();
            if (statusEnabled)
                foreach (_IImageControlEvents sink in Sinks<_IImageControlEvents>()) sink.Status(100);
        }

        private void Write(string path, AttributeList attributes)
        {
            string ext = Path.GetExtension(path).ToLowerInvariant();
            if (ext == ".tif" || ext == ".tiff")
            {
                TiffCodec.Write(path, pages, compression, appendImage, attributes == null ? null : attributes.Items);
                return;
            }
            ImageFormat format = ext == ".bmp" ? ImageFormat.Bmp : ext == ".png" ? ImageFormat.Png
                : ext == ".gif" ? ImageFormat.Gif : ext == ".jpg" || ext == ".jpeg" ? ImageFormat.Jpeg : null;
            if (format == null) throw new NotSupportedException("Unknown image format " + ext);
            using (Bitmap bitmap = Need().ToBitmap()) bitmap.Save(path, format);
        }

        private const string FileTypes = "Images|*.tif;*.tiff;*.bmp;*.png;*.jpg;*.jpeg;*.gif|All files|*.*";

        public bool GetFileName()
        {
            using (var dialog = new OpenFileDialog { Filter = FileTypes })
            {
                if (dialog.ShowDialog() != DialogResult.OK) return false;
                Load(dialog.FileName);
                return true;
            }
        }

        public string SaveAs(string FileName, ref object SaveAttributes)
        {
            Need();
            if (string.IsNullOrEmpty(FileName))
            {
                using (var dialog = new SaveFileDialog { Filter = FileTypes, DefaultExt = "tif" })
                {
                    if (dialog.ShowDialog() != DialogResult.OK) return "";
                    FileName = dialog.FileName;
                }
            }
            else if (File.Exists(FileName) && !appendImage)
            {
                if (overwrite == enumOverwrite.No)
                    throw new IOException(FileName + " exists and Overwrite is No");
                if (overwrite == enumOverwrite.Prompt && MessageBox.Show("Replace " + FileName + "?", "Save", MessageBoxButtons.YesNo) != DialogResult.Yes)
                    return "";
            }
            Write(FileName, SaveAttributes as AttributeList);
            return FileName;
        }

        public new void Refresh() { base.Refresh(); }

        public void RePaint() { Changed(); Update(); }

        public int Rotate(int Degrees, uint BackColor)
        {
            Page page = Need();
            double angle = Degrees / 100.0;
            double rad = angle * Math.PI / 180;
            double cos = Math.Abs(Math.Cos(rad)), sin = Math.Abs(Math.Sin(rad));
            int w = (int)Math.Round(page.Width * cos + page.Height * sin);
            int h = (int)Math.Round(page.Width * sin + page.Height * cos);
            using (Bitmap source = page.ToBitmap())
            using (Bitmap turned = new Bitmap(w, h, PixelFormat.Format32bppArgb))
            {
                using (Graphics g = Graphics.FromImage(turned))
                {
                    g.Clear(ColorTranslator.FromOle((int)BackColor));
                    g.TranslateTransform(w / 2f, h / 2f);
                    g.RotateTransform((float)angle);
                    g.DrawImage(source, -page.Width / 2f, -page.Height / 2f, page.Width, page.Height);
                }
                Page result = Page.FromBitmap(turned, page.Depth);
                result.Dpi = page.Dpi;
                Replace(result);
            }
            return 0;
        }

        public void IncreaseTo(short BitDepth)
        {
            Page page = Need();
            if (BitDepth > page.Depth) { page.Depth = BitDepth; Changed(); }
        }

        public void ReduceTo(int nColors, bool GreyScale, bool OptimizedPalette)
        {
            Page page = Need();
            int depth = 1;
            while ((1 << depth) < nColors) depth++;
            int[] palette;
            if (GreyScale)
            {
                palette = new int[nColors];
                for (int i = 0; i < nColors; i++) { int v = i * 255 / (nColors - 1); palette[i] = Color.FromArgb(v, v, v).ToArgb(); }
            }
            else if (OptimizedPalette)
                palette = Popular(page.Pixels, nColors);
            else
                palette = Uniform(nColors);
            var cache = new Dictionary<int, int>();
            int[] px = new int[page.Pixels.Length];
            for (int i = 0; i < px.Length; i++)
            {
                int p = page.Pixels[i] | unchecked((int)0xFF000000);
                if (GreyScale) { int v = Page.Luma(p); p = Color.FromArgb(v, v, v).ToArgb(); }
                px[i] = palette[Page.Nearest(palette, p, cache)];
            }
            Replace(new Page(page.Width, page.Height, depth, page.Dpi, px));
        }

        /// <summary>The most used colours, counted in boxes of 5 bits a channel.</summary>
        private static int[] Popular(int[] pixels, int n)
        {
            var boxes = new Dictionary<int, long[]>();
            foreach (int p in pixels)
            {
                int key = (p >> 9 & 0x7C00) | (p >> 6 & 0x3E0) | (p >> 3 & 0x1F);
                long[] sum;
                if (!boxes.TryGetValue(key, out sum)) boxes[key] = sum = new long[4];
                sum[0]++; sum[1] += p >> 16 & 255; sum[2] += p >> 8 & 255; sum[3] += p & 255;
            }
            return boxes.Values.OrderByDescending(s => s[0]).Take(n)
                .Select(s => Color.FromArgb((int)(s[1] / s[0]), (int)(s[2] / s[0]), (int)(s[3] / s[0])).ToArgb()).ToArray();
        }

        private static int[] Uniform(int n)
        {
            int levels = 2;
            while ((levels + 1) * (levels + 1) * (levels + 1) <= n) levels++;
            var colors = new List<int>();
            for (int r = 0; r < levels; r++)
                for (int g = 0; g < levels; g++)
                    for (int b = 0; b < levels; b++)
                        colors.Add(Color.FromArgb(r * 255 / (levels - 1), g * 255 / (levels - 1), b * 255 / (levels - 1)).ToArgb());
            return colors.Take(n).ToArray();
        }

        /// <summary>
        /// Each new pixel takes its block of source pixels: the first one (DeleteBits), the darkest
        /// (AndBits, black wins), the lightest (OrBits, white wins) or their average (AntiAlias).
        /// </summary>
        public void ScaleImage(int newWidth, int newHeight)
        {
            Page page = Need();
            int[] px = new int[newWidth * newHeight];
            for (int y = 0; y < newHeight; y++)
            {
                int y0 = (int)((long)y * page.Height / newHeight), y1 = Math.Max(y0 + 1, (int)((long)(y + 1) * page.Height / newHeight));
                for (int x = 0; x < newWidth; x++)
                {
                    int x0 = (int)((long)x * page.Width / newWidth), x1 = Math.Max(x0 + 1, (int)((long)(x + 1) * page.Width / newWidth));
                    int first = page.Pixels[y0 * page.Width + x0], pick = first;
                    long r = 0, g = 0, b = 0, n = 0;
                    for (int sy = y0; sy < y1; sy++)
                        for (int sx = x0; sx < x1; sx++)
                        {
                            int p = page.Pixels[sy * page.Width + sx];
                            if (scaleMethod == enumScaleMethod.AndBits && Page.Luma(p) < Page.Luma(pick)) pick = p;
                            if (scaleMethod == enumScaleMethod.OrBits && Page.Luma(p) > Page.Luma(pick)) pick = p;
                            r += p >> 16 & 255; g += p >> 8 & 255; b += p & 255; n++;
                        }
                    px[y * newWidth + x] = scaleMethod == enumScaleMethod.AntiAlias
                        ? Color.FromArgb((int)(r / n), (int)(g / n), (int)(b / n)).ToArgb() : pick;
                }
            }
            Page scaled = new Page(newWidth, newHeight, page.Depth, page.Dpi, px);
            if (scaleMethod == enumScaleMethod.AntiAlias && page.Depth < 24) scaled.Depth = page.Depth == 1 ? 8 : 24;
            Replace(scaled);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.Clear(BackColor);
            Page page = Current;
            if (page == null) return;
            if (shown == null) shown = page.ToBitmap();
            Rectangle area = ClientRectangle;
            Rectangle target;
            if (autoScale == enumAutoScale.Stretch)
                target = area;
            else if (autoScale == enumAutoScale.MaintainAspect)
            {
                double s = Math.Min((double)area.Width / page.Width, (double)area.Height / page.Height);
                target = new Rectangle(0, 0, (int)(page.Width * s), (int)(page.Height * s));
            }
            else
                target = new Rectangle(0, 0, page.Width * magnification / 100, page.Height * magnification / 100);
            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBilinear;
            e.Graphics.DrawImage(shown, target);
            foreach (_IImageControlEvents sink in Sinks<_IImageControlEvents>()) sink.Paint();
        }

        private static short Shift()
        {
            Keys k = ModifierKeys;
            return (short)(((k & Keys.Shift) != 0 ? 1 : 0) | ((k & Keys.Control) != 0 ? 2 : 0) | ((k & Keys.Alt) != 0 ? 4 : 0));
        }

        private static short Button(MouseButtons b)
        {
            return (short)(((b & MouseButtons.Left) != 0 ? 1 : 0) | ((b & MouseButtons.Right) != 0 ? 2 : 0) | ((b & MouseButtons.Middle) != 0 ? 4 : 0));
        }

        protected override void OnClick(EventArgs e) { base.OnClick(e); foreach (var s in Sinks<_IImageControlEvents>()) s.Click(); }
        protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); foreach (var s in Sinks<_IImageControlEvents>()) s.DblClick(); }
        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); foreach (var s in Sinks<_IImageControlEvents>()) s.MouseDown(Button(e.Button), Shift(), e.X, e.Y); }
        protected override void OnMouseMove(MouseEventArgs e) { base.OnMouseMove(e); foreach (var s in Sinks<_IImageControlEvents>()) s.MouseMove(Button(e.Button), Shift(), e.X, e.Y); }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); foreach (var s in Sinks<_IImageControlEvents>()) s.MouseUp(Button(e.Button), Shift(), e.X, e.Y); }
        protected override void OnKeyDown(KeyEventArgs e) { base.OnKeyDown(e); foreach (var s in Sinks<_IImageControlEvents>()) s.KeyDown((short)e.KeyCode, Shift()); }
        protected override void OnKeyPress(KeyPressEventArgs e) { base.OnKeyPress(e); foreach (var s in Sinks<_IImageControlEvents>()) s.KeyPress((short)e.KeyChar); }
        protected override void OnKeyUp(KeyEventArgs e) { base.OnKeyUp(e); foreach (var s in Sinks<_IImageControlEvents>()) s.KeyUp((short)e.KeyCode, Shift()); }

        string IImageControl.Picture
        {
            get { return picture; }
            set
            {
                if (string.IsNullOrEmpty(value)) { pages = new List<Page>(); pageNumber = 0; picture = ""; Changed(); }
                else Load(value);
            }
        }

        int IImageControl.ImageWidth { get { return Need().Width; } }
        int IImageControl.ImageHeight { get { return Need().Height; } }
        int IImageControl.ImageColors { get { return Need().Colors; } }
        short IImageControl.ImageBitDepth { get { return (short)Need().Depth; } }
        int IImageControl.Pages { get { return pages.Count; } }
        int IImageControl.PageNumber
        {
            get { return pageNumber; }
            set
            {
                if (value < 0 || value >= pages.Count) throw new ArgumentOutOfRangeException("PageNumber");
                pageNumber = value;
                Changed();
            }
        }

        int IImageControl.hDIB
        {
            get { return HandleTable.Add(Need().ToDib()); }
            set
            {
                pages = new List<Page> { Page.FromDib((byte[])HandleTable.Get(value)) };
                HandleTable.Free(value);
                pageNumber = 0;
                picture = "";
                Changed();
            }
        }

        int IImageControl.hImage
        {
            get { return HandleTable.Add(pages.ToList()); }
            set { pages = ((List<Page>)HandleTable.Get(value)).ToList(); pageNumber = Math.Min(pageNumber, pages.Count - 1); Changed(); }
        }

        int IImageControl.ImageXRes { get { return Need().Dpi; } set { Need().Dpi = value; } }
        int IImageControl.ImageYRes { get { return Need().Dpi; } set { Need().Dpi = value; } }
        bool IImageControl.AppendImage { get { return appendImage; } set { appendImage = value; } }
        bool IImageControl.StatusEnabled { get { return statusEnabled; } set { statusEnabled = value; } }
        short IImageControl.Magnification { get { return magnification; } set { magnification = value; Invalidate(); } }
        enumCompression IImageControl.Compression { get { return compression; } set { compression = value; } }
        enumAutoScale IImageControl.AutoScale { get { return autoScale; } set { autoScale = value; Invalidate(); } }
        enumOverwrite IImageControl.Overwrite { get { return overwrite; } set { overwrite = value; } }
        enumScaleMethod IImageControl.ScaleMethod { get { return scaleMethod; } set { scaleMethod = value; } }
        uint IImageControl.BackColor { get { return (uint)ColorTranslator.ToOle(BackColor); } set { BackColor = ColorTranslator.FromOle((int)value); } }
        int IImageControl.PrnHdc { get { return prnHdc; } set { prnHdc = value; } }
        int IImageControl.DstLeft { get { return dstLeft; } set { dstLeft = value; } }
        int IImageControl.DstTop { get { return dstTop; } set { dstTop = value; } }
        int IImageControl.DstRight { get { return dstRight; } set { dstRight = value; } }
        int IImageControl.DstBottom { get { return dstBottom; } set { dstBottom = value; } }
        object IImageControl.ImageAttributes { get { return new AttributeList(Need().Attributes()); } }

        /// <summary>
        /// PrnHdc holds a 32-bit device context handle. Mono's device contexts are 64-bit
        /// pointers, so the handle can't name the printer page here, and nothing is drawn through
        /// it.
        /// </summary>
        public void PrintImage()
        {
            throw new NotSupportedException("PrintImage: the 32-bit PrnHdc " + prnHdc + " can't name the printer page here, since device contexts are 64-bit pointers");
        }

        int IImageControl.ScaleLeft { get { throw No(); } set { throw No(); } }
        int IImageControl.ScaleTop { get { throw No(); } set { throw No(); } }
        int IImageControl.ScaleWidth { get { throw No(); } set { throw No(); } }
        int IImageControl.ScaleHeight { get { throw No(); } set { throw No(); } }
        bool IImageControl.Scrollbars { get { throw No(); } set { throw No(); } }
        bool IImageControl.Select { get { throw No(); } set { throw No(); } }
        int IImageControl.SrcLeft { get { throw No(); } set { throw No(); } }
        int IImageControl.SrcTop { get { throw No(); } set { throw No(); } }
        int IImageControl.SrcRight { get { throw No(); } set { throw No(); } }
        int IImageControl.SrcBottom { get { throw No(); } set { throw No(); } }
        bool IImageControl.AutoDraw { get { throw No(); } set { throw No(); } }
        short IImageControl.ExtensionCount { get { throw No(); } }
        string IImageControl.SaveOptions { get { throw No(); } set { throw No(); } }
        short IImageControl.PaletteEntries { get { throw No(); } }
        int IImageControl.ImageFlags { get { throw No(); } }
        short IImageControl.Quality { get { throw No(); } set { throw No(); } }
        int IImageControl.EmbedLength { get { throw No(); } set { throw No(); } }
        int IImageControl.EmbedOffset { get { throw No(); } set { throw No(); } }
        string IImageControl.Ext { get { throw No(); } set { throw No(); } }
        int IImageControl.DisplayColors { get { throw No(); } }
        int IImageControl.hDC { get { throw No(); } }
        int IImageControl.hPalette { get { throw No(); } set { throw No(); } }
        string IImageControl.MemoryFormat { get { throw No(); } set { throw No(); } }
        int IImageControl.ImageDataSize { get { throw No(); } set { throw No(); } }
        int IImageControl.hImageData { get { throw No(); } set { throw No(); } }
        int IImageControl.LoadStatus { get { throw No(); } }
        int IImageControl.ReadyState { get { throw No(); } }
        int IImageControl.hWnd { get { throw No(); } }
        enumDitherMethod IImageControl.DitherMethod { get { throw No(); } set { throw No(); } }
        stdole.IPictureDisp IImageControl.VBPicture { get { throw No(); } set { throw No(); } }
        short IImageControl.BorderStyle { get { throw No(); } set { throw No(); } }
        enumMousePointer IImageControl.MousePointer { get { throw No(); } set { throw No(); } }
        stdole.IPictureDisp IImageControl.MouseIcon { get { throw No(); } set { throw No(); } }
        public void Brightness(short BrightValue) { throw No(); }
        public void Invert() { throw No(); }
        public void MirrorVertical() { throw No(); }
        public void MirrorHorizontal() { throw No(); }
        public void ImageCut() { throw No(); }
        public void ImageCopy() { throw No(); }
        public void ImagePaste() { throw No(); }
        public void PrintStart(bool SelectPrinter) { throw No(); }
        public void PrintNextPage() { throw No(); }
        public void PrintEndDoc() { throw No(); }
        public void Filter(enumFilterTypes FilterType) { throw No(); }
        public void ReduceToPalette(int hPalette) { throw No(); }
        public void Gamma(float GammaValue) { throw No(); }
        public void Contrast(short Percentage, short Median, Channels Channel) { throw No(); }
        public void CreateBitmap(int Width, int Height, short BitDepth) { throw No(); }
        public void let_VBPicture(stdole.IPictureDisp pVal) { throw No(); }
        public void let_MouseIcon(stdole.IPictureDisp pVal) { throw No(); }
        public void OnStartPage(object piUnk) { throw No(); }
        public void OnEndPage() { throw No(); }
        public void SaveToStream() { throw No(); }
        public void FilterLow(int Offset, int Scale, ref object Kernel) { throw No(); }
        public void Capture(int hWnd, short Options) { throw No(); }
        public int get_Red(short index) { throw No(); }
        public void set_Red(short index, int pVal) { throw No(); }
        public int get_Green(short index) { throw No(); }
        public void set_Green(short index, int pVal) { throw No(); }
        public int get_Blue(short index) { throw No(); }
        public void set_Blue(short index, int pVal) { throw No(); }
        public void Crop(int Left, int Top, int Right, int Bottom) { throw No(); }
        public void Merge(object SrcImage, ref object xOffset, ref object yOffset, ref object Options, ref object Transparency, ref object TransparentRGB) { throw No(); }
        public object GetRow(int Row, ref object Start, ref object Len) { throw No(); }
        public void SetRow(int Row, ref object Bits, ref object Start) { throw No(); }
        public void Deskew(ref object Quality, ref object BgColor) { throw No(); }
        public string get_Extension(short index) { throw No(); }
    }
}
