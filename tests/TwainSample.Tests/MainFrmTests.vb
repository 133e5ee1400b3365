''' <summary>
''' Drives the TwainSample main window through its menus and checks what the ImgMan control then
''' holds and shows. File dialogs are answered by ChooseFile, which queues a reply before the menu
''' click, so the modal dialog is filled in from the UI-thread timer while PerformClick waits. The
''' next modal dialog to open takes each reply, so replies are queued in the order the dialogs
''' appear. Input files come from MakeTiff's 80 by 60 one-colour pages, so a pixel read through
''' Shown tells which page is on screen. Next from the last page is expected to wrap to page 1 and
''' Previous from page 1 to the last, with the caption reading Page n of m, while saving keeps the
''' 80 by 60 size for PNG and both pages for TIFF.
''' </summary>
Public Class MainFrmTests
    <Fact>
    Public Sub StartFillsTheWindowAndFollowsResizes()
        Using f As New MainFrm()
            f.Show()
            Assert.Equal(f.ClientSize, f.ImgMan.Size)
            f.ClientSize = New Size(300, 200)
            Application.DoEvents()
            Assert.Equal(New Size(300, 200), f.ImgMan.Size)
            Assert.Equal(f.ImgMan.ClientSize, f.ImgMan.Controls(0).Size)
        End Using
    End Sub

    <Fact>
    Public Sub FileOpenShowsThePageMenuOnlyForMultiPageFiles()
        Using f As New MainFrm()
            f.Show()
            ChooseFile(MakeTiff(Color.Red, Color.Green, Color.Blue))
            f.mnuFileOpen.PerformClick()
            Assert.Equal(3, f.ImgMan.Pages)
            Assert.True(f.mnuPage.Visible)
            ChooseFile(MakeTiff(Color.Red))
            f.mnuFileOpen.PerformClick()
            Assert.Equal(1, f.ImgMan.Pages)
            Assert.False(f.mnuPage.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PagesWrapAroundAndTheCaptionTellsThePage()
        Using f As New MainFrm()
            f.Show()
            ChooseFile(MakeTiff(Color.Red, Color.Lime, Color.Blue))
            f.mnuFileOpen.PerformClick()
            f.mnuPageNext.PerformClick()
            Assert.Equal("Page 2 of 3", f.Text)
            Assert.Equal(Color.Lime.ToArgb(), Shown(f.ImgMan, 5, 5).ToArgb())
            f.mnuPageLast.PerformClick()
            Assert.Equal("Page 3 of 3", f.Text)
            f.mnuPageNext.PerformClick()
            Assert.Equal("Page 1 of 3", f.Text)
            Assert.Equal(Color.Red.ToArgb(), Shown(f.ImgMan, 5, 5).ToArgb())
            f.mnuPagePrevious.PerformClick()
            Assert.Equal("Page 3 of 3", f.Text)
            f.mnuPagePrevious.PerformClick()
            Assert.Equal("Page 2 of 3", f.Text)
            f.mnuPageFirst.PerformClick()
            Assert.Equal("Page 1 of 3", f.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FileSaveWritesTheChosenFormat()
        Using f As New MainFrm()
            f.Show()
            ChooseFile(MakeTiff(Color.Red, Color.Blue))
            f.mnuFileOpen.PerformClick()
            Dim png As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".png")
            ChooseFile(png)
            f.mnuFileSave.PerformClick()
            Using saved As Image = Image.FromFile(png)
                Assert.Equal(Imaging.ImageFormat.Png.Guid, saved.RawFormat.Guid)
                Assert.Equal(New Size(80, 60), saved.Size)
            End Using
            Dim tif As String = IO.Path.ChangeExtension(png, ".tif")
            ChooseFile(tif)
            f.mnuFileSave.PerformClick()
            Assert.Equal(2, Stubs.TiffCodec.Read(tif).Count)
        End Using
    End Sub

    <Fact>
    Public Sub FileExitClosesTheWindow()
        Dim f As New MainFrm()
        ShowActive(f)
        f.mnuFileExit.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
