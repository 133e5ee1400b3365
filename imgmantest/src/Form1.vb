''' <summary>
''' Hosts an imaging control (IM) and a TWAIN scanning control (IMTwain), and its menu handlers
''' open, save, close, rescale, rotate, recolor, page through, scan into and print the image held by
''' IM. IM is the shared state: its Picture, PageNumber, Pages and ImageColors drive the caption and
''' decide which menu items are visible or enabled. Opening a file first checks that a picture was
''' loaded, then updates the caption, shows the menus, sets the paging items and may list the image
''' attributes. Each scan handler sets up the source, gives any returned DIB handle to IM.hDIB, then
''' closes the source. Printing moves IM.PageNumber forward one page per printed page.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Set in Load and shown again on Activated and Close; UpdateCaption replaces it with image
    ''' details at other times.
    ''' </summary>
    Private defaultCaption As String
    Private gintPageNumber As Integer
    ''' <summary>
    ''' Decides whether mnuOpen_Click shows the attribute message box; Load sets it to True and
    ''' MenuItem1_Click toggles it.
    ''' </summary>
    Private bShowAttributes As Boolean

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        defaultCaption = "ImgMan8 ActiveX .NET Test"
        Me.Text = defaultCaption
        ' Set once at load, so every SaveAs call in this form runs with the Prompt overwrite mode.
        IM.Overwrite = IMActX8.enumOverwrite.Prompt
        bShowAttributes = True
    End Sub

    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This puts the plain caption back each time the form regains focus, until IM's next
        ' PaintEvent calls UpdateCaption again.
        Me.Text = defaultCaption
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        On Error GoTo ErrOpenHandler
        Dim attrib As IMActX8.Attribute
        Dim attS As String = "Format: Attrib.Name Attrib.Type Attrib.Value Attrib.Flag" + vbCr + vbCr
        IM.GetFileName()
        ' An empty Picture after GetFileName means nothing was loaded, so the handler leaves
        ' before the caption or menus change.
        If IM.Picture = "" Then Exit Sub
        UpdateCaption()
        ' The menus are shown before CheckPages runs, so the paging items are correct as soon as
        ' the View menu appears.
        doMenus(True)
        CheckPages()
        IM.Refresh()

        Dim tmpAttributes As IMActX8.Attributes
        If bShowAttributes Then
            tmpAttributes = CType(IM.ImageAttributes, IMActX8.Attributes) 'local var to hold for us to get it from IM properties
            ' attS grows by one line per attribute, after the header line and a blank line.
            For Each attrib In tmpAttributes
                ' Attributes whose flags have the high bit set are listed with their flags and no
                ' value. All others show their value and their flags in hex.
                If (attrib.Flags And &H80000000) <> 0 Then
                    attS = attS & attrib.Name & ": " & CStr(attrib.Type.ToString) & " Data Array " & CStr(attrib.Flags) & vbCr
                Else
                    attS = attS & attrib.Name & ": " & attrib.Type.ToString & " " & System.Convert.ToString(attrib.Value) & " " & Hex(attrib.Flags) & vbCr
                End If
            Next
            MsgBox(attS, MsgBoxStyle.OKOnly, "Image Attributes")
        Else
            Exit Sub
        End If
        Exit Sub
