''' <summary>
''' Helpers shared by the VB test projects. A modal dialog that a job opens blocks the test's own
''' thread, so it is answered from a timer on the UI thread, one queued reply for each dialog.
''' </summary>
Module Dialogs
    Private ReadOnly replies As New Queue(Of Action(Of Form))
    Private answered As Form
    Private WithEvents ticker As New Timer With {.Interval = 100}

    Public Sub Answer(ByVal reply As Action(Of Form))
        replies.Enqueue(reply)
        ticker.Start()
    End Sub

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible AndAlso f IsNot answered Then
                answered = f
                Dim reply As Action(Of Form) = replies.Dequeue()
                If replies.Count = 0 Then ticker.Stop()
                ' Run after the tick, so that the timer still ticks for a dialog the reply opens.
                f.BeginInvoke(reply, f)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Shows the form and waits until the window manager has made it the active form, as a user's click does.</summary>
    Public Sub ShowActive(ByVal f As Form)
        f.Show()
        f.Activate()
        Dim until As Date = Date.Now.AddSeconds(5)
        Do While Form.ActiveForm IsNot f AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Drops the replies that no dialog took.</summary>
    Public Sub ClearReplies()
        replies.Clear()
        ticker.Stop()
    End Sub

    ''' <summary>Presses the dialog's button with this text.</summary>
    Public Sub Press(ByVal text As String, Optional ByVal seen As Action(Of Form) = Nothing)
        Answer(Sub(f)
                   If seen IsNot Nothing Then seen(f)
                   Find(Of Button)(f, Function(b) b.Text.Replace("&", "") = text).PerformClick()
               End Sub)
    End Sub

    ''' <summary>Types a name into the file dialog and presses its Open or Save button.</summary>
    Public Sub ChooseFile(ByVal path As String)
        Answer(Sub(f)
                   Find(Of ComboBox)(f, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Find(Of Button)(f, Function(b) b.Text.Contains("Open") Or b.Text.Contains("Save")).PerformClick()
               End Sub)
    End Sub

    ''' <summary>The text of a message box.</summary>
    Public Function MessageText(ByVal f As Form) As String
        Return CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Function

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso match(CType(c, T)) Then Return CType(c, T)
            Dim inner As T = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>A TIFF with a page of each colour, the test's input.</summary>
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

    ''' <summary>Points the scanner stand-in at a folder of one-colour pages, the flatbed's size at 100 dpi.</summary>
    Public Sub ScannerPages(ByVal ParamArray colors As Color())
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(folder)
        For i As Integer = 0 To colors.Length - 1
            Using b As New Bitmap(850, 1170)
                Using g As Graphics = Graphics.FromImage(b)
                    g.Clear(colors(i))
                End Using
                b.Save(IO.Path.Combine(folder, "page" & i & ".png"), Imaging.ImageFormat.Png)
            End Using
        Next
        Environment.SetEnvironmentVariable("SCANNER_PAGES", folder)
    End Sub

    ''' <summary>The colour that the control hosted in an Ax wrapper shows at a point.</summary>
    Public Function Shown(ByVal host As Control, ByVal x As Integer, ByVal y As Integer) As Color
        Dim control As Control = host.Controls(0)
        Using b As New Bitmap(control.Width, control.Height)
            control.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
            Return b.GetPixel(x, y)
        End Using
    End Function
End Module
