Public Class ScanTests
    Shared Sub New()
        ScannerPages(Color.Red, Color.Lime, Color.Blue)
    End Sub

    Private Shared Function Started() As Form1
        Dim f As New Form1()
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub SelectSourceChangesTheScanner()
        Using f As Form1 = Started()
            Answer(Sub(d)
                       Find(Of ListBox)(d, Function(l) True).SelectedItem = "Sheet Feeder"
                       Find(Of Button)(d, Function(b) b.Text = "OK").PerformClick()
                   End Sub)
            f.mnuSelectSource.PerformClick()
            Assert.Equal("Sheet Feeder", f.IMTwain.CurrentSource.ProductName)
        End Using
    End Sub

    <Fact>
    Public Sub ScanPortionTakesTheQuarterToHalfOfTheScanner()
        Using f As Form1 = Started()
            f.mnuScanPortion.PerformClick()
            ' A quarter of the 850 by 1170 page is 212.5 by 292.5, so either rounding is accepted,
            ' and its top left is red, from the first page.
            Assert.InRange(f.IM.ImageWidth, 212, 213)
            Assert.InRange(f.IM.ImageHeight, 292, 293)
            Assert.Equal(16777216, f.IM.ImageColors)
            Assert.Equal(Color.Red.ToArgb(), Shown(f.IM, 5, 5).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ScanMultipageShowsTheLastPage()
        Using f As Form1 = Started()
            f.mnuScanMulti.PerformClick()
            Assert.Equal(Color.Blue.ToArgb(), Shown(f.IM, 5, 5).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ScanFullPageWithTheScannerWindow()
        Using f As Form1 = Started()
            Dim message As String = Nothing
            Press("OK", Sub(m) message = MessageText(m))
            Press("Scan")
            f.mnuScanFull.PerformClick()
            Assert.Equal("Using Centimeters", message)
            Assert.Equal(New Size(850, 1170), New Size(f.IM.ImageWidth, f.IM.ImageHeight))
        End Using
    End Sub
End Class
