''' <summary>
''' Checks the Scale dialog that Form1's Scale menu opens, from its width and height boxes to the
''' resulting image size. Each test queues an InScale reply before clicking the menu, so the dialog
''' is filled in and closed from the UI-thread timer while PerformClick waits. A message box raised
''' by the dialog takes the next queued reply. With Maintain Aspect on, typing one side sets the
''' other from the current image ratio, rounded to whole pixels, and the test images start at 80 by
''' 60.
''' </summary>
Public Class ScaleTests
    ''' <summary>Answers the Scale dialog that the next Scale click opens.</summary>
    Private Shared Sub InScale(ByVal work As Action(Of frmScale))
        Answer(Sub(d) work(CType(d, frmScale)))
    End Sub

    <Fact>
    Public Sub OkScalesKeepingTheAspect()
        Using f As Form1 = Form1Tests.Opened(MakeTiff(Color.Red))
            InScale(Sub(d)
                        d.tbWidth.Text = "40"
                        ' 40 wide at the 80 by 60 ratio gives 40 × 60 / 80 = 30 high.
                        Assert.Equal("30", d.tbHeight.Text)
                        d.cbOK.PerformClick()
                    End Sub)
            f.mnuScale.PerformClick()
            Assert.Equal(New Size(40, 30), New Size(f.IM.ImageWidth, f.IM.ImageHeight))
        End Using
    End Sub

    <Fact>
    Public Sub TypingAHeightWithTheAspectKeptSetsTheWidthAndKeepsTheHeight()
        Using f As Form1 = Form1Tests.Opened(MakeTiff(Color.Red))
            f.mnuRot90.PerformClick()
            Dim typed As String = Nothing
            InScale(Sub(d)
                        ' With the height box active, the height is the typed side; the rotated
                        ' image is 60 by 80, so 50 high gives 50 × 60 / 80 = 37.5 wide, shown as
                        ' 38.
                        d.ActiveControl = d.tbHeight
                        d.tbHeight.Text = "50"
                        typed = d.tbWidth.Text & "x" & d.tbHeight.Text
                        d.cbOK.PerformClick()
                    End Sub)
            f.mnuScale.PerformClick()
            Assert.Equal("38x50", typed)
            Assert.Equal(New Size(38, 50), New Size(f.IM.ImageWidth, f.IM.ImageHeight))
        End Using
    End Sub

    <Fact>
    Public Sub InitialSizeAndCancelLeaveTheImage()
        Using f As Form1 = Form1Tests.Opened(MakeTiff(Color.Red))
            InScale(Sub(d)
                        d.chbMaintainAspect.Checked = False
                        d.tbWidth.Text = "20"
                        d.tbHeight.Text = "10"
                        d.cbInitial.PerformClick()
                        ' Initial puts back the image's own 80 by 60, and Cancel then discards the
                        ' 20 typed afterwards.
                        Assert.Equal("80", d.tbWidth.Text)
                        Assert.Equal("60", d.tbHeight.Text)
                        d.tbWidth.Text = "20"
                        d.cbCancel.PerformClick()
                    End Sub)
            f.mnuScale.PerformClick()
            Assert.Equal(New Size(80, 60), New Size(f.IM.ImageWidth, f.IM.ImageHeight))
        End Using
    End Sub

    <Fact>
    Public Sub NonNumericInputIsReported()
        Using f As Form1 = Form1Tests.Opened(MakeTiff(Color.Red))
            Dim message As String = Nothing
            InScale(Sub(d)
                        d.chbMaintainAspect.Checked = False
                        d.tbWidth.Text = "wide"
                        d.cbOK.PerformClick()
                    End Sub)
            Press("OK", Sub(m) message = MessageText(m))
            f.mnuScale.PerformClick()
            Assert.Equal("Please put a valid value for Width and Height!", message)
            ' The rejected input leaves the width at 80.
            Assert.Equal(80, f.IM.ImageWidth)
        End Using
    End Sub

    ''' <summary>A 2-colour page of one-pixel black and white columns.</summary>
    Private Shared Function Stripes() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".tif")
        Dim px(40 * 10 - 1) As Integer
        For i As Integer = 0 To px.Length - 1
            px(i) = If(i Mod 2 = 0, Color.Black, Color.White).ToArgb()
        Next
        ' Even pixels are black and odd ones white, so each row alternates starting with black,
        ' and the dialog is expected to enable rbScale1 for this 1-bit page.
        Stubs.TiffCodec.Write(path, {New Stubs.Page(40, 10, 1, 100, px)}, IMActX8.enumCompression.Group4, False)
        Return path
    End Function

    <Fact>
    Public Sub TheChosenMethodDecidesWhichPixelsStay()
        Using f As Form1 = Form1Tests.Opened(Stripes())
            InScale(Sub(d)
                        Assert.True(d.rbScale1.Enabled)
                        d.rbScale1.Checked = True
                        d.tbWidth.Text = "20"
                        d.cbOK.PerformClick()
                    End Sub)
            f.mnuScale.PerformClick()
            ' Halving the width with rbScale1 selects AndBits and keeps the top left pixel black,
            ' and the second scale to 10 wide with rbScale2 keeps it black as well.
            Assert.Equal(IMActX8.enumScaleMethod.AndBits, f.IM.ScaleMethod)
            Assert.Equal(Color.Black.ToArgb(), Shown(f.IM, 1, 1).ToArgb())
            InScale(Sub(d)
                        d.rbScale2.Checked = True
                        d.tbWidth.Text = "10"
                        d.cbOK.PerformClick()
                    End Sub)
            f.mnuScale.PerformClick()
            Assert.Equal(Color.Black.ToArgb(), Shown(f.IM, 1, 1).ToArgb())
        End Using
    End Sub
End Class
