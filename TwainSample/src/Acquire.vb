' A form that lets the user browse and edit scanner settings in a tree, then scans pages into a
' multi-page TIFF. LoadTwainOptions queries the current source through the ImTwain control and
' builds one node per supported capability, each carrying a TagData with its current and possible
' values. Selecting a node calls ChangeTwainOption, which places a combo, up-down or text box
' beside it, and the edit handlers write the chosen value back into the tag and mark it dirty.
' btnScan_Click then walks the tree through LoadChildren to negotiate dirty values before
' scanning, and raises ScanCompleted or ScanPageCompleted.
Option Explicit On 
Imports System.IO
Public Class Acquire

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The numeric values double as image-list indices: AddHeader passes them as both the image and
    ''' selected-image index, while the root uses 1 and leaf nodes use 0.
    ''' </summary>
    Private Enum Header
        Device = 2
        Paper = 3
        Graphic = 4
        Options = 5
    End Enum

    'Module level vars
    Private Root, ParentNode As TreeNode
    ''' <summary>
    ''' The node whose editor is currently shown; ChangeTwainOption restores its text before moving
    ''' on, and the edit handlers write into its tag.
    ''' </summary>
    Private CurrentNode As TreeNode
    ''' <summary>
    ''' Copied from the selected node's tag so the edit handlers know which kind of value the shared
    ''' combo is editing.
    ''' </summary>
    Private CurrentType As TagData.TagType
    ''' <summary>
    ''' Maps combo item index to the raw capability value, because the combo itself only holds
    ''' display text.
    ''' </summary>
    Private ComboValues() As Object
    ''' <summary>
    ''' Stays False while the tree is rebuilt, so selection events fired during loading are ignored
    ''' by ChangeTwainOption.
    ''' </summary>
    Private TreeLoaded As Boolean = False

    ''' <summary>
    ''' Raised when the scan ends without any page having been saved to the file, carrying the last
    ''' handle returned by ScanPage.
    ''' </summary>
    Public Event ScanPageCompleted(ByVal hDIB As Long)
    ''' <summary>
    ''' Raised with the full path of the TIFF once at least one page has been written.
    ''' </summary>
    Public Event ScanCompleted(ByVal FileScanned As String)

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Each page handle from ScanPage goes to ImgMan and is saved into one file until ScanPage
    ''' returns 0. Any error jumps to ScanDone, so the source is always closed and the form hidden.
    ''' </summary>
    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click
        On Error GoTo ScanDone
        Dim Last, NewScan As Boolean
        Dim hDIB As Long
        Dim scanfile As String
        ' Every scan overwrites the same file in the application folder.
        scanfile = System.AppDomain.CurrentDomain.BaseDirectory & "multi.tif"
        Last = True
        Cursor.Current = Cursors.WaitCursor
        ' Pushes the user's edited settings to the source before the first page is requested.
        LoadCapabilities()
        ImTwain.TransferMode = ImTwain80.Transfer.Native
        ImTwain.MaxPages = 20
        ImTwain.NegotiateCapability(ImTwain80.Capabilities.Indicators, False)
        ' A handle of 0 means no page, so an empty feeder skips the loop entirely.
        hDIB = ImTwain.ScanPage(False)

        Do Until hDIB = 0
            ImgMan.hDIB = CInt(hDIB)

            ' Last is True only until the first page has been saved, so this branch runs once per
            ' scan.
            If Last Then
                If Dir(scanfile) <> "" Then
                    Kill(scanfile)
                End If
                ImgMan.AppendImage = False
                ' Two-colour pages get Group 4 compression and all others LZW; the choice is made
                ' from the first page and later appended pages keep it.
                If ImgMan.ImageColors = 2 Then
                    ImgMan.Compression = IMActX8.enumCompression.Group4
                Else
                    ImgMan.Compression = IMActX8.enumCompression.LZW
                End If
            Else
                ' Later pages are appended to the file started by the first page.
                ImgMan.AppendImage = True
            End If

            ImgMan.SaveAs(scanfile)
            Last = False

            hDIB = ImTwain.ScanPage(False)
        Loop
' Reached both when the loop ends normally and from any error raised above.
ScanDone:
        ImTwain.CloseSource()
        Cursor.Current = Cursors.Default
        Me.Visible = False
        If Err.Number <> 0 Then MsgBox(Err.Description)
        ' NewScan is still True only if no page was saved. For example, if the first ScanPage
        ' returns a handle and SaveAs fails, the handle is non-zero and ScanPageCompleted is
        ' raised with it instead of ScanCompleted.
        NewScan = Last
        Last = True

        If Not NewScan Then
            RaiseEvent ScanCompleted(scanfile)
        Else
            If hDIB <> 0 Then
                RaiseEvent ScanPageCompleted(hDIB)
            End If
        End If
    End Sub

    Private Sub Acquire_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadTwainOptions()
    End Sub

    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        ChangeTwainOption(e.Node)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from the current source. ParentNode is set by each AddHeader call,
    ''' so every node added afterwards goes under the most recent header, and the call order here
    ''' decides the grouping.
    ''' </summary>
    Private Sub LoadTwainOptions()
        Dim node As TreeNode
        Dim logfile As String
        Dim fInfo As FileInfo
        TreeLoaded = False
        Cursor.Current = Cursors.WaitCursor
        TreeView.Nodes.Clear()

        logfile = System.AppDomain.CurrentDomain.BaseDirectory & "imtwain.txt"
        fInfo = New FileInfo(logfile)

        ' An existing log is deleted only when its attributes are exactly Normal; a file carrying
        ' any other attribute, such as read-only, is kept.
        If fInfo.Exists Then
            If fInfo.Attributes = FileAttributes.Normal Then
                ' The control is detached from the log before the delete, then pointed back at the
                ' same path below.
                ImTwain.DebugLogFile = ""
                fInfo.Delete()
            End If
        End If

        ImTwain.DebugLogFile = logfile
        Root = New TreeNode("ImageMan ImTwain Control", 1, 1)
        AddHeader(Header.Device)
        node = New TreeNode("Scanner:  " & ImTwain.CurrentSource.ProductName, 0, 0)
        Dim deviceTag As New TagData
        With deviceTag
            .Type = TagData.TagType.device
            .CurrentValue = ImTwain.CurrentSource.ProductName
            .Display = TagData.DisplayType.combo
            node.Tag = deviceTag
        End With

        ' ParentNode is the Device header just created by AddHeader.
        ParentNode.Nodes.Add(node)
        AddHeader(Header.Paper)

        ' When the source offers no Custom_Paper_Size capability, a local paper-size node is added
        ' instead. It starts as US Letter and is dirty, so LoadChildren turns it into a layout
        ' frame at scan time.
        If AddCapability(ImTwain80.Capabilities.Custom_Paper_Size) = False Then
            node = New TreeNode("Paper Size:  " & TagData.CustomPaperSizes.US_Letter.ToString.Replace("_", " "), 0, 0)
            Dim paperTag As New TagData
            With paperTag
                .Type = TagData.TagType.custompapersize
                .CurrentValue = TagData.CustomPaperSizes.US_Letter
                .IsDirty = True
                .Display = TagData.DisplayType.combo
                node.Tag = paperTag
            End With
            ParentNode.Nodes.Add(node)
        End If

        AddCapability(ImTwain80.Capabilities.Orientation)
        AddCapability(ImTwain80.Capabilities.Duplex)
        AddCapability(ImTwain80.Capabilities.Duplex_Enabled)
        AddCapability(ImTwain80.Capabilities.Feeder_Enabled)
        AddCapability(ImTwain80.Capabilities.Auto_Feed)
        AddCapability(ImTwain80.Capabilities.X_Resolution)
        AddCapability(ImTwain80.Capabilities.Y_Resolution)

        AddHeader(Header.Graphic)
        AddCapability(ImTwain80.Capabilities.Pixel_Type)
        AddCapability(ImTwain80.Capabilities.Pixel_Flavor)
        AddCapability(ImTwain80.Capabilities.Bit_Depth_Reduction)
        AddHeader(Header.Options)
        AddCapability(ImTwain80.Capabilities.Auto_Bright)
        AddCapability(ImTwain80.Capabilities.Brightness)
        AddCapability(ImTwain80.Capabilities.Contrast)

        TreeView.Nodes.Add(Root)
        TreeView.ExpandAll()
        ' The source is opened by the capability queries and closed again here; btnScan_Click also
        ' closes it after scanning.
        ImTwain.CloseSource()
        Cursor.Current = Cursors.Default
        ' Root has no TagData, so the first ChangeTwainOption call has no previous node text to
        ' restore.
        CurrentNode = Root
        TreeLoaded = True
    End Sub

    ''' <summary>
    ''' Creates a header under Root and makes it the parent for the nodes that follow.
    ''' </summary>
    Private Sub AddHeader(ByVal ntype As Header)
        ParentNode = New TreeNode(ntype.ToString, ntype, ntype)
        Root.Nodes.Add(ParentNode)

    End Sub

    ''' <summary>
    ''' Adds a node for one capability and returns True, or returns False when the query fails or
    ''' the type is Frame or String_. The value's shape picks the editor: enumerations get a combo,
    ''' ranges an up-down, and scalars are sorted by their data type.
    ''' </summary>
    Private Function AddCapability(ByVal cap As ImTwain80.Capabilities)
        Dim val As Object
        Dim node As TreeNode
        Dim range As ImTwain80.IRange
        Dim container As ImTwain80.IEnumeration
        Dim Desc As String
        Dim good As Boolean = True
        Dim newtype As Integer
        Dim nTag As New TagData
        If ImTwain.GetCapability(cap, val, newtype) Then
            nTag.Capability = cap
            nTag.DataType = CType(newtype, ImTwain80.DataTypes)
            nTag.Type = TagData.TagType.capability
            If TypeOf val Is ImTwain80.IEnumeration Then
                container = CType(val, ImTwain80.IEnumeration)
                ' The enumeration's Current is an index into Items, so the tag stores the value
                ' itself rather than the index.
                nTag.CurrentValue = container.Items(container.Current)
                nTag.Container = TagData.ContainerType.enumeration
                nTag.PossibleValues = container
                nTag.Display = TagData.DisplayType.combo
            ElseIf TypeOf val Is ImTwain80.IRange Then
                range = CType(val, ImTwain80.IRange)
                nTag.CurrentValue = range.Current
                nTag.Container = TagData.ContainerType.range
                nTag.PossibleValues = range
                nTag.Display = TagData.DisplayType.updown
            Else
                ' Data types numbered below Bool are handled as numbers, Bool as an ON/OFF choice,
                ' and any other type except Frame and String_ as free text.
                If newtype = ImTwain80.DataTypes.Bool Then
                    nTag.CurrentValue = val
                    nTag.Container = TagData.ContainerType.bool
                    nTag.Display = TagData.DisplayType.combo
                ElseIf newtype < ImTwain80.DataTypes.Bool Then
                    nTag.CurrentValue = val
                    nTag.Container = TagData.ContainerType.number
                    ' Numbers whose capability has named values get a combo filled later by
                    ' ChangeTwainOption; others get a plain up-down.
                    nTag.Display = IIf(CanEnumerate(cap), TagData.DisplayType.combo, TagData.DisplayType.updown)
                ElseIf newtype = ImTwain80.DataTypes.Frame Then
                    good = False
                ElseIf newtype = ImTwain80.DataTypes.String_ Then
                    good = False
                Else
                    nTag.CurrentValue = val
                    nTag.Container = TagData.ContainerType.text
                    nTag.Display = TagData.DisplayType.text
                End If
            End If
        Else
            good = False
        End If
        If good Then
            ' Node text is the capability name with underscores turned into spaces, followed by
            ' the readable value, e.g. "Pixel Type:  " plus the pixel type name.
            Desc = cap.ToString.Replace("_", " ") & ":  "
            Desc = Desc & GetDescription(cap, nTag.CurrentValue, newtype)
            node = New TreeNode(Desc, 0, 0)
            node.Tag = nTag
            ParentNode.Nodes.Add(node)
        End If
        Return good
    End Function

    ''' <summary>
    ''' True for the eight capabilities that GetDescription can turn into named values;
    ''' ChangeTwainOption and AddCapability use this to offer a combo instead of a number.
    ''' </summary>
    Private Function CanEnumerate(ByVal cap As ImTwain80.Capabilities)
        Dim code As Boolean = False
        Select Case cap
            Case ImTwain80.Capabilities.Custom_Paper_Size
                code = True
            Case ImTwain80.Capabilities.Pixel_Type
                code = True
            Case ImTwain80.Capabilities.Unit
                code = True
            Case ImTwain80.Capabilities.Language
                code = True
            Case ImTwain80.Capabilities.Duplex
                code = True
            Case ImTwain80.Capabilities.Orientation
                code = True
            Case ImTwain80.Capabilities.Bit_Depth_Reduction
                code = True
            Case ImTwain80.Capabilities.Pixel_Flavor
                code = True
        End Select
        Return code
    End Function

    ''' <summary>
    ''' Turns a capability value into display text. Named capabilities use their enum name with
    ''' underscores as spaces; otherwise the data type decides: Bool gives ON or OFF, numbers and
    ''' other types their string form, Frame and String_ an empty string. Any conversion error
    ''' returns an empty string.
    ''' </summary>
    Private Function GetDescription(ByVal cap As ImTwain80.Capabilities, ByVal val As Object, ByVal type As ImTwain80.DataTypes)
        Dim result As String = ""
        Dim custpapsize As ImTwain80.PaperSizes
        Dim Pixtype As ImTwain80.PixelTypes
        Dim Unit As ImTwain80.Units
        Dim Langs As ImTwain80.Languages
        Dim Duplex As ImTwain80.Duplex_Options
        Dim Orientation As ImTwain80.Orientation_Options
        Dim BitDepth As ImTwain80.BitDepthReduction
        Dim flavor As ImTwain80.PixelFlavor
        On Error GoTo NoDescription
        Select Case cap
            Case ImTwain80.Capabilities.Custom_Paper_Size
                custpapsize = CType(val, ImTwain80.PaperSizes)
                result = custpapsize.ToString.Replace("_", " ")
            Case ImTwain80.Capabilities.Pixel_Type
                Pixtype = CType(val, ImTwain80.PixelTypes)
                result = Pixtype.ToString.Replace("_", " ")
            Case ImTwain80.Capabilities.Unit
                Unit = CType(val, ImTwain80.Units)
                result = Unit.ToString.Replace("_", " ")
            Case ImTwain80.Capabilities.Language
                Langs = CType(val, ImTwain80.Languages)
                result = Langs.ToString.Replace("_", " ")
            Case ImTwain80.Capabilities.Duplex
                Duplex = CType(val, ImTwain80.Duplex_Options)
                result = Duplex.ToString.Replace("_", " ")
            Case ImTwain80.Capabilities.Orientation
                Orientation = CType(val, ImTwain80.Orientation_Options)
                result = Orientation.ToString.Replace("_", " ")
            Case ImTwain80.Capabilities.Bit_Depth_Reduction
                BitDepth = CType(val, ImTwain80.BitDepthReduction)
                result = BitDepth.ToString.Replace("_", " ")
            Case ImTwain80.Capabilities.Pixel_Flavor
                flavor = CType(val, ImTwain80.PixelFlavor)
                result = flavor.ToString.Replace("_", " ")
        End Select
        ' Falls back to type-based text for capabilities without a named enum; a named capability
        ' never gets an empty result here, since an unnamed value's ToString still yields its
        ' digits.
        If result = "" Then
            If type = ImTwain80.DataTypes.Bool Then
                result = CStr(IIf(CBool(val), "ON", "OFF"))
            ElseIf type < ImTwain80.DataTypes.Bool Then
                result = CStr(val)
            ElseIf type = ImTwain80.DataTypes.Frame Then
                Return result
            ElseIf type = ImTwain80.DataTypes.String_ Then
                Return result
            Else
                result = CStr(val)
            End If
        End If
        ' Returning here keeps normal results from running into the error label below.
        Return result
