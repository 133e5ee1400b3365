/*
 * Drives the scanning form through its menus on a shown window. It reads private designer fields
 * by reflection and answers each modal window the form opens with replies queued in Dialogs
 * beforehand. Scans read the one-colour pages whose folder the static constructor puts in
 * SCANNER_PAGES, so the page sizes and colours in the assertions come from there.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using IM8_Twain_CSharp;
using Xunit;
using static Dialogs;

public class Form1Tests
{
    static Form1Tests()
    {
        // Set once, before any test builds a Form1. The three pages are 850 by 1170 pixels, in
        // red, lime and blue, so the last page scanned is blue.
        Environment.SetEnvironmentVariable("SCANNER_PAGES", Pages(Color.Red, Color.Lime, Color.Blue));
    }

    static Form1 Started()
    {
        var f = new Form1();
        f.Show();
        return f;
    }

    /// <summary>
    /// Menu items are found by their private field names, so renaming a field in the form breaks
    /// these helpers.
    /// </summary>
    static void Click(Form1 f, string menu) { Field<MenuItem>(f, menu).PerformClick(); }
    static bool Enabled(Form1 f, string menu) { return Field<MenuItem>(f, menu).Enabled; }
    static AxIMActX8.AxImageControl Image(Form1 f) { return Field<AxIMActX8.AxImageControl>(f, "im1"); }

    [Fact]
    public void StartsWithSaveAsAndCloseDisabled()
    {
        using (Form1 f = Started())
        {
            Assert.False(Enabled(f, "mnuSaveAs"));
            Assert.False(Enabled(f, "mnuClose"));
        }
    }

    [Fact]
    public void SelectScannerChangesTheSource()
    {
        using (Form1 f = Started())
        {
            Answer(d =>
            {
                Find<ListBox>(d, l => true).SelectedItem = "Sheet Feeder";
                Find<Button>(d, b => b.Text == "OK").PerformClick();
            });
            Click(f, "mnuSource");
            Assert.Equal("Sheet Feeder", Field<AxImTwain80.AxImTwain>(f, "imtwain").CurrentSource.ProductName);
        }
    }

    [Fact]
    public void ScanPortionShowsAColourPageAndEnablesSaving()
    {
        using (Form1 f = Started())
        {
            Click(f, "mnuScanPortion");
            // A quarter of the 850 by 1170 page is 212.5 by 292.5, so either rounding is accepted.
            Assert.InRange(Image(f).ImageWidth, 212, 213);
            Assert.InRange(Image(f).ImageHeight, 292, 293);
            // 16777216 is 2^24, the colour count for 24-bit colour.
            Assert.Equal(16777216, Image(f).ImageColors);
            Assert.True(Enabled(f, "mnuSaveAs"));
            Assert.True(Enabled(f, "mnuClose"));
        }
    }

    [Fact]
    public void ScanMultiplePagesShowsTheLastOneAndEnablesSaving()
    {
        using (Form1 f = Started())
        {
            Click(f, "mnuScanMultiple");
            Assert.Equal(Color.Blue.ToArgb(), Shown(Image(f), 5, 5).ToArgb());
            Assert.True(Enabled(f, "mnuSaveAs"));
            Assert.True(Enabled(f, "mnuClose"));
        }
    }

    [Fact]
    public void ScanFullShowsTheScannerWindowAndCancelKeepsTheImage()
    {
        using (Form1 f = Started())
        {
            string message = null;
            // Replies are used in the order the windows open: first a message box, whose text is
            // kept, then the scanner window's Scan button.
            Press("OK", m => message = MessageText(m));
            Press("Scan");
            Click(f, "mnuScanFull");
            Assert.Equal("Using Centimeters!", message);
            Assert.Equal(new Size(850, 1170), new Size(Image(f).ImageWidth, Image(f).ImageHeight));
            // The second run answers the message box again and then cancels the scanner window.
            // The width stays 850, so cancelling leaves the earlier image in place.
            Press("OK");
            Press("Cancel");
            Click(f, "mnuScanFull");
            Assert.Equal(850, Image(f).ImageWidth);
        }
    }

    [Fact]
    public void ClosingTheSourceEndsTheSessionSoScanFullAfterAPortionGivesTheWholePage()
    {
        using (Form1 f = Started())
        {
            Click(f, "mnuScanPortion");
            Press("OK");
            Press("Scan");
            Click(f, "mnuScanFull");
            // The whole page comes back even though a portion was scanned just before.
            Assert.Equal(new Size(850, 1170), new Size(Image(f).ImageWidth, Image(f).ImageHeight));
        }
    }

    [Fact]
    public void SaveAsWritesTheImageWithItsAttributes()
    {
        using (Form1 f = Started())
        {
            Click(f, "mnuScanMultiple");
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".tif");
            // Queued before the click because the Save As dialog blocks until the timer answers
            // it.
            ChooseFile(file);
            Click(f, "mnuSaveAs");
            var pages = Stubs.TiffCodec.Read(file);
            Assert.Single(pages);
            Assert.Equal(850, pages[0].Width);
        }
    }

    [Fact]
    public void CloseClearsTheImageAndDisablesSaving()
    {
        using (Form1 f = Started())
        {
            Click(f, "mnuScanPortion");
            Click(f, "mnuClose");
            Assert.Equal(0, Image(f).Pages);
            Assert.False(Enabled(f, "mnuSaveAs"));
            Assert.False(Enabled(f, "mnuClose"));
        }
    }

    [Fact]
    public void ExitClosesTheProgram()
    {
        // There is no using block, since the exit menu closes the form itself.
        Form1 f = Started();
        Click(f, "mnuExit");
        Assert.False(f.Visible);
        // Takes the quit message that Application.Exit posts, which would end the next test's dialog.
        Application.DoEvents();
    }
}
