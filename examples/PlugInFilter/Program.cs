// Example: a small window hosting AxPlugIn and AxImageControl. Arguments: the plug-in directory,
// an image file and the file to save the result to. It lists each plug-in, runs the first one on
// the image's DIB while printing each Status, shows the result and saves it.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using AxIMActX8;
using AxIMPLUGINLib;

static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        var form = new Form { Text = "Plug-in filter", ClientSize = new System.Drawing.Size(480, 360) };
        var plugIns = new AxPlugIn { Dock = DockStyle.Bottom, Height = 1 };
        var image = new AxImageControl { Dock = DockStyle.Fill };
        foreach (Control c in new Control[] { plugIns, image })
        {
            ((ISupportInitialize)c).BeginInit();
            form.Controls.Add(c);
            ((ISupportInitialize)c).EndInit();
        }

        plugIns.Directory = args[0];
        for (int i = 0; i < plugIns.PlugInCount; i++)
            Console.WriteLine("{0}\t{1}\t{2}", plugIns.get_Title(i), plugIns.get_FileName(i), plugIns.get_Category(i));

        image.Picture = args[1];
        plugIns.Status += (s, e) => Console.WriteLine("Status {0}%", e.nPercent);
        if (plugIns.PlugInCount > 0)
        {
            int dib = image.hDIB;
            plugIns.InvokePlugIn(plugIns.get_FileName(0), dib);
            image.hDIB = dib;
        }
        object attributes = System.Reflection.Missing.Value;
        image.Overwrite = IMActX8.enumOverwrite.Yes;
        Console.WriteLine("Saved " + image.SaveAs(args[2], ref attributes));
        new Timer { Interval = 3000, Enabled = true }.Tick += delegate { form.Close(); };
        Application.Run(form);
    }
}
