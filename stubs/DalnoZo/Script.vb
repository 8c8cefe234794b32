' Replacement for the maker's DalnoZo library, which can't be had: written from its callers.

''' <summary>
''' A game script (.con) as a list of lines. Call statements such as Name(Argument, ...); become
''' FunctionCall lines; every other line is kept as text, so a save writes it back as it was read.
''' </summary>
Public Class Script

    Public Lines As New List(Of Line)

    Public SaveSpaceAfterLeftParentheses As Boolean = True
    Public SaveSpaceBeforeRightParentheses As Boolean = True

    ''' <summary>
    ''' The line break of the loaded file, written back on save.
    ''' </summary>
    Public NewLine As String = Environment.NewLine

    ''' <summary>
    ''' Leading text, name, arguments and the text after the semicolon of a call statement.
    ''' </summary>
    Private Shared ReadOnly FunctionCallPattern As New Regex("^(\s*)([A-Za-z_]\w*)\s*\((.*?)\)\s*;(.*)$")
    ''' <summary>
    ''' One argument: quoted text or anything up to the next comma.
    ''' </summary>
    Private Shared ReadOnly ArgumentPattern As New Regex("\s*(""[^""]*""|[^,]*?)\s*(,|$)")

    Public Sub Load(Path As String)
        Dim Text As String = File.ReadAllText(Path)
        NewLine = If(Text.Contains(vbCrLf), vbCrLf, vbLf)
        If Text.EndsWith(NewLine) Then Text = Text.Substring(0, Text.Length - NewLine.Length)

        Lines.Clear()
        If Text = "" Then Exit Sub
        For Each LineText As String In Text.Split({NewLine}, StringSplitOptions.None)
            Dim Match As Match = FunctionCallPattern.Match(LineText)
            If Match.Success Then
                Lines.Add(New FunctionCall(Me, Match.Groups(1).Value, Match.Groups(2).Value, ParseArguments(Match.Groups(3).Value), Match.Groups(4).Value, LineText))
            Else
                Lines.Add(New Line(Me, LineText))
            End If
        Next
    End Sub

    Private Shared Function ParseArguments(Text As String) As List(Of String)
        Dim Arguments As New List(Of String)
        If Text.Trim = "" Then Return Arguments
        For Each Match As Match In ArgumentPattern.Matches(Text)
            Arguments.Add(Match.Groups(1).Value)
            If Match.Groups(2).Value = "" Then Exit For
        Next
        Return Arguments
    End Function

    Public Sub Save(Path As String)
        Dim Text As New Text.StringBuilder
        For Each Line As Line In Lines
            Text.Append(Line.ToString).Append(NewLine)
        Next
        File.WriteAllText(Path, Text.ToString)
    End Sub

    Public Class Line

        Public Script As Script

        ''' <summary>
        ''' The line as it was read; Nothing for a line made in code.
        ''' </summary>
        Public Text As String

        Public Sub New(Script As Script, Text As String)
            Me.Script = Script
            Me.Text = Text
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function

    End Class

    Public Class FunctionCall
        Inherits Line

        ''' <summary>
        ''' The white space before the name; Nothing for none.
        ''' </summary>
        Public Indent As String
        Public Name As String
        Public Arguments As List(Of String)
        ''' <summary>
        ''' What follows the semicolon, such as a comment.
        ''' </summary>
        Public Trailer As String

        Private ReadOnly ReadArguments As String()

        Public Sub New(Script As Script, Indent As String, Name As String, Arguments As IEnumerable(Of String), Trailer As String, Optional Text As String = Nothing)
            MyBase.New(Script, Text)
            Me.Indent = Indent
            Me.Name = Name
            Me.Arguments = New List(Of String)(Arguments)
            Me.Trailer = Trailer
            ReadArguments = Me.Arguments.ToArray
        End Sub

        ''' <summary>
        ''' A call read from a file and not edited since keeps its text as it was read.
        ''' </summary>
        Public Overrides Function ToString() As String
            If Text IsNot Nothing AndAlso Arguments.SequenceEqual(ReadArguments) Then Return Text
            Return Indent & Name & "(" & If(Script.SaveSpaceAfterLeftParentheses, " ", "") & String.Join(", ", Arguments) & If(Script.SaveSpaceBeforeRightParentheses, " ", "") & ");" & Trailer
        End Function

    End Class

End Class
