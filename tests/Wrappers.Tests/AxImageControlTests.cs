/*
 * Checks that input and paint events of the control inside the image wrapper surface as the
 * wrapper's own events, with their arguments turned into numbers. One test raises the events
 * directly by reflection. The other sends real keystrokes after focusing the wrapper.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using AxIMActX8;
using Xunit;
using static Hosting;

public class AxImageControlTests
{
    /// <summary>Hands the control inside the host an input event, as the window system does.</summary>
    static void Raise(AxImageControl host, string method, EventArgs e)
    {
        // OnClick and the other handlers are protected members of Control, so they are invoked by
        // reflection on host.Controls[0], the inner control, not on the wrapper.
        typeof(Control).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(host.Controls[0], new object[] { e });
    }

    [Fact]
    public void ControlEventsReachTheCaller()
    {
        AxImageControl image = Hosted(new AxImageControl());
        var seen = new List<string>();
        image.Status += (s, e) => seen.Add("Status " + e.percentage);
        image.PaintEvent += (s, e) => seen.Add("Paint");
        image.ClickEvent += (s, e) => seen.Add("Click");
        image.DblClick += (s, e) => seen.Add("DblClick");
        image.MouseDownEvent += (s, e) => seen.Add("MouseDown " + e.button + " " + e.x + "," + e.y);
        image.MouseMoveEvent += (s, e) => seen.Add("MouseMove " + e.x);
        image.MouseUpEvent += (s, e) => seen.Add("MouseUp " + e.button);
        image.KeyDownEvent += (s, e) => seen.Add("KeyDown " + e.keyCode);
        image.KeyPressEvent += (s, e) => seen.Add("KeyPress " + e.keyAscii);
        image.KeyUpEvent += (s, e) => seen.Add("KeyUp " + e.keyCode);
        image.Picture = Images(Color.Red)[0];
        image.Refresh();
        // Pumps the paint and status events that setting Picture and calling Refresh bring.
        Application.DoEvents();
        Raise(image, "OnClick", EventArgs.Empty);
        Raise(image, "OnDoubleClick", EventArgs.Empty);
        Raise(image, "OnMouseDown", new MouseEventArgs(MouseButtons.Right, 1, 3, 4, 0));
        Raise(image, "OnMouseMove", new MouseEventArgs(MouseButtons.None, 0, 5, 6, 0));
        Raise(image, "OnMouseUp", new MouseEventArgs(MouseButtons.Right, 1, 3, 4, 0));
        Raise(image, "OnKeyDown", new KeyEventArgs(Keys.A));
        Raise(image, "OnKeyPress", new KeyPressEventArgs('a'));
        Raise(image, "OnKeyUp", new KeyEventArgs(Keys.A));
        Assert.Equal("Status 100", seen[0]);
        Assert.Contains("Paint", seen);
        // Paint and Status can arrive any number of times, so they are filtered out. The right
        // button shows as 2, Keys.A as 65 and 'a' as 97.
        Assert.Equal(new[] { "Click", "DblClick", "MouseDown 2 3,4", "MouseMove 5", "MouseUp 2", "KeyDown 65", "KeyPress 97", "KeyUp 65" },
            seen.FindAll(s => s != "Paint" && !s.StartsWith("Status")));
    }

    [Fact]
    public void TheHostHandsItsFocusToTheControlSoKeysReachTheCaller()
    {
        AxImageControl image = Hosted(new AxImageControl());
        var seen = new List<string>();
        image.KeyDownEvent += (s, e) => seen.Add("KeyDown " + e.keyCode);
        image.KeyPressEvent += (s, e) => seen.Add("KeyPress " + e.keyAscii);
        // Focus goes to the wrapper, and the keys are only seen if it passes that focus on to the
        // inner control.
        image.Focus();
        SendKeys.SendWait("a");
        Application.DoEvents();
        Assert.Equal(new[] { "KeyDown 65", "KeyPress 97" }, seen);
    }
}
