using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Windows.Forms;

/// <summary>
/// Helpers for the C# tests. A modal dialog that a job opens blocks the test's own thread, so it
/// is answered from a timer on the UI thread, one queued reply for each dialog.
/// </summary>
static class Dialogs
{
    static readonly Queue<Action<Form>> replies = new Queue<Action<Form>>();
    static readonly Timer ticker = new Timer { Interval = 100 };
    static Form answered;

    static Dialogs()
    {
        ticker.Tick += delegate
        {
            foreach (Form f in Application.OpenForms)
            {
                if (!f.Modal || !f.Visible || f == answered) continue;
                answered = f;
                Action<Form> reply = replies.Dequeue();
                if (replies.Count == 0) ticker.Stop();
                // Run after the tick, so that the timer still ticks for a dialog the reply opens.
                f.BeginInvoke(reply, f);
                break;
            }
        };
    }

    public static void Answer(Action<Form> reply)
    {
        replies.Enqueue(reply);
        ticker.Start();
    }

    /// <summary>Presses the dialog's button with this text.</summary>
    public static void Press(string text, Action<Form> seen = null)
    {
        Answer(f =>
        {
            if (seen != null) seen(f);
            Find<Button>(f, b => b.Text.Replace("&", "") == text).PerformClick();
        });
    }

    /// <summary>Types a name into the file dialog and presses its Open or Save button.</summary>
    public static void ChooseFile(string path)
    {
        Answer(f =>
        {
            Find<ComboBox>(f, c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
            Find<Button>(f, b => b.Text.Contains("Open") || b.Text.Contains("Save")).PerformClick();
        });
    }

    public static string MessageText(Form f)
    {
        return (string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);
    }

    public static T Find<T>(Control parent, Func<T, bool> match) where T : Control
    {
        foreach (Control c in parent.Controls)
        {
            if (c is T && match((T)c)) return (T)c;
            T inner = Find(c, match);
            if (inner != null) return inner;
        }
        return null;
    }

    /// <summary>A private field of a form, as the designer declared it.</summary>
    public static T Field<T>(object owner, string name)
    {
        return (T)owner.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(owner);
    }

    /// <summary>The colour that the control hosted in an Ax wrapper shows at a point.</summary>
    public static Color Shown(Control host, int x, int y)
    {
        Control control = host.Controls[0];
        using (var b = new Bitmap(control.Width, control.Height))
        {
            control.DrawToBitmap(b, new Rectangle(0, 0, b.Width, b.Height));
            return b.GetPixel(x, y);
        }
    }

    /// <summary>A folder of one-colour pages for the scanner stand-in, the flatbed's size at 100 dpi.</summary>
    public static string Pages(params Color[] colors)
    {
        string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
        Directory.CreateDirectory(folder);
        for (int i = 0; i < colors.Length; i++)
            using (var b = new Bitmap(850, 1170))
            {
                using (Graphics g = Graphics.FromImage(b)) g.Clear(colors[i]);
                b.Save(Path.Combine(folder, "page" + i + ".png"), System.Drawing.Imaging.ImageFormat.Png);
            }
        return folder;
    }
}
