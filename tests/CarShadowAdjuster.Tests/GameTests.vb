''' <summary>
''' Starts a game process in a given state with GameStandIn, which prints each car's shadow values
''' when they change. Then it checks that in-game preview writes the window's eight values into the
''' car the game uses.
''' </summary>
Public Class GameTests

    <Theory>
    <InlineData("car", "player car")>
    <InlineData("foot", "game mode car")>
    Public Sub PreviewInGameWritesTheCurrentCarLive(State As String, Car As String)
        ' In a car the game prints the player's car; on foot it prints the game mode's car.
        Using Window As MainWindow = OpenWindow(), Game As New GameStandIn(State)
            Window.NumericTextBox1.Text = "0.5"
            Window.PreviewInGameToolStripMenuItem.PerformClick()
            Assert.True(Window.PreviewInGameToolStripMenuItem.Checked)
            Game.WaitFor(Car & ": 0.5 0 0 0 0 0 0 0")
            Window.NumericTextBox8.Text = "-0.25"
            Game.WaitFor(Car & ": 0.5 0 0 0 0 0 0 -0.25")

            ' With the game gone, the next edit's write fails, and that is expected to uncheck the
            ' preview item.
            Game.Dispose()
            Window.NumericTextBox8.Text = "1"
            Assert.False(Window.PreviewInGameToolStripMenuItem.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewInGameNeedsTheGameInPlay()
        Using Window As MainWindow = OpenWindow()
            ' No game process is running, so GetGameMemory throws.
            Assert.Throws(Of Exception)(Sub() Window.UpdateInGamePreview())
            Dim Messages = CloseNextMessage()
            Window.PreviewInGameToolStripMenuItem.PerformClick()
            Assert.Single(Messages)
            Assert.False(Window.PreviewInGameToolStripMenuItem.Checked)
            Using Game As New GameStandIn("menu")
                ' At the menus the game flow context is not gameplay, so CheckInGame throws.
                Assert.Throws(Of Exception)(Sub() Window.UpdateInGamePreview())
            End Using
        End Using
    End Sub

End Class
