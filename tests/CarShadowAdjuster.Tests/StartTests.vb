''' <summary>
''' Checks the window just after it opens, and its View and Exit menu items.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheOutlineTheZeroCallAndTheVersion()
        Using Window As MainWindow = OpenWindow()
            ' With no command-line argument, the call shows eight zeros.
            Assert.Equal("SetShadowAdjustments(0, 0, 0, 0, 0, 0, 0, 0);", Window.TextBox1.Text)
            Assert.EndsWith(" 1.0", Window.Text)
            Assert.NotNull(Window.PictureBox1.Image)
        End Using
    End Sub

    <Fact>
    Public Sub ViewMenuRedrawsAndEnablesTrianglesOnlyWithInside()
        Using Window As MainWindow = OpenWindow()
            ' Show triangles is enabled only while Show inside is checked, and toggling Show
            ' inside twice restores it.
            Assert.True(Window.ShowTrianglesToolStripMenuItem.Enabled)
            Window.ShowInsideToolStripMenuItem.PerformClick()
            Assert.False(Window.ShowTrianglesToolStripMenuItem.Enabled)
            Window.ShowInsideToolStripMenuItem.PerformClick()
            Assert.True(Window.ShowTrianglesToolStripMenuItem.Enabled)

            ' The pixel is read first, as the redraw disposes the image it replaces.
            Dim Before As Image = Window.PictureBox1.Image
            ' A pixel 10 right of and below the box's centre, compared before and after Show fill
            ' toggles.
            Dim Center As New Point(Window.PictureBox1.ClientSize.Width \ 2 + 10, Window.PictureBox1.ClientSize.Height \ 2 + 10)
            Dim BeforePixel As Color = DirectCast(Before, Bitmap).GetPixel(Center.X, Center.Y)
            Window.ShowFillToolStripMenuItem.PerformClick()
            ' The redraw replaces the image rather than drawing into the old one.
            Assert.NotSame(Before, Window.PictureBox1.Image)
            Assert.NotEqual(BeforePixel, DirectCast(Window.PictureBox1.Image, Bitmap).GetPixel(Center.X, Center.Y))
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Dim Window As MainWindow = OpenWindow()
        Window.ExitToolStripMenuItem.PerformClick()
        ' Exit disposes the window, so this test needs no Using.
        Assert.True(Window.IsDisposed)
    End Sub

End Class
