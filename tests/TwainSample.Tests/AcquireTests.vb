Imports BitMiracle.LibTiff.Classic

Public Class AcquireTests
    ''' <summary>
    ''' Runs once before any test in the class, so every scan here reads three dark blue 850 by 1170
    ''' pages from the folder that ScannerPages names; the tests still expect 850 by 1100 for US
    ''' Letter, so the chosen paper size, not the image size, sets the scanned size.
    ''' </summary>
    Shared Sub New()
        ScannerPages(Color.DarkBlue, Color.DarkBlue, Color.DarkBlue)
    End Sub

    ''' <summary>
    ''' The scan writes its pages to this file in the test's base folder, and CompressionOf reads it
    ''' back after btnScan.
    ''' </summary>
    Private ReadOnly scanFile As String = AppDomain.CurrentDomain.BaseDirectory & "multi.tif"
    ''' <summary>
    ''' Text log in the same folder of what the source negotiated, searched after a scan for lines
    ''' such as NegotiateCapability Contrast 5.
    ''' </summary>
    Private ReadOnly logFile As String = AppDomain.CurrentDomain.BaseDirectory & "imtwain.txt"

    Private Shared Function OpenAcquire(ByVal f As MainFrm) As Acquire
        f.Show()
        f.mnuScanAcquire.PerformClick()
        Return Application.OpenForms.OfType(Of Acquire)().Last()
    End Function

    ''' <summary>
    ''' Walks the whole tree depth first, because a setting may sit below other nodes, and returns
    ''' the first node whose text starts with the label, or Nothing when none does.
    ''' </summary>
    Private Shared Function Node(ByVal a As Acquire, ByVal label As String) As TreeNode
        Dim all As New List(Of TreeNode)
        Dim walk As Action(Of TreeNodeCollection) = Sub(nodes)
                                                        For Each n As TreeNode In nodes
                                                            all.Add(n)
                                                            walk(n.Nodes)
                                                        Next
                                                    End Sub
        walk(a.TreeView.Nodes)
        ' A prefix match, so a label needs its colon when it is the start of a longer one: Duplex:
        ' does not find Duplex Enabled:, while the bare Duplex in the first test would find
        ' either.
        Return all.FirstOrDefault(Function(n) n.Text.StartsWith(label))
    End Function

    ''' <summary>Selects the setting's node and commits a combo item, as a user's pick does.</summary>
    Private Shared Sub Choose(ByVal a As Acquire, ByVal label As String, ByVal item As String)
        a.TreeView.SelectedNode = Node(a, label)
        Assert.True(a.Combo.Visible)
        a.Combo.SelectedIndex = a.Combo.Items.IndexOf(item)
        ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, which WinForms
        ' raises only for a user's pick, so the protected raiser is invoked by reflection.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(a.Combo, {EventArgs.Empty})
    End Sub

    Private Shared Function CompressionOf(ByVal file As String) As Compression
        Using t As Tiff = Tiff.Open(file, "r")
            ' The COMPRESSION field of the first directory holds the code in its first value, cast
            ' to LibTiff's Compression enum.
            Return CType(t.GetField(TiffTag.COMPRESSION)(0).ToInt(), Compression)
        End Using
    End Function

    <Fact>
    Public Sub TheTreeShowsTheCurrentSourcesSettings()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            Assert.NotNull(Node(a, "Scanner:  Flatbed Scanner"))
            Assert.NotNull(Node(a, "Paper Size:  US Letter"))
            Assert.NotNull(Node(a, "Pixel Type:  TWPT RGB"))
            Assert.NotNull(Node(a, "Auto Bright:  OFF"))
            Assert.Null(Node(a, "Duplex"))
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingTheOtherScannerRebuildsTheTree()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            Choose(a, "Scanner:", "Sheet Feeder")
            Assert.NotNull(Node(a, "Scanner:  Sheet Feeder"))
            Assert.NotNull(Node(a, "Duplex Enabled:  OFF"))
            ' The feeder's tree has a Custom Paper Size node instead, so the prefix Paper Size: no
            ' longer matches any node.
            Assert.Null(Node(a, "Paper Size:"))
        End Using
    End Sub

    <Fact>
    Public Sub TheFeedersPaperSizeIsTheSizeItScans()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            Choose(a, "Scanner:", "Sheet Feeder")
            Assert.NotNull(Node(a, "Custom Paper Size:  US Legal"))
            a.btnScan.PerformClick()
            ' US Legal is 8.5 by 14 inches, which at 100 dpi is 850 by 1400 pixels.
            Assert.Equal(New Size(850, 1400), New Size(f.ImgMan.ImageWidth, f.ImgMan.ImageHeight))
        End Using
    End Sub

    <Fact>
    Public Sub TheFeedersDuplexIsChosenByName()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            Choose(a, "Scanner:", "Sheet Feeder")
            a.TreeView.SelectedNode = Node(a, "Duplex:")
            Assert.Equal({"None", "One Pass", "Two Pass"}, a.Combo.Items.Cast(Of String)())
            Assert.Equal("One Pass", a.Combo.SelectedItem)
            Choose(a, "Duplex:", "Two Pass")
            a.btnScan.PerformClick()
            ' The value sent is 2, the position of Two Pass in the list None, One Pass, Two Pass,
            ' not the item's text.
            Assert.Contains("NegotiateCapability Duplex 2", File.ReadAllText(logFile))
        End Using
    End Sub

    <Fact>
    Public Sub ScanWritesEveryPageAndTheMainWindowShowsThem()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            a.btnScan.PerformClick()
            ' A finished scan leaves the dialog hidden.
            Assert.False(a.Visible)
            Assert.Equal(3, f.ImgMan.Pages)
            Assert.True(f.mnuPage.Visible)
            Assert.Equal(850, f.ImgMan.ImageWidth)
            Assert.Equal(1100, f.ImgMan.ImageHeight)
            ' Colour pages are written with LZW, unlike the two-colour case below, which gets
            ' Group 4.
            Assert.Equal(Compression.LZW, CompressionOf(scanFile))
            Dim log As String = File.ReadAllText(logFile)
            Assert.Contains("MaxPages 20", log)
            Assert.Contains("ScanPage False", log)
        End Using
    End Sub

    <Fact>
    Public Sub EditedSettingsAreNegotiatedAndTwoColourPagesGetGroup4()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            Choose(a, "Pixel Type:", "TWPT BW")
            a.TreeView.SelectedNode = Node(a, "Brightness:")
            Assert.True(a.UpDown.Visible)
            ' Brightness is edited with the up-down and Contrast with the text box, and each
            ' editor is checked to be the visible one before it is set.
            a.UpDown.Value = 100
            a.TreeView.SelectedNode = Node(a, "Contrast:")
            Assert.True(a.TextBox.Visible)
            a.TextBox.Text = "5"
            ' Moves the selection off the edited nodes to one starting with Device before the tree
            ' text is checked and the scan runs.
            a.TreeView.SelectedNode = Node(a, "Device")
            Assert.NotNull(Node(a, "Pixel Type:  TWPT BW"))
            a.btnScan.PerformClick()
            Dim log As String = File.ReadAllText(logFile)
            ' 0 is the TWAIN code for TWPT BW.
            Assert.Contains("NegotiateCapability Pixel_Type 0", log)
            Assert.Contains("NegotiateCapability Brightness 100", log)
            Assert.Contains("NegotiateCapability Contrast 5", log)
            Assert.Equal(2, f.ImgMan.ImageColors)
            ' With two colours, the page is saved with CCITT Group 4 instead of LZW.
            Assert.Equal(Compression.CCITTFAX4, CompressionOf(scanFile))
        End Using
    End Sub

    <Fact>
    Public Sub AValueTheSourceCantConvertIsRefusedAndTheScanGoesOn()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            a.TreeView.SelectedNode = Node(a, "Contrast:")
            a.TextBox.Text = "abc"
            a.btnScan.PerformClick()
            ' The refused value is logged and skipped, and the scan still yields all three pages.
            Assert.Contains("NegotiateCapability Contrast abc refused", File.ReadAllText(logFile))
            Assert.Equal(3, f.ImgMan.Pages)
        End Using
    End Sub

    <Fact>
    Public Sub A4PaperIsSentInCentimetres()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            Choose(a, "Paper Size:", "A4 Letter")
            a.btnScan.PerformClick()
            ' A4 is 21 by 29.7 cm, about 8.27 by 11.69 inches, which at 100 dpi rounds to 827 by
            ' 1169 pixels.
            Assert.Equal(827, f.ImgMan.ImageWidth)
            Assert.Equal(1169, f.ImgMan.ImageHeight)
        End Using
    End Sub

    <Fact>
    Public Sub CancelHidesTheDialog()
        Using f As New MainFrm(), a As Acquire = OpenAcquire(f)
            ' Cancel only hides the dialog, so the later menu click makes the same instance
            ' visible again.
            a.btnCancel.PerformClick()
            Assert.False(a.Visible)
            f.mnuScanAcquire.PerformClick()
            Assert.True(a.Visible)
        End Using
    End Sub
End Class
