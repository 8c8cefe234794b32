' Lets the user edit eight shadow adjustment numbers, held as four X/Y pairs of text boxes, either
' by typing or by dragging the corners of a twelve-point outline drawn in PictureBox1, and keeps
' them in a SetShadowAdjustments call inside a loaded script. Edits flow through UpdateAdjustments
' or SetAdjustments into Adjustments and then OnPointOffsetsChange, which can write the values
' into the running game's memory, then redraws the preview bitmap and rewrites the script call.
' UpdateLock brackets programmatic writes to the text boxes so their ValueChanged handler does not
' start one refresh per box. LoadFile parses the first matching call into the boxes, and Save
' writes the edited script back to LoadedPath.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports System.Threading
Imports DalnoZo
Imports DalnoZo.Script
Imports DalnoZo.Radical.Simpsons.HitAndRun

Public Class MainWindow

#Region "Variables"

    ''' <summary>
    ''' Eight values in text box order: index 0 and 1 come from NumericTextBox1 and 2, and so on up
    ''' to index 7 from NumericTextBox8. The same order is used for the script arguments and for the
    ''' memory writes in UpdateInGamePreview.
    ''' </summary>
    Public Adjustments(7) As Single

    ''' <summary>
    ''' MainWindow_Load unlocks this only after Points is filled. Handlers that test IsLocked must
    ''' skip their work until then, because events raised while the designer sets up the controls
    ''' would otherwise draw with empty Points entries.
    ''' </summary>
    Public UpdateLock As New UpdateLock(1)

    Public Script As New Script
    ''' <summary>
    ''' Holds the same object that sits in Script.Lines, so UpdateScript changes the script in place
    ''' and Save writes the new numbers. Nothing means no call exists yet, and UpdateScript then
    ''' creates and appends one.
    ''' </summary>
    Public SetShadowAdjustmentsFunctionCall As Script.FunctionCall = Nothing

    ''' <summary>
    ''' Nothing while no file is loaded; UpdateTitle then shows only the program title.
    ''' </summary>
    Public LoadedPath As String = Nothing

#End Region

