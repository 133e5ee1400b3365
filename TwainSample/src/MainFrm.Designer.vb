Partial Public Class MainFrm

#Region " Windows Form Designer generated code "

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScan As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPageFirst As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScanAcquire As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPageNext As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPagePrevious As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPageLast As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPage As System.Windows.Forms.MenuItem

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

    Friend WithEvents ImgMan As AxIMActX8.AxImageControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainFrm))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem()
        Me.mnuFileSave = New System.Windows.Forms.MenuItem()
        Me.mnuFileExit = New System.Windows.Forms.MenuItem()
        Me.mnuPage = New System.Windows.Forms.MenuItem()
        Me.mnuPageFirst = New System.Windows.Forms.MenuItem()
        Me.mnuPagePrevious = New System.Windows.Forms.MenuItem()
        Me.mnuPageNext = New System.Windows.Forms.MenuItem()
        Me.mnuPageLast = New System.Windows.Forms.MenuItem()
        Me.mnuScan = New System.Windows.Forms.MenuItem()
        Me.mnuScanAcquire = New System.Windows.Forms.MenuItem()
        Me.ImgMan = New AxIMActX8.AxImageControl()
        CType(Me.ImgMan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuPage, Me.mnuScan})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileOpen, Me.mnuFileSave, Me.mnuFileExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Index = 0
        Me.mnuFileOpen.Text = "&Open"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Index = 1
        Me.mnuFileSave.Text = "&Save"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 2
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuPage
        '
        Me.mnuPage.Index = 1
        Me.mnuPage.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPageFirst, Me.mnuPagePrevious, Me.mnuPageNext, Me.mnuPageLast})
        Me.mnuPage.Text = "&Page"
        Me.mnuPage.Visible = False
        '
        'mnuPageFirst
        '
        Me.mnuPageFirst.Index = 0
        Me.mnuPageFirst.Text = "&First"
        '
        'mnuPagePrevious
        '
        Me.mnuPagePrevious.Index = 1
        Me.mnuPagePrevious.Text = "&Previous"
        '
        'mnuPageNext
        '
        Me.mnuPageNext.Index = 2
        Me.mnuPageNext.Text = "&Next"
        '
        'mnuPageLast
        '
        Me.mnuPageLast.Index = 3
        Me.mnuPageLast.Text = "&Last"
        '
        'mnuScan
        '
        Me.mnuScan.Index = 2
        Me.mnuScan.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuScanAcquire})
        Me.mnuScan.Text = "S&can"
        '
        'mnuScanAcquire
        '
        Me.mnuScanAcquire.Index = 0
        Me.mnuScanAcquire.Text = "&Acquire"
        '
        'ImgMan
        '
        Me.ImgMan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImgMan.Name = "ImgMan"
        Me.ImgMan.OcxState = CType(resources.GetObject("ImgMan.OcxState"), AxIMActX8.AxImageControl.State)
        Me.ImgMan.Size = New System.Drawing.Size(445, 408)
        Me.ImgMan.TabIndex = 0
        '
        'MainFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(445, 408)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ImgMan})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "MainFrm"
        Me.Text = "ImageMan ImTwain8 Sample Application"
        CType(Me.ImgMan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