ErrOpenHandler:
        ' Error 32526 resumes at the statement after the failing one. Any other error ends the
        ' handler with its message.
        If Err.Number = 32526 Then Resume Next
        MsgBox(Err.Description)
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        If IM.Picture = "" Then Exit Sub

        IM.hImage = IM.hImage
        ' Passing Missing.Value leaves SaveAs's optional second argument out, and the file is
        ' saved under its current Picture path.
        IM.SaveAs(IM.Picture, System.Reflection.Missing.Value)
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        If IM.Picture = "" Then Exit Sub

        ' An empty name is passed here instead of the current path, which is the only difference
        ' from mnuSave_Click.
        IM.SaveAs("", System.Reflection.Missing.Value)
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        ' Clearing Picture and refreshing empties the display; doMenus(False) then hides View and
        ' Options and disables Print.
        IM.Picture = ""
        Me.IM.Refresh()
        Me.Text = defaultCaption
        doMenus(False)

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' IM is released before the application is asked to exit.
        IM = Nothing
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub mnuNoScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNoScale.Click
        ' NoScale is set before Magnification, as in the percentage handlers further down, and 100
        ' gives the image at its own size.
        IM.AutoScale = IMActX8.enumAutoScale.NoScale
        IM.Magnification = 100

        IM.Refresh()
    End Sub

    Private Sub mnuMaintainAspect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMaintainAspect.Click
        IM.AutoScale = IMActX8.enumAutoScale.MaintainAspect
        IM.RePaint()

    End Sub

    Private Sub mnuStretch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStretch.Click
        IM.AutoScale = IMActX8.enumAutoScale.Stretch
        IM.RePaint()
    End Sub

    Private Sub mnuRot90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRot90.Click
        ' The angle argument is in hundredths of a degree, so 9000 is the 90 degrees of this menu
        ' item; the second argument is white, built with RGB.
        IM.Rotate(9000, RGB(255, 255, 255))
        IM.Refresh()

    End Sub

    Private Sub mnuRot180_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRot180.Click
        IM.Rotate(18000, RGB(255, 255, 255))
        IM.Refresh()
    End Sub

    Private Sub mnuRot270_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRot270.Click
        IM.Rotate(27000, RGB(255, 255, 255))
        IM.Refresh()
    End Sub

    Private Sub mnuColors_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColors.Popup
        CheckColors()
    End Sub

    Private Sub mnuNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNextPage.Click
        ' PageNumber is zero-based, so the last page is Pages - 1. For example, with Pages = 3 the
        ' form moves forward only from page 0 or 1.
        If IM.PageNumber < (IM.Pages - 1) Then
            IM.PageNumber += 1
            IM.Refresh()
            ' The active form is refreshed as well as the control.
            Form.ActiveForm.Refresh()
        End If
        UpdateCaption()
    End Sub

    Private Sub mnuPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrevious.Click
        ' Moving back is allowed only from pages 1 to Pages - 1. Page 0 has nothing before it.
        If (IM.PageNumber <= (IM.Pages - 1)) And (IM.PageNumber <> 0) Then
            IM.PageNumber -= 1
            IM.Refresh()
        End If
        UpdateCaption()
    End Sub

    Private Sub UpdateCaption()
        ' For example, PageNumber 0 of a 3-page, 640 by 480 image with 256 colors gives "name
        ' 256-colors, 640w x 480h Page 1 of 3".
        Me.Text = IM.Picture + " " + CStr(IM.ImageColors) + "-colors, " + CStr(IM.ImageWidth) + "w x " + _
                 CStr(IM.ImageHeight) + "h Page " + CStr(IM.PageNumber + 1) + " of " + CStr(IM.Pages)
    End Sub
    ''' <summary>
    ''' Uses the same tests as mnuNextPage_Click and mnuPrevious_Click. It runs after a file opens
    ''' and each time the View menu is selected, because the paging handlers do not update these
    ''' items themselves.
    ''' </summary>
    Private Sub CheckPages()

        If IM.PageNumber < (IM.Pages - 1) Then
            mnuNextPage.Enabled = True
        Else
            mnuNextPage.Enabled = False
        End If

        If (IM.PageNumber <= (IM.Pages - 1)) And (IM.PageNumber <> 0) Then
            mnuPrevious.Enabled = True
        Else
            mnuPrevious.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' The False branch does not change mnuScan, so once shown it stays visible after Close.
    ''' </summary>
    Private Sub doMenus(ByVal bShow As Boolean)

        If bShow = True Then
            Me.mnuView.Visible = True
            Me.mnuOptions.Visible = True
            Me.mnuScan.Visible = True
            mnuPrint.Enabled = True
            Me.Refresh()
        Else
            Me.mnuView.Visible = False
            Me.mnuOptions.Visible = False
            mnuPrint.Enabled = False
            Me.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' The four tests cover every value of ImageColors without overlap, so exactly one branch runs.
    ''' Items that a branch does not set keep their earlier state. For example, 16 colors takes the
    ''' last branch and disables mnu16colors, while 16777216 takes the first and disables only
    ''' mnuIncrease.
    ''' </summary>
    Private Sub CheckColors()

        If IM.ImageColors > 256 Then
            mnuIncrease.Enabled = False
            mnuReduce.Enabled = True
            mnu2colors.Enabled = True
            mnu16colors.Enabled = True
            mnu256Colors.Enabled = True

        End If

        If IM.ImageColors <= 2 Then
            mnuIncrease.Enabled = True
            mnuReduce.Enabled = False
            mnu4bit.Enabled = True
            mnu8bit.Enabled = True
            mnu24bit.Enabled = True
        End If

        If IM.ImageColors = 256 Then
            mnuReduce.Enabled = True
            mnuIncrease.Enabled = True
            mnu4bit.Enabled = False
            mnu8bit.Enabled = False
            mnu256Colors.Enabled = False
            mnu16colors.Enabled = True

        End If

        If (IM.ImageColors > 2) And (IM.ImageColors < 256) Then
            mnuReduce.Enabled = True
            mnuIncrease.Enabled = True
            mnu4bit.Enabled = True
            mnu8bit.Enabled = True
            mnu24bit.Enabled = True
            mnu2colors.Enabled = True
            mnu16colors.Enabled = False
        End If
    End Sub

    Private Sub mnuView_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView.Select
        CheckPages()

    End Sub

    Private Sub mnuSelectSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectSource.Click
        IMTwain.SelectScanner()
    End Sub

    Private Sub mnuScanPortion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScanPortion.Click
        ' Defining a debug log file turns debug logging on
        IMTwain.DebugLogFile = "C:\imTwain.txt"

        '   example of partial scan starts here
        Dim imbrX As Long
        Dim lngRC As Long
        Dim attrib As Object
        Dim attrib2 As Object
        Dim layout_frame As ImTwain80.Layout

        'GET THE bottom, right coordinates of the capability area of the scanner.
        ' These are the upper limits
        IMTwain.GetCapability(ImTwain80.Capabilities.ICAP_PHYSICALWIDTH, attrib, lngRC)
        IMTwain.GetCapability(ImTwain80.Capabilities.ICAP_PHYSICALHEIGHT, attrib2, lngRC)
        'SET THE LAYOUT GEOMETRY
        layout_frame = New ImTwain80.LayoutClass()

        ' The start point is a quarter of the reported extent. For example, an extent of 8.5 gives
        ' 2.125.
        layout_frame.Frame.Left = attrib * 0.25 ' get 25% percent of horizontal distance
        ' Right is half the extent, so an extent of 8.5 gives a frame from 2.125 to 4.25, a
        ' quarter of the width. Top and Bottom work the same way on the height.
        layout_frame.Frame.Right = attrib * 0.5 ' get 50% of horizontal distance
        layout_frame.Frame.Top = attrib2 * 0.25 ' get 25 % of vertical distance 
        layout_frame.Frame.Bottom = attrib2 * 0.5 ' get 50% of vertical distance
        ' The frame goes to the source as a custom paper size.
        IMTwain.NegotiateCapability(ImTwain80.Capabilities.Icap_Custom_Paper_Size, layout_frame)

        'GET/SET PIXEL TYPE WE WANT (b/w,grayscale,color)
        IMTwain.NegotiateCapability(ImTwain80.Capabilities.Pixel_Type, ImTwain80.PixelTypes.TWPT_RGB)

        'MAXIMUM NUMBER OF PAGES TO SCAN
        IMTwain.MaxPages = 1
        ' Do not show scanner interface
        imbrX = IMTwain.ScanPage(False)

        ' A nonzero Long counts as True, so only a real handle is given to IM.
        If imbrX Then ' if not zero
            IM.hDIB = imbrX
            IM.Refresh()
        End If
        ' The source is closed whether or not a page came back.
        IMTwain.CloseSource()
    End Sub

    Private Sub mnuScanMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScanMulti.Click
        Dim imbr As Long
        Dim ctr As Integer
        'This is an example of multipage scanning
        ' Defining a debug log file turns debug logging on
        IMTwain.DebugLogFile = "C:\imTwain.txt"

        ' The IMTwain Control communicates with a TWAIN source with methods such as NegotiateCapability
        IMTwain.NegotiateCapability(ImTwain80.Capabilities.Feeder_Enabled, True)
        IMTwain.NegotiateCapability(ImTwain80.Capabilities.Auto_Feed, True)
        IMTwain.NegotiateCapability(ImTwain80.Capabilities.Duplex_Enabled, True)
        IMTwain.NegotiateCapability(ImTwain80.Capabilities.Indicators, False)

        ' MaxPages and the ctr < 10 test both stop the loop at ten pages.
        IMTwain.MaxPages = 10  ' this truncates the loop below
        ctr = 0

        ' The first page is read before the loop so the loop test can check it. Each later page
        ' then replaces IM.hDIB, so the last page scanned is the one left on display.
        imbr = IMTwain.ScanPage(False)
        Do While imbr <> 0 And ctr < 10
            'A DIB handle was returned
            IM.hDIB = imbr
            IM.Refresh() ' IF Shown in control, must refresh
            ctr = ctr + 1
            imbr = IMTwain.ScanPage(False)
        Loop
        ' Gets next page and ends the loop when theres no more

        IMTwain.CloseSource()
    End Sub

    Private Sub mnuScanFull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScanFull.Click
        Dim imbrX As Long ' returned handle to scanned image
        Dim frame As ImTwain80.Frame
        Dim attrib As Object
        Dim attrib2 As Object
        Dim lngRC As Long

        IMTwain.DebugLogFile = "C:\imTwain.txt"

        'Change the units of measurement to centimeters
        IMTwain.SetCapability(ImTwain80.Capabilities.Unit, ImTwain80.Units.Centimeters, ImTwain80.DataTypes.UINT16)
        MsgBox("Using Centimeters")
        'Get the bottom right of the capablity area, USE THESE AS THE USER limit 
        IMTwain.GetCapability(ImTwain80.Capabilities.ICAP_PHYSICALWIDTH, attrib, lngRC)
        IMTwain.GetCapability(ImTwain80.Capabilities.ICAP_PHYSICALHEIGHT, attrib2, lngRC)

        frame = New ImTwain80.FrameClass()
        'SET UP A LAYOUT FRAME TO SPECIFY AREA TO BE SCANNED
        frame.Left = 0 ' min L
        frame.Top = 0 'min T
        ' The frame runs from the origin to the full physical extent, which covers the whole scan
        ' area.
        frame.Right = attrib 'max R
        frame.Bottom = attrib2  'max B
        IMTwain.SetCapability(ImTwain80.Capabilities.ICAP_FRAMES, frame, ImTwain80.DataTypes.FRAME)

        IMTwain.MaxPages = 1

        IMTwain.TransferMode = ImTwain80.Transfer.memoryXfer


        ' Passing True shows the scanner interface, unlike the other two scan handlers.
        imbrX = IMTwain.ScanPage(True)
        If imbrX Then ' if not cancelled
            'A DIB handle was returned
            IM.hDIB = imbrX
            IM.Refresh()
        End If
        IMTwain.CloseSource()
    End Sub

    Private Sub mnu4bit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu4bit.Click
        ' IncreaseTo takes a bit depth, so the three handlers raise the image to 4, 8 or 24 bits.
        IM.IncreaseTo(4)
        IM.Refresh()
    End Sub

    Private Sub mnu8bit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu8bit.Click
        IM.IncreaseTo(8)
        IM.Refresh()
    End Sub

    Private Sub mnu24bit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu24bit.Click
        IM.IncreaseTo(24)
        IM.Refresh()
    End Sub

    Private Sub mnu2colors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu2colors.Click
        ' ReduceTo takes a color count. This is the only call that passes True as its second
        ' argument.
        IM.ReduceTo(2, True, True)
        IM.Refresh()
    End Sub

    Private Sub mnu16colors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu16colors.Click
        IM.ReduceTo(16, False, True)
        IM.Refresh()
    End Sub
    Private Sub mnu256Colors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu256Colors.Click
        IM.ReduceTo(256, False, True)
        IM.Refresh()
    End Sub

    Private Sub mnu25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu25.Click
        IM.AutoScale = IMActX8.enumAutoScale.NoScale
        IM.Magnification = 25
        IM.Refresh()

    End Sub

    Private Sub mnu50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu50.Click
        IM.AutoScale = IMActX8.enumAutoScale.NoScale
        IM.Magnification = 50
        IM.Refresh()

    End Sub

    Private Sub mnu150_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu150.Click
        IM.AutoScale = IMActX8.enumAutoScale.NoScale
        IM.Magnification = 150
        IM.Refresh()
      
    End Sub

    Private Sub mnu200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu200.Click
        IM.AutoScale = IMActX8.enumAutoScale.NoScale
        IM.Magnification = 200
        IM.Refresh()

    End Sub
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        ' Print raises PrnDoc.PrintPage once for each page until HasMorePages is False.
        PrnDoc.Print()
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrnDoc.PrintPage
        'Handles printing
        Dim nHeight As Integer
        Dim nWidth As Integer
        ' The printer device context is given to IM as a 32-bit value. The Graphics object must
        ' not be used until ReleaseHdc is called below.
        Dim hPrnDc As System.IntPtr = e.Graphics.GetHdc()
        IM.PrnHdc = hPrnDc.ToInt32
        Dim PhysicalTop As Double
        Dim PhysicalLeft As Double
        Dim lngResolution As Integer
        If IM.ImageXRes <> 0 Then
            lngResolution = IM.ImageXRes
        Else
            ' If the image has no horizontal resolution, 300 dots per inch is used instead.
            lngResolution = 300
        End If


        ' PageBounds is in hundredths of an inch, and multiplying by 14.4 converts to twips (1440
        ' per inch). For example, a page width of 850 gives a center at 425 * 14.4 = 6120 twips.
        PhysicalLeft = e.PageBounds.Width / 2 * 14.4
        PhysicalTop = e.PageBounds.Height / 2 * 14.4

        ' Pixels * 1440 / dpi gives twips. For example, 600 pixels at 300 dpi gives 2880 twips,
        ' which is two inches.
        nWidth = IM.ImageWidth * 1440 / lngResolution
        nHeight = IM.ImageHeight * 1440 / lngResolution
        With IM
            ' The destination rectangle is centered on the page. With the numbers above, Left =
            ' 6120 - 1440 = 4680 and Right = 7560.
            .DstLeft = PhysicalLeft - (nWidth / 2)
            .DstTop = PhysicalTop - (nHeight / 2)
            .DstRight = PhysicalLeft + (nWidth / 2)
            .DstBottom = PhysicalTop + (nHeight / 2)
        End With

        IM.PrintImage()
        e.Graphics.ReleaseHdc(hPrnDc)
        ' Printing starts at the current page and moves PageNumber forward for each extra page, so
        ' it ends on the last page.
        If IM.PageNumber < (IM.Pages - 1) Then
            e.HasMorePages = True
            IM.PageNumber += 1
        Else
            e.HasMorePages = False
        End If

    End Sub

    Private Sub mnuScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScale.Click
        ' The dialog gets this form's IM, so changes made in frmScale act on the displayed image.
        ' ShowDialog waits until the dialog closes.
        Dim frm As New frmScale
        frm.scaleIM = IM
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each repaint of IM rebuilds the caption, which keeps it current after rotating, recoloring
    ''' or scanning.
    ''' </summary>
    Private Sub IM_PaintEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IM.PaintEvent
        UpdateCaption()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The check mark and bShowAttributes are always flipped together, so the check mark shows
        ' whether attributes will be listed on the next open.
        If MenuItem1.Checked Then
            MenuItem1.Checked = False
            bShowAttributes = False
        Else
            MenuItem1.Checked = True
            bShowAttributes = True
        End If
    End Sub
End Class
