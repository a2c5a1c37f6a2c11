''' <summary>
''' Drives the game through the Game harness and checks the form's grid arrays after each command,
''' read by reflection. State turns every cell into a "value/given/colour/candidates" string in
''' column order, so a whole grid can be compared before and after a menu click. PlaySomeMoves gives
''' the clear, colour and transform tests a red 4, a blue 5 and a candidate 4 to work on. Message
''' boxes take their answers from the Answers queue, which must be filled before the click that
''' shows them. Tests that restart the game pass it the settings lines saved by a first run.
''' </summary>
Public Class GameTests

    ''' <summary>
    ''' Indexed column, row, digit; State writes the nine entries for digits 1 to 9 in a row, so a
    ''' cell holding only candidate 4 ends in "/000100000".
    ''' </summary>
    Private Shared Function Candidates(ByVal g As Game) As Byte(,,)
        Return CType(g.Field("GridCellsCandidates"), Byte(,,))
    End Function

    ''' <summary>
    ''' The tests read 2 here for a number typed with the red pen and 5 after
    ''' mnuChangeColor4toGreen.
    ''' </summary>
    Private Shared Function Colours(ByVal g As Game) As Byte(,)
        Return CType(g.Field("GridCellsColor"), Byte(,))
    End Function

    ''' <summary>Every cell as value/given/colour/candidates, column by column.</summary>
    Private Shared Function State(ByVal g As Game) As String()
        ' Cells are added with x outer and y inner, so cell x, y sits at index (x-1)*9+(y-1); for
        ' example, column 2, row 1 is index 9.
        Dim cells As New List(Of String)
        For x As Integer = 1 To 9
            For y As Integer = 1 To 9
                Dim c As String = ""
                ' The candidate array is read anew for each digit; the loop only joins its nine
                ' entries into one string.
                For k As Integer = 1 To 9
                    c &= Candidates(g)(x, y, k)
                Next
                ' A red 4 typed by the player with no candidates gives "4/0/2/000000000".
                cells.Add(g.Cells()(x, y) & "/" & g.Fixed()(x, y) & "/" & Colours(g)(x, y) & "/" & c)
            Next
        Next
        Return cells.ToArray()
    End Function

    ''' <summary>Fills two empty cells with a number, in red and blue, and a candidate in a third.</summary>
    Private Shared Sub PlaySomeMoves(ByVal g As Game)
        ' The pen is chosen before the digit is typed, so the number takes that colour.
        g.Click("mnuNumbersAreRed")
        Dim p As Drawing.Point = g.EmptyCell()
        g.MoveTo(p.X, p.Y) : g.Type("4"c)
        g.Click("mnuNumbersAreBlue")
        ' EmptyCell is asked again after each entry, because the cell just filled is no longer
        ' empty, so each move lands on a new cell.
        p = g.EmptyCell()
        g.MoveTo(p.X, p.Y) : g.Type("5"c)
        p = g.EmptyCell()
        ' Enter on either side of the 4 makes it go in as a candidate rather than a number and
        ' leaves the entry mode as it was, which the later clear tests rely on.
        g.MoveTo(p.X, p.Y) : g.Key(Keys.Enter) : g.Type("4"c) : g.Key(Keys.Enter)
    End Sub

    <Fact>
    Public Sub EveryBuiltInPuzzleIsCutFromAValidSolution()
        Using g As New Game()
            ' Six levels of 300 built-in puzzles each; the level and number go into every
            ' assertion message so a failure names its puzzle.
            For level As Integer = 0 To 5
                For i As Integer = 1 To 300
                    Dim base As String = CStr(g.Call("UnscrambleBase", g.Call("GetBaseSuDoku", i, level)))
                    Dim mask As String = CStr(g.Call("GetMaskSuDoku", i, level))
                    Assert.True(base.Length = 81 AndAlso mask.Length = 81, level & "/" & i)
                    Dim grid(9, 9) As Integer
                    For c As Integer = 0 To 80
                        ' The strings run row by row: c Mod 9 gives the column and c \ 9 the row,
                        ' so c = 10 fills column 2, row 2.
                        grid(c Mod 9 + 1, c \ 9 + 1) = CInt(base.Substring(c, 1))
                        ' Each mask character is either "-" for a hidden cell or the same digit as
                        ' the solution, so every puzzle is a part of its own solution.
                        Assert.True(mask(c) = "-"c OrElse mask(c) = base(c), level & "/" & i)
                    Next
                    ' A full solution has no 0 and repeats no digit in a row, column or box.
                    Assert.True(base.IndexOf("0"c) < 0 AndAlso Game.BreaksNoRule(grid), level & "/" & i)
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AMediumGameFromBase234SolvesAndTakesAHint()
        Using g As New Game()
            ' Level, symmetry, base and the random fields are set by hand so that the puzzle is
            ' the same on every run.
            g.SetFlag("LevelSelected", 2)
            g.SetFlag("SymmetryType", "1")
            g.SetField("iRandomBase", 234)
            ' Digits 5 and 2, then 3 and 6, change places; the grid is neither turned nor moved.
            g.SetField("iRandom1", 2)
            g.SetField("iRandom2", 5)
            g.SetField("iTransform", 0)
            ' The building stages are called in this order instead of through a menu, so the
            ' fields set above are the ones they use.
            For Each stage As String In {"InitialiseSolverVariables", "CreateNewPuzzle", "ReadProblem", "SolveProblem", "UpdateOriginalFromSolver", "RefreshGridDisplay"}
                g.Call(stage)
            Next
            Dim base As String = CStr(g.Call("UnscrambleBase", g.Call("GetBaseSuDoku", 234, 2)))
            ' Maps a base digit to the digit shown after the swaps: swapped(2) is 5, swapped(3) is
            ' 6 and 4 stays 4.
            Dim swapped As Integer() = {0, 1, 5, 6, 4, 2, 3, 7, 8, 9}
            For c As Integer = 0 To 80
                ' Only the givens are checked against the base; a 3 in the base at a given cell
                ' must show as 6.
                If g.Fixed()(c Mod 9 + 1, c \ 9 + 1) = 1 Then Assert.Equal(swapped(CInt(base.Substring(c, 1))), g.Cells()(c Mod 9 + 1, c \ 9 + 1))
            Next
            Assert.True(Game.BreaksNoRule(g.Cells()))
            ' OriginalSuDoku holds the solution; it is copied into an Integer array because
            ' BreaksNoRule takes one.
            Dim solution As Byte(,) = CType(g.Field("OriginalSuDoku"), Byte(,))
            Dim solved(9, 9) As Integer
            For x As Integer = 1 To 9
                For y As Integer = 1 To 9
                    solved(x, y) = solution(x, y)
                    Assert.InRange(solved(x, y), 1, 9)
                    ' The solution must agree with every given and hold only digits 1 to 9.
                    If g.Fixed()(x, y) = 1 Then Assert.Equal(g.Cells()(x, y), solved(x, y))
                Next
            Next
            Assert.True(Game.BreaksNoRule(solved))
            g.Click("ctmSuggestAValue")
            ' The hint is flashed by the form's timers, so the loop runs for a while before
            ' waiting for idle.
            g.Wait(1500)
            g.Idle()
            Assert.True(CBool(g.Flag("UsedAHintInThisGame")))
        End Using
    End Sub

    <Fact>
    Public Sub TransformsMoveEverythingTogetherAndUndoGivesBackTheFirstGrid()
        Using g As New Game()
            PlaySomeMoves(g)
            Dim first As String() = State(g)
            g.Click("mnuTransformRotateRight")
            Dim right As String() = State(g)
            ' Cell 1,1 after the turn is state index 0, and cell 1,9 before it is index 8; if they
            ' match, the grid turned clockwise.
            Dim clockwise As Boolean = right(0) = first(8)
            For x As Integer = 1 To 9
                For y As Integer = 1 To 9
                    ' Clockwise, cell x, y comes from cell y, 10-x; otherwise from cell 10-y, x.
                    ' For x = 1, y = 1 clockwise, the source is index 8, cell 1,9.
                    Dim source As Integer = If(clockwise, (y - 1) * 9 + (9 - x), (9 - y) * 9 + (x - 1))
                    Assert.Equal(first(source), right((x - 1) * 9 + (y - 1)))
                Next
            Next
            g.Click("mnuTransformRotateLeft")
            Assert.Equal(first, State(g))
            g.Click("mnuTransformRotateFlip")
            ' Flip and mirror are checked only as the same cells in a new order, not cell by cell,
            ' but flip must move something.
            Assert.NotEqual(first, State(g))
            Assert.Equal(first.OrderBy(Function(c) c), State(g).OrderBy(Function(c) c))
            g.Click("mnuTransformRotateMirror")
            Assert.Equal(first.OrderBy(Function(c) c), State(g).OrderBy(Function(c) c))
            ' One undo for each of the four transforms above brings back the grid as it was before
            ' them.
            For i As Integer = 1 To 4
                g.Click("mnuUndoLastMove")
            Next
            Assert.Equal(first, State(g))
        End Using
    End Sub

    <Fact>
    Public Sub UndoRestoresTheGridAsItWasBeforeTheLastMove()
        Using g As New Game()
            Dim p As Drawing.Point = g.EmptyCell()
            g.MoveTo(p.X, p.Y)
            ' The 8 goes in first, so the undo must take away only the 9 and leave the 8, with its
            ' colour and candidates.
            g.Type("8"c)
            Dim before As String() = State(g)
            g.Type("9"c)
            Assert.Equal(9, g.Cells()(p.X, p.Y))
            g.Click("mnuUndoLastMove")
            Assert.Equal(before, State(g))
        End Using
    End Sub

    <Fact>
    Public Sub ClearRemovesExactlyTheChosenEntriesAndNeverAGiven()
        Using g As New Game()
            PlaySomeMoves(g)
            Dim first As String() = State(g)
            ' The givens, as joined state strings, are kept to check at the end that no clear
            ' touched them.
            Dim givens As String = String.Concat(first.Where(Function(c) c.Split("/"c)(1) = "1"))
            g.Click("mnuClearAllNumber5s")
            Dim now As String() = State(g)
            For c As Integer = 0 To 80
                Dim was As String() = first(c).Split("/"c)
                ' Only a 5 typed by the player, never a given 5, is meant to go.
                Dim cleared As Boolean = was(0) = "5" AndAlso was(1) = "0"
                ' On a cleared cell this compares the value with itself, so it checks only that
                ' every other cell kept its value; the next line checks the cleared ones.
                Assert.Equal(If(cleared, now(c).Split("/"c)(0), was(0)), now(c).Split("/"c)(0))
                If cleared Then Assert.Equal("0", now(c).Split("/"c)(0))
            Next
            ' "4/0/2/" is a red 4 that is not a given, as PlaySomeMoves types it.
            Assert.Contains(first, Function(c) c.StartsWith("4/0/2/"))
            g.Click("mnuClearRedEntries")
            Assert.DoesNotContain(State(g), Function(c) c.StartsWith("4/0/2/"))
            g.Click("mnuClearAllMemo4s")
            ' A cell whose only candidate is 4 ends in "/000100000"; after the clear none is left.
            Assert.DoesNotContain(State(g), Function(c) c.EndsWith("/000100000"))
            ' The moves are played again so that there are candidates and numbers for the last two
            ' clears.
            PlaySomeMoves(g)
            g.Click("mnuClearAllPencilMarks")
            Assert.All(State(g), Sub(c) Assert.EndsWith("/000000000", c))
            g.Click("mnuClearAllUserEnteredNumbers")
            ' After the clear, each cell is either a given or empty.
            Assert.All(State(g), Sub(c) Assert.True(c.Split("/"c)(1) = "1" OrElse c.StartsWith("0/")))
            Assert.Equal(givens, String.Concat(State(g).Where(Function(c) c.Split("/"c)(1) = "1")))
        End Using
    End Sub

    <Fact>
    Public Sub ChangeNumberColourRecoloursOnlyThePlayersEntriesOfThatValue()
        Using g As New Game()
            PlaySomeMoves(g)
            Dim first As String() = State(g)
            g.Click("mnuChangeColor4toGreen")
            Dim now As String() = State(g)
            For c As Integer = 0 To 80
                Dim was As String() = first(c).Split("/"c)
                ' A player's 4 must turn green (5); every other cell, given 4s included, keeps the
                ' colour it had.
                Dim expected As String = If(was(0) = "4" AndAlso was(1) = "0", "5", was(2))
                Assert.Equal(expected, now(c).Split("/"c)(2))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub EnterOwnTakesAValidPuzzleAndRefusesAnEmptyOrBrokenGrid()
        Using g As New Game()
            ' The givens are saved before the grid is emptied, to be entered again as the player's
            ' own puzzle.
            Dim givens(9, 9) As Integer
            For x As Integer = 1 To 9
                For y As Integer = 1 To 9
                    If g.Fixed()(x, y) = 1 Then givens(x, y) = g.Cells()(x, y)
                Next
            Next
            g.Answers.Enqueue("Yes") : g.Answers.Enqueue("OK")
            g.Click("mnuEnterNewSuDoku")
            ' While a puzzle is being entered, the menu item reads "OK"; it goes back to "Exit"
            ' once the puzzle is taken.
            Assert.Equal("OK", g.Menu("mnuVARIOUS").Text)
            Assert.Equal(New String("0"c, 81), g.Grid())
            g.Answers.Enqueue("OK") : g.Answers.Enqueue("No")
            g.Click("mnuVARIOUS")
            Assert.Equal("The grid is empty. Click the grid to enter numbers.", g.Messages(3))
            Assert.Equal("OK", g.Menu("mnuVARIOUS").Text)
            ' Two 3s in row 1, columns 1 and 2, repeat a digit in a row.
            g.Cells()(1, 1) = 3 : g.Cells()(2, 1) = 3
            g.Answers.Enqueue("OK") : g.Answers.Enqueue("No")
            g.Click("mnuVARIOUS")
            Assert.StartsWith("Please check the numbers you have entered.", g.Messages(5))
            ' The saved givens are copied in element order over the form's own cell array,
            ' replacing the two 3s.
            Array.Copy(givens, g.Cells(), givens.Length)
            ' No answers are queued here, so any box the form shows gets its first button.
            g.Click("mnuVARIOUS")
            Assert.Equal("Exit", g.Menu("mnuVARIOUS").Text)
            For x As Integer = 1 To 9
                For y As Integer = 1 To 9
                    Assert.Equal(givens(x, y), g.Cells()(x, y))
                    ' Each entered number becomes a given, and each empty cell stays a non-given.
                    Assert.Equal(If(givens(x, y) = 0, 0, 1), CInt(g.Fixed()(x, y)))
                Next
            Next
            Assert.False(CBool(g.Flag("GameFinishedSuDokuComplete")))
        End Using
    End Sub

    <Fact>
    Public Sub GameInformationShowsTheStoredFiguresAndResetAsksFirst()
        Dim lines As String()
        Using g As New Game()
            ' A first start writes a new settings file, read here once the game is closed.
            lines = Game.Settings()
        End Using
        ' The figures the messages below show come from these lines: 19 is the score, 71 the games
        ' played, and 93, 94 and 95 the average, worst and best score.
        lines(19) = "12345" : lines(71) = "2" : lines(93) = "3000" : lines(94) = "2500" : lines(95) = "3500"
        Using g As New Game(lines)
            g.Click("mnuMyScore")
            Assert.StartsWith("Score: 12345", g.Messages.Last())
            Assert.Contains("2 Simple SuDoku(s)", g.Messages.Last())
            g.Click("mnuMyRating")
            Assert.StartsWith("Rating: ", g.Messages.Last())
            g.Click("mnuASSimple")
            Assert.Contains("Games Played: 2", g.Messages.Last())
            Assert.Contains("Best Score: 3500", g.Messages.Last())
            Assert.Contains("Worst Score: 2500", g.Messages.Last())
            Assert.Contains("Average Score: 3000", g.Messages.Last())
            ' With "No", nothing is reset, in memory or in the file.
            g.Answers.Enqueue("No")
            g.Click("mnuResetStatistics")
            Assert.Equal(2.0, CDbl(g.Flag("GamesCompleted0")))
            Assert.Equal("3500", Game.Settings()(95))
            ' With "Yes", the count goes to 0 in memory and in the file, and the statistics show
            ' none.
            g.Answers.Enqueue("Yes")
            g.Click("mnuResetStatistics")
            Assert.Equal(0.0, CDbl(g.Flag("GamesCompleted0")))
            Assert.Equal("0", Game.Settings()(71))
            g.Click("mnuASSimple")
            Assert.Contains("None Available.", g.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub TheClockStopsWhileTheGameWindowIsNotActive()
        Using g As New Game()
            g.Form.Activate()
            ' The form must be active for the clock to run; after 2.3 seconds it must have counted
            ' some time.
            g.Wait(2300)
            Dim t As Double = CDbl(g.Field("dblTIME"))
            Assert.True(t > 0)
            ' With no window manager here, the form is told of focus changes as the window system would.
            g.Call("OnDeactivate", EventArgs.Empty)
            Assert.False(CBool(g.Flag("FormActivated")))
            t = CDbl(g.Field("dblTIME"))
            ' While the form is not active, the clock value must not move at all.
            g.Wait(2300)
            Assert.Equal(t, CDbl(g.Field("dblTIME")))
            g.Call("OnActivated", EventArgs.Empty)
            g.Click("mnuAbout")
            Assert.True(CBool(g.Flag("FormActivated")))
            t = CDbl(g.Field("dblTIME"))
            g.Wait(2300)
            ' Once active again, the clock must run on from where it stopped.
            Assert.True(CDbl(g.Field("dblTIME")) > t)
        End Using
    End Sub

End Class
