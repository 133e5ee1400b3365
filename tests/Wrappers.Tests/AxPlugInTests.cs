/*
 * Checks the plug-in host wrapper against a temporary folder of empty .8bf files. It covers
 * listing, invoking a plug-in on an image's bitmap handle, choosing a folder, and the host's
 * message windows.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using AxIMPLUGINLib;
using Xunit;
using static Dialogs;
using static Hosting;

public class AxPlugInTests
{
    /// <summary>A folder with two plug-in files in category folders.</summary>
    static string PlugIns()
    {
        string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
        Directory.CreateDirectory(Path.Combine(folder, "Blur"));
        Directory.CreateDirectory(Path.Combine(folder, "Sharpen"));
        File.WriteAllText(Path.Combine(folder, "Blur", "Gaussian.8bf"), "");
        File.WriteAllText(Path.Combine(folder, "Sharpen", "Unsharp.8bf"), "");
        // Not a .8bf file, so it is left out of the count of two.
        File.WriteAllText(Path.Combine(folder, "readme.txt"), "");
        return folder;
    }

    [Fact]
    public void ListsThePlugInsOfTheDirectory()
    {
        AxPlugIn host = Hosted(new AxPlugIn());
        host.Directory = PlugIns();
        Assert.Equal(2, host.PlugInCount);
        // The title is the file name without its extension, and the category is its folder.
        Assert.Equal("Gaussian", host.get_Title(0));
        Assert.Equal("Blur", host.get_Category(0));
        Assert.Equal(Path.Combine(host.Directory, "Sharpen", "Unsharp.8bf"), host.get_FileName(1));
    }

    [Fact]
    public void InvokesAPlugInOnAnImageWithStatus()
    {
        AxPlugIn host = Hosted(new AxPlugIn());
        host.Directory = PlugIns();
        var image = Hosted(new AxIMActX8.AxImageControl());
        image.Picture = Images(Color.Red)[0];
        var status = new List<short>();
        host.Status += (s, e) => status.Add(e.nPercent);
        int dib = image.hDIB;
        host.InvokePlugIn(host.get_FileName(0), dib);
        // The plug-in works on the handle, so the handle is set back on the image to show the
        // result; red turns cyan.
        image.hDIB = dib;
        Assert.Equal(0, status[0]);
        Assert.Equal(100, status[status.Count - 1]);
        Assert.Equal(Color.Cyan.ToArgb(), Shown(image, 5, 5).ToArgb());
    }

    [Fact]
    public void SelectPlugInsSetsTheChosenDirectory()
    {
        AxPlugIn host = Hosted(new AxPlugIn());
        string folder = PlugIns();
        host.Directory = folder;
        // Accepts the folder dialog unchanged, and the returned folder equals the one set before.
        Press("OK");
        Assert.Equal(folder, host.SelectPlugIns());
        Assert.Equal(2, host.PlugInCount);
    }

    [Fact]
    public void AboutTellsOfThePlugInAndAboutBoxOfTheHost()
    {
        AxPlugIn host = Hosted(new AxPlugIn());
        host.Directory = PlugIns();
        string about = null, box = null;
        Press("OK", m => about = MessageText(m));
        // About shows the plug-in's message and AboutBox shows the host's; each is answered by its
        // own queued OK.
        host.About(host.get_FileName(1));
        Assert.StartsWith("Unsharp", about);
        Press("OK", m => box = MessageText(m));
        host.AboutBox();
        Assert.Contains("plug-in host", box);
    }
}
