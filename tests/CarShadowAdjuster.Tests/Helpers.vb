Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the window as the program does and raises the events that Windows Forms raises.
''' </summary>
Module Helpers

    ''' <summary>
    ''' Shows a new MainWindow with Arguments as the program's command line.
    ''' </summary>
    Public Function OpenWindow(ParamArray Arguments() As String) As MainWindow
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Global.DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)(Arguments))
        Dim Window As New MainWindow
        Window.Show()
        Return Window
    End Function

    ''' <summary>
    ''' Closes the next modal message once it is shown, and returns a list that then holds it.
    ''' </summary>
    Public Function CloseNextMessage() As List(Of Form)
        Dim Messages As New List(Of Form)
        Dim Timer As New Timer With {.Interval = 100}
        AddHandler Timer.Tick,
            Sub()
                For Each Message As Form In Application.OpenForms.Cast(Of Form).Where(Function(Form) TypeOf Form IsNot MainWindow).ToList
                    Messages.Add(Message)
                    Message.Close()
                    Timer.Dispose()
                Next
            End Sub
        Timer.Start()
        Return Messages
    End Function

    ''' <summary>
    ''' Writes a .con script to a new temporary file and returns its path.
    ''' </summary>
    Public Function WriteScript(ParamArray Lines() As String) As String
        Dim ScriptPath As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".con")
        File.WriteAllText(ScriptPath, String.Join(vbCrLf, Lines) & vbCrLf)
        Return ScriptPath
    End Function

    ''' <summary>
    ''' Calls a control's protected method, such as OnMouseDown, as Windows Forms does for its input.
    ''' </summary>
    Public Sub Raise(Control As Control, Method As String, ParamArray Arguments() As Object)
        Control.GetType.GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Control, Arguments)
    End Sub

    ''' <summary>
    ''' The game stand-in (stubs/bin/Simpsons) started in a state, with the lines it prints.
    ''' </summary>
    Public Class GameStandIn
        Implements IDisposable

        Public Process As Process
        Private ReadOnly Lines As New Concurrent.BlockingCollection(Of String)

        Public Sub New(State As String)
            Dim Info As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/bin/Simpsons"), State) With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Process = Process.Start(Info)
            AddHandler Process.OutputDataReceived, Sub(sender, e) If e.Data IsNot Nothing Then Lines.Add(e.Data)
            Process.BeginOutputReadLine()
            WaitFor("game mode car: 0 0 0 0 0 0 0 0")
        End Sub

        ''' <summary>
        ''' Waits until the game prints Line.
        ''' </summary>
        Public Sub WaitFor(Line As String)
            Dim Printed As String = Nothing
            Do
                If Not Lines.TryTake(Printed, 5000) Then Throw New TimeoutException("The game did not print: " & Line)
            Loop Until Printed = Line
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not Process.HasExited Then Process.Kill()
            Process.WaitForExit()
        End Sub

    End Class

End Module
