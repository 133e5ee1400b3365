' Shows a dialog that resizes the image in a caller-supplied image control. The caller must set
' scaleIM before the form loads, because Load reads its size to fill the width and height boxes
' and to fix the aspect ratio. While the maintain-aspect box is checked, typing in either box
' recomputes the other from that ratio, and ActiveControl decides which box is driving. OK applies
' the chosen scale method and size to the control; Cancel only closes.
Option Strict Off
Option Explicit On

Public Class frmScale

	''' <summary>
	''' Every handler dereferences this, so it must be assigned before Show.
	''' </summary>
	Public scaleIM As AxIMActX8.AxImageControl

    ''' <summary>
    ''' Width divided by height at load; for example, 640x480 gives 1.333, so a typed width of 800
    ''' yields a height of 600.
    ''' </summary>
    Dim AspectRatio As Double
	Dim nscalemethod As Short
	Dim initWidth, initHeight As Integer

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub frmScale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim width, height As Integer
        Dim rbScaleButtons(4) As RadioButton

        initHeight = scaleIM.ImageHeight
        initWidth = scaleIM.ImageWidth
        tbHeight.Text = CStr(scaleIM.ImageHeight)
        tbWidth.Text = CStr(scaleIM.ImageWidth)
        width = scaleIM.ImageWidth
        height = scaleIM.ImageHeight
        tbWidth.Text = Trim(Str((width)))
        tbHeight.Text = Trim(Str((height)))
        AspectRatio = width / height

        ' The method buttons stay usable only for 2-colour or over-256-colour images; otherwise
        ' all are disabled and nscalemethod keeps its default of 0.
        If scaleIM.ImageColors = 2 Or scaleIM.ImageColors > 256 Then
            rbScale3.Checked = True
        Else
            rbScale0.Enabled = False
            rbScale1.Enabled = False
            rbScale2.Enabled = False
            rbScale3.Enabled = False
        End If
		
	End Sub

	Private Sub cbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCancel.Click
		
		Me.Close()
		
	End Sub

    Private Sub chbMaintainAspect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMaintainAspect.CheckedChanged
        Dim width, height As Integer
        Dim strWidth As String

        If chbMaintainAspect.CheckState = CheckState.Checked Then
            strWidth = tbWidth.Text
            If IsNumeric(strWidth) Then
                width = CInt(strWidth)
                height = CInt(width / AspectRatio)
                tbHeight.Text = Trim(Str((height)))
            End If
        End If

    End Sub

	Private Sub cbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOK.Click
        Dim width, height As Integer
        Dim strWidth As String
        Dim strHeight As String


        strWidth = tbWidth.Text
        strHeight = tbHeight.Text

        ' CInt throws on values beyond the Integer range, and this method has no handler for that.
        If IsNumeric(strWidth) And IsNumeric(strHeight) Then


            width = CInt(strWidth)
            height = CInt(strHeight)

            scaleIM.ScaleMethod = nscalemethod
            scaleIM.ScaleImage(width, height)
            scaleIM.Refresh()
        Else
            MsgBox("Please put a valid value for Width and Height!", MsgBoxStyle.Critical, "ImageMan Input Error.")
        End If

        ' Runs on both branches, so invalid input closes the dialog after the message.
        Me.Close()
		
	End Sub

    Private Sub cbInitial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbInitial.Click

        tbWidth.Text = CStr(initWidth)
        tbHeight.Text = CStr(initHeight)

    End Sub

    Private Sub tbHeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHeight.TextChanged
        Dim strHeight As String
        Dim width, height As Integer

        On Error GoTo BypassCode

        If chbMaintainAspect.CheckState <> CheckState.Checked Then
            GoTo BypassCode
        Else
            ' Recomputes only while the user types here; when tbWidth's handler writes this box,
            ' focus is elsewhere, which stops the two boxes updating each other in a loop.
            If Me.ActiveControl Is tbHeight Then
                strHeight = tbHeight.Text
                If IsNumeric(strHeight) Then
                    height = CInt(strHeight)
                    width = CInt(height * AspectRatio)
                    tbWidth.Text = Trim(Str((width)))
                End If
            End If
        End If

BypassCode:
    End Sub
	
	Private Sub tbWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbWidth.TextChanged
        Dim strWidth As String
        Dim width, height As Integer

        On Error GoTo BypassCode

        ' Skipped when tbHeight has focus, since the change then came from tbHeight's handler.
        If chbMaintainAspect.CheckState <> CheckState.Checked Or Me.ActiveControl Is tbHeight Then
            GoTo BypassCode
        Else
            strWidth = tbWidth.Text
            If IsNumeric(strWidth) Then
                width = CInt(strWidth)
                height = CInt(width / AspectRatio)

                tbHeight.Text = Trim(Str((height)))
            End If
        End If

BypassCode:
    End Sub

    Private Sub MixedControls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbScale0.CheckedChanged, rbScale1.CheckedChanged, rbScale2.CheckedChanged, rbScale3.CheckedChanged

        ' Each button's Tag holds its scale method, and Option Strict Off lets the Object convert
        ' to Short here.
        nscalemethod = sender.Tag

    End Sub

End Class
