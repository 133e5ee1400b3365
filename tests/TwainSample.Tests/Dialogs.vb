''' <summary>
''' Answers the modal dialog that a job opens, from a timer on the UI thread, since the dialog
''' blocks the test's own thread until it closes.
''' </summary>
Module Dialogs
    Public Sub Answer(ByVal reply As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       t.Stop()
                                       reply(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Types a name into the file dialog and presses its Open or Save button.</summary>
    Public Sub ChooseFile(ByVal path As String)
        Answer(Sub(f)
                   Find(Of ComboBox)(f, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Find(Of Button)(f, Function(b) b.Text.Contains("Open") Or b.Text.Contains("Save")).PerformClick()
               End Sub)
    End Sub

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso match(CType(c, T)) Then Return CType(c, T)
            Dim inner As T = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>A multi-page TIFF of solid colours, the test's input.</summary>
    Public Function MakeTiff(ByVal ParamArray colors As Color()) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".tif")
        Dim pages As New List(Of Stubs.Page)
        For Each c As Color In colors
            Dim px(80 * 60 - 1) As Integer
            For i As Integer = 0 To px.Length - 1
                px(i) = c.ToArgb()
            Next
            pages.Add(New Stubs.Page(80, 60, 24, 100, px))
        Next
        Stubs.TiffCodec.Write(path, pages, IMActX8.enumCompression.LZW, False)
        Return path
    End Function
End Module