NoDescription:
        Return ""
    End Function

    ''' <summary>
    ''' Restores the text of the node whose editor was showing, then sets up an editor for the newly
    ''' selected node. Only nodes with a TagData get an editor; anything else hides all three input
    ''' controls.
    ''' </summary>
    Private Sub ChangeTwainOption(ByVal node As TreeNode)
        Dim tag As TagData
        Dim itemtype As Integer
        If Not TreeLoaded Then Exit Sub
        ' PositionInput replaced the previous node's text with just its label, so the full "label:
        ' value" text is rebuilt from the possibly edited tag.
        If TypeOf CurrentNode.Tag Is TagData Then
            If CurrentNode.Tag.Type = TagData.TagType.device Then
                CurrentNode.Text = "Scanner:  " & ImTwain.CurrentSource.ProductName
            ElseIf CurrentNode.Tag.Type = TagData.TagType.capability Then
                CurrentNode.Text = CurrentNode.Tag.Capability.ToString.Replace("_", " ") & _
                ":  " & _
                GetDescription(CurrentNode.Tag.Capability, CurrentNode.Tag.CurrentValue, CurrentNode.Tag.DataType)

            ElseIf CurrentNode.Tag.Type = TagData.TagType.custompapersize Then
                CurrentNode.Text = "Paper Size:  " & CType(CurrentNode.Tag.CurrentValue, TagData.CustomPaperSizes).ToString.Replace("_", " ")
            End If
            TreeView.Refresh()

        End If
        If TypeOf node.Tag Is TagData Then
            tag = CType(node.Tag, TagData)
            Dim cnt As Integer
            Cursor.Current = Cursors.WaitCursor
            CurrentNode = node
            CurrentType = tag.Type
            If tag.Type = TagData.TagType.device Then
                PositionInput("Scanner", TagData.DisplayType.combo)
                Dim sources As ImTwain80.ISources

                sources = ImTwain.Sources
                ' Sources is indexed from 1, so combo index cnt - 1 matches source cnt;
                ' Combo_SelectionChangeCommitted relies on this by adding 1 back.
                For cnt = 1 To sources.Count
                    Dim Source As ImTwain80.IIdentity

                    Source = sources.Item(cnt)
                    Combo.Items.Insert(cnt - 1, Source.ProductName)
                    If Source.ProductName = ImTwain.CurrentSource.ProductName Then
                        Combo.SelectedIndex = cnt - 1
                    End If
                Next
            ElseIf tag.Type = TagData.TagType.capability Then

                PositionInput("", tag.Display)
                If tag.Container = TagData.ContainerType.enumeration Then
                    Dim container As ImTwain80.IEnumeration
                    container = CType(tag.PossibleValues, ImTwain80.IEnumeration)
                    itemtype = tag.DataType
                    ' The array gets ItemCount + 1 slots; the combo was just cleared by
                    ' PositionInput, so Add returns indexes from 0 and each value lands in the
                    ' slot matching its item.
                    ReDim ComboValues(container.ItemCount)
                    Dim currentitem As Object
                    Dim n As Integer
                    For cnt = 1 To container.ItemCount
                        currentitem = container.Items(cnt)
                        n = Combo.Items.Add(GetDescription(tag.Capability, currentitem, itemtype))
                        ComboValues(n) = container.Items(cnt)
                        If currentitem = tag.CurrentValue Then
                            Combo.SelectedIndex = n
                        End If
                    Next
                ElseIf tag.Container = TagData.ContainerType.range Then
                    Dim container As ImTwain80.IRange
                    container = CType(tag.PossibleValues, ImTwain80.IRange)
                    UpDown.Minimum = CType(container.Min, Decimal)
                    UpDown.Maximum = CType(container.Max, Decimal)
                    UpDown.Value = CType(tag.CurrentValue, Decimal)
                ElseIf tag.Container = TagData.ContainerType.bool Then
                    ' OFF is always index 0 and ON index 1, which the combo handler reads back as
                    ' False and True.
                    Combo.Items.Insert(0, "OFF")
                    Combo.Items.Insert(1, "ON")
                    Combo.SelectedIndex = CInt(IIf(CBool(tag.CurrentValue), 1, 0))
                ElseIf tag.Container = TagData.ContainerType.number Then
                    If CanEnumerate(tag.Capability) Then
                        Dim i As Integer = 0
                        Dim desc As String
                        Dim itemindex As Integer
                        ' Starting at 0, each value's name is added with ComboValues growing one
                        ' slot per item; an unnamed value comes back from GetDescription as its
                        ' bare digits, e.g. "3", which equals CStr(i) and stops the loop, as does
                        ' an empty result after an error.
                        desc = CStr(GetDescription(tag.Capability, i, tag.DataType))
                        ' Values are named from 0 up; the first value with no name ends the list.
                        Do Until desc = "" Or desc = CStr(i)
                            itemindex = Combo.Items.Add(desc)
                            ReDim Preserve ComboValues(itemindex)
                            ComboValues(itemindex) = i
                            If i = tag.CurrentValue Then
                                Combo.SelectedIndex = itemindex
                            End If
                            i = i + 1
                            desc = CStr(GetDescription(tag.Capability, i, tag.DataType))
                        Loop
                    Else
                        'unrecognized tag, just display a numeric updown control
                        UpDown.Minimum = -1000
                        ' The up-down range is fixed at -1000 to 1000 here, since no range is
                        ' known for the value.
                        UpDown.Maximum = 1000
                        UpDown.Value = CType(tag.CurrentValue, Decimal)
                    End If
                ElseIf tag.Container = TagData.ContainerType.text Then
                    TextBox.Text = CStr(tag.CurrentValue)
                End If
            ElseIf node.Tag.Type = TagData.TagType.custompapersize Then
                CurrentNode = node
                CurrentType = CType(node.Tag.Type, TagData.TagType)
                PositionInput("Paper Size", TagData.DisplayType.combo)
                Dim pap As TagData.CustomPaperSizes
                Dim i As Integer
                ' Lists paper sizes 0 to 2 so that each combo index equals the enum value, which
                ' lets the combo handler convert the index straight back.
                For i = 0 To 2
                    pap = CType(i, TagData.CustomPaperSizes)
                    Combo.Items.Insert(i, pap.ToString.Replace("_", " "))
                    If pap = node.Tag.CurrentValue Then
                        Combo.SelectedIndex = i
                    End If
                Next
            Else
                NoGo()
            End If
            Cursor.Current = Cursors.Default
        Else
            NoGo()
        End If
    End Sub

    ''' <summary>
    ''' An empty label means the capability name is used. The node text is cut to the label so the
    ''' editor can sit just after it: its position is the node's right edge plus the tree's offset
    ''' on the form. Only the combo is cleared, ready to be refilled by the caller.
    ''' </summary>
    Private Sub PositionInput(ByVal display As String, ByVal type As TagData.DisplayType)
        If display = "" Then
            display = CurrentNode.Tag.Capability.ToString.Replace("_", " ")
        End If
        CurrentNode.Text = display & ":  "
        TreeView.Refresh()
        Combo.Visible = False
        TextBox.Visible = False
        UpDown.Visible = False

        Select Case type
            Case TagData.DisplayType.combo
                Combo.Left = CurrentNode.Bounds.Right + TreeView.Left
                Combo.Top = CurrentNode.Bounds.Top + TreeView.Top
                Combo.Items.Clear()
                Combo.Visible = True
                Combo.Refresh()
            Case TagData.DisplayType.updown
                UpDown.Left = CurrentNode.Bounds.Right + TreeView.Left
                UpDown.Top = CurrentNode.Bounds.Top + TreeView.Top
                UpDown.Visible = True
                UpDown.Refresh()
            Case TagData.DisplayType.text
                TextBox.Left = CurrentNode.Bounds.Right + TreeView.Left
                TextBox.Top = CurrentNode.Bounds.Top + TreeView.Top
                TextBox.Visible = True
                TextBox.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' Hides every editor, used when the selected node has nothing to edit.
    ''' </summary>
    Private Sub NoGo()
        Combo.Visible = False
        TextBox.Visible = False
        UpDown.Visible = False
    End Sub

    '*****************************************
    'these events set the CurrentValue Of the tag
    Private Sub Combo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles Combo.SelectionChangeCommitted
        ' Selecting a different scanner makes it the current source and rebuilds the whole tree,
        ' which discards any unsaved edits on the old source's nodes.
        If CurrentType = TagData.TagType.device Then
            Dim Source As ImTwain80.IIdentity
            Dim Sources As ImTwain80.ISources
            Sources = ImTwain.Sources
            Source = Sources.Item(Combo.SelectedIndex + 1)
            If Not Source.ProductName = ImTwain.CurrentSource.ProductName Then
                ImTwain.CurrentSource = Source
                LoadTwainOptions()
            End If
        ElseIf CurrentType = TagData.TagType.capability Then
            If Combo.Visible Then
                If CurrentNode.Tag.DataType = ImTwain80.DataTypes.Bool Then
                    ' Index 1 is ON, matching the order the items were inserted in
                    ' ChangeTwainOption.
                    CurrentNode.Tag.CurrentValue = IIf(Combo.SelectedIndex = 1, True, False)
                    CurrentNode.Tag.IsDirty = True
                Else
                    ' Looks up the raw value stored for this item when the combo was filled.
                    CurrentNode.Tag.CurrentValue = ComboValues(Combo.SelectedIndex)
                    CurrentNode.Tag.IsDirty = True
                End If
            End If
        ElseIf CurrentType = TagData.TagType.custompapersize Then
            If Combo.Visible Then
                ' The combo index is the paper-size enum value because items were inserted from 0
                ' in enum order. IsDirty is not needed, since LoadChildren negotiates paper-size
                ' nodes every time.
                CurrentNode.Tag.CurrentValue = CType(Combo.SelectedIndex, TagData.CustomPaperSizes)
            End If
        End If
    End Sub

    Private Sub UpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDown.ValueChanged
        ' Assigning the up-down value in ChangeTwainOption also raises this event whenever it
        ' differs from the old value, which marks the tag dirty as well.
        If CurrentType = TagData.TagType.capability And UpDown.Visible Then
            CurrentNode.Tag.CurrentValue = UpDown.Value
            CurrentNode.Tag.IsDirty = True
        End If
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox.TextChanged
        If CurrentType = TagData.TagType.capability And TextBox.Visible Then
            CurrentNode.Tag.CurrentValue = TextBox.Text
            CurrentNode.Tag.IsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Sends every edited setting to the source; must run before scanning so the pages use them.
    ''' </summary>
    Private Sub LoadCapabilities()
        LoadChildren(Root)
    End Sub

    ''' <summary>
    ''' Depth-first walk from the given node. Capability nodes are negotiated only when dirty, while
    ''' a paper-size node always sets the unit and a layout frame.
    ''' </summary>
    Private Sub LoadChildren(ByVal node As TreeNode)
        Dim child As TreeNode
        If TypeOf node.Tag Is TagData Then
            If node.Tag.Type = TagData.TagType.capability Then
                If node.Tag.IsDirty = True Then
                    ImTwain.NegotiateCapability(node.Tag.Capability, node.Tag.CurrentValue)
                End If
            ElseIf node.Tag.Type = TagData.TagType.custompapersize Then
                ' The frame starts at the origin, 8.5 units wide; only the height changes for US
                ' Letter (11) and Legal (14).
                Dim layout As ImTwain80.ILayout = New ImTwain80.LayoutClass
                Dim custom As Boolean
                custom = False

                layout.Frame.Left = 0
                layout.Frame.Top = 0
                layout.Frame.Right = 8.5
                Select Case CType(node.Tag.CurrentValue, TagData.CustomPaperSizes)
                    Case TagData.CustomPaperSizes.US_Letter
                        layout.Frame.Bottom = 11
                    Case TagData.CustomPaperSizes.US_Legal
                        layout.Frame.Bottom = 14
                    Case TagData.CustomPaperSizes.A4_Letter
                        ' For A4 the unit is switched to centimetres and the frame set to 21 by
                        ' 29.7. If the source refuses centimetres, the same size is given in
                        ' inches as 8.3 by 11.7.
                        If ImTwain.NegotiateCapability(ImTwain80.Capabilities.Unit, ImTwain80.Units.Centimeters) Then
                            layout.Frame.Right = 21
                            layout.Frame.Bottom = 29.7
                            custom = True
                        Else
                            layout.Frame.Right = 8.3
                            layout.Frame.Bottom = 11.7
                        End If
                End Select

                ' Every case except a centimetre A4 sets the unit to inches so the frame values
                ' are read in inches; an unmatched paper value keeps the 8.5 width with no height
                ' set.
                If custom = False Then
                    ImTwain.NegotiateCapability(ImTwain80.Capabilities.Unit, ImTwain80.Units.Inches)
                End If
                ' The unit must be negotiated before this layout so the frame numbers are read in
                ' that unit.
                ImTwain.NegotiateCapability(ImTwain80.Capabilities.Icap_Custom_Paper_Size, layout)
            End If
        End If
        ' Header and root nodes carry no TagData and are only traversed.
        For Each child In node.Nodes
            LoadChildren(child)
        Next
    End Sub


End Class
