' Searches every row, column and 3x3 box of the grid for hidden twins. A hidden twin is two
' unsolved cells that share two candidates which appear nowhere else in that unit. Each unit is
' handled the same way: its unsolved cells with more than two candidates are copied into a local
' Candidate array, every unordered pair of them is compared through JustTwoMatch, and a match is
' confirmed by counting both shared candidates across the unit. Results go into the form's shared
' FlashHint array, counted by iFlashNoOfResults, and both are reset first. Rows are scanned before
' columns and columns before boxes, which fixes the order of the recorded hints.
#Region "Imports"
Imports System
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Constants
Imports Microsoft.VisualBasic.ControlChars
#End Region


Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With flgDisplayThem False the function is a yes/no probe: it returns True at the first
    ''' confirmed pair and records no hint for it. With flgDisplayThem True it scans all 27 units,
    ''' adds one FlashHint entry per confirmed pair, and returns True if at least one was recorded.
    ''' In both modes it returns False only after every unit has been searched without a confirmed
    ''' pair.
    ''' </summary>
    Private Function HiddenTwinsExist(ByVal flgDisplayThem As Boolean) As Boolean
        'Look for Hidden Twins
        'Return TRUE if some found, and if Display them... then display them
        'Return FALSE if none found

        'Bool XNY = Cell X,Y has No of candidates > 2 AND XNY has no value
        'c1 = TRUE if candidate exists in cell

        'Place candidates into row structure
        'Place candidates into col structure
        'Place candidates into box structure

        Dim i As Integer
        Dim J As Integer
        Dim n As Integer
        ' Number of filled slots in Cells for the current unit; it goes back to 0 at the start of
        ' each unit.
        Dim iCells As Integer
        Dim M As Integer
        Dim iCounter As Integer
        Dim flgFound As Boolean
        ' Set only in display mode. It is what makes the function return True after a full scan,
        ' since probe mode returns early instead.
        Dim flgFoundHiddenTwins As Boolean
        Dim iX As Integer
        Dim iY As Integer

        ' The hint list is cleared on every call in both modes, so a probe call also discards
        ' hints left by an earlier display call.
        iFlashNoOfResults = 0 'reset these
        Call ResetFlashHint()

        Cursor.Current = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor

        ' Indices 1 to 9 are used, one per possible unit cell; a unit has at most nine cells, so
        ' iCells never passes the upper bound of 9. Slot 0 is not used.
        Dim Cells(9) As Candidate
        Dim C As Integer

        flgFoundHiddenTwins = False

        'do rows
        For n = 1 To 9

            ' A fresh 10 by 10 array for each unit. Its indices are positions in Cells, not grid
            ' coordinates, so marks from the previous unit must not carry over.
            ComboTested2 = New Boolean(9, 9) {} 'Re-initialise combos
            iCells = 0

            'Reset row to 0
            For i = 1 To 9
                ' Only the candidate flags are cleared. X and Y are overwritten whenever a slot is
                ' filled, and slots above iCells are never read.
                Cells(i).c1 = False
                Cells(i).c2 = False
                Cells(i).c3 = False
                Cells(i).c4 = False
                Cells(i).c5 = False
                Cells(i).c6 = False
                Cells(i).c7 = False
                Cells(i).c8 = False
                Cells(i).c9 = False
            Next i

            'Find cells to use in row n
            For C = 1 To 9
                ' GridCells is indexed (column, row) here, with C walking across row n. A zero
                ' entry means the cell is still unsolved.
                If GridCells(C, n) = 0 Then 'If cell does not hold an answer, then

                    ' Cells with two or fewer candidates are left out of the pair search, so pairs
                    ' are only sought among cells that still carry extra candidates. Such cells
                    ' can still be counted by the 2+2 check below.
                    If GetNoOfCandidates(C, n) > 2 Then

                        ' The counter is raised before the slot is written, so the collected cells
                        ' occupy slots 1 to iCells.
                        iCells = (iCells + 1)

                        ' GetCellCandidates fills CellValueTaken for this cell. A False entry for
                        ' k is then read as candidate k being open, and is copied into the
                        ' matching c flag.
                        Call GetCellCandidates(C, n)

                        Cells(iCells).X = C
                        Cells(iCells).Y = n

                        If CellValueTaken(1) = False Then
                            Cells(iCells).c1 = True
                        End If

                        If CellValueTaken(2) = False Then
                            Cells(iCells).c2 = True
                        End If

                        If CellValueTaken(3) = False Then
                            Cells(iCells).c3 = True
                        End If

                        If CellValueTaken(4) = False Then
                            Cells(iCells).c4 = True
                        End If

                        If CellValueTaken(5) = False Then
                            Cells(iCells).c5 = True
                        End If

                        If CellValueTaken(6) = False Then
                            Cells(iCells).c6 = True
                        End If

                        If CellValueTaken(7) = False Then
                            Cells(iCells).c7 = True
                        End If

                        If CellValueTaken(8) = False Then
                            Cells(iCells).c8 = True
                        End If

                        If CellValueTaken(9) = False Then
                            Cells(iCells).c9 = True
                        End If

                    End If

                End If
            Next C

            'Process row n
            If iCells > 1 Then ' only if more than one cell has 3+ candidates.

                ' The pair loop needs at least two collected cells; with 0 or 1 there is nothing
                ' to compare.
                For i = 1 To iCells

                    For J = 1 To iCells

                        If J <> i Then 'Make sure not comparing with self!

                            ' Both (i,J) and (J,i) are marked, so each unordered pair is compared
                            ' once. For example, with iCells = 3 the calls are for pairs 1-2, 1-3
                            ' and 2-3: three calls instead of six.
                            If ComboTested2(i, J) = False Then

                                ComboTested2(i, J) = True
                                ComboTested2(J, i) = True

                                ' The 18 arguments are the nine candidate flags of cell i
                                ' interleaved with those of cell J. On a True result the code
                                ' below takes the two shared candidates from CMatches(1) and
                                ' CMatches(2), so this call must leave them there. The pair is
                                ' then accepted only if each of those candidates counts exactly
                                ' twice in row n, a count that also covers cells skipped by the
                                ' three-candidate filter.
                                If JustTwoMatch(Cells(i).c1, Cells(J).c1, Cells(i).c2, Cells(J).c2, Cells(i).c3, Cells(J).c3, _
                                                Cells(i).c4, Cells(J).c4, Cells(i).c5, Cells(J).c5, Cells(i).c6, Cells(J).c6, _
                                                Cells(i).c7, Cells(J).c7, Cells(i).c8, Cells(J).c8, Cells(i).c9, Cells(J).c9) = True Then

                                    'ok, so two candidates in cells i and J (row n) appear in no other cells than these two cell
                                    'so these two candidates are therefore hidden twins - but do they appear anywhere elsewhere
                                    'in the same row?

                                    If NoOfTimesCandidateAppearsInRow(CMatches(1), n) = 2 AndAlso
                                        NoOfTimesCandidateAppearsInRow(CMatches(2), n) = 2 Then
                                        '2+2 check

                                        If flgDisplayThem = False Then

                                            ' The wait cursor set at entry is restored here,
                                            ' because this early return skips the reset at the end
                                            ' of the function.
                                            Cursor.Current = Cursors.Default
                                            Return True

                                        Else

                                            ' Hint entries are numbered from 1 in the order found.
                                            ' Each entry holds both cells of the pair and the two
                                            ' candidates to highlight, and row pairs are coloured
                                            ' Blue.
                                            iFlashNoOfResults = (iFlashNoOfResults + 1)

                                            '1
                                            FlashHint(iFlashNoOfResults).Coord1_On = True
                                            FlashHint(iFlashNoOfResults).Coord1_X = Cells(i).X
                                            FlashHint(iFlashNoOfResults).Coord1_Y = Cells(i).Y
                                            FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"
                                            '2
                                            FlashHint(iFlashNoOfResults).Coord2_On = True
                                            FlashHint(iFlashNoOfResults).Coord2_X = Cells(J).X
                                            FlashHint(iFlashNoOfResults).Coord2_Y = Cells(J).Y
                                            FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"
                                            '3
                                            Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, CMatches(1))
                                            Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, CMatches(2))

                                            ' The scan continues after a hit, so every pair in
                                            ' every unit is reported. Pairs found in an earlier
                                            ' unit are not filtered out, so two cells sharing both
                                            ' a row and a box are listed once per unit, in each
                                            ' unit's colour.
                                            flgFoundHiddenTwins = True

                                        End If

                                    End If

                                    'ok, lets keep looking as they are on and can still give useful reports(for Explanations tab)

                                End If

                            End If

                        End If

                    Next J

                Next i

            End If

        Next n

        'do cols
        For n = 1 To 9

            ' Same steps as the row pass with the axes swapped: n is now the column and C walks
            ' down it.
            ComboTested2 = New Boolean(9, 9) {} 'Re-initialise combos
            iCells = 0

            'Reset cells to 0
            For i = 1 To 9
                Cells(i).c1 = False
                Cells(i).c2 = False
                Cells(i).c3 = False
                Cells(i).c4 = False
                Cells(i).c5 = False
                Cells(i).c6 = False
                Cells(i).c7 = False
                Cells(i).c8 = False
                Cells(i).c9 = False
            Next i

            'Find cells to use in col n
            For C = 1 To 9
                ' GridCells(n, C) keeps the (column, row) order, so X is n and Y is C for every
                ' collected cell.
                If GridCells(n, C) = 0 Then 'If cell does not hold an answer, then

                    If GetNoOfCandidates(n, C) > 2 Then

                        iCells = (iCells + 1)

                        Call GetCellCandidates(n, C)

                        Cells(iCells).X = n
                        Cells(iCells).Y = C

                        If CellValueTaken(1) = False Then
                            Cells(iCells).c1 = True
                        End If

                        If CellValueTaken(2) = False Then
                            Cells(iCells).c2 = True
                        End If

                        If CellValueTaken(3) = False Then
                            Cells(iCells).c3 = True
                        End If

                        If CellValueTaken(4) = False Then
                            Cells(iCells).c4 = True
                        End If

                        If CellValueTaken(5) = False Then
                            Cells(iCells).c5 = True
                        End If

                        If CellValueTaken(6) = False Then
                            Cells(iCells).c6 = True
                        End If

                        If CellValueTaken(7) = False Then
                            Cells(iCells).c7 = True
                        End If

                        If CellValueTaken(8) = False Then
                            Cells(iCells).c8 = True
                        End If

                        If CellValueTaken(9) = False Then
                            Cells(iCells).c9 = True
                        End If

                    End If

                End If
            Next C

            'Process col n
            If iCells > 1 Then ' only if more than one cell has 3+ candidates.

                For i = 1 To iCells

                    For J = 1 To iCells

                        If J <> i Then 'Make sure not comparing with self!

                            If ComboTested2(i, J) = False Then

                                ComboTested2(i, J) = True
                                ComboTested2(J, i) = True

                                ' Confirmation below uses the count for column n instead of row n;
                                ' otherwise this matches the row pass step for step.
                                If JustTwoMatch(Cells(i).c1, Cells(J).c1, Cells(i).c2, Cells(J).c2, Cells(i).c3, Cells(J).c3, _
                                                Cells(i).c4, Cells(J).c4, Cells(i).c5, Cells(J).c5, Cells(i).c6, Cells(J).c6, _
                                                Cells(i).c7, Cells(J).c7, Cells(i).c8, Cells(J).c8, Cells(i).c9, Cells(J).c9) = True Then

                                    'ok, so two candidates in cells i and J (col n) appear in no other cells than these two cell
                                    'so these two candidates are therefore hidden twins - but do they appear anywhere elsewhere
                                    'in the same col?

                                    If NoOfTimesCandidateAppearsInColumn(CMatches(1), n) = 2 AndAlso
                                        NoOfTimesCandidateAppearsInColumn(CMatches(2), n) = 2 Then
                                        '2+2 check

                                        If flgDisplayThem = False Then

                                            Cursor.Current = Cursors.Default
                                            Return True

                                        Else

                                            iFlashNoOfResults = (iFlashNoOfResults + 1)

                                            '1
                                            FlashHint(iFlashNoOfResults).Coord1_On = True
                                            FlashHint(iFlashNoOfResults).Coord1_X = Cells(i).X
                                            FlashHint(iFlashNoOfResults).Coord1_Y = Cells(i).Y
                                            ' Column pairs are coloured Orange, which sets them
                                            ' apart from row (Blue) and box (Yellow) hints.
                                            FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"
                                            '2
                                            FlashHint(iFlashNoOfResults).Coord2_On = True
                                            FlashHint(iFlashNoOfResults).Coord2_X = Cells(J).X
                                            FlashHint(iFlashNoOfResults).Coord2_Y = Cells(J).Y
                                            FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"
                                            '3
                                            Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, CMatches(1))
                                            Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, CMatches(2))

                                            flgFoundHiddenTwins = True

                                        End If

                                    End If
                                    'ok, lets keep looking as they are on and can still give useful reports(for Explanations tab)

                                End If

                            End If

                        End If

                    Next J

                Next i

            End If

        Next n

        'do boxes
        For n = 1 To 9

            ' Maps the box number to its top-left cell: iX = 1 + 3 * ((n - 1) Mod 3) and iY = 1 +
            ' 3 * ((n - 1) \ 3). For n = 6, 5 Mod 3 = 2 gives iX = 7 and 5 \ 3 = 1 gives iY = 4,
            ' so box 6 covers columns 7 to 9 and rows 4 to 6. Boxes are numbered left to right,
            ' then top to bottom.
            Select Case n
                Case 1
                    iX = 1
                    iY = 1
                Case 2
                    iX = 4
                    iY = 1
                Case 3
                    iX = 7
                    iY = 1
                Case 4
                    iX = 1
                    iY = 4
                Case 5
                    iX = 4
                    iY = 4
                Case 6
                    iX = 7
                    iY = 4
                Case 7
                    iX = 1
                    iY = 7
                Case 8
                    iX = 4
                    iY = 7
                Case 9
                    iX = 7
                    iY = 7
            End Select

            ComboTested2 = New Boolean(9, 9) {} 'Re-initialise combos
            iCells = 0

            'Reset cells to 0
            For i = 1 To 9
                Cells(i).c1 = False
                Cells(i).c2 = False
                Cells(i).c3 = False
                Cells(i).c4 = False
                Cells(i).c5 = False
                Cells(i).c6 = False
                Cells(i).c7 = False
                Cells(i).c8 = False
                Cells(i).c9 = False
            Next i

            'Find cells to use in box n
            For C = iX To (iX + 2)
                ' Cells are collected column by column inside the box, so Cells slots 1 to 3 hold
                ' the box's left column from top to bottom whenever all three qualify.
                For M = iY To (iY + 2)
                    If GridCells(C, M) = 0 Then 'If cell does not hold an answer, then

                        If GetNoOfCandidates(C, M) > 2 Then

                            iCells = (iCells + 1)

                            Call GetCellCandidates(C, M)

                            Cells(iCells).X = C
                            Cells(iCells).Y = M

                            If CellValueTaken(1) = False Then
                                Cells(iCells).c1 = True
                            End If

                            If CellValueTaken(2) = False Then
                                Cells(iCells).c2 = True
                            End If

                            If CellValueTaken(3) = False Then
                                Cells(iCells).c3 = True
                            End If

                            If CellValueTaken(4) = False Then
                                Cells(iCells).c4 = True
                            End If

                            If CellValueTaken(5) = False Then
                                Cells(iCells).c5 = True
                            End If

                            If CellValueTaken(6) = False Then
                                Cells(iCells).c6 = True
                            End If

                            If CellValueTaken(7) = False Then
                                Cells(iCells).c7 = True
                            End If

                            If CellValueTaken(8) = False Then
                                Cells(iCells).c8 = True
                            End If

                            If CellValueTaken(9) = False Then
                                Cells(iCells).c9 = True
                            End If

                        End If

                    End If

                Next M
            Next C

            'Process box n
            If iCells > 1 Then ' only if more than one cell has 3+ candidates.

                For i = 1 To iCells

                    For J = 1 To iCells

                        If J <> i Then 'Make sure not comparing with self!

                            If ComboTested2(i, J) = False Then

                                ComboTested2(i, J) = True
                                ComboTested2(J, i) = True

                                ' The confirming count below is passed the same n used for the
                                ' corner table above, so NoOfTimesCandidateAppearsInBox is read
                                ' with the left to right, top to bottom box numbering.
                                If JustTwoMatch(Cells(i).c1, Cells(J).c1, Cells(i).c2, Cells(J).c2, Cells(i).c3, Cells(J).c3, _
                                                Cells(i).c4, Cells(J).c4, Cells(i).c5, Cells(J).c5, Cells(i).c6, Cells(J).c6, _
                                                Cells(i).c7, Cells(J).c7, Cells(i).c8, Cells(J).c8, Cells(i).c9, Cells(J).c9) = True Then

                                    'ok, so two candidates in cells i and J (box n) appear in no other cells than these two cell
                                    'so these two candidates are therefore hidden twins - but do they appear anywhere elsewhere
                                    'in the same box?

                                    If NoOfTimesCandidateAppearsInBox(CMatches(1), n) = 2 AndAlso
                                        NoOfTimesCandidateAppearsInBox(CMatches(2), n) = 2 Then
                                        '2+2 check

                                        If flgDisplayThem = False Then

                                            Cursor.Current = Cursors.Default
                                            Return True

                                        Else

                                            iFlashNoOfResults = (iFlashNoOfResults + 1)

                                            '1
                                            FlashHint(iFlashNoOfResults).Coord1_On = True
                                            FlashHint(iFlashNoOfResults).Coord1_X = Cells(i).X
                                            FlashHint(iFlashNoOfResults).Coord1_Y = Cells(i).Y
                                            ' Box pairs are coloured Yellow.
                                            FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Yellow"
                                            '2
                                            FlashHint(iFlashNoOfResults).Coord2_On = True
                                            FlashHint(iFlashNoOfResults).Coord2_X = Cells(J).X
                                            FlashHint(iFlashNoOfResults).Coord2_Y = Cells(J).Y
                                            FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Yellow"
                                            '3
                                            Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, CMatches(1))
                                            Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, CMatches(2))

                                            flgFoundHiddenTwins = True

                                        End If

                                    End If
                                    'ok, lets keep looking as they are on and can still give useful reports(for Explanations tab)

                                End If

                            End If

                        End If

                    Next J

                Next i

            End If

        Next n

        ' Reached only when the whole scan has run, either in display mode or in probe mode with
        ' no pair found.
        Cursor.Current = Cursors.Default

        ' In probe mode the flag is still False here, so the result is False. In display mode it
        ' is True exactly when at least one hint entry was added.
        If flgFoundHiddenTwins = True Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
