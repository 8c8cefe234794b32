''' <summary>
''' Checks opening, saving and dropping of .con scripts in MainWindow. WriteScript puts each script
''' in a new temporary file. The tests then open it by command line, LoadFile or a file drop.
''' Script.Load keeps each line, and a save writes back every unedited line as it was read.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' The last empty entry, with WriteScript's closing CRLF, makes the file end in a blank line.
    ''' Load strips one break and keeps the blank line, so a save writes it back and ReadAllLines
    ''' returns four lines.
    ''' </summary>
    Private ReadOnly Script() As String = {"// Car shadow", "SetCarAttributes( ""a"", 1 );", "  SetShadowAdjustments( -0.1, 0.25, 0, 0, 0, 0, 0.4, -0.2 ); // shadow", ""}

    <Fact>
    Public Sub FirstArgumentOpensTheScript()
        Dim ScriptPath As String = WriteScript(Script)
        Using Window As MainWindow = OpenWindow(ScriptPath)
            ' Arguments map to boxes by position, here the first, second, seventh and eighth.
            Assert.Equal(-0.1D, Window.NumericTextBox1.Value)
            Assert.Equal(0.25D, Window.NumericTextBox2.Value)
            Assert.Equal(0.4D, Window.NumericTextBox7.Value)
            Assert.Equal(-0.2D, Window.NumericTextBox8.Value)
            ' The unedited call is shown as read, with its indent, inner spaces and trailing
            ' comment.
            Assert.Equal(Script(2), Window.TextBox1.Text)
            Assert.StartsWith(Path.GetFileName(ScriptPath) & " - ", Window.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The script keeps its dot decimals under a culture that writes a comma, such as de-DE.
    ''' </summary>
    <Theory>
    <InlineData("en-US")>
    <InlineData("de-DE")>
    Public Sub CtrlSSavesTheEditedCallAndKeepsEveryOtherLine(Culture As String)
        Dim ScriptPath As String = WriteScript(Script)
        Dim UserCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is set on this thread only and restored in Finally, so later tests run under
        ' the user's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(Culture)
        Try
            Using Window As MainWindow = OpenWindow()
                Assert.True(Window.LoadFile(ScriptPath))
                ' Under de-DE this types "0,5", as a user there would, yet the file must still get
                ' "0.5".
                Window.NumericTextBox1.Text = 0.5D.ToString
                ' The key press as Windows Forms hands it to the window: WM_KEYDOWN (&H100) of S with Ctrl.
                Raise(Window, "ProcessCmdKey", Message.Create(Window.Handle, &H100, New IntPtr(Keys.S), IntPtr.Zero), Keys.Control Or Keys.S)
                ' Only the edited call is rebuilt. Its arguments differ from those read, so
                ' FunctionCall.ToString joins them with ", ". It keeps the indent and trailer, and
                ' the missing inner spaces show that the window clears both SaveSpace flags.
                Assert.Equal({"// Car shadow", "SetCarAttributes( ""a"", 1 );", "  SetShadowAdjustments(0.5, 0.25, 0, 0, 0, 0, 0.4, -0.2); // shadow", ""}, File.ReadAllLines(ScriptPath))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = UserCulture
        End Try
    End Sub

    <Fact>
    Public Sub SaveAddsTheCallToAScriptWithout()
        Dim ScriptPath As String = WriteScript("// No shadow")
        Using Window As MainWindow = OpenWindow(ScriptPath)
            Window.NumericTextBox2.Text = "1"
            Window.Save()
            ' With no call in the script, save appends one at the end, using the CRLF break found
            ' on load.
            Assert.Equal("// No shadow" & vbCrLf & "SetShadowAdjustments(0, 1, 0, 0, 0, 0, 0, 0);" & vbCrLf, File.ReadAllText(ScriptPath))
        End Using
    End Sub

    <Theory>
    <InlineData("SetShadowAdjustments(0, x, 0, 0, 0, 0, 0, 0);")>
    <InlineData(Nothing)>
    Public Sub BadScriptShowsAMessageAndChangesNothing(Line As String)
        ' Nothing picks a path that cannot be read. The other case writes a call with an argument
        ' that is not a number.
        Dim ScriptPath As String = If(Line Is Nothing, "/nonexistent/shadow.con", WriteScript(Line))
        Using Window As MainWindow = OpenWindow()
            Window.NumericTextBox1.Text = "0.5"
            Dim Title As String = Window.Text
            Dim Script As DalnoZo.Script = Window.Script
            ' The timer starts before LoadFile, because the modal message blocks until the timer
            ' closes it.
            Dim Messages = CloseNextMessage()
            ' A failed load returns False and shows one message. It keeps the typed value, the
            ' same Script object and the title.
            Assert.False(Window.LoadFile(ScriptPath))
            Assert.Single(Messages)
            Assert.Equal(0.5D, Window.NumericTextBox1.Value)
            Assert.Same(Script, Window.Script)
            Assert.Equal(Title, Window.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DroppingOneFileOpensItAndTwoAreRefused()
        Dim ScriptPath As String = WriteScript(Script)
        Using Window As MainWindow = OpenWindow()
            Dim Two As New DragEventArgs(New DataObject(DataFormats.FileDrop, {ScriptPath, ScriptPath}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
            Raise(Window, "OnDragEnter", Two)
            ' Two dropped paths are refused with no effect. Only a single file is accepted, as a
            ' move.
            Assert.Equal(DragDropEffects.None, Two.Effect)

            Dim One As New DragEventArgs(New DataObject(DataFormats.FileDrop, {ScriptPath}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
            Raise(Window, "OnDragEnter", One)
            Assert.Equal(DragDropEffects.Move, One.Effect)
            Raise(Window, "OnDragDrop", One)
            Assert.Equal(ScriptPath, Window.LoadedPath)
            Assert.Equal(-0.1D, Window.NumericTextBox1.Value)
        End Using
    End Sub

End Class