#Region "Preview"

    ''' <summary>
    ''' Preview layout in pixels: the outline is inset GapX from the left and right edges and GapY
    ''' from the top and bottom of PictureBox1.
    ''' </summary>
    Public Const GapX As Single = 60
    Public Const GapY As Single = 130
    ''' <summary>
    ''' Size of the cut taken off each corner. A top-left corner becomes two points, (60, 138) and
    ''' (68, 130), instead of one at (60, 130).
    ''' </summary>
    Public Const Corner As Single = 8

    ''' <summary>
    ''' The two middle points on each side sit at half the height plus or minus HalfMiddleGap, for
    ''' example 12.5 pixels above and below the centre line.
    ''' </summary>
    Public Const MiddleGap As Single = 25
    ''' <summary>
    ''' Distance, on each axis, from an outer point to its inner point, and also the click radius
    ''' used by GetPointAt.
    ''' </summary>
    Public Const InnerOffset As Single = 5

    Public Const GapXPlusCorner As Single = GapX + Corner
    Public Const GapYPlusCorner As Single = GapY + Corner

    Public Const HalfMiddleGap As Single = MiddleGap / 2
    Public Const HalfPointSize As Single = 2
    Public Const HitDistance As Single = InnerOffset

    ''' <summary>
    ''' Pixels per adjustment unit. A value of 0.2 moves its points 9 pixels on screen, and dragging
    ''' 9 pixels changes the value by 0.2.
    ''' </summary>
    Public Const ChangeMultiplier As Single = 45

    ''' <summary>
    ''' Selects which of the three triangles built for one edge of the outline
    ''' GetShadowTrianglePoints returns.
    ''' </summary>
    Public Enum ShadowTriangleType

        Inside

        Outside

        Outside2

    End Enum

    ''' <summary>
    ''' One corner of the preview outline. Its fixed base position is shifted by the values of the
    ''' two text boxes it shares with another point, and it also carries an inner point offset
    ''' toward the middle.
    ''' </summary>
    Public Class ShadowPoint

        Public Sub New(BasePosition As PointF, Left As Boolean, NumericTextBoxX As NumericTextBox, NumericTextBoxY As NumericTextBox, InnerBaseOffset As SizeF)
            Me.BasePosition = BasePosition
            Me.Left = Left
            Me.NumericTextBoxX = NumericTextBoxX
            Me.NumericTextBoxY = NumericTextBoxY
            Me.InnerBaseOffset = InnerBaseOffset
        End Sub

        Public BasePosition As PointF

        ReadOnly Property Offset As SizeF
            Get
                ' Worked example: a left point whose X box holds 0.1 and Y box holds 0.2 gets
                ' Width -4.5 and Height -9, so it moves 4.5 pixels left and 9 up. A right point
                ' with the same values moves 4.5 pixels right instead, so a positive X always
                ' moves outward.
                Dim Result As New SizeF(0, 0)
                ' The left offset is inversed
                If Left Then
                    Result.Width -= NumericTextBoxX.Value * ChangeMultiplier
                Else
                    Result.Width += NumericTextBoxX.Value * ChangeMultiplier
                End If
                ' Screen Y grows downward, so a positive Y value moves the point up.
                Result.Height -= NumericTextBoxY.Value * ChangeMultiplier
                Return Result
            End Get
        End Property

        ReadOnly Property Position As PointF
            Get
                ' Outer point as currently adjusted. Outside mode, hit testing and dragging use
                ' this position.
                Return BasePosition + Offset
            End Get
        End Property

        ''' <summary>
        ''' Points inward diagonally, for example (-5, 5) for the top-right points, so the inner
        ''' outline stays 5 pixels inside the outer one.
        ''' </summary>
        Public InnerBaseOffset As SizeF

        ''' <summary>
        ''' True for the six points on the left side (indexes 0, 1 and 8 to 11). It flips the sign
        ''' of X in Offset and in the drag code.
        ''' </summary>
        Public Left As Boolean

        ReadOnly Property BaseInnerPosition As PointF
            Get
                Return BasePosition + InnerBaseOffset
            End Get
        End Property

        ''' <summary>
        ''' The inner point moves by the same Offset as its outer point, so the gap between them
        ''' never changes.
        ''' </summary>
        ReadOnly Property InnerPosition As PointF
            Get
                Return BasePosition + InnerBaseOffset + Offset
            End Get
        End Property

        Public NumericTextBoxX As NumericTextBox
        Public NumericTextBoxY As NumericTextBox

    End Class

    ''' <summary>
    ''' Twelve points going clockwise around the outline, starting at the left side just below the
    ''' top-left corner. MainWindow_Load fills them, and until then every entry is Nothing.
    ''' </summary>
    Public Points(11) As ShadowPoint

    ''' <summary>
    ''' The in-game write comes first. If it throws, the menu check is cleared so later edits stop
    ''' trying it, while the preview and the script still update.
    ''' </summary>
    Public Sub OnPointOffsetsChange()
        If PreviewInGameToolStripMenuItem.Checked Then
            Try
                UpdateInGamePreview()
            Catch ex As Exception
                PreviewInGameToolStripMenuItem.Checked = False
            End Try
        End If
        UpdatePreview()
        UpdateScript()
    End Sub

    ''' <summary>
    ''' Index wraps with Mod, so edge 11 joins point 11 to point 0. Base chooses the unadjusted
    ''' positions and otherwise the adjusted ones. Inside is the slice from the picture centre to
    ''' the inner edge. Outside (outer i, inner i, outer i+1) and Outside2 (inner i+1, inner i,
    ''' outer i+1) together cover the band between the outer and inner edges.
    ''' </summary>
    Public Function GetShadowTrianglePoints(Index As Integer, Base As Boolean, Type As ShadowTriangleType) As PointF()
        If Type = ShadowTriangleType.Inside Then
            Return {New PointF(PictureBox1.ClientSize.Width / 2, PictureBox1.ClientSize.Height / 2), If(Base, Points(Index).BaseInnerPosition, Points(Index).InnerPosition), If(Base, Points((Index + 1) Mod Points.Length).BaseInnerPosition, Points((Index + 1) Mod Points.Length).InnerPosition)}
        ElseIf Type = ShadowTriangleType.Outside Then
            Return {If(Base, Points(Index).BasePosition, Points(Index).Position), If(Base, Points(Index).BaseInnerPosition, Points(Index).InnerPosition), If(Base, Points((Index + 1) Mod Points.Length).BasePosition, Points((Index + 1) Mod Points.Length).Position)}
        Else
            Return {If(Base, Points((Index + 1) Mod Points.Length).BaseInnerPosition, Points((Index + 1) Mod Points.Length).InnerPosition), If(Base, Points(Index).BaseInnerPosition, Points(Index).InnerPosition), If(Base, Points((Index + 1) Mod Points.Length).BasePosition, Points((Index + 1) Mod Points.Length).Position)}
        End If
    End Function

    Public Sub DrawShadowFill(Graphics As Graphics, InsideBrush As Brush, OutsideBrush As Brush, OutsideBrush2 As Brush, Base As Boolean)
        ' Each of the twelve edges adds three triangles, so 36 polygons are filled in all.
        For I As Integer = 0 To Points.Length - 1
            Graphics.FillPolygon(InsideBrush, GetShadowTrianglePoints(I, Base, ShadowTriangleType.Inside))
            Graphics.FillPolygon(OutsideBrush, GetShadowTrianglePoints(I, Base, ShadowTriangleType.Outside))
            Graphics.FillPolygon(OutsideBrush2, GetShadowTrianglePoints(I, Base, ShadowTriangleType.Outside2))
        Next
    End Sub

    Public Enum DrawShadowModes

        Triangles

        Inside

        Outside

        Points

    End Enum

    ''' <summary>
    ''' Points mode fills a 4-pixel dot per point using Brush. Outside and Inside join each point to
    ''' the next one, wrapping around, with Pen. Triangles draws three spokes from each inner point,
    ''' to its own outer point, to the next outer point and to the picture centre, which outlines
    ''' what DrawShadowFill fills.
    ''' </summary>
    Public Sub DrawShadow(Graphics As Graphics, Pen As Pen, Brush As Brush, Base As Boolean, Mode As DrawShadowModes)
        If Mode = DrawShadowModes.Points Then
            For Each Point As ShadowPoint In Points
                Graphics.FillEllipse(Brush, New RectangleF(If(Base, Point.BasePosition, Point.Position).X - HalfPointSize, If(Base, Point.BasePosition, Point.Position).Y - HalfPointSize, HalfPointSize * 2, HalfPointSize * 2))
            Next
        Else
            Dim I As Integer = 0
            Do While I < Points.Count
                If Mode = DrawShadowModes.Outside Then
                    Graphics.DrawLine(Pen, If(Base, Points(I).BasePosition, Points(I).Position), If(Base, Points((I + 1) Mod Points.Count).BasePosition, Points((I + 1) Mod Points.Count).Position))
                ElseIf Mode = DrawShadowModes.Inside Then
                    Graphics.DrawLine(Pen, If(Base, Points(I).BaseInnerPosition, Points(I).InnerPosition), If(Base, Points((I + 1) Mod Points.Count).BaseInnerPosition, Points((I + 1) Mod Points.Count).InnerPosition))
                ElseIf Mode = DrawShadowModes.Triangles Then
                    Graphics.DrawLine(Pen, If(Base, Points(I).BaseInnerPosition, Points(I).InnerPosition), If(Base, Points(I).BasePosition, Points(I).Position))
                    Graphics.DrawLine(Pen, If(Base, Points(I).BaseInnerPosition, Points(I).InnerPosition), If(Base, Points((I + 1) Mod Points.Count).BasePosition, Points((I + 1) Mod Points.Count).Position))
                    Graphics.DrawLine(Pen, If(Base, Points(I).BaseInnerPosition, Points(I).InnerPosition), New PointF(PictureBox1.ClientSize.Width / 2, PictureBox1.ClientSize.Height / 2))
                End If

                I += 1
            Loop
        End If
    End Sub

    Public Sub UpdatePreview()
        ' Draws into a fresh bitmap the size of the picture box and swaps it in at the end, so the
        ' control never shows a half-drawn frame.
        Dim NewBitmap As New Bitmap(PictureBox1.ClientSize.Width, PictureBox1.ClientSize.Height)
        Dim Graphics As Graphics = Graphics.FromImage(NewBitmap)
        Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed

        Graphics.Clear(Color.White)
        ' Order of drawing: the dashed silver base shape goes underneath, then the translucent
        ' fill, then the black adjusted outline, and the points go on top. Inside and triangle
        ' lines are drawn only when their menu items are checked, and triangles also need inside.
        If ShowBaseToolStripMenuItem.Checked Then
            Using Pen As New Pen(Brushes.Silver, 1)
                Pen.DashStyle = Drawing2D.DashStyle.Dash
                DrawShadow(Graphics, Pen, Brushes.Silver, True, DrawShadowModes.Outside)
                If ShowInsideToolStripMenuItem.Checked Then
                    DrawShadow(Graphics, Pen, Brushes.Silver, True, DrawShadowModes.Inside)
                    If ShowTrianglesToolStripMenuItem.Checked Then
                        DrawShadow(Graphics, Pen, Brushes.Silver, True, DrawShadowModes.Triangles)
                    End If
                End If
            End Using
        End If
        If ShowFillToolStripMenuItem.Checked Then
            ' The inside uses alpha 128 and the outside band alpha 64, so the middle looks darker.
            ' The same outside brush serves both band triangles.
            Using InsideBrush As New SolidBrush(Color.FromArgb(128, 0, 0, 0)), OutsideBrush As New SolidBrush(Color.FromArgb(64, 0, 0, 0))
                DrawShadowFill(Graphics, InsideBrush, OutsideBrush, OutsideBrush, False)
            End Using
        End If
        DrawShadow(Graphics, Pens.Black, Brushes.Black, False, DrawShadowModes.Outside)
        If ShowInsideToolStripMenuItem.Checked Then
            DrawShadow(Graphics, Pens.Black, Brushes.Black, False, DrawShadowModes.Inside)
            If ShowTrianglesToolStripMenuItem.Checked Then
                DrawShadow(Graphics, Pens.Black, Brushes.Black, False, DrawShadowModes.Triangles)
            End If
        End If
        If ShowPointsToolStripMenuItem.Checked Then
            DrawShadow(Graphics, Pens.Black, Brushes.Black, False, DrawShadowModes.Points)
        End If
        Graphics.Dispose()

        ' The old image is disposed only after the new one is assigned, so the picture box never
        ' holds a disposed image.
        Dim OldImage As Image = PictureBox1.Image
        PictureBox1.Image = NewBitmap
        If OldImage IsNot Nothing Then OldImage.Dispose()
    End Sub

#End Region

#Region "Adjustments"

    ''' <summary>
    ''' Nothing gives all zeros, which is how a script without the call starts. A non-numeric
    ''' argument makes Single.Parse throw before any text box changes, and LoadFile catches that.
    ''' </summary>
    Public Sub SetAdjustments(SetShadowAdjustmentsFunctionCall As Script.FunctionCall)
        Dim NewAdjustments(7) As Single
        If SetShadowAdjustmentsFunctionCall IsNot Nothing Then
            NewAdjustments(0) = Single.Parse(SetShadowAdjustmentsFunctionCall.Arguments(0), Globalization.CultureInfo.InvariantCulture)
            NewAdjustments(1) = Single.Parse(SetShadowAdjustmentsFunctionCall.Arguments(1), Globalization.CultureInfo.InvariantCulture)
            NewAdjustments(2) = Single.Parse(SetShadowAdjustmentsFunctionCall.Arguments(2), Globalization.CultureInfo.InvariantCulture)
            NewAdjustments(3) = Single.Parse(SetShadowAdjustmentsFunctionCall.Arguments(3), Globalization.CultureInfo.InvariantCulture)
            NewAdjustments(4) = Single.Parse(SetShadowAdjustmentsFunctionCall.Arguments(4), Globalization.CultureInfo.InvariantCulture)
            NewAdjustments(5) = Single.Parse(SetShadowAdjustmentsFunctionCall.Arguments(5), Globalization.CultureInfo.InvariantCulture)
            NewAdjustments(6) = Single.Parse(SetShadowAdjustmentsFunctionCall.Arguments(6), Globalization.CultureInfo.InvariantCulture)
            NewAdjustments(7) = Single.Parse(SetShadowAdjustmentsFunctionCall.Arguments(7), Globalization.CultureInfo.InvariantCulture)
        Else
            For I As Integer = 0 To 7
                NewAdjustments(I) = 0
            Next
        End If

        ' With the lock held, the eight box writes do not each start UpdateAdjustments with
        ' half-updated values. Adjustments is then replaced as a whole and refreshed once.
        UpdateLock.Lock()
        NumericTextBox1.Value = NewAdjustments(0)
        NumericTextBox2.Value = NewAdjustments(1)
        NumericTextBox3.Value = NewAdjustments(2)
        NumericTextBox4.Value = NewAdjustments(3)
        NumericTextBox5.Value = NewAdjustments(4)
        NumericTextBox6.Value = NewAdjustments(5)
        NumericTextBox7.Value = NewAdjustments(6)
        NumericTextBox8.Value = NewAdjustments(7)
        UpdateLock.Unlock()

        Adjustments = NewAdjustments
        OnPointOffsetsChange()
    End Sub

#End Region

#Region "File Management"

    Public Sub UpdateTitle()
        ' Example result: "car.con - " followed by the program title and GetVersionSuffix such as
        ' " 1.2". MainWindow_Load only appends the suffix to the designer title, so this rebuilds
        ' the title from scratch each time.
        Text = (If(LoadedPath Is Nothing, "", Path.GetFileName(LoadedPath) & " - ") & "Meldara' Simpsons Hit & Run Car Shadow Adjuster") & GetVersionSuffix()
    End Sub

    Public Function LoadFile(Path As String) As Boolean
        ' Loads into a new script first, so a failed load leaves the current script, call and path
        ' untouched.
        Dim NewScript As New Script
        ' Same save formatting as the script set up in MainWindow_Load.
        NewScript.SaveSpaceAfterLeftParentheses = False
        NewScript.SaveSpaceBeforeRightParentheses = False

        Dim NewSetShadowAdjustmentsFunctionCall As Script.FunctionCall = Nothing
        Try
            NewScript.Load(Path)
            For Each Line As Script.Line In NewScript.Lines
                ' The match ignores case, and only the first matching call is edited. If none is
                ' found, the field stays Nothing and UpdateScript below appends a new call to the
                ' end of the script.
                If TypeOf Line Is Script.FunctionCall AndAlso String.Compare(DirectCast(Line, Script.FunctionCall).Name, "SetShadowAdjustments", True) = 0 Then
                    NewSetShadowAdjustmentsFunctionCall = DirectCast(Line, Script.FunctionCall)
                    Exit For
                End If
            Next

            SetAdjustments(NewSetShadowAdjustmentsFunctionCall)
        Catch ex As Exception
            ' Any load or parse error is shown to the user and reported as False.
            TaskMessage.Show(Me, TaskMessage.TaskMessageIcon.Error, TaskMessage.TaskMessageButtons.OK, ex.Message, Nothing, False, False)
            Return False
        End Try

        ' Set only after SetAdjustments succeeds, so the field and Script both switch to the new
        ' file together.
        SetShadowAdjustmentsFunctionCall = NewSetShadowAdjustmentsFunctionCall

        Script = NewScript
        ' SetAdjustments refreshed the previous call; the text box shows the loaded one.
        UpdateScript()
        LoadedPath = Path
        SaveToolStripMenuItem.Enabled = True
        SaveAsToolStripMenuItem.Enabled = True

        UpdateTitle()

        Return True
    End Function

#Region "Handle Drop"

    ''' <summary>
    ''' Optional drop-target helper that the drag handlers forward events to. It is Nothing when
    ''' MainWindow_Load cannot create it, and every use checks for that.
    ''' </summary>
    Public DropTargetHelper As IDropTargetHelper
    Private Sub MainWindow_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        If DropTargetHelper IsNot Nothing Then
            Try
                ' Errors from the helper are ignored, so dropping still loads the file.
                DropTargetHelper.Drop(DirectCast(e.Data, IDataObject), New Point(e.X, e.Y), e.Effect)
            Catch ex As Exception

            End Try
        End If

        Dim Files() As String
        ' DragEnter only allowed a drop holding exactly one file, so the first entry is that file.
        Files = e.Data.GetData(DataFormats.FileDrop)
        LoadFile(Files(0))
    End Sub

    Private Sub MainWindow_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim Files() As String
            Files = e.Data.GetData(DataFormats.FileDrop)

            ' Exactly one file gives the Move effect; several files or any other data fall through
            ' to None, which refuses the drop.
            If Files.Length = 1 Then
                e.Effect = DragDropEffects.Move
                If DropTargetHelper IsNot Nothing Then
                    Try
                        DropTargetHelper.DragEnter(Me.Handle, DirectCast(e.Data, IDataObject), New Point(e.X, e.Y), e.Effect)
                    Catch ex As Exception

                    End Try
                End If

                Exit Sub
            End If
        End If

        e.Effect = DragDropEffects.None
        If DropTargetHelper IsNot Nothing Then
            Try
                DropTargetHelper.DragEnter(Me.Handle, DirectCast(e.Data, IDataObject), New Point(e.X, e.Y), e.Effect)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Function GetVersionSuffix() As String
        Dim Result As String = My.Application.Info.Version.Major.ToString
        Result &= "." & My.Application.Info.Version.Minor.ToString
        If My.Application.Info.Version.Build > 0 Then
            Result &= "." & My.Application.Info.Version.Build.ToString
        End If
        Return " " & Result
    End Function

    Private Sub MainWindow_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DragLeave
        If DropTargetHelper IsNot Nothing Then
            Try
                DropTargetHelper.DragLeave()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub MainWindow_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver
        If DropTargetHelper IsNot Nothing Then
            Try
                DropTargetHelper.DragOver(New Point(e.X, e.Y), e.Effect)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub MainWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Creating the helper can fail with a COMException, and drag and drop then works
            ' without it.
            DropTargetHelper = DirectCast(New DragDropHelper, IDropTargetHelper)
        Catch ex As COMException
            DropTargetHelper = Nothing
        End Try

        Text &= GetVersionSuffix()

        ' Saved calls are written without spaces inside the parentheses; LoadFile sets the same on
        ' each script it loads.
        Script.SaveSpaceAfterLeftParentheses = False
        Script.SaveSpaceBeforeRightParentheses = False

        ' Base positions are worked out once from the picture box size here. NumericTextBox1/2
        ' drive the two top corners, 3/4 the upper middle points, 5/6 the lower middle points and
        ' 7/8 the bottom corners, each pair moving its left and right points mirrored.
        Points(0) = New ShadowPoint(New PointF(GapX, GapYPlusCorner), True, NumericTextBox1, NumericTextBox2, New SizeF(InnerOffset, InnerOffset))
        Points(1) = New ShadowPoint(New PointF(GapXPlusCorner, GapY), True, NumericTextBox1, NumericTextBox2, New SizeF(InnerOffset, InnerOffset))

        Points(2) = New ShadowPoint(New PointF(PictureBox1.ClientSize.Width - GapXPlusCorner, GapY), False, NumericTextBox1, NumericTextBox2, New SizeF(-InnerOffset, InnerOffset))
        Points(3) = New ShadowPoint(New PointF(PictureBox1.ClientSize.Width - GapX, GapYPlusCorner), False, NumericTextBox1, NumericTextBox2, New SizeF(-InnerOffset, InnerOffset))
        Points(4) = New ShadowPoint(New PointF(PictureBox1.ClientSize.Width - GapX, PictureBox1.ClientSize.Height / 2 - HalfMiddleGap), False, NumericTextBox3, NumericTextBox4, New SizeF(-InnerOffset, InnerOffset))
        Points(5) = New ShadowPoint(New PointF(PictureBox1.ClientSize.Width - GapX, PictureBox1.ClientSize.Height / 2 + HalfMiddleGap), False, NumericTextBox5, NumericTextBox6, New SizeF(-InnerOffset, InnerOffset))
        Points(6) = New ShadowPoint(New PointF(PictureBox1.ClientSize.Width - GapX, PictureBox1.ClientSize.Height - GapYPlusCorner), False, NumericTextBox7, NumericTextBox8, New SizeF(-InnerOffset, -InnerOffset))
        Points(7) = New ShadowPoint(New PointF(PictureBox1.ClientSize.Width - GapXPlusCorner, PictureBox1.ClientSize.Height - GapY), False, NumericTextBox7, NumericTextBox8, New SizeF(-InnerOffset, -InnerOffset))

        Points(8) = New ShadowPoint(New PointF(GapXPlusCorner, PictureBox1.ClientSize.Height - GapY), True, NumericTextBox7, NumericTextBox8, New SizeF(InnerOffset, -InnerOffset))
        Points(9) = New ShadowPoint(New PointF(GapX, PictureBox1.ClientSize.Height - GapYPlusCorner), True, NumericTextBox7, NumericTextBox8, New SizeF(InnerOffset, -InnerOffset))
        Points(10) = New ShadowPoint(New PointF(GapX, PictureBox1.ClientSize.Height / 2 + HalfMiddleGap), True, NumericTextBox5, NumericTextBox6, New SizeF(InnerOffset, InnerOffset))
        Points(11) = New ShadowPoint(New PointF(GapX, PictureBox1.ClientSize.Height / 2 - HalfMiddleGap), True, NumericTextBox3, NumericTextBox4, New SizeF(InnerOffset, InnerOffset))

        ' Unlocked only once every entry in Points exists, because the redraw below and later
        ' handlers read all twelve.
        UpdateLock.Unlock()
        OnPointOffsetsChange()

        ' A path passed on the command line is opened straight away.
        If My.Application.CommandLineArgs.Count > 0 Then
            LoadFile(My.Application.CommandLineArgs.Item(0))
        End If

        NewToolStripMenuItem.Visible = False
        SaveAsToolStripMenuItem.Visible = False
    End Sub

#End Region

    ''' <summary>
    ''' The text boxes are what the user edits, and this copies all eight into Adjustments before
    ''' pushing them to the game, the preview and the script.
    ''' </summary>
    Public Sub UpdateAdjustments()
        Adjustments(0) = NumericTextBox1.Value
        Adjustments(1) = NumericTextBox2.Value
        Adjustments(2) = NumericTextBox3.Value
        Adjustments(3) = NumericTextBox4.Value
        Adjustments(4) = NumericTextBox5.Value
        Adjustments(5) = NumericTextBox6.Value
        Adjustments(6) = NumericTextBox7.Value
        Adjustments(7) = NumericTextBox8.Value

        OnPointOffsetsChange()
    End Sub

    Private Sub NumericTextBox1_ValueChanged() Handles NumericTextBox4.ValueChanged, NumericTextBox3.ValueChanged, NumericTextBox1.ValueChanged, NumericTextBox2.ValueChanged, NumericTextBox8.ValueChanged, NumericTextBox7.ValueChanged, NumericTextBox6.ValueChanged, NumericTextBox5.ValueChanged
        ' Skips while a lock holder is writing boxes; that holder refreshes once when it is done.
        If UpdateLock.IsLocked Then Exit Sub
        UpdateAdjustments()
    End Sub

    ''' <summary>
    ''' Uses the invariant culture, as Single.Parse in SetAdjustments does, so scripts keep a dot
    ''' decimal separator. The two must stay matched or saved values read back wrong.
    ''' </summary>
    Public Function ToArgument(Value As Single) As String
        Return Value.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Sub UpdateScript()
        ' Only the eight arguments are rewritten, so the rest of the loaded line stays as it was.
        If SetShadowAdjustmentsFunctionCall IsNot Nothing Then
            SetShadowAdjustmentsFunctionCall.Arguments(0) = ToArgument(Adjustments(0))
            SetShadowAdjustmentsFunctionCall.Arguments(1) = ToArgument(Adjustments(1))
            SetShadowAdjustmentsFunctionCall.Arguments(2) = ToArgument(Adjustments(2))
            SetShadowAdjustmentsFunctionCall.Arguments(3) = ToArgument(Adjustments(3))
            SetShadowAdjustmentsFunctionCall.Arguments(4) = ToArgument(Adjustments(4))
            SetShadowAdjustmentsFunctionCall.Arguments(5) = ToArgument(Adjustments(5))
            SetShadowAdjustmentsFunctionCall.Arguments(6) = ToArgument(Adjustments(6))
            SetShadowAdjustmentsFunctionCall.Arguments(7) = ToArgument(Adjustments(7))
        Else
            SetShadowAdjustmentsFunctionCall = New Script.FunctionCall(Script, Nothing, "SetShadowAdjustments", {ToArgument(Adjustments(0)), ToArgument(Adjustments(1)), ToArgument(Adjustments(2)), ToArgument(Adjustments(3)), ToArgument(Adjustments(4)), ToArgument(Adjustments(5)), ToArgument(Adjustments(6)), ToArgument(Adjustments(7))}, "")
            Me.Script.Lines.Add(SetShadowAdjustmentsFunctionCall)
        End If

        ' Shows the current call as the script will contain it.
        TextBox1.Text = SetShadowAdjustmentsFunctionCall.ToString
    End Sub

    Public Sub Save()
        Try
            ' Exceptions other than UnauthorizedAccessException reach the caller. Access denied
            ' offers a save dialog for another path, and cancelling it leaves LoadedPath unchanged
            ' and nothing saved.
            Script.Save(LoadedPath)
        Catch ex As UnauthorizedAccessException
            Using Dialog As New SaveFileDialog
                Dialog.FileName = Path.GetFileName(LoadedPath)
                Dialog.InitialDirectory = Path.GetDirectoryName(LoadedPath)
                Dialog.DefaultExt = "con"
                Dialog.RestoreDirectory = True
                Dialog.Filter = "CON File (*.con)|*.con"
                If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The new path becomes the file for later saves, and the title shows it.
                    LoadedPath = Dialog.FileName

                    Script.Save(LoadedPath)
                    UpdateTitle()
                End If
            End Using
        End Try
    End Sub

    Public Function GetPointAt(Position As PointF) As ShadowPoint
        ' Returns the first point in array order that lies less than 5 pixels from Position,
        ' measured against the adjusted outer position, or Nothing.
        For Each Point As ShadowPoint In Points
            Dim Distance As SizeF = New SizeF(Position) - New SizeF(Point.Position)
            If Math.Sqrt(Distance.Width * Distance.Width + Distance.Height * Distance.Height) < HitDistance Then
                Return Point
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Point being dragged, set by a left button press over a point and cleared when the left
    ''' button is released.
    ''' </summary>
    Private Dragging As ShadowPoint = Nothing
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub
        Dragging = GetPointAt(e.Location)
    End Sub

    ''' <summary>
    ''' High bit of GetKeyState's result, set while the key is held down.
    ''' </summary>
    Const KEY_PRESSED As Integer = &H8000
    <DllImport("user32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)> Private Shared Function GetKeyState(ByVal nVirtKey As Keys) As Short
    End Function

    Public Function SnapValue(Value As Single) As Single
        ' Rounds to the nearest multiple of 0.05, for example 0.137 / 0.05 = 2.74, which rounds to
        ' 3 and gives 0.15.
        Return Math.Round(Value / 0.05) * 0.05
    End Function

    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        If Dragging IsNot Nothing Then
            ' Distance from the point's current position to the mouse, turned into value units
            ' below. A right-side point dragged 9 pixels right gains 0.2 in X; dragging 9 pixels
            ' up adds 0.2 to Y.
            Dim Difference As SizeF = New SizeF(e.Location) - New SizeF(Dragging.Position)

            ' Both boxes change under the lock, so the single UpdateAdjustments call below does
            ' the refresh instead of one call per box.
            UpdateLock.Lock()
            With Dragging
                ' Changes the shared text boxes, so the partner point on the same and opposite
                ' side moves with it.
                If .Left Then
                    .NumericTextBoxX.Value -= Difference.Width / ChangeMultiplier
                Else
                    .NumericTextBoxX.Value += Difference.Width / ChangeMultiplier
                End If
                .NumericTextBoxY.Value -= Difference.Height / ChangeMultiplier
            End With
            ' Without Shift the values snap to 0.05 steps; holding Shift keeps the exact drag
            ' value.
            If (GetKeyState(Keys.ShiftKey) And KEY_PRESSED) = 0 Then
                Dragging.NumericTextBoxX.Value = SnapValue(Dragging.NumericTextBoxX.Value)
                Dragging.NumericTextBoxY.Value = SnapValue(Dragging.NumericTextBoxY.Value)
            End If
            UpdateLock.Unlock()
            UpdateAdjustments()
        ElseIf GetPointAt(e.Location) IsNot Nothing Then
            PictureBox1.Cursor = Cursors.Hand
        Else
            PictureBox1.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        If e.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub

        Dragging = Nothing
    End Sub

#End Region

#Region "Preview In-Game"

    Public Sub UpdateInGamePreview()
        ' The car is the player's car if the player is in one, otherwise the current game mode's
        ' car. Its template address is read from a fixed offset.
        Dim Memory As Memory = GetGameMemory()
        CheckInGame(Memory)
        Dim CharacterManager As UInteger = Memory.CharacterManager
        Dim Player As UInteger = Memory.Player(CharacterManager)
        Dim Car As UInteger
        If Memory.CharacterInCar(Player) Then
            Car = Memory.CharacterCar(Player)
        Else
            Car = Memory.GameModeCar(Memory.CurrentGameMode)
        End If
        Dim CarTemplate As UInteger = Memory.ReadUInt32(Car + &HB4)

        ' Writes the eight values as consecutive singles, 4 bytes apart: index 0 at the template
        ' plus &H12C and index 7 at 28 bytes after that.
        For I As Integer = 0 To Adjustments.Count - 1
            Memory.WriteSingle(CarTemplate + &H12C + I * 4, Adjustments(I))
        Next
    End Sub

    ''' <summary>
    ''' The menu item is checked only after a first write succeeds, so a failure shows its message
    ''' and leaves the preview off.
    ''' </summary>
    Public Sub StartInGamePreview()
        Try
            UpdateInGamePreview()
        Catch ex As Exception
            TaskMessage.Show(Me, TaskMessage.TaskMessageIcon.Error, TaskMessage.TaskMessageButtons.OK, ex.Message, Nothing, False, False)
            Exit Sub
        End Try
        PreviewInGameToolStripMenuItem.Checked = True

    End Sub

#End Region

#Region "Edit"

    Private Sub NumericTextBox1_ValueChange(ByVal sender As NumericTextBox, ByVal Value As Decimal, ByRef Cancel As Boolean) Handles NumericTextBox4.ValueChange, NumericTextBox3.ValueChange, NumericTextBox1.ValueChange, NumericTextBox2.ValueChange, NumericTextBox5.ValueChange, NumericTextBox6.ValueChange, NumericTextBox7.ValueChange, NumericTextBox8.ValueChange
        ' Setting Cancel rejects any value beyond plus or minus 9999999.
        If Value > 9999999 OrElse Value < -9999999 Then
            Cancel = True
        End If
    End Sub

    Public Sub Reset()
        ' All eight boxes are zeroed under the lock, and UpdateAdjustments then refreshes
        ' everything once.
        UpdateLock.Lock()
        NumericTextBox1.Value = 0
        NumericTextBox2.Value = 0
        NumericTextBox3.Value = 0
        NumericTextBox4.Value = 0
        NumericTextBox5.Value = 0
        NumericTextBox6.Value = 0
        NumericTextBox7.Value = 0
        NumericTextBox8.Value = 0
        UpdateLock.Unlock()

        UpdateAdjustments()
    End Sub

    Private Sub ResetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetToolStripMenuItem.Click
        Reset()
    End Sub

#End Region

#Region "Tools"

    Private Sub PreviewInGameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewInGameToolStripMenuItem.Click
        ' Turning the preview off only clears the check; turning it on goes through
        ' StartInGamePreview so a failing first write is reported.
        If PreviewInGameToolStripMenuItem.Checked Then
            PreviewInGameToolStripMenuItem.Checked = False
        Else
            StartInGamePreview()
        End If
    End Sub

#End Region

#Region "File Menu"

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Save()
    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        ' Clears the call reference along with the script, so the next UpdateScript, run through
        ' Reset, appends a new call to the empty script.
        Me.Script = New Script
        SetShadowAdjustmentsFunctionCall = Nothing
        LoadedPath = Nothing
        UpdateTitle()

        Reset()

        ' With no LoadedPath, saving stays disabled until a file is opened.
        SaveToolStripMenuItem.Enabled = False
        SaveAsToolStripMenuItem.Enabled = False
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        Debugger.Break()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        Using Dialog As New OpenFileDialog
            Dialog.DefaultExt = "con"
            Dialog.RestoreDirectory = True
            ' The first filter shows script files; the second allows any file.
            Dialog.Filter = "CON Files (*.con)|*.con|All Files (*.*)|*.*"
            If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadFile(Dialog.FileName)
            End If
        End Using
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

#End Region

#Region "View Menu"

    Private Sub ShowBaseToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ShowBaseToolStripMenuItem.CheckedChanged
        If UpdateLock.IsLocked Then Exit Sub
        UpdatePreview()
    End Sub

    Private Sub ShowInsideToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ShowInsideToolStripMenuItem.CheckedChanged
        ' Kept before the lock check so the triangles item follows the inside item even during
        ' setup. Triangles are only drawn while inside is shown.
        ShowTrianglesToolStripMenuItem.Enabled = ShowInsideToolStripMenuItem.Checked
        If UpdateLock.IsLocked Then Exit Sub
        UpdatePreview()
    End Sub

    Private Sub ShowTrianglesToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ShowTrianglesToolStripMenuItem.CheckedChanged
        ' Each View toggle only redraws the preview; the script and the game values are not
        ' touched.
        If UpdateLock.IsLocked Then Exit Sub
        UpdatePreview()
    End Sub

    Private Sub ShowPointsToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ShowPointsToolStripMenuItem.CheckedChanged
        If UpdateLock.IsLocked Then Exit Sub
        UpdatePreview()
    End Sub

    Private Sub ShowFillToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ShowFillToolStripMenuItem.CheckedChanged
        If UpdateLock.IsLocked Then Exit Sub
        UpdatePreview()
    End Sub

#End Region

End Class
