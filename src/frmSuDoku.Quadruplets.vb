' Searches the 9x9 grid for four cells in one line or one 3x3 box whose candidates, taken
' together, are exactly four digits, and either reports that such a group exists or records every
' group it finds so the form can flash it. A single function makes three passes in a fixed order:
' lines that share the second coordinate (marked Blue), lines that share the first coordinate
' (Orange), then the nine 3x3 boxes (Yellow). Each pass copies the qualifying cells of one unit
' into a local array, reading candidates through GetCellCandidates and the shared CellValueTaken
' array. It then tests each unordered group of four once, using the form-level ComboTested4 array
' to skip reorderings. Results go into the form-level FlashHint array, counted by
' iFlashNoOfResults, which the function sets to zero before any search.
Option Explicit On 

Imports hssNET.Numerical.Matrix

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " Fn - Quadruplets Exist "
    ''' <summary>
    ''' Returns True when at least one group of four cells in a unit has a combined candidate set of
    ''' exactly four digits. When flgDisplayThem is False it stops at the first match and writes
    ''' nothing to FlashHint. When it is True it scans every unit of all three passes and appends
    ''' one FlashHint entry per match, so one call can record many groups. In that mode
    ''' iFlashNoOfResults ends up holding the number of entries written. It returns False only after
    ''' all 27 units have been scanned without a match.
    ''' </summary>
    Private Function QuadrupletsExist(ByVal flgDisplayThem As Boolean) As Boolean
        ' This is the same as quadruplets, except that we do not care whether a value exists somewhere else as a candidate.
        ' We only want to test cells which have either (2,3 or 4) values as candidates.
        ' ___________________________________________________________________________________________________________________________

        iFlashNoOfResults = 0
        ' The counter was just set to zero and ResetFlashHint is called alongside it, so entries
        ' written by this run are numbered from 1 upward across all three passes.
        ResetFlashHint()
        ' The wait cursor stays up for the whole search; every exit path below, including the
        ' early returns, sets the cursor back to Default before returning.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' i, j, k and l are slot numbers into value, not grid coordinates; together they name the
        ' four cells being tested as a group.
        Dim i, j, k, l As Integer  ' arrow variables
        ' Only slots 1 to 9 are used, since a line or box holds at most nine cells; slot 0 is
        ' never filled. Each slot keeps the cell's coordinates and nine flags, one per digit, that
        ' are True when that digit is a candidate.
        Dim value(9) As Candidate      ' temporary structures to hold (and store the candidates (1-9) in our cells.   
        ' In the first two passes this is the fixed coordinate of the line being scanned and runs
        ' from 1 to 9; the box pass uses BoxIndex instead.
        Dim ComboStartIndex As Integer ' the start index for the combination tests.  This is calculated by taking the box co-ordinates and multiplying by three.
        ' Number of qualifying cells found in the current unit; it is also the highest slot of
        ' value filled for that unit, so the group loops never read past it.
        Dim iOrangeCellCounter As Integer
        Dim iReturnAnswerTotal As Integer
        Dim iLoop2, iLoop3 As Integer
        ' Union of the candidate flags of the four cells under test, rebuilt from scratch for
        ' every group.
        Dim ReturnAnswer As Candidate
        Dim iReturnAnswerCounter As Integer
        ' Set once any unit yields a match and never cleared; it is read at the end to decide the
        ' return value when flgDisplayThem is True.
        Dim QuadrupletsFound As Boolean

        ' First pass: each unit is the set of nine cells whose second coordinate equals
        ' ComboStartIndex, with the first coordinate varying from 1 to 9.
        ComboStartIndex = 1

        Do While ComboStartIndex <= 9 ' This is 9 because of the way SuDoku is layed out.  ie: 9 colours.

            ' Reallocated for each unit because the slot numbers restart at 1 in every unit; marks
            ' left over from the previous unit would otherwise skip groups that were never tested
            ' here. Each dimension runs from 0 to 9, which covers slots 1 to 9.
            ComboTested4 = New Boolean(9, 9, 9, 9) {}

            ' Restarting the count at 0 makes the next unit's cells fill value from slot 1.
            iOrangeCellCounter = 0

            ' The fill loop below only ever sets flags to True, so every slot must be cleared
            ' first. Without this, a cell would inherit candidates from whatever cell used the
            ' same slot in the previous unit. X and Y are not cleared because they are always
            ' overwritten before they are read.
            For i = 1 To 9
                value(i).c1 = False
                value(i).c2 = False
                value(i).c3 = False
                value(i).c4 = False
                value(i).c5 = False
                value(i).c6 = False
                value(i).c7 = False
                value(i).c8 = False
                value(i).c9 = False
            Next i

            For iLoop2 = 1 To 9
                ' Only cells whose GridCells entry is 0 are examined; any other cell is left out
                ' of the unit's list.
                If GridCells(iLoop2, ComboStartIndex) = 0 Then
                    iReturnAnswerTotal = GetNoOfCandidates(iLoop2, ComboStartIndex)
                    ' A cell with one candidate or with five or more is skipped; for example, a
                    ' cell with candidates {1,3,6,8,9} counts 5 and is never placed in value.
                    If iReturnAnswerTotal >= 2 And iReturnAnswerTotal <= 4 Then 'The iLoop2 criteria should didtinguish orange candidates from yellow and purple.
                        iOrangeCellCounter = iOrangeCellCounter + 1
                        ' GetCellCandidates fills the shared CellValueTaken array for this one
                        ' cell, and the nine checks below read it straight away. Its contents must
                        ' therefore be copied into value before the next cell's call replaces
                        ' them.
                        GetCellCandidates(iLoop2, ComboStartIndex)
                        ' The coordinates are kept with the flags so a matching group can be
                        ' written to FlashHint later without searching the grid again.
                        value(iOrangeCellCounter).X = iLoop2
                        value(iOrangeCellCounter).Y = ComboStartIndex
                        ' Digit n counts as a candidate exactly when CellValueTaken(n) is False
                        ' after the call above.
                        If CellValueTaken(1) = False Then value(iOrangeCellCounter).c1 = True
                        If CellValueTaken(2) = False Then value(iOrangeCellCounter).c2 = True
                        If CellValueTaken(3) = False Then value(iOrangeCellCounter).c3 = True
                        If CellValueTaken(4) = False Then value(iOrangeCellCounter).c4 = True
                        If CellValueTaken(5) = False Then value(iOrangeCellCounter).c5 = True
                        If CellValueTaken(6) = False Then value(iOrangeCellCounter).c6 = True
                        If CellValueTaken(7) = False Then value(iOrangeCellCounter).c7 = True
                        If CellValueTaken(8) = False Then value(iOrangeCellCounter).c8 = True
                        If CellValueTaken(9) = False Then value(iOrangeCellCounter).c9 = True
                    End If
                End If
            Next iLoop2

            ' Four distinct cells are needed to form a group; with three or fewer qualifying cells
            ' this unit is skipped entirely.
            If iOrangeCellCounter >= 4 Then
                ' The four nested loops walk every ordered tuple of slots. With 5 qualifying cells
                ' that is 5^4 = 625 tuples, of which 120 have four different slots; those 120
                ' describe just 5 distinct groups.
                For i = 1 To iOrangeCellCounter
                    For j = 1 To iOrangeCellCounter
                        For k = 1 To iOrangeCellCounter
                            For l = 1 To iOrangeCellCounter
                                ' All six pairs are compared, so a tuple reaches the test only
                                ' when i, j, k and l are four different slots.
                                If i <> j And j <> k And i <> k And i <> l And j <> l And k <> l Then
                                    ' The first ordering of a group that reaches this point marks
                                    ' all 24 orderings (4 factorial) of the same four slots. Every
                                    ' later reordering then fails this check, so each group is
                                    ' tested once. In the 5-cell example, 120 distinct tuples
                                    ' divided by 24 gives the 5 groups actually tested.
                                    If ComboTested4(i, j, k, l) = False Then
                                        ComboTested4(i, j, k, l) = True
                                        ComboTested4(i, j, l, k) = True
                                        ComboTested4(i, k, j, l) = True
                                        ComboTested4(i, k, l, j) = True
                                        ComboTested4(i, l, j, k) = True
                                        ComboTested4(i, l, k, j) = True
                                        ComboTested4(j, i, k, l) = True
                                        ComboTested4(j, i, l, k) = True
                                        ComboTested4(j, k, i, l) = True
                                        ComboTested4(j, k, l, i) = True
                                        ComboTested4(j, l, i, k) = True
                                        ComboTested4(j, l, k, i) = True
                                        ComboTested4(k, i, j, l) = True
                                        ComboTested4(k, i, l, j) = True
                                        ComboTested4(k, j, i, l) = True
                                        ComboTested4(k, j, l, i) = True
                                        ComboTested4(k, l, i, j) = True
                                        ComboTested4(k, l, j, i) = True
                                        ComboTested4(l, i, j, k) = True
                                        ComboTested4(l, i, k, j) = True
                                        ComboTested4(l, j, i, k) = True
                                        ComboTested4(l, j, k, i) = True
                                        ComboTested4(l, k, i, j) = True
                                        ComboTested4(l, k, j, i) = True

                                        ' Cleared for each group, because the lines below only
                                        ' raise flags and would otherwise carry digits over from
                                        ' the previous group.
                                        ReturnAnswer.c1 = False
                                        ReturnAnswer.c2 = False
                                        ReturnAnswer.c3 = False
                                        ReturnAnswer.c4 = False
                                        ReturnAnswer.c5 = False
                                        ReturnAnswer.c6 = False
                                        ReturnAnswer.c7 = False
                                        ReturnAnswer.c8 = False
                                        ReturnAnswer.c9 = False

                                        ' For each digit, the flag is raised if any of the four
                                        ' cells has it as a candidate, giving the union of their
                                        ' candidate sets.
                                        If value(i).c1 = True Then ReturnAnswer.c1 = True
                                        If value(j).c1 = True Then ReturnAnswer.c1 = True
                                        If value(k).c1 = True Then ReturnAnswer.c1 = True
                                        If value(l).c1 = True Then ReturnAnswer.c1 = True

                                        If value(i).c2 = True Then ReturnAnswer.c2 = True
                                        If value(j).c2 = True Then ReturnAnswer.c2 = True
                                        If value(k).c2 = True Then ReturnAnswer.c2 = True
                                        If value(l).c2 = True Then ReturnAnswer.c2 = True

                                        If value(i).c3 = True Then ReturnAnswer.c3 = True
                                        If value(j).c3 = True Then ReturnAnswer.c3 = True
                                        If value(k).c3 = True Then ReturnAnswer.c3 = True
                                        If value(l).c3 = True Then ReturnAnswer.c3 = True

                                        If value(i).c4 = True Then ReturnAnswer.c4 = True
                                        If value(j).c4 = True Then ReturnAnswer.c4 = True
                                        If value(k).c4 = True Then ReturnAnswer.c4 = True
                                        If value(l).c4 = True Then ReturnAnswer.c4 = True

                                        If value(i).c5 = True Then ReturnAnswer.c5 = True
                                        If value(j).c5 = True Then ReturnAnswer.c5 = True
                                        If value(k).c5 = True Then ReturnAnswer.c5 = True
                                        If value(l).c5 = True Then ReturnAnswer.c5 = True

                                        If value(i).c6 = True Then ReturnAnswer.c6 = True
                                        If value(j).c6 = True Then ReturnAnswer.c6 = True
                                        If value(k).c6 = True Then ReturnAnswer.c6 = True
                                        If value(l).c6 = True Then ReturnAnswer.c6 = True

                                        If value(i).c7 = True Then ReturnAnswer.c7 = True
                                        If value(j).c7 = True Then ReturnAnswer.c7 = True
                                        If value(k).c7 = True Then ReturnAnswer.c7 = True
                                        If value(l).c7 = True Then ReturnAnswer.c7 = True

                                        If value(i).c8 = True Then ReturnAnswer.c8 = True
                                        If value(j).c8 = True Then ReturnAnswer.c8 = True
                                        If value(k).c8 = True Then ReturnAnswer.c8 = True
                                        If value(l).c8 = True Then ReturnAnswer.c8 = True

                                        If value(i).c9 = True Then ReturnAnswer.c9 = True
                                        If value(j).c9 = True Then ReturnAnswer.c9 = True
                                        If value(k).c9 = True Then ReturnAnswer.c9 = True
                                        If value(l).c9 = True Then ReturnAnswer.c9 = True

                                        ' Counts the digits in the union; the result lies between
                                        ' 2 and 9, since each cell brought in at least two
                                        ' candidates.
                                        iReturnAnswerCounter = 0
                                        If ReturnAnswer.c1 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c2 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c3 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c4 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c5 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c6 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c7 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c8 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c9 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1

                                        ' Example: cells with {1,2}, {2,3}, {3,4} and {1,4} give
                                        ' the union {1,2,3,4}, which counts 4 and matches. If the
                                        ' last cell were {1,5} instead, the union would count 5
                                        ' and the group would be passed over.
                                        If iReturnAnswerCounter = 4 Then ' It must be an exact fit
                                            QuadrupletsFound = True
                                            ' Check-only mode: the first match is enough, so the
                                            ' function restores the cursor and leaves at once.
                                            ' Nothing is written to FlashHint and
                                            ' iFlashNoOfResults stays 0.
                                            If flgDisplayThem = False Then
                                                ' If no changes were made then we must tell the time that the current Hint method can't be used.
                                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                                Return True
                                            Else
                                                ' Display mode: the counter is raised first so the
                                                ' new entry goes in the next free FlashHint slot.
                                                ' Searching then continues, so overlapping groups in
                                                ' the same unit each get their own entry.
                                                iFlashNoOfResults = iFlashNoOfResults + 1
                                                FlashHint(iFlashNoOfResults).Coord1_On = True
                                                FlashHint(iFlashNoOfResults).Coord1_X = value(i).X
                                                FlashHint(iFlashNoOfResults).Coord1_Y = value(i).Y
                                                ' All four cells of a match from this first pass are
                                                ' marked Blue, which tells them apart from the
                                                ' Orange and Yellow matches of the later passes.
                                                FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"
                                                FlashHint(iFlashNoOfResults).Coord2_On = True
                                                FlashHint(iFlashNoOfResults).Coord2_X = value(j).X
                                                FlashHint(iFlashNoOfResults).Coord2_Y = value(j).Y
                                                FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"
                                                FlashHint(iFlashNoOfResults).Coord3_On = True
                                                FlashHint(iFlashNoOfResults).Coord3_X = value(k).X
                                                FlashHint(iFlashNoOfResults).Coord3_Y = value(k).Y
                                                FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Blue"
                                                FlashHint(iFlashNoOfResults).Coord4_On = True
                                                FlashHint(iFlashNoOfResults).Coord4_X = value(l).X
                                                FlashHint(iFlashNoOfResults).Coord4_Y = value(l).Y
                                                FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Blue"

                                            End If
                                        End If
                                    End If
                                End If
                            Next l
                        Next k
                    Next j
                Next i
            End If

            ComboStartIndex = ComboStartIndex + 1
        Loop

        ' Second pass: the same test as the first, but each unit is the nine cells whose first
        ' coordinate equals ComboStartIndex, with the second coordinate varying.
        ComboStartIndex = 1

        Do While ComboStartIndex <= 9 ' This is 9 because of the way SuDoku is layed out.  ie: 9 colours.

            ' Fresh marks for this unit, for the same reason as in the first pass: slot numbers
            ' restart at 1.
            ComboTested4 = New Boolean(9, 9, 9, 9) {}

            iOrangeCellCounter = 0

            ' Clears the flags left in value by the first pass and by the previous line of this
            ' pass.
            For i = 1 To 9
                value(i).c1 = False
                value(i).c2 = False
                value(i).c3 = False
                value(i).c4 = False
                value(i).c5 = False
                value(i).c6 = False
                value(i).c7 = False
                value(i).c8 = False
                value(i).c9 = False
            Next i

            For iLoop2 = 1 To 9
                ' The indexes are swapped compared with the first pass, so ComboStartIndex now
                ' fixes the first coordinate.
                If GridCells(ComboStartIndex, iLoop2) = 0 Then
                    iReturnAnswerTotal = GetNoOfCandidates(ComboStartIndex, iLoop2)
                    If iReturnAnswerTotal >= 2 And iReturnAnswerTotal <= 4 Then 'The iLoop2 criteria should didtinguish orange candidates from yellow and purple.
                        iOrangeCellCounter = iOrangeCellCounter + 1
                        ' As before, CellValueTaken is read right after this call and describes
                        ' only this cell.
                        GetCellCandidates(ComboStartIndex, iLoop2)
                        ' X is fixed for the whole unit here, while Y takes each position from 1
                        ' to 9.
                        value(iOrangeCellCounter).X = ComboStartIndex
                        value(iOrangeCellCounter).Y = iLoop2
                        If CellValueTaken(1) = False Then value(iOrangeCellCounter).c1 = True
                        If CellValueTaken(2) = False Then value(iOrangeCellCounter).c2 = True
                        If CellValueTaken(3) = False Then value(iOrangeCellCounter).c3 = True
                        If CellValueTaken(4) = False Then value(iOrangeCellCounter).c4 = True
                        If CellValueTaken(5) = False Then value(iOrangeCellCounter).c5 = True
                        If CellValueTaken(6) = False Then value(iOrangeCellCounter).c6 = True
                        If CellValueTaken(7) = False Then value(iOrangeCellCounter).c7 = True
                        If CellValueTaken(8) = False Then value(iOrangeCellCounter).c8 = True
                        If CellValueTaken(9) = False Then value(iOrangeCellCounter).c9 = True
                    End If
                End If
            Next iLoop2

            ' Units with fewer than four qualifying cells cannot hold a group and are skipped.
            If iOrangeCellCounter >= 4 Then
                For i = 1 To iOrangeCellCounter
                    For j = 1 To iOrangeCellCounter
                        For k = 1 To iOrangeCellCounter
                            For l = 1 To iOrangeCellCounter
                                If i <> j And j <> k And i <> k And i <> l And j <> l And k <> l Then
                                    ' Same once-per-group marking as in the first pass, using the
                                    ' array that was reallocated for this unit.
                                    If ComboTested4(i, j, k, l) = False Then
                                        ComboTested4(i, j, k, l) = True
                                        ComboTested4(i, j, l, k) = True
                                        ComboTested4(i, k, j, l) = True
                                        ComboTested4(i, k, l, j) = True
                                        ComboTested4(i, l, j, k) = True
                                        ComboTested4(i, l, k, j) = True
                                        ComboTested4(j, i, k, l) = True
                                        ComboTested4(j, i, l, k) = True
                                        ComboTested4(j, k, i, l) = True
                                        ComboTested4(j, k, l, i) = True
                                        ComboTested4(j, l, i, k) = True
                                        ComboTested4(j, l, k, i) = True
                                        ComboTested4(k, i, j, l) = True
                                        ComboTested4(k, i, l, j) = True
                                        ComboTested4(k, j, i, l) = True
                                        ComboTested4(k, j, l, i) = True
                                        ComboTested4(k, l, i, j) = True
                                        ComboTested4(k, l, j, i) = True
                                        ComboTested4(l, i, j, k) = True
                                        ComboTested4(l, i, k, j) = True
                                        ComboTested4(l, j, i, k) = True
                                        ComboTested4(l, j, k, i) = True
                                        ComboTested4(l, k, i, j) = True
                                        ComboTested4(l, k, j, i) = True

                                        ReturnAnswer.c1 = False
                                        ReturnAnswer.c2 = False
                                        ReturnAnswer.c3 = False
                                        ReturnAnswer.c4 = False
                                        ReturnAnswer.c5 = False
                                        ReturnAnswer.c6 = False
                                        ReturnAnswer.c7 = False
                                        ReturnAnswer.c8 = False
                                        ReturnAnswer.c9 = False

                                        If value(i).c1 = True Then ReturnAnswer.c1 = True
                                        If value(j).c1 = True Then ReturnAnswer.c1 = True
                                        If value(k).c1 = True Then ReturnAnswer.c1 = True
                                        If value(l).c1 = True Then ReturnAnswer.c1 = True

                                        If value(i).c2 = True Then ReturnAnswer.c2 = True
                                        If value(j).c2 = True Then ReturnAnswer.c2 = True
                                        If value(k).c2 = True Then ReturnAnswer.c2 = True
                                        If value(l).c2 = True Then ReturnAnswer.c2 = True

                                        If value(i).c3 = True Then ReturnAnswer.c3 = True
                                        If value(j).c3 = True Then ReturnAnswer.c3 = True
                                        If value(k).c3 = True Then ReturnAnswer.c3 = True
                                        If value(l).c3 = True Then ReturnAnswer.c3 = True

                                        If value(i).c4 = True Then ReturnAnswer.c4 = True
                                        If value(j).c4 = True Then ReturnAnswer.c4 = True
                                        If value(k).c4 = True Then ReturnAnswer.c4 = True
                                        If value(l).c4 = True Then ReturnAnswer.c4 = True

                                        If value(i).c5 = True Then ReturnAnswer.c5 = True
                                        If value(j).c5 = True Then ReturnAnswer.c5 = True
                                        If value(k).c5 = True Then ReturnAnswer.c5 = True
                                        If value(l).c5 = True Then ReturnAnswer.c5 = True

                                        If value(i).c6 = True Then ReturnAnswer.c6 = True
                                        If value(j).c6 = True Then ReturnAnswer.c6 = True
                                        If value(k).c6 = True Then ReturnAnswer.c6 = True
                                        If value(l).c6 = True Then ReturnAnswer.c6 = True

                                        If value(i).c7 = True Then ReturnAnswer.c7 = True
                                        If value(j).c7 = True Then ReturnAnswer.c7 = True
                                        If value(k).c7 = True Then ReturnAnswer.c7 = True
                                        If value(l).c7 = True Then ReturnAnswer.c7 = True

                                        If value(i).c8 = True Then ReturnAnswer.c8 = True
                                        If value(j).c8 = True Then ReturnAnswer.c8 = True
                                        If value(k).c8 = True Then ReturnAnswer.c8 = True
                                        If value(l).c8 = True Then ReturnAnswer.c8 = True

                                        If value(i).c9 = True Then ReturnAnswer.c9 = True
                                        If value(j).c9 = True Then ReturnAnswer.c9 = True
                                        If value(k).c9 = True Then ReturnAnswer.c9 = True
                                        If value(l).c9 = True Then ReturnAnswer.c9 = True

                                        ' Counting the union works the same way as in the first
                                        ' pass; a group of four cells matches only when the count
                                        ' is 4.
                                        iReturnAnswerCounter = 0
                                        If ReturnAnswer.c1 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c2 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c3 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c4 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c5 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c6 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c7 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c8 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c9 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1

                                        If iReturnAnswerCounter = 4 Then ' It must be an exact fit
                                            QuadrupletsFound = True
                                            ' A first match in this pass can only happen when the
                                            ' first pass found nothing, since a match there would
                                            ' already have returned.
                                            If flgDisplayThem = False Then
                                                ' If no changes were made then we must tell the time that the current Hint Method can't be used.
                                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                                Return True
                                            Else
                                                ' New entries continue numbering after those written
                                                ' by the first pass, because iFlashNoOfResults is
                                                ' not reset between passes.
                                                iFlashNoOfResults = iFlashNoOfResults + 1
                                                FlashHint(iFlashNoOfResults).Coord1_On = True
                                                FlashHint(iFlashNoOfResults).Coord1_X = value(i).X
                                                FlashHint(iFlashNoOfResults).Coord1_Y = value(i).Y
                                                ' Matches from the second pass are marked Orange.
                                                FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"
                                                FlashHint(iFlashNoOfResults).Coord2_On = True
                                                FlashHint(iFlashNoOfResults).Coord2_X = value(j).X
                                                FlashHint(iFlashNoOfResults).Coord2_Y = value(j).Y
                                                FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"
                                                FlashHint(iFlashNoOfResults).Coord3_On = True
                                                FlashHint(iFlashNoOfResults).Coord3_X = value(k).X
                                                FlashHint(iFlashNoOfResults).Coord3_Y = value(k).Y
                                                FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Orange"
                                                FlashHint(iFlashNoOfResults).Coord4_On = True
                                                FlashHint(iFlashNoOfResults).Coord4_X = value(l).X
                                                FlashHint(iFlashNoOfResults).Coord4_Y = value(l).Y
                                                FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Orange"
                                            End If
                                        End If
                                    End If
                                End If
                            Next l
                        Next k
                    Next j
                Next i
            End If

            ' Advances to the next line of the second pass; the loop ends after 9.
            ComboStartIndex = ComboStartIndex + 1
        Loop

        ' Third pass: the units are the nine 3x3 boxes, each located by its starting corner.
        Dim BoxIndex As Integer
        Dim xStart As Integer
        Dim yStart As Integer


        ' Each box is scanned independently; the marks in ComboTested4 and the slots in value are
        ' reset for every box.
        For BoxIndex = 1 To 9

            ' Maps the box number to its corner: xStart cycles through 1, 4, 7 and yStart climbs
            ' by three after every third box. For example, BoxIndex 6 gives xStart 7 and yStart 4,
            ' so the box covers first coordinates 7 to 9 and second coordinates 4 to 6.
            Select Case BoxIndex
                Case 1
                    xStart = 1 : yStart = 1
                Case 2
                    xStart = 4 : yStart = 1
                Case 3
                    xStart = 7 : yStart = 1

                Case 4
                    xStart = 1 : yStart = 4
                Case 5
                    xStart = 4 : yStart = 4
                Case 6
                    xStart = 7 : yStart = 4

                Case 7
                    xStart = 1 : yStart = 7
                Case 8
                    xStart = 4 : yStart = 7
                Case 9
                    xStart = 7 : yStart = 7
            End Select

            ' Reallocated per box, since the slot numbers restart at 1 in each box.
            ComboTested4 = New Boolean(9, 9, 9, 9) {}

            iOrangeCellCounter = 0

            ' Clears the flags left by the previous box or by the line passes, because the fill
            ' below only sets flags to True.
            For i = 1 To 9
                value(i).c1 = False
                value(i).c2 = False
                value(i).c3 = False
                value(i).c4 = False
                value(i).c5 = False
                value(i).c6 = False
                value(i).c7 = False
                value(i).c8 = False
                value(i).c9 = False
            Next i

            ' The two loops visit the nine cells of the box, first coordinate in the outer loop.
            ' The cells fill value in that order, so at most nine slots are used.
            For iLoop2 = xStart To xStart + 2
                For iLoop3 = yStart To yStart + 2
                    If GridCells(iLoop2, iLoop3) = 0 Then
                        iReturnAnswerTotal = GetNoOfCandidates(iLoop2, iLoop3)
                        ' Cells with fewer than two or more than four candidates are skipped, as
                        ' in the line passes.
                        If iReturnAnswerTotal >= 2 And iReturnAnswerTotal <= 4 Then 'The iLoop2 criteria should didtinguish orange candidates from yellow and purple.
                            iOrangeCellCounter = iOrangeCellCounter + 1
                            ' The candidates of this cell are read from CellValueTaken right after
                            ' the call, before the next cell's call replaces them.
                            GetCellCandidates(iLoop2, iLoop3)
                            value(iOrangeCellCounter).X = iLoop2
                            value(iOrangeCellCounter).Y = iLoop3
                            If CellValueTaken(1) = False Then value(iOrangeCellCounter).c1 = True
                            If CellValueTaken(2) = False Then value(iOrangeCellCounter).c2 = True
                            If CellValueTaken(3) = False Then value(iOrangeCellCounter).c3 = True
                            If CellValueTaken(4) = False Then value(iOrangeCellCounter).c4 = True
                            If CellValueTaken(5) = False Then value(iOrangeCellCounter).c5 = True
                            If CellValueTaken(6) = False Then value(iOrangeCellCounter).c6 = True
                            If CellValueTaken(7) = False Then value(iOrangeCellCounter).c7 = True
                            If CellValueTaken(8) = False Then value(iOrangeCellCounter).c8 = True
                            If CellValueTaken(9) = False Then value(iOrangeCellCounter).c9 = True
                        End If
                    End If
                Next iLoop3
            Next iLoop2

            ' A box needs at least four qualifying cells before any group can be tested.
            If iOrangeCellCounter >= 4 Then
                For i = 1 To iOrangeCellCounter
                    For j = 1 To iOrangeCellCounter
                        For k = 1 To iOrangeCellCounter
                            For l = 1 To iOrangeCellCounter
                                If i <> j And j <> k And i <> k And i <> l And j <> l And k <> l Then
                                    ' Each unordered group of four slots in this box is tested
                                    ' once; its 24 orderings are all marked on the first visit.
                                    If ComboTested4(i, j, k, l) = False Then
                                        ComboTested4(i, j, k, l) = True
                                        ComboTested4(i, j, l, k) = True
                                        ComboTested4(i, k, j, l) = True
                                        ComboTested4(i, k, l, j) = True
                                        ComboTested4(i, l, j, k) = True
                                        ComboTested4(i, l, k, j) = True
                                        ComboTested4(j, i, k, l) = True
                                        ComboTested4(j, i, l, k) = True
                                        ComboTested4(j, k, i, l) = True
                                        ComboTested4(j, k, l, i) = True
                                        ComboTested4(j, l, i, k) = True
                                        ComboTested4(j, l, k, i) = True
                                        ComboTested4(k, i, j, l) = True
                                        ComboTested4(k, i, l, j) = True
                                        ComboTested4(k, j, i, l) = True
                                        ComboTested4(k, j, l, i) = True
                                        ComboTested4(k, l, i, j) = True
                                        ComboTested4(k, l, j, i) = True
                                        ComboTested4(l, i, j, k) = True
                                        ComboTested4(l, i, k, j) = True
                                        ComboTested4(l, j, i, k) = True
                                        ComboTested4(l, j, k, i) = True
                                        ComboTested4(l, k, i, j) = True
                                        ComboTested4(l, k, j, i) = True

                                        ReturnAnswer.c1 = False
                                        ReturnAnswer.c2 = False
                                        ReturnAnswer.c3 = False
                                        ReturnAnswer.c4 = False
                                        ReturnAnswer.c5 = False
                                        ReturnAnswer.c6 = False
                                        ReturnAnswer.c7 = False
                                        ReturnAnswer.c8 = False
                                        ReturnAnswer.c9 = False

                                        If value(i).c1 = True Then ReturnAnswer.c1 = True
                                        If value(j).c1 = True Then ReturnAnswer.c1 = True
                                        If value(k).c1 = True Then ReturnAnswer.c1 = True
                                        If value(l).c1 = True Then ReturnAnswer.c1 = True

                                        If value(i).c2 = True Then ReturnAnswer.c2 = True
                                        If value(j).c2 = True Then ReturnAnswer.c2 = True
                                        If value(k).c2 = True Then ReturnAnswer.c2 = True
                                        If value(l).c2 = True Then ReturnAnswer.c2 = True

                                        If value(i).c3 = True Then ReturnAnswer.c3 = True
                                        If value(j).c3 = True Then ReturnAnswer.c3 = True
                                        If value(k).c3 = True Then ReturnAnswer.c3 = True
                                        If value(l).c3 = True Then ReturnAnswer.c3 = True

                                        If value(i).c4 = True Then ReturnAnswer.c4 = True
                                        If value(j).c4 = True Then ReturnAnswer.c4 = True
                                        If value(k).c4 = True Then ReturnAnswer.c4 = True
                                        If value(l).c4 = True Then ReturnAnswer.c4 = True

                                        If value(i).c5 = True Then ReturnAnswer.c5 = True
                                        If value(j).c5 = True Then ReturnAnswer.c5 = True
                                        If value(k).c5 = True Then ReturnAnswer.c5 = True
                                        If value(l).c5 = True Then ReturnAnswer.c5 = True

                                        If value(i).c6 = True Then ReturnAnswer.c6 = True
                                        If value(j).c6 = True Then ReturnAnswer.c6 = True
                                        If value(k).c6 = True Then ReturnAnswer.c6 = True
                                        If value(l).c6 = True Then ReturnAnswer.c6 = True

                                        If value(i).c7 = True Then ReturnAnswer.c7 = True
                                        If value(j).c7 = True Then ReturnAnswer.c7 = True
                                        If value(k).c7 = True Then ReturnAnswer.c7 = True
                                        If value(l).c7 = True Then ReturnAnswer.c7 = True

                                        If value(i).c8 = True Then ReturnAnswer.c8 = True
                                        If value(j).c8 = True Then ReturnAnswer.c8 = True
                                        If value(k).c8 = True Then ReturnAnswer.c8 = True
                                        If value(l).c8 = True Then ReturnAnswer.c8 = True

                                        If value(i).c9 = True Then ReturnAnswer.c9 = True
                                        If value(j).c9 = True Then ReturnAnswer.c9 = True
                                        If value(k).c9 = True Then ReturnAnswer.c9 = True
                                        If value(l).c9 = True Then ReturnAnswer.c9 = True

                                        ' A match again requires exactly four digits in the union
                                        ' of the four cells' candidates.
                                        iReturnAnswerCounter = 0
                                        If ReturnAnswer.c1 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c2 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c3 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c4 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c5 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c6 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c7 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c8 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1
                                        If ReturnAnswer.c9 = True Then iReturnAnswerCounter = iReturnAnswerCounter + 1

                                        If iReturnAnswerCounter = 4 Then ' It must be an exact fit
                                            QuadrupletsFound = True
                                            ' In check-only mode this is the last chance to return
                                            ' early; if no box matches, control falls through to
                                            ' the final return.
                                            If flgDisplayThem = False Then
                                                ' If no changes were made then we must tell the time that the current Hint method can`t be used.
                                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                                Return True
                                            Else
                                                ' The entry goes after any Blue and Orange entries
                                                ' already written in this run.
                                                iFlashNoOfResults = iFlashNoOfResults + 1
                                                FlashHint(iFlashNoOfResults).Coord1_On = True
                                                FlashHint(iFlashNoOfResults).Coord1_X = value(i).X
                                                FlashHint(iFlashNoOfResults).Coord1_Y = value(i).Y
                                                ' Matches from the box pass are marked Yellow.
                                                FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Yellow"
                                                FlashHint(iFlashNoOfResults).Coord2_On = True
                                                FlashHint(iFlashNoOfResults).Coord2_X = value(j).X
                                                FlashHint(iFlashNoOfResults).Coord2_Y = value(j).Y
                                                FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Yellow"
                                                FlashHint(iFlashNoOfResults).Coord3_On = True
                                                FlashHint(iFlashNoOfResults).Coord3_X = value(k).X
                                                FlashHint(iFlashNoOfResults).Coord3_Y = value(k).Y
                                                FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Yellow"
                                                FlashHint(iFlashNoOfResults).Coord4_On = True
                                                FlashHint(iFlashNoOfResults).Coord4_X = value(l).X
                                                FlashHint(iFlashNoOfResults).Coord4_Y = value(l).Y
                                                FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Yellow"
                                            End If
                                        End If
                                    End If
                                End If
                            Next l
                        Next k
                    Next j
                Next i
            End If
        Next BoxIndex

        ' If in this test he algorithm could find something that's there and it was the first thing found, then 'flash it'.
        ' If nothing is found then another method must be used.  ie: Hint7
        ' ________________________________________________________________________________________________________________

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' In check-only mode, reaching this point means no unit matched, so the result is False.
        ' In display mode it is True when at least one entry was written to FlashHint.
        If QuadrupletsFound = True Then
            Return True
        Else
            Return False
        End If

    End Function
#End Region

End Class
