// Example: a small window hosting AxFX. It builds a slideshow list from the image files named on
// the command line, saves it beside them, loads it back, plays it once and prints each NewImage.
using System;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using AxFXLib;
using FXLib;

static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        var form = new Form { Text = "Slideshow", ClientSize = new System.Drawing.Size(480, 360) };
        var fx = new AxFX { Dock = DockStyle.Fill };
        ((ISupportInitialize)fx).BeginInit();
        form.Controls.Add(fx);
        ((ISupportInitialize)fx).EndInit();

        fx.BaseDir = args.Length > 0 ? Path.GetDirectoryName(Path.GetFullPath(args[0])) : "";
        foreach (string image in args)
            fx.AddImage(Path.GetFullPath(image), EFFECTS.Wipe, EFFECT_DIRECTIONS.Right, EFFECT_MODIFIERS.SlideIn_PushOut, 10, 10, 1500);
        string list = Path.Combine(fx.BaseDir, "slideshow.lst");
        fx.SaveList(ref list);
        fx.LoadList(ref list);
        Console.WriteLine("{0} images in {1}", fx.ImageCount, list);

        fx.NewImage += (s, e) =>
        {
            Console.WriteLine("NewImage {0}: {1}", e.nIndex, fx.get_Image(e.nIndex));
            if (e.nIndex == fx.ImageCount - 1) new Timer { Interval = 1500, Enabled = true }.Tick += delegate { form.Close(); };
        };
        form.Shown += delegate { if (fx.ImageCount > 0) fx.Play(0); else form.Close(); };
        Application.Run(form);
    }
}
