''' <summary>
''' Plays the trial build: dealing Simple and Easy puzzles, refusing harder levels and Solve,
''' entering digits and candidates with keys, and finishing a puzzle. Each Game is a first start, so
''' g.Messages already holds one startup message, which offsets the counts and indexes below by one.
''' </summary>
Public Class PlayTests

    <Fact>
    Public Sub SimpleAndEasyDealANewPuzzleAndTheTrialRefusesTheHarderLevels()
        Using g As New Game()
            g.Click("mnuEasy")
            Assert.Equal(1, CInt(g.Flag("LevelSelected")))
            Dim easy As String = g.Grid()
            Assert.True(Game.BreaksNoRule(g.Cells()))
            g.Click("mnuSimple")
            Assert.Equal(0, CInt(g.Flag("LevelSelected")))
            Assert.NotEqual(easy, g.Grid())
            Dim simple As String = g.Grid()
            For Each level As String In {"mnuMedium", "mnuHard", "mnuVeryHard", "mnuSuDokuMaster"}
                g.Click(level)
                Assert.Equal("Sorry this level is disabled in the trial version.", g.Messages.Last())
            Next
            ' Five is the startup message plus one refusal for each of the four harder levels.
            Assert.Equal(5, g.Messages.Count)
            Assert.Equal(simple, g.Grid())
            Assert.Equal(0, CInt(g.Flag("LevelSelected")))
        End Using
    End Sub

    <Fact>
    Public Sub KeysMoveTheSelectorFillCellsInThePenColourAndToggleCandidates()
        Using g As New Game()
            Dim given As Drawing.Point = g.GivenCell()
            g.MoveTo(given.X, given.Y)
            Dim before As Integer = g.Cells()(given.X, given.Y)
            ' before Mod 9 + 1 always gives a different digit from 1 to 9, for example 9 becomes 1
            ' and 4 becomes 5, so an unchanged cell proves that givens ignore typing.
            g.Type(CChar(CStr(before Mod 9 + 1)))
            Assert.Equal(before, g.Cells()(given.X, given.Y))

            Dim empty As Drawing.Point = g.EmptyCell()
            g.MoveTo(empty.X, empty.Y)
            Assert.Equal(empty.X, CInt(g.Field("Selector").X))
            Assert.Equal(empty.Y, CInt(g.Field("Selector").Y))
            g.Type("7"c)
            Assert.Equal(7, g.Cells()(empty.X, empty.Y))
            ' A filled cell stores the current pen colour in the colour grid at the same
            ' coordinates.
            Assert.Equal(CByte(g.Field("intPenColorSelected")), CType(g.Field("GridCellsColor"), Byte(,))(empty.X, empty.Y))

            g.Type("0"c)
            Assert.Equal(0, g.Cells()(empty.X, empty.Y))
            g.Key(Keys.Enter)
            Assert.True(CBool(g.Flag("EditCandidateMode")))
            ' The candidate array is indexed by cell and digit, with 1 marking a candidate, and it
            ' is read after later key presses, so the asserts rely on it being the game's own
            ' array.
            Dim candidates As Byte(,,) = CType(g.Field("GridCellsCandidates"), Byte(,,))
            g.Type("4"c)
            Assert.Equal(1, candidates(empty.X, empty.Y, 4))
            ' In candidate mode a digit only toggles its mark and leaves the cell empty.
            Assert.Equal(0, g.Cells()(empty.X, empty.Y))
            g.Type("4"c)
            Assert.Equal(0, candidates(empty.X, empty.Y, 4))
            g.Key(Keys.Enter)
            Assert.False(CBool(g.Flag("EditCandidateMode")))
            Assert.Empty(g.Messages.Skip(1))
        End Using
    End Sub

    <Fact>
    Public Sub TheLastRightDigitSolvesTheGameAndLaterKeysAreRefused()
        Using g As New Game()
            Dim last As Drawing.Point = g.EmptyCell()
            ' All cells but one are filled first, so typing the solution digit from OriginalSuDoku
            ' into the last cell completes the grid.
            g.FillAllBut(last.X, last.Y)
            g.MoveTo(last.X, last.Y)
            Dim before As Double = CDbl(g.Field("dblPlayerScore"))
            g.Type(CChar(CStr(CType(g.Field("OriginalSuDoku"), Byte(,))(last.X, last.Y))))
            Assert.True(CBool(g.Flag("GameFinishedSuDokuComplete")))
            Assert.StartsWith("Congratulations!", g.Messages(1))
            Assert.True(CDbl(g.Field("dblPlayerScore")) > before)
            Assert.Equal(1.0, CDbl(g.Flag("GamesCompleted0")))
            ' A finished game refuses further digits with a message.
            g.Type("5"c)
            Assert.StartsWith("This SuDoku is over.", g.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub SolveIsRefusedInTheTrial()
        Using g As New Game()
            g.Click("mnuSolveIt")
            Assert.Equal("Sorry the Solve function is disabled in the trial version.", g.Messages.Last())
        End Using
    End Sub

End Class
