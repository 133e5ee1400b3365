''' <summary>
''' Drives the imgmantest Form1 through its menus and checks its caption, its menu states and what
''' its IM control holds and shows. Opened is the common start: it turns the attribute message off
''' through MenuItem1, answers the file dialog with ChooseFile and makes the form active again.
''' Inputs come from MakeTiff's 80 by 60 one-colour pages, so a pixel read through Shown tells which
''' page is drawn or how large it is drawn. Message boxes are answered with Press, whose callback
''' captures their text before the button is pressed.
''' </summary>
Public Class Form1Tests
    ''' <summary>Starts Form1 and opens a TIFF with a page of each colour, attributes not shown.</summary>
    Private Shared Function Opened(ByVal ParamArray colors As Color()) As Form1
        Return Opened(MakeTiff(colors))
    End Function

    ''' <summary>Starts Form1 and opens the file, attributes not shown.</summary>
    Friend Shared Function Opened(ByVal file As String) As Form1
        Dim f As New Form1()
        ShowActive(f)
        f.MenuItem1.PerformClick()
        ChooseFile(file)
        f.mnuOpen.PerformClick()
        ShowActive(f) ' the window manager hands the focus back after the file dialog, as a user's click would
        Return f
    End Function

    ''' <summary>
    ''' Raises the menu's Popup event through the protected OnPopup, and the Colors tests expect the
    ''' items' enabling to be brought up to date by it.
    ''' </summary>
    Private Shared Sub Popup(ByVal menu As MenuItem)
        GetType(MenuItem).GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub FileOpenShowsCaptionAttributesAndMenus()
        Using f As New Form1()
            f.Show()
            Dim file As String = MakeTiff(Color.Red, Color.Blue)
            Dim text As String = Nothing
            ChooseFile(file)
            ' Replies are taken in queue order, so the file dialog gets the file name and the
            ' attribute message box that follows gets OK, after its caption and text are captured.
            Press("OK", Sub(m) text = m.Text & ":" & MessageText(m))
            f.mnuOpen.PerformClick()
            ' 16777216 is 2 to the 24th, the colour count of a 24-bit page, followed by the size
            ' and the page position.
            Assert.Equal(file & " 16777216-colors, 80w x 60h Page 1 of 2", f.Text)
            Assert.StartsWith("Image Attributes:Format: Attrib.Name", text)
            Assert.Contains("IMAGEWIDTH: ", text)
            Assert.True(f.mnuView.Visible)
            Assert.True(f.mnuOptions.Visible)
            Assert.True(f.mnuPrint.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ShowAttributesOffOpensWithoutTheMessage()
        Using f As New Form1()
            f.Show()
            f.MenuItem1.PerformClick()
            Assert.False(f.MenuItem1.Checked)
            Dim shown As Boolean = False
            ChooseFile(MakeTiff(Color.Red))
            ' If a message box opens anyway, this reply records it and closes it; ClearReplies
            ' drops the reply when no dialog took it, so it cannot answer another test's dialog.
            Answer(Sub(m)
                       shown = True
                       m.Close()
                   End Sub)
            f.mnuOpen.PerformClick()
            ClearReplies()
            Assert.False(shown)
            Assert.Equal(1, f.IM.Pages)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsksBeforeReplacingTheOpenedFile()
        Using f As Form1 = Opened(Color.Red, Color.Blue)
            ' Rotating the 80 by 60 page makes it 60 wide, and after Yes the saved file has both
            ' pages with the first 60 wide; the second rotation turns it back to 80, and after No
            ' the file must still be 60 wide.
            f.mnuRot90.PerformClick()
            Dim prompt As String = Nothing
            Press("Yes", Sub(m) prompt = MessageText(m))
            f.mnuSave.PerformClick()
            Assert.Contains(f.IM.Picture, prompt)
            Dim pages As List(Of Stubs.Page) = Stubs.TiffCodec.Read(f.IM.Picture)
            Assert.Equal(2, pages.Count)
            Assert.Equal(60, pages(0).Width)
            f.mnuRot90.PerformClick()
            Press("No")
            f.mnuSave.PerformClick()
            Assert.Equal(60, Stubs.TiffCodec.Read(f.IM.Picture)(0).Width)
        End Using
    End Sub

    ''' <summary>Adds a 1-bit page of red and blue in a palette and a page of 8-bit grey with an alpha sample.</summary>
    Private Shared Sub AddPaletteAndGreyAlphaPages(ByVal file As String)
        Using t As Tiff = Tiff.Open(file, "a")
            For Each grey As Boolean In {False, True}
                t.SetField(TiffTag.IMAGEWIDTH, 16)
                t.SetField(TiffTag.IMAGELENGTH, 1)
                t.SetField(TiffTag.BITSPERSAMPLE, If(grey, 8, 1))
                t.SetField(TiffTag.SAMPLESPERPIXEL, If(grey, 2, 1))
                t.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
                ' One row of 16 pixels takes 32 bytes in the grey page (two 8-bit samples each)
                ' and 2 bytes in the palette page (1 bit each); VB array bounds are inclusive,
                ' hence 31 and 1.
                Dim row(If(grey, 31, 1)) As Byte
                If grey Then
                    t.SetField(TiffTag.PHOTOMETRIC, Photometric.MINISBLACK)
                    ' The second sample of each grey pixel is declared unassociated alpha and
                    ' written as 255, while grey rises by 16 per pixel from 0 to 240.
                    t.SetField(TiffTag.EXTRASAMPLES, 1, New Short() {ExtraSample.UNASSALPHA})
                    For x As Integer = 0 To 15
                        row(2 * x) = CByte(x * 16)
                        row(2 * x + 1) = 255
                    Next
                Else
                    t.SetField(TiffTag.PHOTOMETRIC, Photometric.PALETTE)
                    t.SetField(TiffTag.COLORMAP, New Short() {-1, 0}, New Short() {0, 0}, New Short() {0, -1})
                    row(0) = &H55
                    row(1) = &HF
                End If
                t.WriteScanline(row, 0)
                ' Each pass ends its own directory, so the file holds three pages: MakeTiff's
                ' 24-bit red page, the palette page and the grey page.
                t.WriteDirectory()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub GreyWithAlphaHas256ColoursAndEveryPageSavesBackIntact()
        Dim file As String = MakeTiff(Color.Red)
        AddPaletteAndGreyAlphaPages(file)
        Dim before As List(Of Stubs.Page) = Stubs.TiffCodec.Read(file)
        Using f As Form1 = Opened(file)
            f.mnuNextPage.PerformClick()
            f.mnuNextPage.PerformClick()
            ' The third page is the 8-bit grey one, so the caption reports 256 colours at 16 by 1.
            Assert.Contains(" 256-colors, 16w x 1h Page 3 of 3", f.Text)
            Press("Yes")
            f.mnuSave.PerformClick()
        End Using
        Dim after As List(Of Stubs.Page) = Stubs.TiffCodec.Read(file)
        ' Saving keeps each page's depth, 24, 1 and 8 in order, and its pixels as read before the
        ' file was opened.
        Assert.Equal({24, 1, 8}, after.Select(Function(p) p.Depth))
        For i As Integer = 0 To 2
            Assert.Equal(before(i).Pixels, after(i).Pixels)
        Next
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheChosenFile()
        Using f As Form1 = Opened(Color.Red)
            Dim bmp As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".bmp")
            ChooseFile(bmp)
            f.mnuSaveAs.PerformClick()
            Using saved As Image = Image.FromFile(bmp)
                Assert.Equal(Imaging.ImageFormat.Bmp.Guid, saved.RawFormat.Guid)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CloseClearsTheImageAndHidesTheMenus()
        Using f As Form1 = Opened(Color.Red)
            f.mnuClose.PerformClick()
            ' Closing leaves Picture empty and puts the caption back to the program's title.
            Assert.Equal("", f.IM.Picture)
            Assert.Equal("ImgMan8 ActiveX .NET Test", f.Text)
            Assert.False(f.mnuView.Visible)
            Assert.False(f.mnuPrint.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheProgram()
        Dim f As New Form1()
        f.Show()
        f.mnuExit.PerformClick()
        Assert.False(f.Visible)
        ' Takes the quit message that Application.Exit posts, which would end the next test's dialog.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ViewMenusScaleTheImage()
        Using f As Form1 = Opened(Color.Red)
            Dim host As Control = f.IM.Controls(0)
            Dim w As Integer = host.Width, h As Integer = host.Height
            f.mnuStretch.PerformClick()
            ' Stretched, the red page reaches the host's bottom right; at no scale it covers only
            ' 80 by 60, so (75,55) is red and (85,65) is not; at 200 percent (155,115) lies inside
            ' 160 by 120, and at 50 percent (45,35) lies outside 40 by 30.
            Assert.Equal(Color.Red.ToArgb(), Shown(f.IM, w - 3, h - 3).ToArgb())
            f.mnuNoScale.PerformClick()
            Assert.Equal(Color.Red.ToArgb(), Shown(f.IM, 75, 55).ToArgb())
            Assert.NotEqual(Color.Red.ToArgb(), Shown(f.IM, 85, 65).ToArgb())
            f.mnu200.PerformClick()
            Assert.Equal(Color.Red.ToArgb(), Shown(f.IM, 155, 115).ToArgb())
            f.mnu150.PerformClick()
            Assert.Equal(150, f.IM.Magnification)
            f.mnu50.PerformClick()
            Assert.NotEqual(Color.Red.ToArgb(), Shown(f.IM, 45, 35).ToArgb())
            f.mnu25.PerformClick()
            Assert.Equal(25, f.IM.Magnification)
            f.mnuMaintainAspect.PerformClick()
            ' Keeping the aspect scales by the smaller ratio; a 400 by 240 host, for example,
            ' gives min(5, 4) = 4, a red area of 320 by 240.
            Dim s As Double = Math.Min(w / 80, h / 60)
            Assert.Equal(Color.Red.ToArgb(), Shown(f.IM, CInt(80 * s) - 3, CInt(60 * s) - 3).ToArgb())
            Assert.Equal(IMActX8.enumAutoScale.MaintainAspect, f.IM.AutoScale)
        End Using
    End Sub

    <Fact>
    Public Sub NextAndPreviousPageFollowTheMenuEnabling()
        Using f As Form1 = Opened(Color.Red, Color.Lime, Color.Blue)
            ' PerformSelect raises the View menu's Select event, after which only Next is expected
            ' to be enabled on the first page and only Previous on the last.
            f.mnuView.PerformSelect()
            Assert.True(f.mnuNextPage.Enabled)
            Assert.False(f.mnuPrevious.Enabled)
            f.mnuNextPage.PerformClick()
            f.mnuNextPage.PerformClick()
            Assert.EndsWith("Page 3 of 3", f.Text)
            Assert.Equal(Color.Blue.ToArgb(), Shown(f.IM, 5, 5).ToArgb())
            f.mnuView.PerformSelect()
            Assert.False(f.mnuNextPage.Enabled)
            Assert.True(f.mnuPrevious.Enabled)
            f.mnuPrevious.PerformClick()
            Assert.EndsWith("Page 2 of 3", f.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RotateTurnsTheImage()
        Using f As Form1 = Opened(Color.Red)
            f.mnuRot90.PerformClick()
            Assert.Equal(New Size(60, 80), New Size(f.IM.ImageWidth, f.IM.ImageHeight))
            f.mnuRot180.PerformClick()
            Assert.Equal(New Size(60, 80), New Size(f.IM.ImageWidth, f.IM.ImageHeight))
            f.mnuRot270.PerformClick()
            Assert.Equal(New Size(80, 60), New Size(f.IM.ImageWidth, f.IM.ImageHeight))
            Assert.Equal(Color.Red.ToArgb(), Shown(f.IM, 40, 30).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ColoursChangeAndTheMenusFollowTheCount()
        Using f As Form1 = Opened(Color.Red)
            Popup(f.mnuColors)
            ' A 24-bit page cannot gain colours, so Increase is off; after reducing to 256, the
            ' 256-colour and 8-bit items are off and Increase is on; at 2 colours Reduce is off.
            Assert.False(f.mnuIncrease.Enabled)
            Assert.True(f.mnuReduce.Enabled)
            f.mnu256Colors.PerformClick()
            Assert.Equal(256, f.IM.ImageColors)
            Popup(f.mnuColors)
            Assert.False(f.mnu256Colors.Enabled)
            Assert.False(f.mnu8bit.Enabled)
            Assert.True(f.mnuIncrease.Enabled)
            f.mnu16colors.PerformClick()
            Assert.Equal(16, f.IM.ImageColors)
            Popup(f.mnuColors)
            Assert.True(f.mnu8bit.Enabled)
            f.mnu2colors.PerformClick()
            Assert.Equal(2, f.IM.ImageColors)
            Popup(f.mnuColors)
            Assert.False(f.mnuReduce.Enabled)
            ' The bit-depth items give 2 to the power of the depth: 4 bits gives 16, 8 gives 256
            ' and 24 gives 16777216.
            f.mnu4bit.PerformClick()
            Assert.Equal(16, f.IM.ImageColors)
            f.mnu8bit.PerformClick()
            Assert.Equal(256, f.IM.ImageColors)
            f.mnu24bit.PerformClick()
            Assert.Equal(16777216, f.IM.ImageColors)
        End Using
    End Sub

    <Fact>
    Public Sub PaintBringsTheCaptionBack()
        Using f As Form1 = Opened(Color.Red)
            Dim caption As String = f.Text
            f.Text = "ImgMan8 ActiveX .NET Test"
            ' Repainting the control is expected to put back the file caption that was
            ' overwritten.
            f.IM.Refresh()
            Application.DoEvents()
            Assert.Equal(caption, f.Text)
        End Using
    End Sub
End Class
