' Runs the main window, which shows images in the ImgMan control and pages through multi-page
' images. It also opens a scanning form and loads whatever that form reports back. The Page menu
' appears only when the loaded image has more than one page. Each page command changes PageNumber,
' redraws the control, and writes a one-based page position into the title bar. A scan result
' arrives either as a file name, which is loaded the same way as File Open, or as a single image
' handle, which hides page navigation.
Option Strict On
Option Explicit On 

Partial Public Class MainFrm : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form creates this once and reuses it for every scan, and WithEvents lets the two
    ''' scan-completion handlers below attach through Handles clauses.
    ''' </summary>
    Private WithEvents myAcquire As New Acquire

    <STAThread()> Public Shared Sub Main()
        Application.Run(New MainFrm())
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        ' Pages is read only after the new file has loaded, so the Page menu matches the new image
        ' rather than the previous one.
        ImgMan.GetFileName()
        If ImgMan.Pages > 1 Then
            mnuPage.Visible = True
        Else
            mnuPage.Visible = False
        End If
        ImgMan.Refresh()
    End Sub

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        ImgMan.SaveAs("")
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        ActiveForm.Close()
    End Sub

    ''' <summary>
    ''' Keeps the image control sized to the whole client area each time the form lays itself out.
    ''' </summary>
    Private Sub MainFrm_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        ImgMan.Width = ClientSize.Width
        ImgMan.Height = ClientSize.Height
        ImgMan.Refresh()
    End Sub

    Private Sub mnuPageNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageNext.Click
        With ImgMan
            If .Pages > 1 Then
                ' Mod wraps from the last page back to the first, so with 3 pages PageNumber 2
                ' becomes 3 Mod 3 = 0. Str puts a leading space before positive numbers, so the
                ' title reads "Page 1 of 3".
                .PageNumber = (.PageNumber + 1) Mod .Pages
                .Refresh()
                Me.Text = "Page" + Str(.PageNumber + 1) + " of" + Str(.Pages)
            End If
        End With
    End Sub

    Private Sub mnuPagePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPagePrevious.Click
        With ImgMan
            If .Pages > 1 Then
                ' Page 0 cannot go lower, so it wraps to the last page; with 3 pages, PageNumber 0
                ' becomes 2.
                If .PageNumber > 0 Then
                    .PageNumber = (.PageNumber - 1) Mod .Pages
                Else
                    .PageNumber = .Pages - 1
                End If
                .Refresh()
                Me.Text = "Page" + Str(.PageNumber + 1) + " of" + Str(.Pages)

            End If
        End With
    End Sub

    Private Sub mnuPageFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageFirst.Click
        With ImgMan
            If .Pages > 1 Then
                .PageNumber = 0
                .Refresh()
                Me.Text = "Page" + Str(.PageNumber + 1) + " of" + Str(.Pages)
            End If
        End With
    End Sub

    Private Sub mnuPageLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageLast.Click
        With ImgMan
            If .Pages > 1 Then
                .PageNumber = .Pages - 1
                .Refresh()
                Me.Text = "Page" + Str(.PageNumber + 1) + " of" + Str(.Pages)

            End If
        End With
    End Sub

    Private Sub mnuScanAcquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScanAcquire.Click
        ' Static keeps this flag across clicks, so the first click calls Show and later clicks
        ' make the same instance visible again.
        Static bFirstTime As Boolean = True
        If bFirstTime Then
            myAcquire.Show()
            bFirstTime = False
        Else
            myAcquire.Visible = True
        End If

    End Sub

    Private Sub myAcquire_ScanCompleted(ByVal FileScanned As String) Handles myAcquire.ScanCompleted
        ' Loading by file name lets a multi-page scan enable the Page menu, just as File Open
        ' does.
        ImgMan.Picture = FileScanned
        If ImgMan.Pages > 1 Then
            mnuPage.Visible = True
        Else
            mnuPage.Visible = False
        End If
        ImgMan.Refresh()
    End Sub

    Private Sub myAcquire_ScanPageCompleted(ByVal hDIB As Long) Handles myAcquire.ScanPageCompleted
        ' Option Strict requires an explicit narrowing from Long to Integer here. A single handle
        ' is one image, so page navigation is hidden.
        ImgMan.hDIB = CType(hDIB, Integer)
        mnuPage.Visible = False
        ImgMan.Refresh()
    End Sub

End Class
