Partial Class Acquire
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnScan As System.Windows.Forms.Button
    Friend WithEvents ImgList As System.Windows.Forms.ImageList
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents Combo As System.Windows.Forms.ComboBox
    Friend WithEvents UpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBox As System.Windows.Forms.TextBox
    Friend WithEvents ImgMan As AxIMActX8.AxImageControl
    Friend WithEvents ImTwain As AxImTwain80.AxImTwain
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Acquire))
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnScan = New System.Windows.Forms.Button
        Me.Combo = New System.Windows.Forms.ComboBox
        Me.UpDown = New System.Windows.Forms.NumericUpDown
        Me.TextBox = New System.Windows.Forms.TextBox
        Me.ImgMan = New AxIMActX8.AxImageControl
        Me.ImTwain = New AxImTwain80.AxImTwain
        CType(Me.UpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgMan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImTwain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeView
        '
        Me.TreeView.AllowDrop = True
        Me.TreeView.ImageList = Me.ImgList
        Me.TreeView.Location = New System.Drawing.Point(7, 8)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.ShowRootLines = False
        Me.TreeView.Size = New System.Drawing.Size(380, 371)
        Me.TreeView.TabIndex = 2
        '
        'ImgList
        '
        Me.ImgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(270, 394)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(117, 30)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        '
        'btnScan
        '
        Me.btnScan.Location = New System.Drawing.Point(139, 394)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(117, 30)
        Me.btnScan.TabIndex = 5
        Me.btnScan.Text = "&Scan"
        '
        'Combo
        '
        Me.Combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo.Location = New System.Drawing.Point(29, 288)
        Me.Combo.Name = "Combo"
        Me.Combo.Size = New System.Drawing.Size(190, 21)
        Me.Combo.TabIndex = 7
        Me.Combo.Visible = False
        '
        'UpDown
        '
        Me.UpDown.Location = New System.Drawing.Point(29, 348)
        Me.UpDown.Name = "UpDown"
        Me.UpDown.Size = New System.Drawing.Size(51, 20)
        Me.UpDown.TabIndex = 8
        Me.UpDown.Visible = False
        '
        'TextBox
        '
        Me.TextBox.Location = New System.Drawing.Point(29, 318)
        Me.TextBox.Name = "TextBox"
        Me.TextBox.Size = New System.Drawing.Size(154, 20)
        Me.TextBox.TabIndex = 9
        Me.TextBox.Text = "TextBox1"
        Me.TextBox.Visible = False
        '
        'ImgMan
        '
        Me.ImgMan.Location = New System.Drawing.Point(320, 336)
        Me.ImgMan.Name = "ImgMan"
        Me.ImgMan.OcxState = CType(resources.GetObject("ImgMan.OcxState"), AxIMActX8.AxImageControl.State)
        Me.ImgMan.Size = New System.Drawing.Size(192, 192)
        Me.ImgMan.TabIndex = 10
        Me.ImgMan.Visible = False
        '
        'ImTwain
        '
        Me.ImTwain.Enabled = True
        Me.ImTwain.Location = New System.Drawing.Point(320, 256)
        Me.ImTwain.Name = "ImTwain"
        Me.ImTwain.OcxState = CType(resources.GetObject("ImTwain.OcxState"), AxImTwain80.AxImTwain.State)
        Me.ImTwain.Size = New System.Drawing.Size(32, 32)
        Me.ImTwain.TabIndex = 11
        '
        'Acquire
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 431)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ImTwain, Me.ImgMan, Me.TextBox, Me.UpDown, Me.Combo, Me.btnScan, Me.btnCancel, Me.TreeView})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Acquire"
        Me.Text = "Acquire Pages"
        CType(Me.UpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgMan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImTwain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
