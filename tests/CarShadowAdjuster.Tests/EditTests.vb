''' <summary>
''' Drives MainWindow's edit controls as a user would and checks what follows. Text set on a
''' NumericTextBox goes through its OnTextChanged, so a number becomes Value unless a ValueChange
''' handler cancels it. The window is expected to pass each taken value on to the outline points and
''' to the call shown in TextBox1.
''' </summary>
Public Class EditTests

    <Fact>
    Public Sub TypingMovesThePointsAndChangesTheCall()
        Using Window As MainWindow = OpenWindow()
            Dim Before As PointF = Window.Points(0).Position
            Window.NumericTextBox1.Text = "0.5"
            ' X falls as the first value rises: 0.5 moves point 0 left by 0.5 times
            ' ChangeMultiplier.
            Assert.Equal(Before.X - 0.5F * MainWindow.ChangeMultiplier, Window.Points(0).Position.X)
            Assert.Equal("SetShadowAdjustments(0.5, 0, 0, 0, 0, 0, 0, 0);", Window.TextBox1.Text)

            ' This parses as a Decimal, yet Value is expected to stay 0.5. NumericTextBox keeps
            ' its old value only when a ValueChange handler sets Cancel, so the window must refuse
            ' it.
            Window.NumericTextBox1.Text = "10000000"
            ' A lone minus sign fails Decimal.TryParse, so OnTextChanged leaves Value at 0. The
            ' text is replaced only when the box loses focus.
            Window.NumericTextBox2.Text = "-"
            Assert.Equal(0.5D, Window.NumericTextBox1.Value)
            Assert.Equal(0D, Window.NumericTextBox2.Value)
            Assert.Equal("SetShadowAdjustments(0.5, 0, 0, 0, 0, 0, 0, 0);", Window.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ResetGivesEightZeros()
        Using Window As MainWindow = OpenWindow()
            Window.NumericTextBox1.Text = "0.5"
            Window.NumericTextBox8.Text = "-1"
            ' Reset is expected to zero all eight boxes, including ones typed away from zero, and
            ' to rebuild the call.
            Window.ResetToolStripMenuItem.PerformClick()
            Assert.Equal("SetShadowAdjustments(0, 0, 0, 0, 0, 0, 0, 0);", Window.TextBox1.Text)
            Assert.Equal(0D, Window.NumericTextBox8.Value)
        End Using
    End Sub

    <Fact>
    Public Sub DraggingAPointSnapsItsBoxesToTheCursor()
        Using Window As MainWindow = OpenWindow()
            Dim Box As PictureBox = Window.PictureBox1
            Dim Point As PointF = Window.Points(0).Position
            ' Moving with no button over point 0 is expected to show the hand cursor.
            Raise(Box, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, CInt(Point.X), CInt(Point.Y), 0))
            Assert.Equal(Cursors.Hand, Box.Cursor)

            Raise(Box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, CInt(Point.X), CInt(Point.Y), 0))
            ' 10 pixels left and 8 up: 0.222 and 0.178, both snapped to 0.2.
            Raise(Box, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, CInt(Point.X) - 10, CInt(Point.Y) - 8, 0))
            Raise(Box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, CInt(Point.X) - 10, CInt(Point.Y) - 8, 0))
            Assert.Equal(0.2D, Window.NumericTextBox1.Value)
            Assert.Equal(0.2D, Window.NumericTextBox2.Value)

            ' A press at (5, 5), away from any point, starts no drag. The value stays 0.2 and the
            ' cursor returns to the default.
            Raise(Box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Raise(Box, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 30, 30, 0))
            Assert.Equal(0.2D, Window.NumericTextBox1.Value)
            Assert.Equal(Cursors.Default, Box.Cursor)
        End Using
    End Sub

End Class
