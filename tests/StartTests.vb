Imports System.IO

''' <summary>
''' The first Game writes the settings file, and the second, built from Game.Settings(), stands for
''' a later start that must show no rules message.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartShowsTheRulesWritesTheSettingsAndDealsASimplePuzzle()
        Using g As New Game()
            Assert.Contains("Complete the SuDoku with the numbers 1 to 9", Assert.Single(g.Messages))
            Assert.True(File.Exists(Game.SettingsFile))
            Assert.Equal(0, CInt(g.Flag("LevelSelected")))
            Dim givens As Integer = 0
            For x As Integer = 1 To 9
                For y As Integer = 1 To 9
                    If g.Fixed()(x, y) = 1 Then givens += 1 : Assert.InRange(g.Cells()(x, y), 1, 9)
                Next
            Next
            ' Seventeen is the fewest givens a uniquely solvable SuDoku can have, and 80 leaves at
            ' least one cell to fill.
            Assert.InRange(givens, 17, 80)
            Assert.True(Game.BreaksNoRule(g.Cells()))
        End Using
        Using g As New Game(Game.Settings())
            Assert.Empty(g.Messages)
        End Using
    End Sub

End Class
