Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region "Private Functions"

    ''' <summary>
    ''' Scans all 27 areas (nine rows, nine columns, nine 3×3 boxes) for three empty cells that
    ''' together hold every remaining position of three candidates, where the three cells are not an
    ''' exact match for those candidates. With flgDisplayThem False it returns True at the first
    ''' find and writes no hint. With True it scans every area, outlines each one as it goes, adds
    ''' one FlashHint entry per find, and returns True if any entry was added.
    ''' </summary>
    Private Function HiddenTripletsExist(ByVal flgDisplayThem As Boolean) As Boolean

        ' iFlashNoOfResults counts the FlashHint entries filled so far and is the index of the
        ' last one. It restarts at 0 here, together with ResetFlashHint, so this run's hints start
        ' from the first entry.
        iFlashNoOfResults = 0
        ' ResetFlashHint runs before any scanning and before the cursor changes, so every call
        ' starts from whatever state it leaves, check-only calls included. In check-only mode this
        ' function adds no FlashHint entry, so a caller reading FlashHint after such a call finds
        ' nothing written here. In display mode the entries land at indices 1, 2, 3 and so on,
        ' because iFlashNoOfResults was just set to 0 and is raised by one before each entry is
        ' filled.
        Call ResetFlashHint()

        ' The search is deeply nested and can take visible time. Every way out of the function,
        ' early or at the end, sets the default cursor again.
        Cursor.Current = Cursors.WaitCursor

        ' i is used only by the box pass. There it names one of the nine boxes, and the Select
        ' Case turns it into the corner values k and p. The row and column passes never read it.
        Dim i As Integer

        ' X and Y are always passed to GridCells, GetCellCandidates and GetNoOfCandidates in
        ' (column, row) order; the row pass takes Y for the vertical offset of its outline. Their
        ' roles change by pass. In the row pass Y is the fixed row and X the first cell's column.
        ' In the column pass X is the fixed column and Y the first cell's row. In the box pass (X,
        ' Y) is the first cell of the group.
        Dim X As Integer
        Dim Y As Integer

        ' m and n change meaning from pass to pass. In the row pass both are columns, of the
        ' second and third cell. In the column pass both are rows. In the box pass (m, n) is a
        ' single cell, the second of the group, with m its column and n its row. Reading a
        ' box-pass n as the third cell, as it is in the other two passes, would put a hint on the
        ' wrong cell.
        Dim m As Integer
        Dim n As Integer

        ' t is used only in the box pass, as the row of the third cell, paired with q as that
        ' cell's column.
        Dim t As Integer

        ' k and p are set once per box by the Select Case on i and stay fixed while that box is
        ' scanned. Every box loop runs from k to k + 2 for columns and from p to p + 2 for rows,
        ' so changing the Select Case values moves the whole nine-cell window. q is the third
        ' cell's column in the box pass.
        Dim k As Integer
        Dim p As Integer
        Dim q As Integer

        ' FoundHiddenTriplets is set to True at each recorded find in all three passes and is
        ' never set back to False. Once one area yields a group, the final result stays True
        ' whatever the later areas hold. In check-only mode it is set just before an early return,
        ' so the final test that reads it is not reached on that path.
        Dim FoundHiddenTriplets As Boolean

        ' This is indexed by candidate 1 to 9, and element 0 is never used. For the area being
        ' scanned, it holds how many empty cells still allow each candidate.
        Dim NoOfTimesCandInLine(9) As Integer
        Dim ArrayOfPairs(9) As Candidate
        ' flgHasThePair holds the exact-match outcome for one group of cells and one pick of
        ' digits. It is cleared to False at the start of each such test. Any of the three per-cell
        ' checks may raise it, and the single-candidate check may then force it back to False.
        ' Only its value after that last step decides whether the group is recorded.
        Dim flgHasThePair As Boolean

        ' The pens are declared before Try because a variable declared inside a Try block is out
        ' of scope in its Finally block. Declared here, all three can be disposed there on every
        ' exit. Their starting color is replaced from ColM1, ColM3 and ColM4 before anything is
        ' drawn, and each outline in this function is drawn with p_red.
        Dim p_red As New Pen(System.Drawing.Color.FromArgb(225, 0, 0))

        Dim p_Blue As New Pen(System.Drawing.Color.FromArgb(225, 0, 0))
        Dim p_Orange As New Pen(System.Drawing.Color.FromArgb(225, 0, 0))

        ' The Try has a Finally but no Catch. An exception thrown inside, for instance by
        ' GetCellCandidates or by an array index out of range, still passes to the caller, after
        ' the Finally has disposed the pens. Exit Function inside the Try also runs the Finally
        ' before the function returns, so each of the three early returns disposes the pens as
        ' well.
        Try

        ' j runs over the digits 1 to 9 in each counting loop and each filter loop. Every value
        ' copied into CandMatch comes from j, so every entry read from CandMatch is a digit from 1
        ' to 9. Each Select Case below therefore always finds a matching Case.
        Dim j As Integer
        ' intCandNo counts, for one cell at a time, how many of the three picked digits that cell
        ' still allows, so it ends between 0 and 3. It is reset before each of the three cells and
        ' compared with GetNoOfCandidates for that same cell. A difference marks the group for
        ' recording, subject to the single-candidate check that follows.
        Dim intCandNo As Integer
        ' a, b and c are positions in CandMatch, from 1 to intNoOfSquaresMatched, and not digits;
        ' the digit is always read as CandMatch(a) and so on. Example: with CandMatch = 2, 5, 7,
        ' the pick a = 1, b = 3, c = 2 names digits 2, 7 and 5. All orderings are visited, so each
        ' set of three digits is tested six times for each ordered choice of cells.
        Dim a As Integer
        Dim b As Integer
        Dim c As Integer
        ' intNoOfTimesA, B and C count how many of the three chosen cells allow CandMatch(a),
        ' CandMatch(b) and CandMatch(c). Each is compared with NoOfTimesCandInLine for the same
        ' digit. Equality means every empty cell of the area that allows the digit is among the
        ' three chosen, and since the filter keeps only totals of at least 1, each digit is
        ' allowed by at least one chosen cell.
        Dim intNoOfTimesA As Integer
        Dim intNoOfTimesB As Integer
        Dim intNoOfTimesC As Integer
        ' intNoOfSquaresMatched counts the digits that passed the one-to-three filter for the
        ' current area, and it is also the index of the last filled CandMatch entry. It bounds the
        ' a, b and c loops, so the digit search grows with roughly its cube: 3 matched digits give
        ' 3 × 2 × 1 = 6 picks, and 9 give 9 × 8 × 7 = 504.
        Dim intNoOfSquaresMatched As Integer
        ' CandMatch is filled from index 1 for each area with the candidates that can take part in
        ' a triple there, in ascending order because j counts upward. Entries past
        ' intNoOfSquaresMatched keep values from an earlier area and are never read.
        Dim CandMatch(9) As Integer

        ' intErrorColor is not declared in this function, so it outlives the call. Only the row
        ' pass writes it. The column and box passes pass 2 and 3 straight to SetPenColors, so
        ' after this function returns intErrorColor still holds 10.
        intErrorColor = 10
        ' SetPenColors is called once before each of the three passes. Every outline drawn within
        ' one pass therefore uses the same colors, and the colors change only between passes.
        Call SetPenColors(intErrorColor)

        ' These are read after SetPenColors, so the pens take whatever ColM1, ColM3 and ColM4 hold
        ' after that call. Moving these lines above the call would keep the earlier colors. Each
        ' kind of area repeats the call with its own argument, followed by these three
        ' assignments.
        p_red.Color = ColM1
        ' System.Drawing.Color is a structure, so each pen keeps the value read here. A later
        ' change to ColM3 or ColM4 alters p_Blue or p_Orange only when these assignments run
        ' again, as they do after each SetPenColors call.
        p_Blue.Color = ColM3
        p_Orange.Color = ColM4

        ' Each row goes through three steps in order. First it counts how many empty cells allow
        ' each digit, then it keeps the digits with counts of 1 to 3 in CandMatch, and then it
        ' tests every group of three empty cells against every pick of three kept digits.
        ' NoOfTimesCandInLine and CandMatch are reused by every row, so all three steps must
        ' finish for one row before Y moves on.
        For Y = 1 To 9

            ' A new array for each area clears every mark, so cell positions reported in one row
            ' do not hide the same positions in the next row. Each index runs from 0 to 9, and
            ' cell positions use 1 to 9.
            ComboTested3 = New Boolean(9, 9, 9) {}

            ' In check-only mode nothing is drawn and the picture box is left untouched, so
            ' outlines appear only when hints are being produced.
            If flgDisplayThem = True Then
                ' This outlines the current row. Example with CellSize 40 and Y = 3: the top edge
                ' is at AdjustedDispVal(3) + 81, the box is 360 wide and 38 high, and so it sits
                ' one pixel inside the cell borders at top and bottom. Outlines are drawn onto the
                ' bitmap itself and nothing here erases them, so each new outline is added to the
                ' earlier ones.
                objDisplay_Grid.DrawRectangle(p_red, 1, AdjustedDispVal(Y) + (Y - 1) * Me.CellSize + 1, Me.CellSize * 9, Me.CellSize - 2)
                ' Assigning the image and calling Refresh paints the outline straight away, while
                ' the scan still holds the UI thread. A plain invalidate would not paint until the
                ' function returns.
                Me.picSuDokuGrid.Image = objDisplayBitmap_Grid
                Me.picSuDokuGrid.Refresh()
            End If

            ' The counts restart for each row, so each total covers only the area being scanned.
            For j = 1 To 9
                NoOfTimesCandInLine(j) = 0
            Next j

            ' Setting this back to 0 makes the filter below refill CandMatch from index 1. Without
            ' it the count would keep rising from row to row. Once it passed 9, the write to
            ' CandMatch would throw, since CandMatch has indices 0 to 9 only.
            intNoOfSquaresMatched = 0

            ' This counting loop visits all nine columns of row Y. Example: if the empty cells at
            ' columns 2, 4 and 8 are the row's only empty cells and allow {1, 5}, {5, 9} and {1,
            ' 9}, the totals end as 2 for digits 1, 5 and 9 and 0 for every other digit.
            For X = 1 To 9

                ' Filled cells are skipped, so only empty cells add to the candidate counts.
                If GridCells(X, Y) = 0 Then

                    ' GetCellCandidates refills the shared CellValueTaken array for a single cell.
                    ' Throughout this function, False at index j is read as j still being possible
                    ' there. Every read of CellValueTaken must follow the call for the cell it is
                    ' meant to describe, because the next call overwrites the array.
                    Call GetCellCandidates(X, Y)

                    ' After GetCellCandidates(X, Y) the nine flags describe only this cell, and
                    ' each digit it still allows adds exactly one to that digit's total. A digit's
                    ' total can therefore never exceed the number of empty cells in the row.
                    For j = 1 To 9
                        If CellValueTaken(j) = False Then
                            NoOfTimesCandInLine(j) = NoOfTimesCandInLine(j) + 1
                        End If
                    Next j

                End If

            Next X

            ' Each digit is tested once, so no digit can appear twice in CandMatch. Together with
            ' the distinct a, b, c test, this means a pick never pairs a digit with itself.
            For j = 1 To 9
                ' Only candidates found in one to three empty cells can belong to a hidden triple.
                ' A candidate in four or more cells cannot be confined to three of them. A
                ' candidate in no cell would pass the count test trivially, since 0 equals 0.
                ' Example: counts of 3 for digit 2, 2 for digit 5, 3 for digit 7, and 0 or at
                ' least 4 for every other digit, give CandMatch = 2, 5, 7 and
                ' intNoOfSquaresMatched = 3.
                If (NoOfTimesCandInLine(j) >= 1 And NoOfTimesCandInLine(j) <= 3) Then
                    intNoOfSquaresMatched = intNoOfSquaresMatched + 1
                    ' Writing at the just-raised count keeps CandMatch packed from index 1 with no
                    ' gaps, which the a, b and c loops rely on when they run from 1 to
                    ' intNoOfSquaresMatched.
                    CandMatch(intNoOfSquaresMatched) = j
                End If
            Next j


            ' A hidden triple needs three distinct candidates. With fewer, this row is skipped
            ' after its outline and counts.
            If intNoOfSquaresMatched >= 3 Then

                ' X, m and n run over every ordered pick of three different empty cells in the
                ' row. Each set of three cells is therefore visited six times, and ComboTested3
                ' keeps it to a single report.
                For X = 1 To 9

                    ' All three cells of a group must be empty. X is tested here, and m and n in
                    ' the tests that follow.
                    If GridCells(X, Y) = 0 Then

                        ' m picks the second cell from the other empty columns of row Y. Together
                        ' with the test on X above and the one on n below, this means no cell
                        ' holding a value in GridCells can be part of a group.
                        For m = 1 To 9

                            If GridCells(m, Y) = 0 And m <> X Then

                                For n = 1 To 9

                                    ' These two tests, with m <> X above, keep the three columns
                                    ' different. If n could equal X, cell X would be read twice
                                    ' below. Example: a digit allowed only at columns 3 and 6 has
                                    ' a row total of 2. With X = 3, m = 5 and n = 3 its counter
                                    ' would also reach 2 and pass the confinement test, although
                                    ' column 6 is outside the group.
                                    If m <> n And n <> X Then
                                        If GridCells(n, Y) = 0 Then

                                            ' These loops are the costly part. With six matched
                                            ' candidates there are 6 × 5 × 4 = 120 ordered
                                            ' candidate picks for each of up to 9 × 8 × 7 = 504
                                            ' ordered cell picks. That is about 60,000 checks for
                                            ' a single row, and each one refills CellValueTaken at
                                            ' least three times.
                                            For a = 1 To intNoOfSquaresMatched
                                                ' The a, b and c loops sit inside the three cell
                                                ' loops, so every ordered pick of three digits is
                                                ' tried for each ordered choice of cells. The
                                                ' ComboTested3 marks are what stop these repeats
                                                ' from producing duplicate hints.
                                                For b = 1 To intNoOfSquaresMatched
                                                    ' c is the innermost loop, and the distinct test
                                                    ' sits inside it. All 9 × 9 × 9 = 729 index triples
                                                    ' are generated when nine digits match, and only the
                                                    ' 504 with three different indices go on to the
                                                    ' counting.
                                                    For c = 1 To intNoOfSquaresMatched
                                                        ' a, b and c index CandMatch, so this picks three
                                                        ' different candidates. Every ordering of them is
                                                        ' visited.
                                                        If (a <> b And b <> c And a <> c) Then

                                                            ' Each counter ends between 0 and 3: the number of
                                                            ' the three cells that still allow that candidate.
                                                            ' The counters restart for every candidate pick.
                                                            intNoOfTimesA = 0
                                                            intNoOfTimesB = 0
                                                            intNoOfTimesC = 0

                                                            ' These three blocks must each follow their own
                                                            ' GetCellCandidates call. Otherwise the counts would
                                                            ' be taken from whichever cell was loaded last.
                                                            Call GetCellCandidates(X, Y)
                                                            ' Each cell adds at most one to each of the three
                                                            ' counters. Example: with digits 2, 5 and 7 picked
                                                            ' and cells X, m and n allowing {2, 5}, {5, 7} and
                                                            ' {2, 7, 9}, the counters end at 2, 2 and 2. Against
                                                            ' row totals of 2, 2 and 2 all three match, and the
                                                            ' group passes the confinement test.
                                                            If CellValueTaken(CandMatch(a)) = False Then
                                                                intNoOfTimesA = intNoOfTimesA + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(b)) = False Then
                                                                intNoOfTimesB = intNoOfTimesB + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(c)) = False Then
                                                                intNoOfTimesC = intNoOfTimesC + 1
                                                            End If

                                                            Call GetCellCandidates(m, Y)
                                                            If CellValueTaken(CandMatch(a)) = False Then
                                                                intNoOfTimesA = intNoOfTimesA + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(b)) = False Then
                                                                intNoOfTimesB = intNoOfTimesB + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(c)) = False Then
                                                                intNoOfTimesC = intNoOfTimesC + 1
                                                            End If

                                                            ' After this call the flags describe cell n. The
                                                            ' confinement test below reads only the three
                                                            ' counters and not the flags, which is why the
                                                            ' exact-match checks after it reload each cell in
                                                            ' turn.
                                                            Call GetCellCandidates(n, Y)
                                                            If CellValueTaken(CandMatch(a)) = False Then
                                                                intNoOfTimesA = intNoOfTimesA + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(b)) = False Then
                                                                intNoOfTimesB = intNoOfTimesB + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(c)) = False Then
                                                                intNoOfTimesC = intNoOfTimesC + 1
                                                            End If

                                                            'Horizontal Lines Hidden Pairs
                                                            If (NoOfTimesCandInLine(CandMatch(a)) = intNoOfTimesA) And (NoOfTimesCandInLine(CandMatch(b)) = intNoOfTimesB) And (NoOfTimesCandInLine(CandMatch(c)) = intNoOfTimesC) Then


                                                                ' This is reached only when each of the three
                                                                ' candidates appears in these three cells exactly as
                                                                ' often as in the whole row. That means none of them
                                                                ' is possible anywhere else in the row. Example:
                                                                ' candidate 5 is allowed only in columns 2 and 4, so
                                                                ' its row total is 2; with X = 2, m = 4, n = 8 its
                                                                ' count here is also 2.
                                                                flgHasThePair = False
                                                                ' The last flags loaded were for cell n, so this
                                                                ' reload is needed before X's exact-match count.
                                                                ' Without it, n's digits would be counted as X's.
                                                                Call GetCellCandidates(X, Y)

                                                                ' intCandNo is set to 0 before each of the three
                                                                ' cells, so each comparison with GetNoOfCandidates
                                                                ' uses one cell's count alone.
                                                                intCandNo = 0
                                                                If CellValueTaken(CandMatch(a)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(b)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(c)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                ' flgHasThePair becomes True when, for any one of
                                                                ' the three cells, the number of the three
                                                                ' candidates it holds differs from GetNoOfCandidates
                                                                ' for that cell. If all three cells match exactly,
                                                                ' the group is not reported.
                                                                If intCandNo <> GetNoOfCandidates(X, Y) Then
                                                                    flgHasThePair = True
                                                                End If

                                                                intCandNo = 0
                                                                ' Cell m's flags now replace those of cell X. X's
                                                                ' count and comparison above must stay before this
                                                                ' call.
                                                                Call GetCellCandidates(m, Y)
                                                                If CellValueTaken(CandMatch(a)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(b)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(c)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                ' The flag is only ever set to True in these three
                                                                ' checks and is not cleared between them. One
                                                                ' differing cell is enough to mark the group,
                                                                ' whatever the other two hold.
                                                                If intCandNo <> GetNoOfCandidates(m, Y) Then
                                                                    flgHasThePair = True
                                                                End If

                                                                intCandNo = 0
                                                                ' Cell n is checked last. The flags it leaves behind
                                                                ' are the ones in CellValueTaken when the recording
                                                                ' code below starts, which is why that code reloads
                                                                ' cell X first.
                                                                Call GetCellCandidates(n, Y)
                                                                If CellValueTaken(CandMatch(a)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(b)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(c)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If intCandNo <> GetNoOfCandidates(n, Y) Then
                                                                    flgHasThePair = True
                                                                End If

                                                                ' This runs after the three checks above and
                                                                ' overrides them. If GetNoOfCandidates is 1 for any
                                                                ' of the three cells, the find is dropped, whatever
                                                                ' the checks set.
                                                                If GetNoOfCandidates(X, Y) = 1 Or GetNoOfCandidates(m, Y) = 1 Or GetNoOfCandidates(n, Y) = 1 Then
                                                                    ' Example: if cell m allows only digit 5 and
                                                                    ' GetNoOfCandidates(m, Y) returns 1, the group is
                                                                    ' dropped here, even when it was cell X that raised
                                                                    ' the flag. GetNoOfCandidates is called again here
                                                                    ' for each of the three cells, so every pick that
                                                                    ' passes the confinement test costs three more
                                                                    ' calls.
                                                                    flgHasThePair = False
                                                                End If

                                                                ' A group reaches this point only if it passes the
                                                                ' confinement test, has at least one cell whose
                                                                ' count differs from GetNoOfCandidates, and has no
                                                                ' cell for which GetNoOfCandidates returns 1.
                                                                If flgHasThePair = True Then
                                                                    ' This tests only the cell order of the current
                                                                    ' visit. All six orderings are marked together
                                                                    ' below, so any later visit to the same three cells
                                                                    ' in this row is skipped, whatever candidates it
                                                                    ' pairs them with. Only the first candidate set
                                                                    ' found for a group of three cells is recorded.
                                                                    If ComboTested3(X, m, n) = False Then

                                                                        ' Example: with X = 2, m = 4 and n = 8, the six
                                                                        ' marks are (2,4,8), (2,8,4), (4,2,8), (4,8,2),
                                                                        ' (8,2,4) and (8,4,2). When the loops later reach X
                                                                        ' = 4, m = 8, n = 2, the test above finds the mark
                                                                        ' and skips the group.
                                                                        ComboTested3(X, m, n) = True
                                                                        ComboTested3(X, n, m) = True
                                                                        ComboTested3(m, X, n) = True
                                                                        ComboTested3(m, n, X) = True
                                                                        ComboTested3(n, X, m) = True
                                                                        ' After these six writes, no ordering of columns X,
                                                                        ' m and n can be recorded again in this row, even
                                                                        ' with a different pick of digits.
                                                                        ComboTested3(n, m, X) = True

                                                                        ' This is set before the check-only test, so display
                                                                        ' mode keeps the result while it goes on scanning.
                                                                        FoundHiddenTriplets = True

                                                                        ' Check-only mode stops at the first find, before
                                                                        ' any FlashHint entry is written. The hint count
                                                                        ' stays at the 0 set at the start.
                                                                        If flgDisplayThem = False Then
                                                                            ' Exit Function runs the Finally block, so the pens
                                                                            ' are disposed on this return too. The column and
                                                                            ' box passes are never reached, so a find in an
                                                                            ' early row ends the scan quickly.
                                                                            Cursor.Current = Cursors.Default
                                                                            HiddenTripletsExist = True
                                                                            Exit Function
                                                                        End If

                                                                        ' One entry is added per find. The three cells go
                                                                        ' into Coord1 to Coord3 in the X, m, n order of the
                                                                        ' visit that found them.
                                                                        iFlashNoOfResults = iFlashNoOfResults + 1
                                                                        ' iFlashNoOfResults, just raised, indexes FlashHint
                                                                        ' from 1. The first find in display mode fills entry
                                                                        ' 1 and each later find fills the next entry up.
                                                                        ' Coord1 gets the first cell of the visit that
                                                                        ' reached this point, with X as its column and Y as
                                                                        ' its row.
                                                                        FlashHint(iFlashNoOfResults).Coord1_On = True
                                                                        FlashHint(iFlashNoOfResults).Coord1_X = X
                                                                        ' In a row find all three coordinates share Y as
                                                                        ' their row, so only the column fields differ
                                                                        ' between Coord1, Coord2 and Coord3.
                                                                        FlashHint(iFlashNoOfResults).Coord1_Y = Y
                                                                        ' The background string tells the kinds of area
                                                                        ' apart: "Blue" for rows, "Orange" for columns and
                                                                        ' "Yellow" for boxes.
                                                                        FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"

                                                                        ' This refills CellValueTaken for X before the
                                                                        ' highlight tests. The last call before this point
                                                                        ' was for n, so without it X's entry would be marked
                                                                        ' with n's candidates.
                                                                        Call GetCellCandidates(X, Y)
                                                                        ' Only those of the three candidates that this cell
                                                                        ' actually holds are highlighted. Each Select maps
                                                                        ' the candidate digit, 1 to 9, onto its own field.
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            ' Only the field matching the digit is set. There is
                                                                            ' no Case Else, and CandMatch holds only digits 1 to
                                                                            ' 9, so each pass through here sets exactly one
                                                                            ' field. Example: CandMatch(a) = 5 sets
                                                                            ' Coord1_Cand5_Highlighted.
                                                                            Select Case CandMatch(a)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If
                                                                        ' The three Select blocks are independent, so a cell
                                                                        ' holding two of the three digits gets two fields
                                                                        ' set. Example: with digits 2, 5 and 7 and cell X
                                                                        ' allowing {2, 7, 9}, Cand2 and Cand7 are set on
                                                                        ' Coord1. Cand5 and Cand9 are not written.
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            Select Case CandMatch(b)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        ' This code only ever writes True to highlight
                                                                        ' fields. Fields for digits outside the three, and
                                                                        ' for picked digits the cell does not allow, are not
                                                                        ' written.
                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            Select Case CandMatch(c)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        ' The second cell shares row Y with the first, so
                                                                        ' only its column, m, differs from Coord1.
                                                                        FlashHint(iFlashNoOfResults).Coord2_On = True
                                                                        FlashHint(iFlashNoOfResults).Coord2_X = m
                                                                        FlashHint(iFlashNoOfResults).Coord2_Y = Y
                                                                        FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"

                                                                        ' This must run before the highlight tests below,
                                                                        ' which would otherwise still describe X.
                                                                        Call GetCellCandidates(m, Y)
                                                                        ' With CellValueTaken now holding cell m's flags,
                                                                        ' the three tests below mark on Coord2 only the
                                                                        ' picked digits that m allows. A picked digit that m
                                                                        ' does not allow is left unmarked for this cell.
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            Select Case CandMatch(a)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            Select Case CandMatch(b)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            Select Case CandMatch(c)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        ' Coord3 takes column n of row Y, which completes
                                                                        ' the three cells in the X, m, n order of the visit.
                                                                        FlashHint(iFlashNoOfResults).Coord3_On = True
                                                                        FlashHint(iFlashNoOfResults).Coord3_X = n
                                                                        FlashHint(iFlashNoOfResults).Coord3_Y = Y
                                                                        FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Blue"

                                                                        ' This must run before the highlight tests below,
                                                                        ' which would otherwise still describe m.
                                                                        Call GetCellCandidates(n, Y)
                                                                        ' CellValueTaken now describes cell n. Example: with
                                                                        ' digits 2, 5 and 7 and n allowing {2, 7, 9}, Coord3
                                                                        ' gets Cand2 and Cand7 set.
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            Select Case CandMatch(a)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            Select Case CandMatch(b)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            Select Case CandMatch(c)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    Next c
                                                Next b
                                            Next a

                                        End If
                                    End If

                                Next n
                            End If

                        Next m
                    End If

                Next X

            End If

        Next Y

        ' The column pass mirrors the row pass with X held fixed. Here Y, m and n are row numbers
        ' inside column X.
        Call SetPenColors(2)

        ' The pens read their colors again after the second SetPenColors call, so column outlines
        ' use whatever ColM1 holds after that call.
        p_red.Color = ColM1
        p_Blue.Color = ColM3
        p_Orange.Color = ColM4

        ' X is the fixed column here. The same three steps as for a row run for each column, in
        ' the same order: count, filter, search.
        For X = 1 To 9

            ' The marks are cleared for each column. ComboTested3 is indexed by row numbers in
            ' this pass.
            ComboTested3 = New Boolean(9, 9, 9) {}

            ' Only display mode draws. The column outline spans all nine rows at column X. Example
            ' with CellSize 40 and X = 1: the left edge is at AdjustedDispVal(1) + 1, the top at
            ' 1, and the box is 38 wide and 360 high.
            If flgDisplayThem = True Then
                ' This outlines the current column. Example with CellSize 40 and X = 3: the left
                ' edge is at AdjustedDispVal(3) + 81, and the box is 38 wide and 360 high.
                objDisplay_Grid.DrawRectangle(p_red, AdjustedDispVal(X) + (X - 1) * Me.CellSize + 1, 1, Me.CellSize - 2, Me.CellSize * 9)
                Me.picSuDokuGrid.Image = objDisplayBitmap_Grid
                Me.picSuDokuGrid.Refresh()
            End If

            ' The totals restart for every column. Each digit's total is therefore the number of
            ' empty cells in column X that allow it, and nothing from the row pass or an earlier
            ' column carries over.
            For j = 1 To 9
                NoOfTimesCandInLine(j) = 0
            Next j

            ' As in the row pass, resetting this keeps the CandMatch writes between indices 1 and
            ' 9.
            intNoOfSquaresMatched = 0

            ' Y runs down column X. Example: if rows 1, 5 and 9 are the only empty cells of the
            ' column allowing digit 4, its total ends at 3 and it passes the filter below.
            For Y = 1 To 9

                If GridCells(X, Y) = 0 Then

                    ' X is the fixed column and Y the row, so this loads the flags for the cell at
                    ' row Y of column X.
                    Call GetCellCandidates(X, Y)

                    For j = 1 To 9
                        If CellValueTaken(j) = False Then
                            NoOfTimesCandInLine(j) = NoOfTimesCandInLine(j) + 1
                        End If
                    Next j

                End If

            Next Y

            For j = 1 To 9
                ' This applies the same one-to-three rule as the row pass, counted down column X.
                If (NoOfTimesCandInLine(j) >= 1 And NoOfTimesCandInLine(j) <= 3) Then
                    intNoOfSquaresMatched = intNoOfSquaresMatched + 1
                    CandMatch(intNoOfSquaresMatched) = j
                End If
            Next j


            ' A column with fewer than three matched digits is skipped after its outline and
            ' counts, exactly as a row is.
            If intNoOfSquaresMatched >= 3 Then

                ' Y is the first cell's row. GridCells(X, Y) is tested first, so no group starts
                ' from a filled cell.
                For Y = 1 To 9

                    If GridCells(X, Y) = 0 Then

                        For m = 1 To 9

                            ' m and n are the other two rows of the group. Each must be empty and
                            ' must differ from Y and from each other.
                            If GridCells(X, m) = 0 And m <> Y Then

                                For n = 1 To 9

                                    ' These checks, with m <> Y above, keep the three rows
                                    ' distinct. A repeated row would read its cell twice and could
                                    ' make a digit's counter reach its column total falsely.
                                    If m <> n And n <> Y Then
                                        If GridCells(X, n) = 0 Then

                                            ' The cost matches the row pass: up to 9 × 8 × 7 = 504
                                            ' ordered row picks per column, each with up to 504
                                            ' digit picks when all nine digits pass the filter.
                                            For a = 1 To intNoOfSquaresMatched
                                                For b = 1 To intNoOfSquaresMatched
                                                    For c = 1 To intNoOfSquaresMatched
                                                        If (a <> b And b <> c And a <> c) Then

                                                            intNoOfTimesA = 0
                                                            intNoOfTimesB = 0
                                                            intNoOfTimesC = 0

                                                            ' Cell (X, Y) is read first, then (X, m), then (X,
                                                            ' n). Each block of tests reads the flags right
                                                            ' after its own call.
                                                            Call GetCellCandidates(X, Y)
                                                            If CellValueTaken(CandMatch(a)) = False Then
                                                                intNoOfTimesA = intNoOfTimesA + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(b)) = False Then
                                                                intNoOfTimesB = intNoOfTimesB + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(c)) = False Then
                                                                intNoOfTimesC = intNoOfTimesC + 1
                                                            End If

                                                            ' The cell here is (X, m), with m as a row number.
                                                            ' Swapping the arguments would read a cell in
                                                            ' another column.
                                                            Call GetCellCandidates(X, m)
                                                            If CellValueTaken(CandMatch(a)) = False Then
                                                                intNoOfTimesA = intNoOfTimesA + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(b)) = False Then
                                                                intNoOfTimesB = intNoOfTimesB + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(c)) = False Then
                                                                intNoOfTimesC = intNoOfTimesC + 1
                                                            End If

                                                            ' After this call the flags describe (X, n). The
                                                            ' exact-match checks below reload each cell in turn
                                                            ' before counting.
                                                            Call GetCellCandidates(X, n)
                                                            If CellValueTaken(CandMatch(a)) = False Then
                                                                intNoOfTimesA = intNoOfTimesA + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(b)) = False Then
                                                                intNoOfTimesB = intNoOfTimesB + 1
                                                            End If
                                                            If CellValueTaken(CandMatch(c)) = False Then
                                                                intNoOfTimesC = intNoOfTimesC + 1
                                                            End If

                                                            'Vertical Lines Hidden Pairs
                                                            If (NoOfTimesCandInLine(CandMatch(a)) = intNoOfTimesA) And (NoOfTimesCandInLine(CandMatch(b)) = intNoOfTimesB) And (NoOfTimesCandInLine(CandMatch(c)) = intNoOfTimesC) Then

                                                                ' The flag starts False for every group and pick
                                                                ' that passes the confinement test, so no result
                                                                ' carries over from an earlier pick.
                                                                flgHasThePair = False
                                                                ' The last flags loaded were for (X, n). This reload
                                                                ' is what makes the count below belong to (X, Y).
                                                                Call GetCellCandidates(X, Y)

                                                                intCandNo = 0
                                                                If CellValueTaken(CandMatch(a)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(b)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(c)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                ' Example: with digits 3, 6 and 8 picked, cell (X,
                                                                ' Y) allowing {3, 6, 8} gives intCandNo = 3. If
                                                                ' GetNoOfCandidates(X, Y) also returns 3, the flag
                                                                ' stays False here, and only (X, m) or (X, n) can
                                                                ' raise it.
                                                                If intCandNo <> GetNoOfCandidates(X, Y) Then
                                                                    flgHasThePair = True
                                                                End If

                                                                intCandNo = 0
                                                                Call GetCellCandidates(X, m)
                                                                If CellValueTaken(CandMatch(a)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(b)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(c)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                ' Cell (X, m) is compared the same way. Example: if
                                                                ' it allows {3, 8, 9} and GetNoOfCandidates returns
                                                                ' 3, then 2 <> 3 raises the flag.
                                                                If intCandNo <> GetNoOfCandidates(X, m) Then
                                                                    flgHasThePair = True
                                                                End If

                                                                intCandNo = 0
                                                                Call GetCellCandidates(X, n)
                                                                If CellValueTaken(CandMatch(a)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(b)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If CellValueTaken(CandMatch(c)) = False Then
                                                                    intCandNo = intCandNo + 1
                                                                End If
                                                                If intCandNo <> GetNoOfCandidates(X, n) Then
                                                                    flgHasThePair = True
                                                                End If

                                                                ' As in the row pass, a single-candidate cell
                                                                ' anywhere in the group drops it. Example: if (X, n)
                                                                ' allows only digit 8 and GetNoOfCandidates returns
                                                                ' 1 for it, the flag is cleared even if (X, Y)
                                                                ' raised it.
                                                                If GetNoOfCandidates(X, Y) = 1 Or GetNoOfCandidates(X, m) = 1 Or GetNoOfCandidates(X, n) = 1 Then
                                                                    flgHasThePair = False
                                                                End If

                                                                If flgHasThePair = True Then
                                                                    ' In this pass the index order is Y, m, n, all of
                                                                    ' them rows. All six orderings are marked, so each
                                                                    ' group of three cells in the column is reported at
                                                                    ' most once.
                                                                    If ComboTested3(Y, m, n) = False Then

                                                                        ComboTested3(Y, m, n) = True
                                                                        ComboTested3(Y, n, m) = True
                                                                        ComboTested3(m, Y, n) = True
                                                                        ComboTested3(m, n, Y) = True
                                                                        ComboTested3(n, Y, m) = True
                                                                        ComboTested3(n, m, Y) = True

                                                                        ' This is reached from the column pass only after
                                                                        ' every row has been scanned, since every row find
                                                                        ' in check-only mode has already returned.
                                                                        FoundHiddenTriplets = True

                                                                        ' As in the row pass, check-only mode returns at the
                                                                        ' first column find without writing a hint.
                                                                        If flgDisplayThem = False Then
                                                                            ' Exit Function runs the Finally block here too. The
                                                                            ' box pass is not reached, and FlashHint gets no
                                                                            ' entry from this call.
                                                                            Cursor.Current = Cursors.Default
                                                                            HiddenTripletsExist = True
                                                                            Exit Function
                                                                        End If

                                                                        ' Column entries follow the row entries in
                                                                        ' FlashHint, because iFlashNoOfResults keeps
                                                                        ' counting from where the row pass left it. Example:
                                                                        ' two row finds fill entries 1 and 2, and the first
                                                                        ' column find fills entry 3.
                                                                        iFlashNoOfResults = iFlashNoOfResults + 1
                                                                        FlashHint(iFlashNoOfResults).Coord1_On = True
                                                                        FlashHint(iFlashNoOfResults).Coord1_X = X
                                                                        ' Coord1 is (X, Y): column X is fixed and Y is the
                                                                        ' first row of the visit.
                                                                        FlashHint(iFlashNoOfResults).Coord1_Y = Y
                                                                        FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"

                                                                        ' This refills CellValueTaken for (X, Y) before
                                                                        ' highlighting. The last call before this point was
                                                                        ' for (X, n).
                                                                        Call GetCellCandidates(X, Y)
                                                                        ' CellValueTaken now describes (X, Y). Example: with
                                                                        ' digits 3, 6 and 8 and (X, Y) allowing {3, 8},
                                                                        ' Cand3 and Cand8 are set on Coord1 and Cand6 is not
                                                                        ' written.
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            Select Case CandMatch(a)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            Select Case CandMatch(b)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            Select Case CandMatch(c)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        ' The second cell of a column find is (X, m). X
                                                                        ' stays the column, and m goes into the Y field.
                                                                        FlashHint(iFlashNoOfResults).Coord2_On = True
                                                                        FlashHint(iFlashNoOfResults).Coord2_X = X
                                                                        FlashHint(iFlashNoOfResults).Coord2_Y = m
                                                                        FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"

                                                                        ' The flags must describe (X, m) before the Coord2
                                                                        ' tests below. Without this call they would still
                                                                        ' hold (X, Y).
                                                                        Call GetCellCandidates(X, m)
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            Select Case CandMatch(a)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            Select Case CandMatch(b)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            Select Case CandMatch(c)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        ' Coord3 is (X, n), which completes the three cells
                                                                        ' of the column find in Y, m, n order.
                                                                        FlashHint(iFlashNoOfResults).Coord3_On = True
                                                                        FlashHint(iFlashNoOfResults).Coord3_X = X
                                                                        FlashHint(iFlashNoOfResults).Coord3_Y = n
                                                                        FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Orange"

                                                                        ' After this call the flags describe (X, n). The
                                                                        ' three Select blocks below set Coord3 fields only
                                                                        ' for the picked digits that this cell allows.
                                                                        Call GetCellCandidates(X, n)
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            Select Case CandMatch(a)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            Select Case CandMatch(b)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            Select Case CandMatch(c)
                                                                                Case 1
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                Case 2
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                Case 3
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                Case 4
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                Case 5
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                Case 6
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                Case 7
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                Case 8
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                Case 9
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                            End Select
                                                                        End If

                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    Next c
                                                Next b
                                            Next a

                                        End If
                                    End If

                                Next n
                            End If

                        Next m
                    End If

                Next Y

            End If

        Next X

        ' The box pass follows. Its groups may contain cells from different rows and columns of
        ' the same box.
        Call SetPenColors(3)

        ' The pens read their colors once more after the third SetPenColors call, so box outlines
        ' use whatever ColM1 holds then.
        p_red.Color = ColM1
        p_Blue.Color = ColM3
        p_Orange.Color = ColM4

        'Horizontal-To-Vertical Lines Hidden Pairs (nonets)

        For i = 1 To 9

            ' The marks are cleared for each box. In this pass the first two indices are a cell
            ' position and the third is a slot.
            ComboTested3 = New Boolean(9, 9, 9) {}

            ' i numbers the boxes left to right, then top to bottom. k is the first column and p
            ' the first row of box i. Example: i = 6 gives k = 7 and p = 4, which covers columns 7
            ' to 9 and rows 4 to 6.
            Select Case i
                ' The nine cases follow k = 1 + 3 × ((i − 1) Mod 3) and p = 1 + 3 × ((i − 1) \ 3).
                ' Example: i = 8 gives (7 Mod 3) = 1, so k = 4, and (7 \ 3) = 2, so p = 7. That is
                ' the bottom-middle box, as Case 8 sets.
                Case 1
                    k = 1 : p = 1
                Case 2
                    k = 4 : p = 1
                Case 3
                    k = 7 : p = 1
                Case 4
                    k = 1 : p = 4
                Case 5
                    k = 4 : p = 4
                Case 6
                    k = 7 : p = 4
                Case 7
                    k = 1 : p = 7
                Case 8
                    k = 4 : p = 7
                Case 9
                    k = 7 : p = 7
            End Select

            ' Example with CellSize 40 and i = 5, where k = p = 4: both the left and top edges are
            ' at AdjustedDispVal(4) + 121, and each side is 118.
            If flgDisplayThem = True Then
                ' This outlines box i. It is three cells wide and high, less 2 pixels; with
                ' CellSize 40 the square is 118 by 118, placed one pixel inside the box corner at
                ' (k, p).
                objDisplay_Grid.DrawRectangle(p_red, AdjustedDispVal(k) + (k - 1) * Me.CellSize + 1, AdjustedDispVal(p) + (p - 1) * Me.CellSize + 1, Me.CellSize * 3 - 2, Me.CellSize * 3 - 2)
                Me.picSuDokuGrid.Image = objDisplayBitmap_Grid
                Me.picSuDokuGrid.Refresh()
            End If

            ' The totals restart for every box, so they cover only the nine cells of box i.
            For j = 1 To 9
                NoOfTimesCandInLine(j) = 0
            Next j

            ' As in the other passes, resetting this keeps the CandMatch writes between indices 1
            ' and 9.
            intNoOfSquaresMatched = 0

            ' The counts cover the nine cells of the box, with X running over columns k to k + 2
            ' and Y over rows p to p + 2.
            For X = k To k + 2
                ' Example for box i = 5: X runs from 4 to 6 and Y from 4 to 6, so the nine cells
                ' (4,4) to (6,6) are counted and nothing outside them.
                For Y = p To p + 2

                    If GridCells(X, Y) = 0 Then

                        ' The flags now describe cell (X, Y) of the box. Each digit it allows adds
                        ' one to that digit's box total.
                        Call GetCellCandidates(X, Y)

                        For j = 1 To 9
                            If CellValueTaken(j) = False Then
                                NoOfTimesCandInLine(j) = NoOfTimesCandInLine(j) + 1
                            End If
                        Next j

                    End If

                Next Y
            Next X

            ' Example: a digit allowed only at (4,4) and (6,5) in box 5 totals 2 and is kept. A
            ' digit allowed in four cells of the box totals 4 and is dropped.
            For j = 1 To 9
                ' This applies the same one-to-three rule as the row and column passes, counted
                ' over the box.
                If (NoOfTimesCandInLine(j) >= 1 And NoOfTimesCandInLine(j) <= 3) Then
                    intNoOfSquaresMatched = intNoOfSquaresMatched + 1
                    CandMatch(intNoOfSquaresMatched) = j
                End If
            Next j

            ' The box pass has no check for at least three matched candidates. With fewer than
            ' three, the distinct a, b, c test never passes, so nothing is reported, although the
            ' cell loops still run.
            For X = k To k + 2
                ' The first cell (X, Y) ranges over all nine positions of the box, column by
                ' column.
                For Y = p To p + 2

                    If GridCells(X, Y) = 0 Then

                        ' (m, n) is the second cell: any empty cell in the box other than (X, Y).
                        ' As with rows and columns, every group of three cells is visited in six
                        ' orders.
                        For m = k To k + 2
                            ' The second cell (m, n) ranges over the same nine positions, with m
                            ' its column and n its row.
                            For n = p To p + 2

                                ' Two cells are the same only when both coordinates match, so the
                                ' test uses Or: (m <> X Or n <> Y) is False only when m = X and n
                                ' = Y. Example: (4,5) against (4,4) passes because the rows
                                ' differ.
                                If GridCells(m, n) = 0 And (m <> X Or n <> Y) Then

                                    ' The third cell (q, t) also ranges over the box, with q its
                                    ' column and t its row.
                                    For q = k To k + 2
                                        For t = p To p + 2

                                            ' The third cell must be empty and must differ from
                                            ' both cells already picked.
                                            If GridCells(q, t) = 0 And (q <> m Or t <> n) And (q <> X Or t <> Y) Then
                                                If q = q Then

                                                    ' As in the other passes, a, b and c index
                                                    ' CandMatch, and every ordering of each digit set is
                                                    ' tried for every ordered choice of three cells.
                                                    For a = 1 To intNoOfSquaresMatched
                                                        For b = 1 To intNoOfSquaresMatched
                                                            For c = 1 To intNoOfSquaresMatched
                                                                If (a <> b And b <> c And a <> c) Then

                                                                    intNoOfTimesA = 0
                                                                    intNoOfTimesB = 0
                                                                    intNoOfTimesC = 0

                                                                    ' The three cells are read in the order (X, Y), (m,
                                                                    ' n), (q, t). Each block of tests follows its own
                                                                    ' GetCellCandidates call.
                                                                    Call GetCellCandidates(X, Y)
                                                                    If CellValueTaken(CandMatch(a)) = False Then
                                                                        intNoOfTimesA = intNoOfTimesA + 1
                                                                    End If
                                                                    If CellValueTaken(CandMatch(b)) = False Then
                                                                        intNoOfTimesB = intNoOfTimesB + 1
                                                                    End If
                                                                    If CellValueTaken(CandMatch(c)) = False Then
                                                                        intNoOfTimesC = intNoOfTimesC + 1
                                                                    End If

                                                                    ' The flags now describe the second cell, with
                                                                    ' column m and row n.
                                                                    Call GetCellCandidates(m, n)
                                                                    If CellValueTaken(CandMatch(a)) = False Then
                                                                        intNoOfTimesA = intNoOfTimesA + 1
                                                                    End If
                                                                    If CellValueTaken(CandMatch(b)) = False Then
                                                                        intNoOfTimesB = intNoOfTimesB + 1
                                                                    End If
                                                                    If CellValueTaken(CandMatch(c)) = False Then
                                                                        intNoOfTimesC = intNoOfTimesC + 1
                                                                    End If

                                                                    ' The flags now describe the third cell, with column
                                                                    ' q and row t. The counters are complete after this
                                                                    ' block.
                                                                    Call GetCellCandidates(q, t)
                                                                    If CellValueTaken(CandMatch(a)) = False Then
                                                                        intNoOfTimesA = intNoOfTimesA + 1
                                                                    End If
                                                                    If CellValueTaken(CandMatch(b)) = False Then
                                                                        intNoOfTimesB = intNoOfTimesB + 1
                                                                    End If
                                                                    If CellValueTaken(CandMatch(c)) = False Then
                                                                        intNoOfTimesC = intNoOfTimesC + 1
                                                                    End If

                                                                    'Horizontal To Vertical Lines Hidden Pairs
                                                                    If (NoOfTimesCandInLine(CandMatch(a)) = intNoOfTimesA) And (NoOfTimesCandInLine(CandMatch(b)) = intNoOfTimesB) And (NoOfTimesCandInLine(CandMatch(c)) = intNoOfTimesC) Then

                                                                        ' The flag starts False for every group and pick
                                                                        ' that passes the confinement test, as in the row
                                                                        ' and column passes.
                                                                        flgHasThePair = False
                                                                        ' The last flags loaded were for (q, t), so this
                                                                        ' reload is needed before counting for (X, Y).
                                                                        Call GetCellCandidates(X, Y)

                                                                        intCandNo = 0
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        ' Example: with digits 1, 4 and 9 picked, cell (X,
                                                                        ' Y) allowing {1, 4, 6} gives intCandNo = 2. If
                                                                        ' GetNoOfCandidates returns 3 for it, the flag is
                                                                        ' raised.
                                                                        If intCandNo <> GetNoOfCandidates(X, Y) Then
                                                                            flgHasThePair = True
                                                                        End If

                                                                        intCandNo = 0
                                                                        Call GetCellCandidates(m, n)
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        ' The second cell (m, n) is compared the same way,
                                                                        ' with its own fresh count.
                                                                        If intCandNo <> GetNoOfCandidates(m, n) Then
                                                                            flgHasThePair = True
                                                                        End If

                                                                        intCandNo = 0
                                                                        Call GetCellCandidates(q, t)
                                                                        If CellValueTaken(CandMatch(a)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        If CellValueTaken(CandMatch(b)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        If CellValueTaken(CandMatch(c)) = False Then
                                                                            intCandNo = intCandNo + 1
                                                                        End If
                                                                        ' The third cell (q, t) is checked last. Its flags
                                                                        ' are the ones loaded when the recording code
                                                                        ' begins, which is why that code reloads (X, Y)
                                                                        ' first.
                                                                        If intCandNo <> GetNoOfCandidates(q, t) Then
                                                                            flgHasThePair = True
                                                                        End If

                                                                        ' Example: if (m, n) allows only digit 4 and
                                                                        ' GetNoOfCandidates returns 1 for it, the group is
                                                                        ' dropped whatever the three checks above set.
                                                                        If GetNoOfCandidates(X, Y) = 1 Or GetNoOfCandidates(m, n) = 1 Or GetNoOfCandidates(q, t) = 1 Then
                                                                            flgHasThePair = False
                                                                        End If

                                                                        ' Only groups that pass the confinement test, differ
                                                                        ' in at least one cell, and contain no
                                                                        ' single-candidate cell go further.
                                                                        If flgHasThePair = True Then

                                                                            If (X <> m Or Y <> n) And (m <> q Or n <> t) And _
                                                                                (q <> X Or t <> Y) Then

                                                                                ' In the box pass the third index is a slot from 0
                                                                                ' to 2, not a cell position. Reporting a group sets
                                                                                ' all three slots for all three cells. A group is
                                                                                ' therefore skipped only when every one of its cells
                                                                                ' already belongs to a group reported in this box. A
                                                                                ' group with at least one cell not yet reported is
                                                                                ' still reported.
                                                                                If ComboTested3(X, Y, 0) = False Or _
                                                                                        ComboTested3(m, n, 1) = False Or _
                                                                                        ComboTested3(q, t, 2) = False Then

                                                                                    ' Example: after the group (4,4), (5,4), (6,4) is
                                                                                    ' recorded, all three slots of those cells are set.
                                                                                    ' A later group (4,4), (5,4), (4,6) still passes the
                                                                                    ' test above, because (4,6) has slot 2 unset, and is
                                                                                    ' recorded as a new entry. A later visit to (5,4),
                                                                                    ' (6,4), (4,4) in another order finds every slot set
                                                                                    ' and is skipped.
                                                                                    ComboTested3(X, Y, 0) = True
                                                                                    ComboTested3(X, Y, 1) = True
                                                                                    ComboTested3(X, Y, 2) = True

                                                                                    ComboTested3(m, n, 0) = True
                                                                                    ComboTested3(m, n, 1) = True
                                                                                    ComboTested3(m, n, 2) = True

                                                                                    ComboTested3(q, t, 0) = True
                                                                                    ComboTested3(q, t, 1) = True
                                                                                    ComboTested3(q, t, 2) = True

                                                                                    ' This is reached only after every row and column
                                                                                    ' has been scanned, since check-only mode has
                                                                                    ' returned at any earlier find.
                                                                                    FoundHiddenTriplets = True

                                                                                    ' Check-only mode returns at the first box find,
                                                                                    ' before the slots are read again or any hint is
                                                                                    ' written.
                                                                                    If flgDisplayThem = False Then
                                                                                        ' Exit Function runs the Finally block here too.
                                                                                        ' This is the last of the three early returns, one
                                                                                        ' for each kind of area.
                                                                                        Cursor.Current = Cursors.Default
                                                                                        HiddenTripletsExist = True
                                                                                        Exit Function
                                                                                    End If

                                                                                    ' Box entries follow all row and column entries in
                                                                                    ' FlashHint, since iFlashNoOfResults keeps counting
                                                                                    ' across the passes.
                                                                                    iFlashNoOfResults = iFlashNoOfResults + 1
                                                                                    FlashHint(iFlashNoOfResults).Coord1_On = True
                                                                                    FlashHint(iFlashNoOfResults).Coord1_X = X
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Y = Y
                                                                                    ' Coord1 is (X, Y), which can be any empty cell of
                                                                                    ' the box.
                                                                                    FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Yellow"

                                                                                    ' This refills CellValueTaken for (X, Y). The last
                                                                                    ' call before this point was for (q, t).
                                                                                    Call GetCellCandidates(X, Y)
                                                                                    ' CellValueTaken now describes (X, Y). Example: with
                                                                                    ' digits 1, 4 and 9 and the cell allowing {1, 6, 9},
                                                                                    ' Cand1 and Cand9 are set on Coord1.
                                                                                    If CellValueTaken(CandMatch(a)) = False Then
                                                                                        Select Case CandMatch(a)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(CandMatch(b)) = False Then
                                                                                        Select Case CandMatch(b)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If

                                                                                    If CellValueTaken(CandMatch(c)) = False Then
                                                                                        Select Case CandMatch(c)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If

                                                                                    FlashHint(iFlashNoOfResults).Coord2_On = True
                                                                                    ' Coord2 gets (m, n). Unlike the row and column
                                                                                    ' passes, m and n here are the column and row of a
                                                                                    ' single cell.
                                                                                    FlashHint(iFlashNoOfResults).Coord2_X = m
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Y = n
                                                                                    FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Yellow"

                                                                                    ' This must run before the tests below, which would
                                                                                    ' otherwise still describe (X, Y).
                                                                                    Call GetCellCandidates(m, n)
                                                                                    ' The flags now describe (m, n), so the Coord2
                                                                                    ' fields set below match that cell only.
                                                                                    If CellValueTaken(CandMatch(a)) = False Then
                                                                                        Select Case CandMatch(a)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(CandMatch(b)) = False Then
                                                                                        Select Case CandMatch(b)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If

                                                                                    If CellValueTaken(CandMatch(c)) = False Then
                                                                                        Select Case CandMatch(c)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If

                                                                                    FlashHint(iFlashNoOfResults).Coord3_On = True
                                                                                    ' Coord3 gets (q, t), the third cell's column and
                                                                                    ' row.
                                                                                    FlashHint(iFlashNoOfResults).Coord3_X = q
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Y = t
                                                                                    FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Yellow"

                                                                                    ' This must run before the tests below, which would
                                                                                    ' otherwise still describe (m, n).
                                                                                    Call GetCellCandidates(q, t)
                                                                                    ' The flags now describe (q, t), so the Coord3
                                                                                    ' fields set below match that cell only.
                                                                                    If CellValueTaken(CandMatch(a)) = False Then
                                                                                        Select Case CandMatch(a)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(CandMatch(b)) = False Then
                                                                                        Select Case CandMatch(b)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If

                                                                                    If CellValueTaken(CandMatch(c)) = False Then
                                                                                        Select Case CandMatch(c)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If

                                                                                End If

                                                                            End If
                                                                        End If

                                                                    End If
                                                                End If
                                                            Next c
                                                        Next b
                                                    Next a

                                                End If
                                            End If

                                        Next
                                    Next

                                End If

                            Next
                        Next

                    End If

                Next Y
            Next X

        Next i

        ' The default cursor is set again on the path that finishes the full scan. Each early
        ' return sets it on its own.
        Cursor.Current = Cursors.Default

        ' In check-only mode every find has already returned early, so that mode always returns
        ' False from this point. In display mode, True here means at least one FlashHint entry was
        ' added. FoundHiddenTriplets starts as False because it is a local Boolean.
        If FoundHiddenTriplets = True Then
            ' Reaching this line in display mode means at least one area in some pass recorded a
            ' group and added a FlashHint entry.
            HiddenTripletsExist = True
        Else
            ' False here means that no area in any of the three passes yielded a recorded group.
            HiddenTripletsExist = False
        End If

        Finally
            ' The Dispose calls run on every exit from the Try: the normal end, each of the three
            ' Exit Function returns, and an exception. This function keeps the pens nowhere else,
            ' so their use ends here.
            p_red.Dispose()
            p_Blue.Dispose()
            p_Orange.Dispose()
        End Try

    End Function

#End Region

End Class
