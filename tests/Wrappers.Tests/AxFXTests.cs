/*
 * Checks the slideshow wrapper on a hosted control, using small one-colour PNGs from
 * Hosting.Images. It covers per-image effects and delays, moves and removals, saving and loading
 * lists, the NewImage event during play, drawing, and the two informational windows. Colours are
 * checked by reading pixels with Dialogs.Shown. Windows are answered with replies queued before
 * the call that opens them.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using AxFXLib;
using FXLib;
using Xunit;
using static Dialogs;
using static Hosting;

public class AxFXTests
{
    /// <summary>Pumps messages until the condition holds, or five seconds pass.</summary>
    static void Until(Func<bool> done)
    {
        // Polls DateTime.Now and pumps messages between checks, so events raised during play
        // arrive on this thread. After five seconds it gives up, and the assertions that follow
        // report the failure.
        DateTime end = DateTime.Now.AddSeconds(5);
        while (!done() && DateTime.Now < end) { Application.DoEvents(); System.Threading.Thread.Sleep(5); }
    }

    [Fact]
    public void BuildsTheListWithPerImageProperties()
    {
        string[] images = Images(Color.Red, Color.Lime, Color.Blue);
        AxFX fx = Hosted(new AxFX());
        // Only the first image gets explicit properties; images 1 and 2 keep the defaults checked
        // below.
        fx.AddImage(images[0], EFFECTS.Wipe, EFFECT_DIRECTIONS.Left, EFFECT_MODIFIERS.SlideIn_PushOut, 5, 6, 700);
        fx.AddImage(images[1]);
        fx.AddImage(images[2]);
        Assert.Equal(3, fx.ImageCount);
        Assert.Equal(EFFECTS.Wipe, fx.get_Effect(0));
        Assert.Equal(EFFECT_DIRECTIONS.Left, fx.get_Direction(0));
        Assert.Equal(EFFECT_MODIFIERS.SlideIn_PushOut, fx.get_Modifier(0));
        Assert.Equal(700, fx.get_ImageDelay(0));
        Assert.Equal(EFFECTS.AnyEffect, fx.get_Effect(1));
        Assert.Equal(Stubs.FxControl.DefaultSteps, fx.get_Step1(1));
        fx.set_Step2(1, 3);
        fx.set_Effect(1, EFFECTS.Blinds);
        Assert.Equal(3, fx.get_Step2(1));
        // Moving red from 0 to 2 turns red, lime, blue into lime, blue, red. The Blinds effect set
        // on lime travels with it to index 0.
        fx.MoveImage(0, 2);
        Assert.Equal(images[1], fx.get_Image(0));
        Assert.Equal(images[0], fx.get_Image(2));
        Assert.Equal(EFFECTS.Blinds, fx.get_Effect(0));
        // Removing lime leaves blue, red, so blue is at 0.
        fx.RemoveImage(0);
        Assert.Equal(images[2], fx.get_Image(0));
        fx.ClearList();
        Assert.Equal(0, fx.ImageCount);
    }

    [Fact]
    public void AFailedMoveOrLoadLeavesTheListAsItWas()
    {
        string[] images = Images(Color.Red, Color.Lime, Color.Blue);
        AxFX fx = Hosted(new AxFX());
        foreach (string image in images) fx.AddImage(image);
        Assert.Throws<ArgumentOutOfRangeException>(() => fx.MoveImage(0, 50));
        string missing = images[0] + ".missing.lst";
        // LoadList takes the path by ref, so the path goes through a local.
        Assert.Throws<FileNotFoundException>(() => fx.LoadList(ref missing));
        Assert.Equal(images, new[] { fx.get_Image(0), fx.get_Image(1), fx.get_Image(2) });
    }

    [Fact]
    public void SavesAndLoadsTheListRelativeToBaseDir()
    {
        string[] images = Images(Color.Red, Color.Blue);
        AxFX fx = Hosted(new AxFX());
        fx.BaseDir = Path.GetDirectoryName(images[0]);
        fx.AddImage(images[0], EFFECTS.Mosaic);
        fx.AddImage(images[1], EFFECTS.Curtain, EFFECT_DIRECTIONS.Up, EFFECT_MODIFIERS.Elliptical, 4, 8, 250);
        string file = Path.Combine(fx.BaseDir, "show.lst");
        fx.SaveList(ref file);
        // Saved lines hold names relative to BaseDir, with a tab before the fields that follow.
        Assert.StartsWith("image0.png\t", File.ReadAllLines(file)[0]);
        AxFX other = Hosted(new AxFX());
        other.BaseDir = fx.BaseDir;
        other.LoadList(ref file);
        Assert.Equal(2, other.ImageCount);
        // The loaded list keeps the relative name. LoadImage resolves it against the BaseDir
        // copied from the first control and shows blue.
        Assert.Equal("image1.png", other.get_Image(1));
        Assert.Equal(EFFECT_MODIFIERS.Elliptical, other.get_Modifier(1));
        Assert.Equal(250, other.get_ImageDelay(1));
        other.LoadImage(1);
        Assert.Equal(Color.Blue.ToArgb(), Shown(other, other.Width / 2, other.Height / 2).ToArgb());
    }

    [Fact]
    public void PlaysInOrderAndACancelledImageIsSkipped()
    {
        string[] images = Images(Color.Red, Color.Lime, Color.Blue);
        AxFX fx = Hosted(new AxFX());
        foreach (string image in images) fx.AddImage(image);
        fx.GlobalDelay = 10;
        fx.set_ImageDelay(1, 40);
        var seen = new List<short>();
        // The handler records every index and cancels image 2, so that image is announced but not
        // drawn.
        fx.NewImage += (s, e) => { seen.Add(e.nIndex); e.bCancel = e.nIndex == 2; };
        fx.Play(0);
        Until(() => seen.Count == 3);
        Assert.Equal(new short[] { 0, 1, 2 }, seen);
        // Lime, not blue, is left on screen because image 2 was cancelled.
        Assert.Equal(Color.Lime.ToArgb(), Shown(fx, fx.Width / 2, fx.Height / 2).ToArgb());
        seen.Clear();
        fx.Continuous = true;
        // With Continuous set, playing from 1 runs past the last image back to 0, giving 1, 2, 0,
        // 1 in the first four events.
        fx.Play(1);
        Until(() => seen.Count == 4);
        fx.ClearList();
        Assert.Equal(new short[] { 1, 2, 0, 1 }, seen);
    }

    [Fact]
    public void LoadImageShowsItAtOnce()
    {
        string[] images = Images(Color.Red, Color.Blue);
        AxFX fx = Hosted(new AxFX());
        fx.AddImage(images[0]);
        fx.AddImage(images[1]);
        fx.LoadImage(1);
        Assert.Equal(Color.Blue.ToArgb(), Shown(fx, fx.Width / 2, fx.Height / 2).ToArgb());
    }

    [Fact]
    public void AppearanceIsDrawn()
    {
        AxFX fx = Hosted(new AxFX());
        fx.BackColor = Color.Yellow;
        fx.BorderColor = Color.Navy;
        fx.BorderWidth = 3;
        fx.BorderVisible = true;
        fx.FixedPalette = true;
        fx.TabStop = false;
        fx.Enabled = false;
        // Point (1,1) lies within the 3-pixel navy border, and point (10,10) lies in the yellow
        // back colour.
        Assert.Equal(Color.Navy.ToArgb(), Shown(fx, 1, 1).ToArgb());
        Assert.Equal(Color.Yellow.ToArgb(), Shown(fx, 10, 10).ToArgb());
        Assert.Equal(Color.Yellow.ToArgb(), fx.BackColor.ToArgb());
        Assert.True(fx.FixedPalette);
        Assert.False(fx.TabStop);
        Assert.False(fx.Enabled);
    }

    [Fact]
    public void AboutBoxAndWorkShopShowTheirWindows()
    {
        string[] images = Images(Color.Red);
        AxFX fx = Hosted(new AxFX());
        fx.AddImage(images[0], EFFECTS.Shapes);
        string about = null, listed = null;
        Press("OK", m => about = MessageText(m));
        fx.AboutBox();
        Assert.Contains("Slideshow", about);
        // The workshop window lists each image as its path, two spaces and its effect name, read
        // here from the first list box item.
        Press("OK", w => listed = (string)Find<ListBox>(w, l => true).Items[0]);
        fx.WorkShop();
        Assert.StartsWith(images[0] + "  Shapes", listed);
    }
}
