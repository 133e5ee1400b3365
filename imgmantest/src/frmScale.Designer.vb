Partial Public Class frmScale
	Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbWidth As System.Windows.Forms.TextBox
    Friend WithEvents tbHeight As System.Windows.Forms.TextBox
    Friend WithEvents cbInitial As System.Windows.Forms.Button
    Friend WithEvents cbCancel As System.Windows.Forms.Button
    Friend WithEvents cbOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbScale0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbScale2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbScale3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbScale1 As System.Windows.Forms.RadioButton
    Friend WithEvents chbMaintainAspect As System.Windows.Forms.CheckBox
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbWidth = New System.Windows.Forms.TextBox()
        Me.tbHeight = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chbMaintainAspect = New System.Windows.Forms.CheckBox()
        Me.cbInitial = New System.Windows.Forms.Button()
        Me.cbCancel = New System.Windows.Forms.Button()
        Me.cbOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbScale3 = New System.Windows.Forms.RadioButton()
        Me.rbScale2 = New System.Windows.Forms.RadioButton()
        Me.rbScale1 = New System.Windows.Forms.RadioButton()
        Me.rbScale0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Width"
        '
        'tbWidth
        '
        Me.tbWidth.Location = New System.Drawing.Point(64, 8)
        Me.tbWidth.Name = "tbWidth"
        Me.tbWidth.Size = New System.Drawing.Size(56, 20)
        Me.tbWidth.TabIndex = 1
        Me.tbWidth.Text = ""
        '
        'tbHeight
        '
        Me.tbHeight.Location = New System.Drawing.Point(64, 40)
        Me.tbHeight.Name = "tbHeight"
        Me.tbHeight.Size = New System.Drawing.Size(56, 20)
        Me.tbHeight.TabIndex = 3
        Me.tbHeight.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&Height"
        '
        'chbMaintainAspect
        '
        Me.chbMaintainAspect.Checked = True
        Me.chbMaintainAspect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbMaintainAspect.Location = New System.Drawing.Point(8, 88)
        Me.chbMaintainAspect.Name = "chbMaintainAspect"
        Me.chbMaintainAspect.Size = New System.Drawing.Size(128, 24)
        Me.chbMaintainAspect.TabIndex = 4
        Me.chbMaintainAspect.Text = "Maintain Aspect Ratio"
        '
        'cbInitial
        '
        Me.cbInitial.Location = New System.Drawing.Point(24, 128)
        Me.cbInitial.Name = "cbInitial"
        Me.cbInitial.Size = New System.Drawing.Size(72, 32)
        Me.cbInitial.TabIndex = 5
        Me.cbInitial.Text = "&Initial Size"
        '
        'cbCancel
        '
        Me.cbCancel.Location = New System.Drawing.Point(144, 128)
        Me.cbCancel.Name = "cbCancel"
        Me.cbCancel.Size = New System.Drawing.Size(72, 32)
        Me.cbCancel.TabIndex = 6
        Me.cbCancel.Text = "&Cancel"
        '
        'cbOK
        '
        Me.cbOK.Location = New System.Drawing.Point(240, 128)
        Me.cbOK.Name = "cbOK"
        Me.cbOK.Size = New System.Drawing.Size(72, 32)
        Me.cbOK.TabIndex = 7
        Me.cbOK.Text = "&OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbScale3, Me.rbScale2, Me.rbScale1, Me.rbScale0})
        Me.GroupBox1.Location = New System.Drawing.Point(144, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 96)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'rbScale3
        '
        Me.rbScale3.Location = New System.Drawing.Point(8, 72)
        Me.rbScale3.Name = "rbScale3"
        Me.rbScale3.Size = New System.Drawing.Size(168, 16)
        Me.rbScale3.TabIndex = 3
        Me.rbScale3.Tag = "3"
        Me.rbScale3.Text = "&Antialias (greyscale)"
        '
        'rbScale2
        '
        Me.rbScale2.Location = New System.Drawing.Point(8, 48)
        Me.rbScale2.Name = "rbScale2"
        Me.rbScale2.Size = New System.Drawing.Size(168, 16)
        Me.rbScale2.TabIndex = 2
        Me.rbScale2.Tag = "2"
        Me.rbScale2.Text = "Preserve &White Pixels"
        '
        'rbScale1
        '
        Me.rbScale1.Location = New System.Drawing.Point(8, 32)
        Me.rbScale1.Name = "rbScale1"
        Me.rbScale1.Size = New System.Drawing.Size(168, 16)
        Me.rbScale1.TabIndex = 1
        Me.rbScale1.Tag = "1"
        Me.rbScale1.Text = "Preserve &Black Pixels"
        '
        'rbScale0
        '
        Me.rbScale0.Location = New System.Drawing.Point(8, 16)
        Me.rbScale0.Name = "rbScale0"
        Me.rbScale0.Size = New System.Drawing.Size(168, 16)
        Me.rbScale0.TabIndex = 0
        Me.rbScale0.Tag = "0"
        Me.rbScale0.Text = "&Delete Bits"
        '
        'frmScale
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(336, 173)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.cbOK, Me.cbCancel, Me.cbInitial, Me.chbMaintainAspect, Me.tbHeight, Me.Label2, Me.tbWidth, Me.Label1})
        Me.MaximizeBox = False
        Me.Name = "frmScale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scale Image"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
