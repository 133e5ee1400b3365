using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

static class Hosting
{
    /// <summary>The wrapper on a shown form, initialised as the designer does, once the window manager has made the form active.</summary>
    public static T Hosted<T>(T control) where T : Control
    {
        var form = new Form();
        ((ISupportInitialize)control).BeginInit();
        control.Dock = DockStyle.Fill;
        form.Controls.Add(control);
        ((ISupportInitialize)control).EndInit();
        form.Show();
        form.Activate();
        for (var until = System.DateTime.Now.AddSeconds(5); Form.ActiveForm != form && System.DateTime.Now < until; System.Threading.Thread.Sleep(20))
            Application.DoEvents();
        return control;
    }

    /// <summary>One-colour PNG images in a new folder.</summary>
    public static string[] Images(params Color[] colors)
    {
        string folder = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid().ToString());
        Directory.CreateDirectory(folder);
        var paths = new string[colors.Length];
        for (int i = 0; i < colors.Length; i++)
            using (var b = new Bitmap(40, 30))
            {
                using (Graphics g = Graphics.FromImage(b)) g.Clear(colors[i]);
                paths[i] = Path.Combine(folder, "image" + i + ".png");
                b.Save(paths[i], System.Drawing.Imaging.ImageFormat.Png);
            }
        return paths;
    }
}
