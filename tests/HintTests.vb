''' <summary>
''' Tests the hint and wizard commands on built-in and imported puzzles. Import writes an
''' 81-character puzzle as nine lines and loads it through the import menu, with the harness typing
''' the path into the file dialog. Hint clicks a hint, reads each result the form will flash as a
''' set of "xy" cells, waits for the flash to end and checks that the game is marked as hinted.
''' Finds then checks that at least one expected group of cells lies inside some result. The wizard
''' tests instead check the share of the score each wizard takes and that they leave the game
''' unmarked.
''' </summary>
Public Class HintTests

    <Fact>
    Public Sub WrongValuesMarksTheGameAsHintedOnlyWhenThereIsAWrongValue()
        Using g As New Game()
            g.Click("ctmHighlightWrongValues")
            Assert.Equal("No wrong values were found.", g.Messages.Last())
            Assert.False(CBool(g.Flag("UsedAHintInThisGame")))
            Dim p As Drawing.Point = g.EmptyCell()
            g.MoveTo(p.X, p.Y)
            ' Solution digit Mod 9 + 1 is always a different digit from 1 to 9: a 4 becomes 5 and
            ' a 9 becomes 1.
            g.Type(CChar(CStr(CType(g.Field("OriginalSuDoku"), Byte(,))(p.X, p.Y) Mod 9 + 1)))
            g.Click("ctmHighlightWrongValues")
            Assert.Equal(2, g.Messages.Count)
            Assert.True(CBool(g.Flag("UsedAHintInThisGame")))
            Assert.Equal("1", Game.Settings()(37))
            Assert.Equal(0.0, CDbl(g.Field("dblGAMEScore")))
        End Using
    End Sub

    ''' <summary>Puts a puzzle on the grid the way a player does: as a text file, imported.</summary>
    Private Shared Sub Import(ByVal g As Game, ByVal puzzle As String)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "sudoku-hint.txt")
        ' The puzzle is cut into nine lines of nine characters, one per row.
        IO.File.WriteAllLines(file, Enumerable.Range(0, 9).Select(Function(r) puzzle.Substring(r * 9, 9)))
        ' FilePath must be set before the click, because the harness gives it to the file dialog
        ' when that dialog opens.
        g.FilePath = file
        g.Click("mnuImportSuDokuTextFile")
        Assert.Equal("Ready to play ?", g.Messages.Last())
    End Sub

    ''' <summary>Chooses a hint and gives the cells of each result it flashes ("xy", column and row).</summary>
    Private Shared Function Hint(ByVal g As Game, ByVal name As String) As List(Of HashSet(Of String))
        Dim results As New List(Of HashSet(Of String))
        ' The results are read straight after the click, before Idle, while the form still holds
        ' them for flashing.
        g.Menu(name).PerformClick()
        Dim flashes As Array = CType(g.Field("FlashHint"), Array)
        ' Results are stored from index 1 up to iFlashNoOfResults, each with up to eight cells
        ' whose _On field marks the ones in use.
        For k As Integer = 1 To CInt(g.Field("iFlashNoOfResults"))
            Dim result As Object = flashes.GetValue(k)
            Dim cells As New HashSet(Of String)
            For n As Integer = 1 To 8
                If CBool(result.GetType().GetField("Coord" & n & "_On").GetValue(result)) Then
                    ' Column then row: a cell at X 6, Y 1 becomes "61".
                    cells.Add(CStr(result.GetType().GetField("Coord" & n & "_X").GetValue(result)) & CStr(result.GetType().GetField("Coord" & n & "_Y").GetValue(result)))
                End If
            Next
            results.Add(cells)
        Next
        g.Idle()
        g.Key(Keys.Enter) : g.Key(Keys.Enter)
        Assert.True(CBool(g.Flag("UsedAHintInThisGame")), name)
        Return results
    End Function

    ''' <summary>True when one of the expected groups of cells (space-separated) is among the results.</summary>
    Private Shared Function Finds(ByVal results As List(Of HashSet(Of String)), ByVal expected As String) As Boolean
        ' With "61,91 46,96", it is true when any result holds both 61 and 91, or both 46 and 96;
        ' a result may hold more cells than the group.
        Return expected.Split(" "c).Any(Function(group) results.Any(Function(r) r.IsSupersetOf(group.Split(","c))))
    End Function

    <Fact>
    Public Sub SuggestACellAndSuggestAValuePointAtAnEmptyCellAndItsValue()
        Using g As New Game()
            For Each name As String In {"ctmSuggestACell", "ctmSuggestAValue"}
                g.Menu(name).PerformClick()
                ' HighlightInfo names the cell chosen by the hint; it must be empty, and Cell
                ' holds its solution digit as text.
                Dim info As Object = g.Field("HighlightInfo")
                Dim x As Integer = CInt(info.GetType().GetField("X").GetValue(info))
                Dim y As Integer = CInt(info.GetType().GetField("Y").GetValue(info))
                Assert.Equal(0, g.Cells()(x, y))
                Assert.Equal(CType(g.Field("OriginalSuDoku"), Byte(,))(x, y).ToString(), info.GetType().GetField("Cell").GetValue(info))
                Assert.Equal(If(name = "ctmSuggestACell", "CELL", "NUMBER"), info.GetType().GetField("Type").GetValue(info))
                g.Idle()
                Assert.True(CBool(g.Flag("UsedAHintInThisGame")), name)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SingleAndSubsetHintsFindTheOnesOnTheGrid()
        ' Each technique lists groups of cells in column-row form; only one group has to be among
        ' the results.
        Dim expected As New Dictionary(Of String, String) From {
            {"ctmHighlightSinglesCells", "11 22 62 82 73 93 86 48 78 19"},
            {"ctmHighlightHiddenSingleCells", "11 21 61 71 52 62 82 93 14 64 15 25 95 17 47 38 58 49 89"},
            {"ctmHighlightTwins", "61,91 46,96 51,52"},
            {"ctmHighlightTriplets", "24,34,54 51,52,54 24,34,35"},
            {"ctmHighlightQuadruplets", "14,24,34,54 24,34,54,64 35,45,75,95 17,37,47,67 51,52,54,58 14,24,34,35 24,34,15,35 24,34,25,35 54,64,45,46"},
            {"ctmHighlightHiddenTwins", "23,33 26,36 45,46 64,67"},
            {"ctmHighlightHiddenTriplets", "14,26,36"},
            {"ctmHighlightHiddenQuadruplets", "26,36,46,96"}}
        Using g As New Game()
            ' "-" marks an empty cell.
            Import(g, "--26---3-1-83--4-69--842-5----2--173----37-8-4---182---8--2-59775---3-12-21-953-8")
            For Each technique As KeyValuePair(Of String, String) In expected
                Assert.True(Finds(Hint(g, technique.Key), technique.Value), technique.Key)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FishHintsFindTheFishOnTheGridOrSayThereIsNone()
        Using g As New Game()
            Import(g, "-4--9------7-6-8-18----762935--1-9-8-7--8241-48---9------97-1---6-8---52-1-625394")
            Assert.True(Finds(Hint(g, "ctmHighlightXWing"), "15,35,18,38"))
            Assert.Empty(Hint(g, "ctmHighlightSwordFish"))
            Assert.Equal("No Swordfish were found.", g.Messages.Last())
            Assert.Empty(Hint(g, "ctmHighlightJellyfish"))
            Assert.Equal("No Jellyfish were found.", g.Messages.Last())
            Import(g, "4986----5651-7-9-437245--1--845-6--7-67--284-92-7--156-15--476--392---818--91-53-")
            ' A puzzle with a swordfish and no X-wing, the reverse of the first one.
            Assert.True(Finds(Hint(g, "ctmHighlightSwordFish"), "42,62,56,66,47,57"))
            Assert.Empty(Hint(g, "ctmHighlightXWing"))
            Assert.Equal("No X-Wings were found.", g.Messages.Last())
            ' A 6 in rows 1, 4 and 8 paired as columns 7-8, 7-9, 8-9; an 8 in columns 5, 6 and 8 paired as rows 3-5, 2-5, 2-3.
            Import(g, "318-29--775-31-2-4--97-61--18729--4--641---3-2-3-6-8-164-8-53--8-59314--9316-2-5-")
            ' One click can report more than one swordfish, and both must be found.
            Dim fish As List(Of HashSet(Of String)) = Hint(g, "ctmHighlightSwordFish")
            Assert.True(Finds(fish, "71,81,74,94,88,98"))
            Assert.True(Finds(fish, "53,55,62,65,82,83"))
            ' A 1 in rows 3, 5 and 6 paired as columns 7-9, 4-9, 4-7; a 5 in columns 1, 2 and 6 paired as rows 3-7, 3-9, 7-9.
            Import(g, "----1-547912-5------7----9--4---39----5---47---6-4--35-3-8--7--6----13541-9-----8")
            fish = Hint(g, "ctmHighlightSwordFish")
            Assert.True(Finds(fish, "73,93,45,95,46,76"))
            Assert.True(Finds(fish, "13,17,23,29,67,69"))
            Import(g, "247---6--18--7--4--63--8719--198-5---3-4-21-84581379266--8--29---2-634-13-452-867")
            ' Eight cells, two in each of four lines, make the jellyfish.
            Assert.True(Finds(Hint(g, "ctmHighlightJellyfish"), "32,62,15,35,18,28,29,69"))
        End Using
    End Sub

    <Fact>
    Public Sub WizardsShowTheirResultAndCostTheirShareOfTheScore()
        ' The percentage of the score each wizard takes.
        Dim wizards As New Dictionary(Of String, Integer) From {
            {"ctmShowAllCandidatesHint", 10}, {"ctmHighlightDuplicates", 10}, {"ctmHighlightDuplicateCells", 10},
            {"ctmPossibleCellsForValue3", 10}, {"ctmImPossibleCellsForValue3", 10}, {"ctmWhatGoesInThisCell", 10},
            {"ctmCalculateAllCandidatesHint", 25}, {"ctmSuggestATechnique", 35}, {"ctmAutoCandidatesOnOrOff", 75}}
        Using g As New Game()
            ' The play clock takes a point a second off the score; it is stopped so that only the wizards count.
            g.SetFlag("TimerIsStopped", True)
            Dim p As Drawing.Point = g.EmptyCell()
            g.MoveTo(p.X, p.Y)
            For Each wizard As KeyValuePair(Of String, Integer) In wizards
                Dim score As Double = CDbl(g.Field("dblGAMEScore"))
                g.Click(wizard.Key)
                ' Each cost is taken from the score just before it and truncated: 1000 at 25%
                ' gives 750, and 999 at 10% gives 899.
                Assert.True(Int(score * (100 - wizard.Value) / 100) = CDbl(g.Field("dblGAMEScore")), wizard.Key)
                If wizard.Key = "ctmCalculateAllCandidatesHint" Then AssertCandidatesAreCalculated(g)
                ' Wizards that leave the form waiting with "OK" are closed before the next one.
                If g.Menu("mnuVARIOUS").Text <> "Exit" Then g.Click("mnuVARIOUS")
                g.Key(Keys.Enter) : g.Key(Keys.Enter)
            Next
            ' The wizards cost score but do not count as hints; auto candidates was toggled once,
            ' so it stays on.
            Assert.False(CBool(g.Flag("UsedAHintInThisGame")))
            Assert.True(CBool(g.Flag("AutocompleteCandidates")))
        End Using
    End Sub

    <Fact>
    Public Sub WizardsReportWhatTheyFindOnTheGrid()
        Using g As New Game()
            g.Click("ctmHighlightDuplicates")
            Assert.Equal("No Row, Column or 3x3 Grid Duplicates found.", g.Messages.Last())
            g.Click("ctmHighlightDuplicateCells")
            Assert.Equal("No duplicate cells were found.", g.Messages.Last())
            g.Click("ctmSuggestATechnique")
            ' The puzzle at start has no duplicates and has at least one naked single.
            Assert.Equal("That is easy. There is at least one Naked Single!", g.Messages.Last())
            g.Click("ctmWhatGoesInThisCell")
            Assert.Equal("OK", g.Menu("mnuVARIOUS").Text)
            g.Click("mnuVARIOUS")
            Assert.Equal("Exit", g.Menu("mnuVARIOUS").Text)

            Dim given As Drawing.Point = g.GivenCell()
            ' An empty cell in the given's row, so typing the given's digit there makes a row
            ' duplicate.
            Dim empty As Drawing.Point = Enumerable.Range(1, 9).Where(Function(x) g.Cells()(x, given.Y) = 0).Select(Function(x) New Drawing.Point(x, given.Y)).First()
            g.MoveTo(empty.X, empty.Y)
            g.Type(CChar(CStr(g.Cells()(given.X, given.Y))))
            Dim shown As Integer = g.Messages.Count
            g.Click("ctmHighlightDuplicates")
            g.Click("ctmHighlightDuplicateCells")
            ' With a duplicate on the grid, both duplicate wizards highlight it instead of showing
            ' a "none found" message.
            Assert.Equal(shown, g.Messages.Count)
            ' Typing 0 clears the duplicate again.
            g.Type("0"c)

            Dim last As Drawing.Point = g.EmptyCell()
            g.FillAllBut(last.X, last.Y)
            Dim missing As Integer = CType(g.Field("OriginalSuDoku"), Byte(,))(last.X, last.Y)
            For v As Integer = 1 To 9
                shown = g.Messages.Count
                g.Click("ctmPossibleCellsForValue" & v)
                ' With one empty cell left, only the missing digit has a possible cell; every
                ' other digit gets a "none found" message.
                Assert.Equal(If(v = missing, shown, shown + 1), g.Messages.Count)
                g.Click("ctmImPossibleCellsForValue" & v)
                ' Each digit adds exactly one message over both clicks, so the impossibility
                ' wizard speaks only for the missing digit.
                Assert.Equal(shown + 1, g.Messages.Count)
            Next
            ' For digit 9, the last message comes from the possibility click unless 9 is the
            ' missing digit.
            Assert.Equal(If(missing = 9, "No cells were found as impossibilities for the value selected.", "No cells were found as possibilities for the value selected."), g.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub AutoCandidatesKeepTheCandidatesUpToDateAsNumbersGoIn()
        Using g As New Game()
            g.Click("ctmAutoCandidatesOnOrOff")
            Assert.Equal("1", Game.Settings()(129))
            AssertCandidatesAreCalculated(g)
            Dim p As Drawing.Point = g.EmptyCell()
            g.MoveTo(p.X, p.Y)
            ' The right digit goes in, and the candidates around it must be recalculated at once.
            g.Type(CChar(CStr(CType(g.Field("OriginalSuDoku"), Byte(,))(p.X, p.Y))))
            AssertCandidatesAreCalculated(g)
            g.Click("ctmAutoCandidatesOnOrOff")
            Assert.False(CBool(g.Flag("AutocompleteCandidates")))
            Assert.Equal("0", Game.Settings()(129))
        End Using
    End Sub

    Private Shared Sub AssertCandidatesAreCalculated(ByVal g As Game)
        Dim candidates As Byte(,,) = CType(g.Field("GridCellsCandidates"), Byte(,,))
        For x As Integer = 1 To 9
            For y As Integer = 1 To 9
                ' Only empty cells are checked; filled cells keep whatever candidates they hold.
                If g.Cells()(x, y) <> 0 Then Continue For
                For k As Integer = 1 To 9
                    Dim possible As Boolean = True
                    For i As Integer = 1 To 9
                        If g.Cells()(i, y) = k OrElse g.Cells()(x, i) = k Then possible = False
                        ' i walks the nine cells of the box: for x = 5, y = 8 the box starts at
                        ' column 4, row 7, and i = 5 gives cell 5,8.
                        If g.Cells()(((x - 1) \ 3) * 3 + (i - 1) \ 3 + 1, ((y - 1) \ 3) * 3 + (i - 1) Mod 3 + 1) = k Then possible = False
                    Next
                    ' A candidate must be 1 when its digit is free in the row, column and box, and
                    ' 0 otherwise.
                    Assert.True(If(possible, 1, 0) = candidates(x, y, k), x & "," & y & ":" & k)
                Next
            Next
        Next
    End Sub

End Class
