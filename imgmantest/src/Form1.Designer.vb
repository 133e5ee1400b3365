Partial Class Form1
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMaintainAspect As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStretch As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRot90 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRot180 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRot270 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuIncrease As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReduce As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColors As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNextPage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrevious As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScan As System.Windows.Forms.MenuItem
    Friend WithEvents mnu2colors As System.Windows.Forms.MenuItem
    Friend WithEvents mnu16colors As System.Windows.Forms.MenuItem
    Friend WithEvents mnu256Colors As System.Windows.Forms.MenuItem
    Friend WithEvents mnu8bit As System.Windows.Forms.MenuItem
    Friend WithEvents mnu24bit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnu4bit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnu25 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu50 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnu150 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNoScale As System.Windows.Forms.MenuItem
    Friend WithEvents mnu200 As System.Windows.Forms.MenuItem
    Friend WithEvents PrnDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents mnuScale As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectSource As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScanPortion As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScanMulti As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScanFull As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents IM As AxIMActX8.AxImageControl
    Friend WithEvents IMTwain As AxImTwain80.AxImTwain
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuNoScale = New System.Windows.Forms.MenuItem
        Me.mnuMaintainAspect = New System.Windows.Forms.MenuItem
        Me.mnuStretch = New System.Windows.Forms.MenuItem
        Me.mnu25 = New System.Windows.Forms.MenuItem
        Me.mnu50 = New System.Windows.Forms.MenuItem
        Me.mnu150 = New System.Windows.Forms.MenuItem
        Me.mnu200 = New System.Windows.Forms.MenuItem
        Me.mnuSep = New System.Windows.Forms.MenuItem
        Me.mnuNextPage = New System.Windows.Forms.MenuItem
        Me.mnuPrevious = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuRot90 = New System.Windows.Forms.MenuItem
        Me.mnuRot180 = New System.Windows.Forms.MenuItem
        Me.mnuRot270 = New System.Windows.Forms.MenuItem
        Me.mnuColors = New System.Windows.Forms.MenuItem
        Me.mnuIncrease = New System.Windows.Forms.MenuItem
        Me.mnu4bit = New System.Windows.Forms.MenuItem
        Me.mnu8bit = New System.Windows.Forms.MenuItem
        Me.mnu24bit = New System.Windows.Forms.MenuItem
        Me.mnuReduce = New System.Windows.Forms.MenuItem
        Me.mnu2colors = New System.Windows.Forms.MenuItem
        Me.mnu16colors = New System.Windows.Forms.MenuItem
        Me.mnu256Colors = New System.Windows.Forms.MenuItem
        Me.mnuScale = New System.Windows.Forms.MenuItem
        Me.mnuScan = New System.Windows.Forms.MenuItem
        Me.mnuSelectSource = New System.Windows.Forms.MenuItem
        Me.mnuScanPortion = New System.Windows.Forms.MenuItem
        Me.mnuScanMulti = New System.Windows.Forms.MenuItem
        Me.mnuScanFull = New System.Windows.Forms.MenuItem
        Me.PrnDoc = New System.Drawing.Printing.PrintDocument
        Me.IM = New AxIMActX8.AxImageControl
        Me.IMTwain = New AxImTwain80.AxImTwain
        CType(Me.IM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMTwain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView, Me.mnuOptions, Me.mnuScan})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.mnuClose, Me.MenuItem3, Me.mnuPrint, Me.MenuItem5, Me.mnuExit, Me.MenuItem1})
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 1
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 2
        Me.mnuSaveAs.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuSaveAs.Text = "Save &As"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 3
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuClose.Text = "&Close"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'mnuPrint
        '
        Me.mnuPrint.Enabled = False
        Me.mnuPrint.Index = 5
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrint.Text = "&Print"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 6
        Me.MenuItem5.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 7
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuExit.Text = "E&xit"
        '
        'MenuItem1
        '
        Me.MenuItem1.Checked = True
        Me.MenuItem1.Index = 8
        Me.MenuItem1.Text = "Show Attributes"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNoScale, Me.mnuMaintainAspect, Me.mnuStretch, Me.mnu25, Me.mnu50, Me.mnu150, Me.mnu200, Me.mnuSep, Me.mnuNextPage, Me.mnuPrevious})
        Me.mnuView.Text = "&View"
        Me.mnuView.Visible = False
        '
        'mnuNoScale
        '
        Me.mnuNoScale.Index = 0
        Me.mnuNoScale.Text = "&No Scale (100%)"
        '
        'mnuMaintainAspect
        '
        Me.mnuMaintainAspect.Index = 1
        Me.mnuMaintainAspect.Text = "&Maintain Aspect Ratio"
        '
        'mnuStretch
        '
        Me.mnuStretch.Index = 2
        Me.mnuStretch.Text = "&Stretch to Fit"
        '
        'mnu25
        '
        Me.mnu25.Index = 3
        Me.mnu25.Text = "&25 %"
        '
        'mnu50
        '
        Me.mnu50.Index = 4
        Me.mnu50.Text = "&50 %"
        '
        'mnu150
        '
        Me.mnu150.Index = 5
        Me.mnu150.Text = "&150 %"
        '
        'mnu200
        '
        Me.mnu200.Index = 6
        Me.mnu200.Text = "&200 %"
        '
        'mnuSep
        '
        Me.mnuSep.Index = 7
        Me.mnuSep.Text = "-"
        '
        'mnuNextPage
        '
        Me.mnuNextPage.Enabled = False
        Me.mnuNextPage.Index = 8
        Me.mnuNextPage.Text = "Next &Page"
        '
        'mnuPrevious
        '
        Me.mnuPrevious.Enabled = False
        Me.mnuPrevious.Index = 9
        Me.mnuPrevious.Text = "P&revious Page"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 2
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.mnuColors, Me.mnuScale})
        Me.mnuOptions.Text = "&Options"
        Me.mnuOptions.Visible = False
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRot90, Me.mnuRot180, Me.mnuRot270})
        Me.MenuItem2.Text = "&Rotate"
        '
        'mnuRot90
        '
        Me.mnuRot90.Index = 0
        Me.mnuRot90.Text = "&90 Degrees"
        '
        'mnuRot180
        '
        Me.mnuRot180.Index = 1
        Me.mnuRot180.Text = "&180 Degrees"
        '
        'mnuRot270
        '
        Me.mnuRot270.Index = 2
        Me.mnuRot270.Text = "&270 Degrees"
        '
        'mnuColors
        '
        Me.mnuColors.Index = 1
        Me.mnuColors.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuIncrease, Me.mnuReduce})
        Me.mnuColors.Text = "&Colors"
        '
        'mnuIncrease
        '
        Me.mnuIncrease.Index = 0
        Me.mnuIncrease.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu4bit, Me.mnu8bit, Me.mnu24bit})
        Me.mnuIncrease.Text = "&Increase To"
        '
        'mnu4bit
        '
        Me.mnu4bit.Index = 0
        Me.mnu4bit.Text = "&4 Bit"
        '
        'mnu8bit
        '
        Me.mnu8bit.Index = 1
        Me.mnu8bit.Text = "&8 Bit"
        '
        'mnu24bit
        '
        Me.mnu24bit.Index = 2
        Me.mnu24bit.Text = "&24 Bit"
        '
        'mnuReduce
        '
        Me.mnuReduce.Index = 1
        Me.mnuReduce.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu2colors, Me.mnu16colors, Me.mnu256Colors})
        Me.mnuReduce.Text = "&Reduce"
        '
        'mnu2colors
        '
        Me.mnu2colors.Index = 0
        Me.mnu2colors.Text = "&2 Colors"
        '
        'mnu16colors
        '
        Me.mnu16colors.Index = 1
        Me.mnu16colors.Text = "&16 Colors"
        '
        'mnu256Colors
        '
        Me.mnu256Colors.Index = 2
        Me.mnu256Colors.Text = "&256 Colors"
        '
        'mnuScale
        '
        Me.mnuScale.Index = 2
        Me.mnuScale.Text = "&Scale"
        '
        'mnuScan
        '
        Me.mnuScan.Index = 3
        Me.mnuScan.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSelectSource, Me.mnuScanPortion, Me.mnuScanMulti, Me.mnuScanFull})
        Me.mnuScan.Text = "&Scan"
        '
        'mnuSelectSource
        '
        Me.mnuSelectSource.Index = 0
        Me.mnuSelectSource.Text = "&Select Source"
        '
        'mnuScanPortion
        '
        Me.mnuScanPortion.Index = 1
        Me.mnuScanPortion.Text = "Scan &Portion No UI"
        '
        'mnuScanMulti
        '
        Me.mnuScanMulti.Index = 2
        Me.mnuScanMulti.Text = "Scan &Multipage"
        '
        'mnuScanFull
        '
        Me.mnuScanFull.Index = 3
        Me.mnuScanFull.Text = "Scan &Full Page w/ UI"
        '
        'IM
        '
        Me.IM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IM.Name = "IM"
        Me.IM.OcxState = CType(resources.GetObject("IM.OcxState"), AxIMActX8.AxImageControl.State)
        Me.IM.Size = New System.Drawing.Size(560, 501)
        Me.IM.TabIndex = 0
        '
        'IMTwain
        '
        Me.IMTwain.Enabled = True
        Me.IMTwain.Location = New System.Drawing.Point(336, 392)
        Me.IMTwain.Name = "IMTwain"
        Me.IMTwain.OcxState = CType(resources.GetObject("IMTwain.OcxState"), AxImTwain80.AxImTwain.State)
        Me.IMTwain.Size = New System.Drawing.Size(32, 32)
        Me.IMTwain.TabIndex = 1
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 501)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.IMTwain, Me.IM})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "ImageMan VB.Net Sample Application"
        CType(Me.IM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMTwain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
