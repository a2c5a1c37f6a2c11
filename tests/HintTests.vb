Public Class HintTests

    <Fact>
    Public Sub WrongValuesMarksTheGameAsHintedOnlyWhenThereIsAWrongValue()
        Using g As New Game()
            g.Click("ctmHighlightWrongValues")
            Assert.Equal("No wrong values were found.", g.Messages.Last())
            Assert.False(CBool(g.Flag("UsedAHintInThisGame")))
            Dim p As Drawing.Point = g.EmptyCell()
            g.MoveTo(p.X, p.Y)
            g.Type(CChar(CStr(CType(g.Field("OriginalSuDoku"), Byte(,))(p.X, p.Y) Mod 9 + 1)))
            g.Click("ctmHighlightWrongValues")
            Assert.Equal(2, g.Messages.Count)
            Assert.True(CBool(g.Flag("UsedAHintInThisGame")))
            Assert.Equal("1", Game.Settings()(36))
            Assert.Equal(0.0, CDbl(g.Field("dblGAMEScore")))
        End Using
    End Sub

    <Fact>
    Public Sub EachHintFindsWhatIsOnTheGridOrSaysThereIsNone()
        Dim hints As String() = {"ctmSuggestACell", "ctmSuggestAValue", "ctmHighlightSinglesCells", "ctmHighlightTwins", "ctmHighlightTriplets", "ctmHighlightQuadruplets", "ctmHighlightHiddenSingleCells", "ctmHighlightHiddenTwins", "ctmHighlightHiddenTriplets", "ctmHighlightHiddenQuadruplets", "ctmHighlightXWing", "ctmHighlightSwordFish", "ctmHighlightJellyfish"}
        Using g As New Game()
            Dim found As New List(Of String)
            For Each hint As String In hints
                g.Menu(hint).PerformClick()
                Dim flashing As Boolean = CType(g.Field("timFlashHint"), Timer).Enabled OrElse CType(g.Field("timHighlight"), Timer).Enabled
                g.Idle()
                If flashing Then
                    found.Add(hint)
                Else
                    Assert.Matches("^No .* (was|were) found\.$", g.Messages.Last())
                End If
                g.Key(Keys.Enter) : g.Key(Keys.Enter)
                Assert.True(CBool(g.Flag("UsedAHintInThisGame")), hint)
            Next
            Assert.Contains("ctmSuggestACell", found)
            Assert.Contains("ctmSuggestAValue", found)
            Assert.Contains("ctmHighlightSinglesCells", found)
            Assert.Contains("ctmHighlightHiddenSingleCells", found)
            Assert.Equal(0.0, CDbl(g.Field("dblGAMEScore")))
        End Using
    End Sub

    <Fact>
    Public Sub WizardsShowTheirResultAndCostTheirShareOfTheScore()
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
                Assert.True(Int(score * (100 - wizard.Value) / 100) = CDbl(g.Field("dblGAMEScore")), wizard.Key)
                If wizard.Key = "ctmCalculateAllCandidatesHint" Then AssertCandidatesAreCalculated(g)
                If g.Menu("mnuVARIOUS").Text <> "Exit" Then g.Click("mnuVARIOUS")
                g.Key(Keys.Enter) : g.Key(Keys.Enter)
            Next
            Assert.False(CBool(g.Flag("UsedAHintInThisGame")))
            Assert.True(CBool(g.Flag("AutocompleteCandidates")))
        End Using
    End Sub

    Private Shared Sub AssertCandidatesAreCalculated(ByVal g As Game)
        Dim candidates As Byte(,,) = CType(g.Field("GridCellsCandidates"), Byte(,,))
        For x As Integer = 1 To 9
            For y As Integer = 1 To 9
                If g.Cells()(x, y) <> 0 Then Continue For
                For k As Integer = 1 To 9
                    Dim possible As Boolean = True
                    For i As Integer = 1 To 9
                        If g.Cells()(i, y) = k OrElse g.Cells()(x, i) = k Then possible = False
                        If g.Cells()(((x - 1) \ 3) * 3 + (i - 1) \ 3 + 1, ((y - 1) \ 3) * 3 + (i - 1) Mod 3 + 1) = k Then possible = False
                    Next
                    Assert.True(If(possible, 1, 0) = candidates(x, y, k), x & "," & y & ":" & k)
                Next
            Next
        Next
    End Sub

End Class
