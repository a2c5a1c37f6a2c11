Imports System.Data.OleDb
Imports hssHTMLHelpNET

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches rows, then columns, then 3×3 boxes for four empty cells that hold every place four
    ''' digits can go, where at least one of the cells also holds another candidate. With
    ''' flgDisplayThem False it returns True at the first such set and records nothing. With True it
    ''' records every set found in FlashHint and outlines each unit on the grid as it is searched.
    ''' It returns False when no set is found.
    ''' </summary>
    Private Function HiddenQuadrupletsExist(ByVal flgDisplayThem As Boolean) As Boolean

        ' Zeroed in both modes, so results recorded by this call are numbered from 1.
        iFlashNoOfResults = 0
        ' ResetFlashHint is called once per call, before any unit is searched and before either
        ' mode can return. It therefore also runs for check-only callers, who never get a
        ' FlashHint entry written. Any change to ResetFlashHint reaches those callers as well,
        ' because they pass through here before the first row is outlined or counted.
        ResetFlashHint()
        ' Every return path sets the cursor back to Default. Any new return added inside the
        ' search must do the same.
        Cursor.Current = Cursors.WaitCursor

        ' pnCellLoop1 to pnCellLoop3 hold the second, third and fourth chosen cells. In the row
        ' pass they are columns, in the column pass rows, and in the box pass columns that pair
        ' with pnCellRow1 to pnCellRow3. In every pass the loop guards only let them through when,
        ' together with pnCellCoordFixed, they name four different empty cells of the unit being
        ' searched.
        Dim pnCellLoop1 As Integer
        Dim pnCellLoop2 As Integer
        Dim pnCellLoop3 As Integer
        ' pnCellRowFixed and pnCellRow1 to pnCellRow3 are set only in the box pass, where a cell
        ' needs both a column and a row. The row and column passes take the shared coordinate from
        ' pnGridRow or pnGridCol instead. These four are never read outside the box loops that
        ' assign them.
        Dim pnCellRowFixed As Integer
        Dim pnCellRow1 As Integer
        Dim pnCellRow2 As Integer
        Dim pnCellRow3 As Integer
        ' The four scan values are positions in pnCandArray_List, from 1 to pnScanRowColBoxCount,
        ' and are not digits. Every read goes through pnCandArray_List. So with the list 2, 5, 7,
        ' 8, 9, a position of 3 stands for digit 7 and a position of 5 for digit 9.
        Dim pnMainCandScanValue As Integer
        Dim pnSubCandScanValue As Integer
        Dim pnSubCandScanValue2 As Integer
        Dim pnSubCandScanValue3 As Integer
        ' pnCellCoordFixed is the first chosen cell. It is a column of the current row in the row
        ' pass and a row of the current column in the column pass. In the box pass it is the
        ' column half of the first cell, with pnCellRowFixed as its row.
        Dim pnCellCoordFixed As Integer
        ' pnCalValue walks the digits 1 to 9 in the counting and listing loops of the row and
        ' column passes, so it can index pnHiddenQuadValue and CellValueTaken directly by digit.
        Dim pnCalValue As Integer
        ' pnCell1CandCount to pnCell4CandCount first tally, each for one chosen digit, how many of
        ' the four cells can take it, so each ends between 0 and 4. In the extra-candidate check,
        ' pnCell1CandCount alone is reused as a per-cell tally. The other three are not read again
        ' until the next digit ordering sets them back to zero.
        Dim pnCell1CandCount As Integer
        Dim pnCell2CandCount As Integer
        Dim pnCell3CandCount As Integer
        Dim pnCell4CandCount As Integer
        Dim CandArray() As Candidate

        ' pnScanRowColBoxCount is the length of the digit list for the unit being searched, from 0
        ' to 9. It is the upper bound of all four digit loops, so it decides how many digit
        ' orderings are tried for every ordering of cells.
        Dim pnScanRowColBoxCount As Integer
        ' pnGridRow and pnGridCol change roles between passes: each is the fixed unit index in one
        ' pass and a scan index in another. Every For loop assigns them before they are read, so a
        ' leftover value is never used. An example is the 10 that Visual Basic leaves in a For
        ' variable after the loop runs to 9.
        Dim pnGridRow As Integer
        Dim pnGridCol As Integer
        ' pnRowBoxCount and pnGridColBoxCount hold the top row and left column of the current box,
        ' each always 1, 4 or 7. Every box loop runs from that value to value + 2, so this pair
        ' alone decides which nine cells the box pass counts, chooses and reports.
        Dim pnRowBoxCount As Integer
        ' pnGridRowBoxCount is the box number, 1 to 9, counted left to right along each band of
        ' three boxes and then top to bottom.
        Dim pnGridRowBoxCount As Integer
        Dim pnGridColBoxCount As Integer

        ' Only the box pass uses pnCalRowColBoxValue, to clear the per-digit counts before each
        ' box. The row and column passes clear them with pnCalValue.
        Dim pnCalRowColBoxValue As Integer

        ' pblnCheckOk is decided afresh for each digit ordering that passes the confinement test,
        ' and it is read only in the reporting condition right after. No value carries from one
        ' ordering to the next, so its value between those points has no meaning.
        Dim pblnCheckOk As Boolean
        ' pblnReturnedValue starts False and is only ever set to True, once for each reported set
        ' in any pass. It is read once, at the very end, so in display mode it records whether any
        ' row, column or box produced a result.
        Dim pblnReturnedValue As Boolean = False

        ' Each pen's colour is replaced from ColM1, ColM3 or ColM4 right after SetPenColors and
        ' before the first outline is drawn, so the starting colour given here never reaches the
        ' grid. The pens are created before Try, so the Finally block that disposes them always
        ' finds all three assigned.
        Dim pobjPen1 As New System.Drawing.Pen(Color.FromArgb(225, 0, 0))
        Dim pobjPen2 As New System.Drawing.Pen(Color.FromArgb(225, 0, 0))
        Dim pobjPen3 As New System.Drawing.Pen(Color.FromArgb(225, 0, 0))
        ' Every Return of this function sits inside this Try: the three early check-only returns
        ' and the final pair of returns. In Visual Basic a Return inside Try still runs Finally,
        ' and so does an exception, so the three pens are disposed however the call ends.
        Try

        ' Indexed directly by digit 1 to 9, and entry 0 is not used. After the count loop it
        ' holds, for each digit, how many empty cells of the current unit can take it.
        Dim pnHiddenQuadValue(9) As Integer

        Cursor.Current = Cursors.WaitCursor

        ReDim CandArray(9)

        ' pnCandArray_List receives the listed digits from index 1 in rising order, because the
        ' listing loop walks digits 1 to 9 and appends each one that qualifies. For example,
        ' per-digit counts of 3, 6, 1, 0, 2, 4, 7, 5, 9 for digits 1 to 9 list the digits 1, 3, 5
        ' and 6. pnScanRowColBoxCount then ends at 4.
        Dim pnCandArray_List(9) As Integer

        ' Each pass calls SetPenColors with its own value before copying ColM1, ColM3 and ColM4
        ' into the pens. Only pobjPen1 draws in this function.
        Call SetPenColors(10)
        ' ColM1 is copied once, after SetPenColors(10), and nothing in the row pass changes the
        ' pens again. So all nine row outlines share one colour, and a colour change meant for a
        ' single row would need a SetPenColors call and copy inside the row loop.
        pobjPen1.Color = ColM1
        pobjPen2.Color = ColM3
        pobjPen3.Color = ColM4

        ' Row pass: pnGridRow stays fixed while the column varies. GridCells, GetCellCandidates
        ' and GetNoOfCandidates all take the column first, then the row.
        For pnGridRow = 1 To 9

            ' ComboTested4 is indexed by column positions within this row, so it is rebuilt all
            ' False for each row. Without that, a set reported in one row would block the same
            ' column positions in every later row.
            ReDim ComboTested4(9, 9, 9, 9)
            ' NOW WORKING FROM TOP TO BOTTOM OF COLUMN
            '*****************************************

            If flgDisplayThem = True Then
                ' Outlines the row being searched with a band CellSize * 9 wide and CellSize - 2
                ' high. For example, with CellSize 40 and row 3 the band starts at
                ' AdjustedDispVal(3) + 81 and is 38 pixels high.
                objDisplay_Grid.DrawRectangle(pobjPen1, 1, AdjustedDispVal(pnGridRow) + ((pnGridRow - 1) * CellSize) + 1, (CellSize * 9), (CellSize - 2))
            End If

            ' The picture box is reassigned and repainted for every row even when flgDisplayThem
            ' is False and nothing was drawn.
            picSuDokuGrid.Image = objDisplayBitmap_Grid
            ' Refresh repaints the picture box at once instead of waiting for the message loop.
            ' The search keeps the calling thread busy for a whole unit and more, so without this
            ' the image would only be brought up to date after the function returned, not as each
            ' unit starts.
            picSuDokuGrid.Refresh()

            ' The per-digit counts must be cleared for each row, because the loop below only adds
            ' to them.
            For pnCalValue = 1 To 9
                pnHiddenQuadValue(pnCalValue) = 0
            Next

            ' pnScanRowColBoxCount must restart at 0 for each row. The listing loop stores at
            ' pnScanRowColBoxCount + 1, so a count carried over from the previous row would put
            ' this row's digits after the old ones and could run past index 9 of pnCandArray_List.
            pnScanRowColBoxCount = 0
            ' This is the counting pass over the nine columns of this row. For example, row 4 may
            ' have empty cells at columns 2 and 6, one holding candidates 1 and 5 and the other 5
            ' and 8. The counts then end at 1 for digit 1, 2 for digit 5 and 1 for digit 8, with
            ' every other digit at 0.
            For pnGridCol = 1 To 9
                ' Only empty cells are counted, so a placed digit adds nothing to any count.
                If GridCells(pnGridCol, pnGridRow) = 0 Then
                    ' GetCellCandidates fills the shared CellValueTaken flags for this one cell.
                    ' All nine flags are read in the loop just below, before the next empty cell's
                    ' call overwrites them, so nothing may be inserted between this call and that
                    ' loop that fetches another cell.
                    Call GetCellCandidates(pnGridCol, pnGridRow)
                    For pnCalValue = 1 To 9
                        ' A flag of False marks a digit this cell can still take. A cell whose
                        ' flags are False only for 2 and 7 adds 1 to the counts of digits 2 and 7
                        ' and leaves the other seven counts unchanged.
                        If CellValueTaken(pnCalValue) = False Then
                            ' A count can reach at most 9 here, one for each empty cell of the
                            ' row. A digit that is a candidate in five or more empty cells can
                            ' never be held by four cells alone, so the listing rule below drops
                            ' it.
                            pnHiddenQuadValue(pnCalValue) += 1
                        End If
                    Next
                End If
            Next

            ' Now check which candidates have 1 to 4 occurances 
            'and then find the cell coordinate values for those 4 candidates
            For pnCalValue = 1 To 9
                ' Only digits that are candidates in one to four empty cells can belong to the
                ' set, since the four cells must hold every place the digit can go. A count of 0
                ' means no empty cell of the row can take the digit, so it is left out. For
                ' example, counts of 2, 0, 4, 5 and 1 for digits 1 to 5 list the digits 1, 3 and
                ' 5.
                If pnHiddenQuadValue(pnCalValue) >= 1 And pnHiddenQuadValue(pnCalValue) <= 4 Then
                    ' The count is raised before the store, so the first listed digit lands at
                    ' index 1 and pnScanRowColBoxCount always equals the last index written. The
                    ' digit loops below rely on this when they run from 1 to pnScanRowColBoxCount.
                    pnScanRowColBoxCount += 1
                    ' pnCandArray_List is never cleared between units. Only entries 1 to
                    ' pnScanRowColBoxCount are read, so entries left from an earlier unit are
                    ' never used. At most nine digits can be listed, which fits the array's upper
                    ' bound of 9.
                    pnCandArray_List(pnScanRowColBoxCount) = pnCalValue
                End If
            Next

            ' Four different digits are needed, so a row with fewer than four listed digits is
            ' skipped. This also skips the cell search for that row.
            If pnScanRowColBoxCount >= 4 Then
                ' This is the first of the four cell loops. With k empty cells in the row, the
                ' loops reach k × (k − 1) × (k − 2) × (k − 3) ordered choices of four cells. That
                ' is 24 with four empty cells, 120 with five and 3024 with nine.
                For pnCellCoordFixed = 1 To 9
                    ' A filled cell can never be one of the four, so the whole nest below is
                    ' skipped when the first pick is filled. The inner guards apply the same
                    ' empty-cell test to the other three picks.
                    If GridCells(pnCellCoordFixed, pnGridRow) = 0 Then
                        ' pnCellCoordFixed, pnCellLoop1, pnCellLoop2 and pnCellLoop3 are four
                        ' different empty columns of this row. The guards only exclude equal
                        ' columns, so the same four cells come round in all 24 orders.
                        For pnCellLoop1 = 1 To 9
                            ' A row with fewer than four empty cells never gets past the innermost
                            ' guard, so no digit ordering is tried there even when four or more
                            ' digits were listed. That happens when, for example, three empty
                            ' cells between them hold digits 1, 2, 3 and 4.
                            If GridCells(pnCellLoop1, pnGridRow) = 0 And pnCellLoop1 <> pnCellCoordFixed Then
                                For pnCellLoop2 = 1 To 9
                                    ' pnCellLoop2 is compared here with pnCellCoordFixed and
                                    ' pnCellLoop1 only, because pnCellLoop3 has not been chosen
                                    ' yet. The innermost guard makes the remaining comparison.
                                    If GridCells(pnCellLoop2, pnGridRow) = 0 And pnCellLoop2 <> pnCellCoordFixed And pnCellLoop2 <> pnCellLoop1 Then
                                        For pnCellLoop3 = 1 To 9
                                            ' This guard compares pnCellLoop3 with all three
                                            ' earlier picks. Together with the one test in the
                                            ' pnCellLoop1 guard and the two in the pnCellLoop2
                                            ' guard, all six pairs of cells are covered, so the
                                            ' four columns reaching the digit loops are always
                                            ' different.
                                            If GridCells(pnCellLoop3, pnGridRow) = 0 And pnCellLoop3 <> pnCellLoop2 And pnCellLoop3 <> pnCellLoop1 And pnCellLoop3 <> pnCellCoordFixed Then
                                                ' The four digit loops pick four different entries
                                                ' of pnCandArray_List in every order, and the cell
                                                ' loops pick four different empty cells in every
                                                ' order. With nine empty cells and nine listed
                                                ' digits that is 3024 × 3024, about 9.1 million
                                                ' combinations per row. Each combination calls
                                                ' GetCellCandidates four times before the
                                                ' confinement test.
                                                For pnMainCandScanValue = 1 To pnScanRowColBoxCount
                                                    ' Each digit loop runs over every listed position,
                                                    ' so with n listed digits the four loops make n to
                                                    ' the fourth power passes. The distinctness tests
                                                    ' let n × (n − 1) × (n − 2) × (n − 3) of them
                                                    ' through: 24 of 256 when n is 4, and 120 of 625
                                                    ' when n is 5.
                                                    For pnSubCandScanValue = 1 To pnScanRowColBoxCount
                                                        ' With exactly four listed digits, say 1, 4, 6 and
                                                        ' 8, only one set of digits exists, and it is tried
                                                        ' in all 24 orders for each ordering of cells. With
                                                        ' five listed digits there are five sets of four,
                                                        ' each tried in 24 orders.
                                                        For pnSubCandScanValue2 = 1 To pnScanRowColBoxCount
                                                            ' The digit loops sit inside the cell loops, so for
                                                            ' one ordering of cells every digit ordering is
                                                            ' tried before the cells change. The first digit
                                                            ' ordering that passes on a set of cells is the one
                                                            ' reported, because the ComboTested4 marks then
                                                            ' block every later ordering of those cells.
                                                            For pnSubCandScanValue3 = 1 To pnScanRowColBoxCount

                                                                ' With the next two tests, all six pairs of digit
                                                                ' indices are compared, so the four chosen digits
                                                                ' are always different.
                                                                If pnMainCandScanValue <> pnSubCandScanValue And pnMainCandScanValue <> pnSubCandScanValue2 And pnMainCandScanValue <> pnSubCandScanValue3 Then
                                                                    If pnSubCandScanValue <> pnSubCandScanValue2 And pnSubCandScanValue <> pnSubCandScanValue3 Then
                                                                        If pnSubCandScanValue2 <> pnSubCandScanValue3 Then
                                                                            ' For each chosen digit, these counters hold how
                                                                            ' many of the four cells list it. They must start at
                                                                            ' zero for every digit ordering, because the counts
                                                                            ' below only add.
                                                                            pnCell1CandCount = 0
                                                                            pnCell2CandCount = 0
                                                                            pnCell3CandCount = 0
                                                                            pnCell4CandCount = 0

                                                                            ' GetCellCandidates refills the shared
                                                                            ' CellValueTaken flags for one cell, and False there
                                                                            ' means the digit is still a candidate. Every read
                                                                            ' of CellValueTaken must come after the call for the
                                                                            ' cell being counted, which is why the call is
                                                                            ' repeated before each block of four reads.
                                                                            Call GetCellCandidates(pnCellCoordFixed, pnGridRow)
                                                                            ' One cell can raise several counters at once. Take
                                                                            ' chosen digits 2, 4, 6 and 8 in that order and a
                                                                            ' cell holding 4, 8 and 9. Only pnCell2CandCount and
                                                                            ' pnCell4CandCount rise, and 9 is not a chosen
                                                                            ' digit, so it counts nowhere in this test.
                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                pnCell1CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                pnCell2CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                pnCell3CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                pnCell4CandCount += 1
                                                                            End If

                                                                            ' This is the second cell, pnCellLoop1. Its call
                                                                            ' replaces the first cell's flags, which the four
                                                                            ' tests above have already read in full, so no
                                                                            ' information is lost by the overwrite.
                                                                            Call GetCellCandidates(pnCellLoop1, pnGridRow)
                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                pnCell1CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                pnCell2CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                pnCell3CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                pnCell4CandCount += 1
                                                                            End If

                                                                            ' This is the third cell, pnCellLoop2. Continuing
                                                                            ' the example of digits 2, 4, 6 and 8, suppose the
                                                                            ' first cell held 4, 8 and 9 and the second held 2
                                                                            ' and 4. The counters then stand at 1, 2, 0 and 1
                                                                            ' before this call.
                                                                            Call GetCellCandidates(pnCellLoop2, pnGridRow)
                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                pnCell1CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                pnCell2CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                pnCell3CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                pnCell4CandCount += 1
                                                                            End If

                                                                            ' This is the fourth cell, pnCellLoop3. After these
                                                                            ' four tests each counter holds how many of the four
                                                                            ' cells take its digit. Nothing changes the counters
                                                                            ' again before the confinement comparison, so that
                                                                            ' comparison sees exactly the tallies built in these
                                                                            ' four blocks.
                                                                            Call GetCellCandidates(pnCellLoop3, pnGridRow)
                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                pnCell1CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                pnCell2CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                pnCell3CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                pnCell4CandCount += 1
                                                                            End If

                                                                            ' Each chosen digit's count inside the four cells
                                                                            ' must equal its count across the whole row.
                                                                            ' Equality means every empty cell of the row that
                                                                            ' can take the digit is one of these four, so the
                                                                            ' four digits are confined to these cells. For
                                                                            ' example, digit 3 may be a candidate in columns 2,
                                                                            ' 5 and 8 only, giving pnHiddenQuadValue(3) = 3. If
                                                                            ' all three columns are among the chosen cells, the
                                                                            ' counter for digit 3 also reaches 3 and that digit
                                                                            ' passes. Every listed digit has a row count of at
                                                                            ' least 1, so each digit must also appear in at
                                                                            ' least one of the four cells.
                                                                            If pnHiddenQuadValue(pnCandArray_List(pnMainCandScanValue)) = pnCell1CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue)) = pnCell2CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue2)) = pnCell3CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue3)) = pnCell4CandCount Then
                                                                                ' pblnCheckOk starts False and only a cell holding
                                                                                ' extra candidates sets it True.
                                                                                pblnCheckOk = False
                                                                                ' From here pnCell1CandCount has a different
                                                                                ' meaning. It counts how many of the four chosen
                                                                                ' digits one cell holds, and it is reset to zero
                                                                                ' before each cell.
                                                                                pnCell1CandCount = 0
                                                                                ' The candidates are fetched again for each cell
                                                                                ' rather than kept from the counting above. So these
                                                                                ' reads never depend on what GetNoOfCandidates
                                                                                ' leaves in CellValueTaken.
                                                                                Call GetCellCandidates(pnCellCoordFixed, pnGridRow)
                                                                                ' A cell that holds none of the four digits can
                                                                                ' still belong to a set that passed the confinement
                                                                                ' test, since that test only counts chosen digits.
                                                                                ' Its tally here is 0, which differs from its
                                                                                ' candidate total whenever that total is above 0.
                                                                                ' Such a cell therefore sets pblnCheckOk just like a
                                                                                ' cell with extras.
                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                ' A cell holding any candidate outside the four
                                                                                ' digits makes the set pass. For example, with
                                                                                ' digits 1, 3, 6 and 9, a cell with candidates 1, 3
                                                                                ' and 5 counts 2 against 3 candidates. When all four
                                                                                ' cells hold only the chosen digits, pblnCheckOk
                                                                                ' stays False and the set is not reported.
                                                                                If pnCell1CandCount <> GetNoOfCandidates(pnCellCoordFixed, pnGridRow) Then
                                                                                    ' Once set, pblnCheckOk stays True for the rest of
                                                                                    ' this ordering, because the later cells can only
                                                                                    ' set it to True again. Only the single-candidate
                                                                                    ' test below can clear it.
                                                                                    pblnCheckOk = True
                                                                                End If

                                                                                ' The tally is cleared before each cell, so each
                                                                                ' comparison is against one cell's own total and
                                                                                ' never against a running sum. Without the clear,
                                                                                ' the second cell's tally would include the first
                                                                                ' cell's chosen digits and would almost never equal
                                                                                ' its own total.
                                                                                pnCell1CandCount = 0
                                                                                Call GetCellCandidates(pnCellLoop1, pnGridRow)
                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                ' This is the same per-cell comparison for
                                                                                ' pnCellLoop1. The position of a cell in the set
                                                                                ' does not matter here. Any one of the four holding
                                                                                ' a candidate outside the chosen digits is enough,
                                                                                ' so the result is the same for every ordering of
                                                                                ' the same cells.
                                                                                If pnCell1CandCount <> GetNoOfCandidates(pnCellLoop1, pnGridRow) Then
                                                                                    pblnCheckOk = True
                                                                                End If

                                                                                pnCell1CandCount = 0
                                                                                Call GetCellCandidates(pnCellLoop2, pnGridRow)
                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                ' This is pnCellLoop2's turn. For instance, if this
                                                                                ' is the only cell of the four holding an extra
                                                                                ' candidate, pblnCheckOk goes True here, and the
                                                                                ' fourth cell below cannot undo it.
                                                                                If pnCell1CandCount <> GetNoOfCandidates(pnCellLoop2, pnGridRow) Then
                                                                                    pblnCheckOk = True
                                                                                End If

                                                                                pnCell1CandCount = 0
                                                                                Call GetCellCandidates(pnCellLoop3, pnGridRow)
                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                ' This is the comparison for pnCellLoop3, so each
                                                                                ' cell of the set has now been compared once. Or
                                                                                ' does not short-circuit in Visual Basic, so the
                                                                                ' single-candidate test that follows calls
                                                                                ' GetNoOfCandidates for all four cells every time it
                                                                                ' runs, even after an early cell already has one
                                                                                ' candidate.
                                                                                If pnCell1CandCount <> GetNoOfCandidates(pnCellLoop3, pnGridRow) Then
                                                                                    pblnCheckOk = True
                                                                                End If

                                                                                ' if any cell candidates don't match to any candidate that is scanned 
                                                                                ' in the Hidden count array then flag it as a potential fail
                                                                                If GetNoOfCandidates(pnCellCoordFixed, pnGridRow) = 1 Or GetNoOfCandidates(pnCellLoop1, pnGridRow) = 1 Or GetNoOfCandidates(pnCellLoop2, pnGridRow) = 1 Or GetNoOfCandidates(pnCellLoop3, pnGridRow) = 1 Then
                                                                                    ' This test runs after the four extra-candidate
                                                                                    ' checks and overrides them. If any of the four
                                                                                    ' cells has exactly one candidate, the set is
                                                                                    ' rejected even when another cell has extra
                                                                                    ' candidates.
                                                                                    pblnCheckOk = False
                                                                                End If

                                                                                ' ComboTested4 is keyed only by the four cell
                                                                                ' positions, not by the digits. Once a set of cells
                                                                                ' is reported, no other digit combination on those
                                                                                ' same cells is reported for this row, and the 575
                                                                                ' other digit orderings of the same four digits are
                                                                                ' skipped too.
                                                                                If pblnCheckOk = True And ComboTested4(pnCellCoordFixed, pnCellLoop1, pnCellLoop2, pnCellLoop3) = False Then
                                                                                    ' This is set before the check-only return and
                                                                                    ' before any FlashHint write. So at the end of a
                                                                                    ' display-mode search it is True exactly when this
                                                                                    ' function has raised iFlashNoOfResults at least
                                                                                    ' once.
                                                                                    pblnReturnedValue = True
                                                                                    ' The cell loops visit every ordering of the same
                                                                                    ' four cells, so all 24 orderings are marked here.
                                                                                    ' If one were left out, the same cell set would be
                                                                                    ' reported again when the loops reach that ordering.
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop1, pnCellLoop2, pnCellLoop3) = True
                                                                                    ' The six marks led by pnCellCoordFixed are the six
                                                                                    ' orders of the other three cells behind it. The
                                                                                    ' three groups below repeat this with pnCellLoop1,
                                                                                    ' pnCellLoop2 and pnCellLoop3 in front, giving 4 × 6
                                                                                    ' = 24 marks in all.
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop1, pnCellLoop3, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop2, pnCellLoop1, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop2, pnCellLoop3, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop3, pnCellLoop1, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop3, pnCellLoop2, pnCellLoop1) = True

                                                                                    ' For example, with pnCellCoordFixed 2, pnCellLoop1
                                                                                    ' 5, pnCellLoop2 7 and pnCellLoop3 9, this group
                                                                                    ' marks (5,2,7,9), (5,2,9,7), (5,7,2,9), (5,7,9,2),
                                                                                    ' (5,9,2,7) and (5,9,7,2).
                                                                                    ComboTested4(pnCellLoop1, pnCellCoordFixed, pnCellLoop2, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellCoordFixed, pnCellLoop3, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellLoop2, pnCellCoordFixed, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellLoop2, pnCellLoop3, pnCellCoordFixed) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellLoop3, pnCellCoordFixed, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellLoop3, pnCellLoop2, pnCellCoordFixed) = True

                                                                                    ' This is the group with pnCellLoop2 in front. Every
                                                                                    ' index marked here comes from a loop over 1 to 9,
                                                                                    ' so only entries 1 to 9 of each dimension are ever
                                                                                    ' set, and index 0 stays False.
                                                                                    ComboTested4(pnCellLoop2, pnCellCoordFixed, pnCellLoop1, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellCoordFixed, pnCellLoop3, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellLoop1, pnCellCoordFixed, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellLoop1, pnCellLoop3, pnCellCoordFixed) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellLoop3, pnCellCoordFixed, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellLoop3, pnCellLoop1, pnCellCoordFixed) = True

                                                                                    ' This is the last group, with pnCellLoop3 in front.
                                                                                    ' After these marks, the reporting condition fails
                                                                                    ' for every ordering of these four cells for the
                                                                                    ' rest of this row, whatever digits are tried on
                                                                                    ' them.
                                                                                    ComboTested4(pnCellLoop3, pnCellCoordFixed, pnCellLoop1, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellCoordFixed, pnCellLoop2, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellLoop1, pnCellCoordFixed, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellLoop1, pnCellLoop2, pnCellCoordFixed) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellLoop2, pnCellCoordFixed, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellLoop2, pnCellLoop1, pnCellCoordFixed) = True

                                                                                    ' In check-only mode the search stops at the first
                                                                                    ' passing set. The cursor is restored first because
                                                                                    ' this return skips the reset at the end. No
                                                                                    ' FlashHint entry is written, so iFlashNoOfResults
                                                                                    ' stays 0.
                                                                                    If flgDisplayThem = False Then
                                                                                        Cursor.Current = Cursors.Default
                                                                                        ' Returning here leaves the rest of this row, all
                                                                                        ' nine columns and all nine boxes unsearched. A True
                                                                                        ' from check-only mode therefore says only that at
                                                                                        ' least one set exists, not how many, and the row
                                                                                        ' search always finds its set before the column
                                                                                        ' search is reached.
                                                                                        Return True
                                                                                    End If

                                                                                    ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                    '********************************************
                                                                                    iFlashNoOfResults += 1

                                                                                    ' Coord1 to Coord4 hold the four cells of this
                                                                                    ' result, with X as the column and Y as the row.
                                                                                    ' Entries are filled from index 1, one per reported
                                                                                    ' set.
                                                                                    FlashHint(iFlashNoOfResults).Coord1_On = True
                                                                                    ' In the row pass only X varies among the four Coord
                                                                                    ' entries, and Y is pnGridRow for all of them.
                                                                                    FlashHint(iFlashNoOfResults).Coord1_X = pnCellCoordFixed
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Y = pnGridRow
                                                                                    ' Row results use "Blue" as the cell background,
                                                                                    ' column results "Orange" and box results "Yellow".
                                                                                    FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"

                                                                                    ' CellValueTaken was last filled for another cell
                                                                                    ' during the checks above, so this cell's candidates
                                                                                    ' must be fetched again before its digits are
                                                                                    ' highlighted. The same refetch comes before each of
                                                                                    ' the other three cells.
                                                                                    Call GetCellCandidates(pnCellCoordFixed, pnGridRow)
                                                                                    ' Only digits this cell actually holds are
                                                                                    ' highlighted. A chosen digit that is not a
                                                                                    ' candidate here leaves its flag unset, so a cell
                                                                                    ' may show fewer than four highlighted digits.
                                                                                    If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                        ' Maps the digit value onto the matching Cand flag.
                                                                                        ' Listed digits are always 1 to 9, so one case
                                                                                        ' always matches.
                                                                                        Select Case pnCandArray_List(pnMainCandScanValue)
                                                                                            ' Case 1 to Case 9 map the digit by number onto
                                                                                            ' Coord1_Cand1_Highlighted to
                                                                                            ' Coord1_Cand9_Highlighted, so digit 7 sets
                                                                                            ' Coord1_Cand7_Highlighted. The same nine-way
                                                                                            ' mapping is repeated for every digit test of every
                                                                                            ' cell in all three passes.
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
                                                                                    ' The four digit tests for a cell are independent,
                                                                                    ' so a cell holding three of the chosen digits gets
                                                                                    ' three of its flags set in the same FlashHint
                                                                                    ' entry. This code only ever sets these flags to
                                                                                    ' True and never clears one.
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                    ' Take chosen digits 3, 5, 8 and 9 in that order and
                                                                                    ' a first cell holding 3, 8 and 9 but not 5. The
                                                                                    ' first block set Coord1_Cand3_Highlighted and the
                                                                                    ' second set nothing for 5. This block sets
                                                                                    ' Coord1_Cand8_Highlighted, and the next sets
                                                                                    ' Coord1_Cand9_Highlighted.
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                    ' This is the fourth chosen digit and the last test
                                                                                    ' for this cell. After it the Coord1 flags are
                                                                                    ' complete, and the entry moves on to Coord2 with a
                                                                                    ' fresh fetch of that cell's candidates.
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                    ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                    '********************************************
                                                                                    FlashHint(iFlashNoOfResults).Coord2_On = True
                                                                                    ' Pass or fail does not depend on the order of the
                                                                                    ' four cells, and every loop counts upward. So, as
                                                                                    ' long as GetCellCandidates and GetNoOfCandidates
                                                                                    ' answer the same for the same cell during the
                                                                                    ' search, the first ordering reached for a set is
                                                                                    ' the rising one, and that is the one reported.
                                                                                    ' Coord1_X to Coord4_X of a row result then run in
                                                                                    ' rising order, for example 2, 5, 7, 9.
                                                                                    FlashHint(iFlashNoOfResults).Coord2_X = pnCellLoop1
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Y = pnGridRow
                                                                                    FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"

                                                                                    Call GetCellCandidates(pnCellLoop1, pnGridRow)
                                                                                    ' Coord2 gets the same four digit tests as Coord1
                                                                                    ' but sets Coord2 flags. A chosen digit missing from
                                                                                    ' this cell sets nothing. For digits 1, 2, 3 and 4
                                                                                    ' and a cell holding only 1 and 4,
                                                                                    ' Coord2_Cand1_Highlighted and
                                                                                    ' Coord2_Cand4_Highlighted end True.
                                                                                    If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnMainCandScanValue)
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
                                                                                    ' Each chosen digit appears in at least one of the
                                                                                    ' four cells, because its count over them equals its
                                                                                    ' count in the row, which is at least 1. So across
                                                                                    ' Coord1 to Coord4, each of the four digits is
                                                                                    ' highlighted at least once in every row result.
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                    ' Each reported row result costs four more
                                                                                    ' GetCellCandidates calls, one for each Coord slot.
                                                                                    ' These come on top of the four for the confinement
                                                                                    ' count and the four for the extra-candidate check
                                                                                    ' of the same ordering, so a reported ordering makes
                                                                                    ' twelve such calls in all.
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                    ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                    '********************************************
                                                                                    FlashHint(iFlashNoOfResults).Coord3_On = True
                                                                                    ' Coord3 and Coord4 follow the same pattern as
                                                                                    ' Coord1 and Coord2: set On, X, Y and colour, fetch
                                                                                    ' the cell's candidates, then test the four chosen
                                                                                    ' digits. A change to how one Coord slot is filled
                                                                                    ' needs the same change in the other three slots,
                                                                                    ' and in the column and box passes, which repeat
                                                                                    ' this block with their own coordinates and colours.
                                                                                    FlashHint(iFlashNoOfResults).Coord3_X = pnCellLoop2
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Y = pnGridRow
                                                                                    FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Blue"

                                                                                    Call GetCellCandidates(pnCellLoop2, pnGridRow)
                                                                                    ' This is the same digit-to-flag mapping, now on
                                                                                    ' Coord3 flags. For chosen digits 2, 6, 7 and 9 and
                                                                                    ' a cell holding 4, 6 and 9, only
                                                                                    ' Coord3_Cand6_Highlighted and
                                                                                    ' Coord3_Cand9_Highlighted are set. Digit 4 is an
                                                                                    ' extra candidate and is never highlighted.
                                                                                    If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnMainCandScanValue)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                    ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                    '********************************************
                                                                                    FlashHint(iFlashNoOfResults).Coord4_On = True
                                                                                    ' Coord4 is the last of the four slots. After it,
                                                                                    ' control returns to the digit loops, which keep
                                                                                    ' trying orderings on these cells but cannot report
                                                                                    ' them again because of the ComboTested4 marks.
                                                                                    FlashHint(iFlashNoOfResults).Coord4_X = pnCellLoop3
                                                                                    FlashHint(iFlashNoOfResults).Coord4_Y = pnGridRow
                                                                                    FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Blue"

                                                                                    Call GetCellCandidates(pnCellLoop3, pnGridRow)
                                                                                    ' These are the fourth cell's digit tests. Once they
                                                                                    ' finish, this result's FlashHint entry is complete,
                                                                                    ' and iFlashNoOfResults is not touched again until
                                                                                    ' the next reported set in this or a later unit.
                                                                                    If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnMainCandScanValue)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue2)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue3)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If

                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If

                                                            Next
                                                        Next
                                                    Next
                                                Next
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Next
                    End If

                Next

            End If


        Next

        ' This runs once, after all nine rows, so the row colours stay on the pens through the
        ' whole row pass and change only here for the column pass.
        Call SetPenColors(2)
        pobjPen1.Color = ColM1
        pobjPen2.Color = ColM3
        pobjPen3.Color = ColM4

        ' Column pass: pnGridCol stays fixed while the row varies, so every cell index below that
        ' varies is a row.
        For pnGridCol = 1 To 9

            ' Rebuilt for each column, because the positions it records are rows within this
            ' column only.
            ReDim ComboTested4(9, 9, 9, 9)
            ' NOW WORKING FROM LEFT TO RIGHT OF ROW
            '**************************************
            If flgDisplayThem = True Then
                ' Outlines the column being searched with a strip CellSize - 2 wide and CellSize *
                ' 9 high.
                objDisplay_Grid.DrawRectangle(pobjPen1, AdjustedDispVal(pnGridCol) + ((pnGridCol - 1) * CellSize) + 1, 1, CellSize - 2, (CellSize * 9))
            End If

            ' The column strip drawn just above is placed by the same rule as the row band, turned
            ' on its side. With CellSize 40 and column 5 it starts at x = AdjustedDispVal(5) + 161
            ' and y = 1, and it is 38 pixels wide and 360 high.
            picSuDokuGrid.Image = objDisplayBitmap_Grid
            picSuDokuGrid.Refresh()

            ' pnHiddenQuadValue is shared by all three passes. Clearing it here for each column
            ' drops the counts left by the ninth row or the previous column.
            For pnCalValue = 1 To 9
                pnHiddenQuadValue(pnCalValue) = 0
            Next

            ' Restarting the list length at 0 keeps this column's digits from being stored after
            ' the list of the last unit searched, which would misplace them and could run past
            ' index 9.
            pnScanRowColBoxCount = 0
            ' This counting pass runs down the column: pnGridRow varies and pnGridCol is fixed.
            ' For example, empty cells at rows 1, 3 and 8 with candidates 4 and 6, then 6, then 4,
            ' 6 and 9, give counts of 2 for digit 4, 3 for digit 6 and 1 for digit 9.
            For pnGridRow = 1 To 9
                If GridCells(pnGridCol, pnGridRow) = 0 Then
                    ' The column comes first, then the row, as in every call of GetCellCandidates.
                    ' Here the column is the fixed pnGridCol and the row comes from the scan.
                    Call GetCellCandidates(pnGridCol, pnGridRow)
                    For pnCalValue = 1 To 9
                        If CellValueTaken(pnCalValue) = False Then
                            pnHiddenQuadValue(pnCalValue) += 1
                        End If
                    Next
                End If
            Next

            ' Now check which candidates have 1 to 4 occurances 
            'and then find the cell coordinate values for those 4 candidates
            For pnCalValue = 1 To 9
                ' Same one-to-four rule as the row pass, counted down the column.
                If pnHiddenQuadValue(pnCalValue) >= 1 And pnHiddenQuadValue(pnCalValue) <= 4 Then
                    ' With the counts of the example above and every other digit at 0, digits 4, 6
                    ' and 9 are listed and pnScanRowColBoxCount ends at 3. The check below then
                    ' skips that column without entering the cell loops.
                    pnScanRowColBoxCount += 1
                    pnCandArray_List(pnScanRowColBoxCount) = pnCalValue
                End If
            Next

            ' A column with fewer than four listed digits is skipped.
            If pnScanRowColBoxCount >= 4 Then
                ' In the column pass the cell loops produce row numbers. So every GridCells,
                ' GetCellCandidates and GetNoOfCandidates call below passes pnGridCol first and
                ' the loop variable second, the reverse of the argument roles in the row pass.
                For pnCellCoordFixed = 1 To 9
                    If GridCells(pnGridCol, pnCellCoordFixed) = 0 Then
                        ' Here the four loop variables are rows within column pnGridCol, all empty
                        ' and all different.
                        For pnCellLoop1 = 1 To 9
                            If GridCells(pnGridCol, pnCellLoop1) = 0 And pnCellLoop1 <> pnCellCoordFixed Then
                                For pnCellLoop2 = 1 To 9
                                    If GridCells(pnGridCol, pnCellLoop2) = 0 And pnCellLoop2 <> pnCellCoordFixed And pnCellLoop2 <> pnCellLoop1 Then
                                        For pnCellLoop3 = 1 To 9
                                            ' With five empty rows, for example rows 2, 3, 5, 6
                                            ' and 9, the cell loops reach 5 × 4 × 3 × 2 = 120
                                            ' ordered choices of four rows. Those are the five
                                            ' sets of four, each in 24 orders.
                                            If GridCells(pnGridCol, pnCellLoop3) = 0 And pnCellLoop3 <> pnCellLoop2 And pnCellLoop3 <> pnCellLoop1 And pnCellLoop3 <> pnCellCoordFixed Then
                                                ' Same ordered digit search as the row pass, about
                                                ' 9.1 million combinations per column when nine rows
                                                ' are empty and nine digits are listed.
                                                For pnMainCandScanValue = 1 To pnScanRowColBoxCount
                                                    For pnSubCandScanValue = 1 To pnScanRowColBoxCount
                                                        For pnSubCandScanValue2 = 1 To pnScanRowColBoxCount
                                                            For pnSubCandScanValue3 = 1 To pnScanRowColBoxCount

                                                                ' All six pairs of digit indices are compared across
                                                                ' these three tests, so the four digits are always
                                                                ' different.
                                                                If pnMainCandScanValue <> pnSubCandScanValue And pnMainCandScanValue <> pnSubCandScanValue2 And pnMainCandScanValue <> pnSubCandScanValue3 Then
                                                                    If pnSubCandScanValue <> pnSubCandScanValue2 And pnSubCandScanValue <> pnSubCandScanValue3 Then
                                                                        If pnSubCandScanValue2 <> pnSubCandScanValue3 Then
                                                                            pnCell1CandCount = 0
                                                                            pnCell2CandCount = 0
                                                                            pnCell3CandCount = 0
                                                                            pnCell4CandCount = 0

                                                                            ' As in the row pass, each cell's flags are fetched
                                                                            ' just before they are read. Here the cell is column
                                                                            ' pnGridCol at row pnCellCoordFixed, and the same
                                                                            ' fetch-then-read order holds for the three rows
                                                                            ' that follow.
                                                                            Call GetCellCandidates(pnGridCol, pnCellCoordFixed)
                                                                            ' Here is an example down a column: chosen digits 1,
                                                                            ' 3, 5 and 7 with column counts 2, 1, 3 and 2. For
                                                                            ' the test after these blocks to pass, the four
                                                                            ' chosen rows must hold digit 1 twice, 3 once, 5
                                                                            ' three times and 7 twice between them.
                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                pnCell1CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                pnCell2CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                pnCell3CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                pnCell4CandCount += 1
                                                                            End If

                                                                            Call GetCellCandidates(pnGridCol, pnCellLoop1)
                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                pnCell1CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                pnCell2CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                pnCell3CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                pnCell4CandCount += 1
                                                                            End If

                                                                            ' This is the third row. Continuing the example,
                                                                            ' suppose the first two rows held 1 and 5, then 5
                                                                            ' and 7. The counters for digits 1, 3, 5 and 7 then
                                                                            ' stand at 1, 0, 2 and 1 before this call.
                                                                            Call GetCellCandidates(pnGridCol, pnCellLoop2)
                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                pnCell1CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                pnCell2CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                pnCell3CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                pnCell4CandCount += 1
                                                                            End If

                                                                            ' This is the fourth row. If the third row held 1, 3
                                                                            ' and 5, the counters reach 2, 1, 3 and 1. The
                                                                            ' fourth row must then hold 7 but none of 1, 3 or 5,
                                                                            ' since any of those would push a counter past its
                                                                            ' column count and fail the test.
                                                                            Call GetCellCandidates(pnGridCol, pnCellLoop3)
                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                pnCell1CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                pnCell2CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                pnCell3CandCount += 1
                                                                            End If
                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                pnCell4CandCount += 1
                                                                            End If

                                                                            ' Same confinement test as the row pass, with counts
                                                                            ' taken down the column: each chosen digit must have
                                                                            ' no candidate cell in this column outside the four
                                                                            ' chosen rows.
                                                                            If pnHiddenQuadValue(pnCandArray_List(pnMainCandScanValue)) = pnCell1CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue)) = pnCell2CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue2)) = pnCell3CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue3)) = pnCell4CandCount Then
                                                                                pblnCheckOk = False
                                                                                pnCell1CandCount = 0
                                                                                Call GetCellCandidates(pnGridCol, pnCellCoordFixed)
                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                ' As in the row pass, the set only passes if some
                                                                                ' cell holds a candidate outside the four chosen
                                                                                ' digits.
                                                                                If pnCell1CandCount <> GetNoOfCandidates(pnGridCol, pnCellCoordFixed) Then
                                                                                    pblnCheckOk = True
                                                                                End If

                                                                                pnCell1CandCount = 0
                                                                                Call GetCellCandidates(pnGridCol, pnCellLoop1)
                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If pnCell1CandCount <> GetNoOfCandidates(pnGridCol, pnCellLoop1) Then
                                                                                    pblnCheckOk = True
                                                                                End If

                                                                                pnCell1CandCount = 0
                                                                                Call GetCellCandidates(pnGridCol, pnCellLoop2)
                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If pnCell1CandCount <> GetNoOfCandidates(pnGridCol, pnCellLoop2) Then
                                                                                    pblnCheckOk = True
                                                                                End If

                                                                                pnCell1CandCount = 0
                                                                                ' Continuing the column example, suppose the fourth
                                                                                ' row holds 7 and 8. It tallies 1 chosen digit
                                                                                ' against 2 candidates, so pblnCheckOk is set here
                                                                                ' even if the first three rows held only chosen
                                                                                ' digits.
                                                                                Call GetCellCandidates(pnGridCol, pnCellLoop3)
                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                    pnCell1CandCount += 1
                                                                                End If
                                                                                If pnCell1CandCount <> GetNoOfCandidates(pnGridCol, pnCellLoop3) Then
                                                                                    pblnCheckOk = True
                                                                                End If

                                                                                ' if any cell candidates don't match to any candidate that is scanned 
                                                                                ' in the Hidden count array then flag it as a potential fail
                                                                                If GetNoOfCandidates(pnGridCol, pnCellCoordFixed) = 1 Or GetNoOfCandidates(pnGridCol, pnCellLoop1) = 1 Or GetNoOfCandidates(pnGridCol, pnCellLoop2) = 1 Or GetNoOfCandidates(pnGridCol, pnCellLoop3) = 1 Then
                                                                                    ' Overrides the checks above: a cell with a single
                                                                                    ' candidate rejects the set whatever the other cells
                                                                                    ' hold.
                                                                                    pblnCheckOk = False
                                                                                End If

                                                                                ' Keyed by row positions in this column. As in the
                                                                                ' row pass, one report per set of four cells,
                                                                                ' whichever digits or ordering found it first.
                                                                                If pblnCheckOk = True And ComboTested4(pnCellCoordFixed, pnCellLoop1, pnCellLoop2, pnCellLoop3) = False Then
                                                                                    ' As in the row pass, this is set before the
                                                                                    ' check-only return, so it is already True whether
                                                                                    ' the function stops at this set or goes on to
                                                                                    ' report it.
                                                                                    pblnReturnedValue = True
                                                                                    ' All 24 orderings of the four rows are marked,
                                                                                    ' because the cell loops reach the same four cells
                                                                                    ' in every order.
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop1, pnCellLoop2, pnCellLoop3) = True
                                                                                    ' With rows 1, 4, 6 and 8 chosen in that order, the
                                                                                    ' group of six led by pnCellCoordFixed marks
                                                                                    ' (1,4,6,8), (1,4,8,6), (1,6,4,8), (1,6,8,4),
                                                                                    ' (1,8,4,6) and (1,8,6,4). That is every ordering
                                                                                    ' that starts with row 1.
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop1, pnCellLoop3, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop2, pnCellLoop1, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop2, pnCellLoop3, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop3, pnCellLoop1, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellCoordFixed, pnCellLoop3, pnCellLoop2, pnCellLoop1) = True

                                                                                    ComboTested4(pnCellLoop1, pnCellCoordFixed, pnCellLoop2, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellCoordFixed, pnCellLoop3, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellLoop2, pnCellCoordFixed, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellLoop2, pnCellLoop3, pnCellCoordFixed) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellLoop3, pnCellCoordFixed, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellLoop1, pnCellLoop3, pnCellLoop2, pnCellCoordFixed) = True

                                                                                    ComboTested4(pnCellLoop2, pnCellCoordFixed, pnCellLoop1, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellCoordFixed, pnCellLoop3, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellLoop1, pnCellCoordFixed, pnCellLoop3) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellLoop1, pnCellLoop3, pnCellCoordFixed) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellLoop3, pnCellCoordFixed, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellLoop2, pnCellLoop3, pnCellLoop1, pnCellCoordFixed) = True

                                                                                    ComboTested4(pnCellLoop3, pnCellCoordFixed, pnCellLoop1, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellCoordFixed, pnCellLoop2, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellLoop1, pnCellCoordFixed, pnCellLoop2) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellLoop1, pnCellLoop2, pnCellCoordFixed) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellLoop2, pnCellCoordFixed, pnCellLoop1) = True
                                                                                    ComboTested4(pnCellLoop3, pnCellLoop2, pnCellLoop1, pnCellCoordFixed) = True

                                                                                    ' Check-only mode stops at the first passing column
                                                                                    ' set, restoring the cursor first.
                                                                                    If flgDisplayThem = False Then
                                                                                        Cursor.Current = Cursors.Default
                                                                                        ' Any row set would already have returned in
                                                                                        ' check-only mode. So a True from this line also
                                                                                        ' means that no row of the grid had a passing set.
                                                                                        Return True
                                                                                    End If

                                                                                    ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                    '********************************************
                                                                                    iFlashNoOfResults += 1

                                                                                    ' In the column pass X is always pnGridCol and Y is
                                                                                    ' the row of each chosen cell.
                                                                                    FlashHint(iFlashNoOfResults).Coord1_On = True
                                                                                    ' X is the fixed column and Y the chosen row, the
                                                                                    ' opposite of the row pass, where X varied and Y was
                                                                                    ' fixed.
                                                                                    FlashHint(iFlashNoOfResults).Coord1_X = pnGridCol
                                                                                    FlashHint(iFlashNoOfResults).Coord1_Y = pnCellCoordFixed
                                                                                    ' Only the background colour, and which coordinate
                                                                                    ' stays fixed, tell a column result apart from a row
                                                                                    ' result in FlashHint, since both fill the same
                                                                                    ' Coord and Cand fields.
                                                                                    FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"

                                                                                    ' CellValueTaken still holds the last cell checked,
                                                                                    ' so the first cell's candidates are fetched again
                                                                                    ' before highlighting.
                                                                                    Call GetCellCandidates(pnGridCol, pnCellCoordFixed)
                                                                                    ' For chosen digits 1, 3, 5 and 7 and a first row
                                                                                    ' holding 1 and 5, Coord1_Cand1_Highlighted and
                                                                                    ' Coord1_Cand5_Highlighted are set. The flags for 3
                                                                                    ' and 7 are left as they were.
                                                                                    If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnMainCandScanValue)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                    ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                    '********************************************
                                                                                    FlashHint(iFlashNoOfResults).Coord2_On = True
                                                                                    ' Coord2 to Coord4 take Y from pnCellLoop1,
                                                                                    ' pnCellLoop2 and pnCellLoop3 in turn. By the same
                                                                                    ' upward-loop reasoning as in the row pass, the
                                                                                    ' reported rows come out in rising order, for
                                                                                    ' example 1, 4, 6, 8.
                                                                                    FlashHint(iFlashNoOfResults).Coord2_X = pnGridCol
                                                                                    FlashHint(iFlashNoOfResults).Coord2_Y = pnCellLoop1
                                                                                    FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"

                                                                                    Call GetCellCandidates(pnGridCol, pnCellLoop1)
                                                                                    If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnMainCandScanValue)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                    ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                    '********************************************
                                                                                    FlashHint(iFlashNoOfResults).Coord3_On = True
                                                                                    FlashHint(iFlashNoOfResults).Coord3_X = pnGridCol
                                                                                    FlashHint(iFlashNoOfResults).Coord3_Y = pnCellLoop2
                                                                                    FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Orange"

                                                                                    Call GetCellCandidates(pnGridCol, pnCellLoop2)
                                                                                    If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnMainCandScanValue)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                    ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                    '********************************************
                                                                                    FlashHint(iFlashNoOfResults).Coord4_On = True
                                                                                    ' This is the fourth row of the result. Once its
                                                                                    ' flags are set, the loops go on with the next digit
                                                                                    ' ordering, which the ComboTested4 marks keep from
                                                                                    ' reporting these four rows again.
                                                                                    FlashHint(iFlashNoOfResults).Coord4_X = pnGridCol
                                                                                    FlashHint(iFlashNoOfResults).Coord4_Y = pnCellLoop3
                                                                                    FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Orange"

                                                                                    Call GetCellCandidates(pnGridCol, pnCellLoop3)
                                                                                    If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnMainCandScanValue)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue2)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If
                                                                                    If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                        Select Case pnCandArray_List(pnSubCandScanValue3)
                                                                                            Case 1
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                            Case 2
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                            Case 3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                            Case 4
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                            Case 5
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                            Case 6
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                            Case 7
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                            Case 8
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                            Case 9
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                        End Select
                                                                                    End If

                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If

                                                            Next
                                                        Next
                                                    Next
                                                Next
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Next
                    End If

                Next

            End If


        Next

        ' Box pass: ComboTested3 is used here instead of ComboTested4, and it uses a different
        ' repeat rule.
        Call SetPenColors(3)
        ' The pens are recoloured once for the whole box pass, after the last column outline. All
        ' nine box outlines therefore share the colour ColM1 holds at this point.
        pobjPen1.Color = ColM1
        pobjPen2.Color = ColM3
        pobjPen3.Color = ColM4

        ' Loop thru the 9 small 3 x 3 grids
        For pnGridRowBoxCount = 1 To 9
            ' Depending on the grid box number being looped thru calculate its
            ' starting row and column cell locations
            Select Case pnGridRowBoxCount
                ' Box n starts at column ((n - 1) Mod 3) * 3 + 1 and row ((n - 1) \ 3) * 3 + 1, so
                ' boxes 1 to 3 run along the top. For example, box 6 starts at column 7, row 4.
                Case 1
                    ' Every box number 1 to 9 has a case, so pnGridColBoxCount and pnRowBoxCount
                    ' always end as 1, 4 or 7. The box loops rely on this to stay inside columns
                    ' and rows 1 to 9.
                    pnGridColBoxCount = 1
                    pnRowBoxCount = 1
                Case 2
                    pnGridColBoxCount = 4
                    pnRowBoxCount = 1
                Case 3
                    pnGridColBoxCount = 7
                    pnRowBoxCount = 1
                Case 4
                    pnGridColBoxCount = 1
                    pnRowBoxCount = 4
                Case 5
                    pnGridColBoxCount = 4
                    pnRowBoxCount = 4
                Case 6
                    pnGridColBoxCount = 7
                    pnRowBoxCount = 4
                Case 7
                    pnGridColBoxCount = 1
                    pnRowBoxCount = 7
                Case 8
                    pnGridColBoxCount = 4
                    pnRowBoxCount = 7
                Case 9
                    pnGridColBoxCount = 7
                    pnRowBoxCount = 7
            End Select

            ' Dimension the comboTested flag array 
            ReDim ComboTested3(9, 9, 9)

            ' Boxes are outlined only in display mode, as in the other passes. With CellSize 40,
            ' box 5 starts at column 4 and row 4, so its square starts at x = AdjustedDispVal(4) +
            ' 121 and y = AdjustedDispVal(4) + 121, and it is 118 pixels on each side.
            If flgDisplayThem = True Then
                ' Outlines the box as a square (CellSize * 3) - 2 pixels on each side.
                objDisplay_Grid.DrawRectangle(pobjPen1, AdjustedDispVal(pnGridColBoxCount) + ((pnGridColBoxCount - 1) * CellSize) + 1, AdjustedDispVal(pnRowBoxCount) + ((pnRowBoxCount - 1) * CellSize) + 1, (CellSize * 3) - 2, (CellSize * 3) - 2)
            End If

            picSuDokuGrid.Image = objDisplayBitmap_Grid
            picSuDokuGrid.Refresh()

            ' This clears digits 1 to 9 of the shared counts so the box starts from zero, whatever
            ' the last column left in them. Index 0 is not cleared, as no loop reads it.
            For pnCalRowColBoxValue = 1 To 9
                pnHiddenQuadValue(pnCalRowColBoxValue) = 0
            Next

            ' The list length restarts at 0 for each box, so the box's digits are stored from
            ' index 1 like those of the rows and columns.
            pnScanRowColBoxCount = 0

            ' The counts cover all nine cells of the box, taken column by column.
            For pnGridCol = pnGridColBoxCount To pnGridColBoxCount + 2
                ' Rows run inside columns, so the box cells are counted column by column. For box
                ' 1 the order is (1,1), (1,2), (1,3), then (2,1), and so on, with the column given
                ' first.
                For pnGridRow = pnRowBoxCount To pnRowBoxCount + 2
                    If GridCells(pnGridCol, pnGridRow) = 0 Then
                        Call GetCellCandidates(pnGridCol, pnGridRow)
                        For pnCalValue = 1 To 9
                            If CellValueTaken(pnCalValue) = False Then
                                pnHiddenQuadValue(pnCalValue) += 1
                            End If
                        Next
                    End If
                Next
            Next

            ' Now check which candidates have 1 to 4 occurances 
            'and then find the cell coordinate values for those 4 candidates
            For pnCalValue = 1 To 9
                ' Same one-to-four rule, counted over the nine box cells.
                If pnHiddenQuadValue(pnCalValue) >= 1 And pnHiddenQuadValue(pnCalValue) <= 4 Then
                    ' This is the same append rule as in the other passes: the box's qualifying
                    ' digits fill pnCandArray_List from index 1 in rising digit order.
                    pnScanRowColBoxCount += 1
                    pnCandArray_List(pnScanRowColBoxCount) = pnCalValue
                End If
            Next

            ' This pass has no check that at least four digits are listed. With fewer than four,
            ' the digit index tests below never all pass, so no set is checked.
            For pnCellCoordFixed = pnGridColBoxCount To pnGridColBoxCount + 2
                ' The first box cell is chosen column by column and then row by row, the same
                ' order as the counting loop. So the first cell tried in each box is the first
                ' empty one in that order.
                For pnCellRowFixed = pnRowBoxCount To pnRowBoxCount + 2
                    ' A filled box cell cannot start a set, and the three other picks apply the
                    ' same empty-cell test to their own cells.
                    If GridCells(pnCellCoordFixed, pnCellRowFixed) = 0 Then
                        ' In a box each cell is a column and row pair. pnCellCoordFixed with
                        ' pnCellRowFixed is the first cell, and pnCellLoop1 to pnCellLoop3 with
                        ' pnCellRow1 to pnCellRow3 are the other three.
                        For pnCellLoop1 = pnGridColBoxCount To pnGridColBoxCount + 2
                            ' Each of the four box picks is a pair of nested loops, so each ranges
                            ' over all nine box cells. With k empty cells in the box, the cell
                            ' loops again reach k × (k − 1) × (k − 2) × (k − 3) ordered choices,
                            ' for example 360 with six empty cells.
                            For pnCellRow1 = pnRowBoxCount To pnRowBoxCount + 2
                                ' Two box cells differ when either coordinate differs, so each new
                                ' cell is compared as a pair with every cell already chosen.
                                If GridCells(pnCellLoop1, pnCellRow1) = 0 And (pnCellLoop1 <> pnCellCoordFixed Or pnCellRow1 <> pnCellRowFixed) Then
                                    For pnCellLoop2 = pnGridColBoxCount To pnGridColBoxCount + 2
                                        For pnCellRow2 = pnRowBoxCount To pnRowBoxCount + 2
                                            ' The pnCellLoop2 cell is compared as a pair with both
                                            ' earlier cells. For example, (4,5) and (4,6) count as
                                            ' different cells because their rows differ, even
                                            ' though their columns match.
                                            If GridCells(pnCellLoop2, pnCellRow2) = 0 And (pnCellLoop2 <> pnCellLoop1 Or pnCellRow2 <> pnCellRow1) And (pnCellLoop2 <> pnCellCoordFixed Or pnCellRow2 <> pnCellRowFixed) Then
                                                For pnCellLoop3 = pnGridColBoxCount To pnGridColBoxCount + 2
                                                    For pnCellRow3 = pnRowBoxCount To pnRowBoxCount + 2
                                                        ' The innermost guard compares the fourth cell with
                                                        ' all three earlier ones and completes the six pair
                                                        ' comparisons. So the four box cells that reach the
                                                        ' digit loops are always different cells of the box.
                                                        If GridCells(pnCellLoop3, pnCellRow3) = 0 And (pnCellLoop3 <> pnCellLoop2 Or pnCellRow3 <> pnCellRow2) And (pnCellLoop3 <> pnCellLoop1 Or pnCellRow3 <> pnCellRow1) And (pnCellLoop3 <> pnCellCoordFixed Or pnCellRow3 <> pnCellRowFixed) Then
                                                            ' Same ordered digit search, run for every ordered
                                                            ' choice of four empty box cells.
                                                            For pnMainCandScanValue = 1 To pnScanRowColBoxCount
                                                                ' With fewer than four listed digits these loops
                                                                ' still run over every position, but no ordering
                                                                ' gets past the distinctness tests. With three
                                                                ' listed digits that is 81 passes, all rejected, for
                                                                ' each ordering of cells.
                                                                For pnSubCandScanValue = 1 To pnScanRowColBoxCount
                                                                    For pnSubCandScanValue2 = 1 To pnScanRowColBoxCount
                                                                        ' The digit loops run inside eight nested cell
                                                                        ' loops, four pairs of column and row. Even so, the
                                                                        ' number of cell orderings is still set by the empty
                                                                        ' cells of the box, since the guards reject filled
                                                                        ' and repeated cells before the digits are tried.
                                                                        For pnSubCandScanValue3 = 1 To pnScanRowColBoxCount

                                                                            ' These three tests and the two below cover all six
                                                                            ' pairs of digit indices, in a different grouping
                                                                            ' from the row and column passes.
                                                                            If pnMainCandScanValue <> pnSubCandScanValue And pnSubCandScanValue <> pnSubCandScanValue2 And pnSubCandScanValue2 <> pnSubCandScanValue3 Then
                                                                                If pnMainCandScanValue <> pnSubCandScanValue2 And pnMainCandScanValue <> pnSubCandScanValue3 Then
                                                                                    If pnSubCandScanValue <> pnSubCandScanValue3 Then
                                                                                        pnCell1CandCount = 0
                                                                                        pnCell2CandCount = 0
                                                                                        pnCell3CandCount = 0
                                                                                        pnCell4CandCount = 0

                                                                                        ' The box counts are built the same way as in the
                                                                                        ' row pass, with each cell addressed by its own
                                                                                        ' column and row.
                                                                                        Call GetCellCandidates(pnCellCoordFixed, pnCellRowFixed)
                                                                                        ' Here is a box example: chosen digits 2, 3, 6 and 9
                                                                                        ' with box counts 1, 2, 2 and 3. For the test after
                                                                                        ' these four blocks to pass, the four cells must
                                                                                        ' hold 2 once, 3 twice, 6 twice and 9 three times
                                                                                        ' between them. No other box cell may hold any of
                                                                                        ' these digits.
                                                                                        If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                            pnCell1CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                            pnCell2CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                            pnCell3CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                            pnCell4CandCount += 1
                                                                                        End If

                                                                                        ' This is the second box cell, pnCellLoop1 with
                                                                                        ' pnCellRow1. The four chosen cells may or may not
                                                                                        ' share a row or column, since only membership of
                                                                                        ' this box matters to the counts in this pass.
                                                                                        Call GetCellCandidates(pnCellLoop1, pnCellRow1)
                                                                                        If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                            pnCell1CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                            pnCell2CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                            pnCell3CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                            pnCell4CandCount += 1
                                                                                        End If

                                                                                        ' This is the third box cell. Continuing the
                                                                                        ' example, suppose the first cell held 2 and 9 and
                                                                                        ' the second held 3, 6 and 9. The counters for
                                                                                        ' digits 2, 3, 6 and 9 then stand at 1, 1, 1 and 2.
                                                                                        Call GetCellCandidates(pnCellLoop2, pnCellRow2)
                                                                                        If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                            pnCell1CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                            pnCell2CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                            pnCell3CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                            pnCell4CandCount += 1
                                                                                        End If

                                                                                        ' This is the fourth box cell. To reach 1, 2, 2 and
                                                                                        ' 3 from 1, 1, 1 and 2, the last two cells must add
                                                                                        ' exactly one 3, one 6 and one 9 between them and no
                                                                                        ' 2.
                                                                                        Call GetCellCandidates(pnCellLoop3, pnCellRow3)
                                                                                        If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                            pnCell1CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                            pnCell2CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                            pnCell3CandCount += 1
                                                                                        End If
                                                                                        If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                            pnCell4CandCount += 1
                                                                                        End If

                                                                                        ' Same confinement test over the nine box cells:
                                                                                        ' each chosen digit must be a candidate only in
                                                                                        ' these four cells of the box.
                                                                                        If pnHiddenQuadValue(pnCandArray_List(pnMainCandScanValue)) = pnCell1CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue)) = pnCell2CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue2)) = pnCell3CandCount AndAlso pnHiddenQuadValue(pnCandArray_List(pnSubCandScanValue3)) = pnCell4CandCount Then
                                                                                            ' pblnCheckOk is cleared again for this box
                                                                                            ' ordering. Once the counts of the example are met,
                                                                                            ' the decision rests only on whether some cell holds
                                                                                            ' a digit outside 2, 3, 6 and 9, and on the
                                                                                            ' single-candidate test.
                                                                                            pblnCheckOk = False
                                                                                            pnCell1CandCount = 0
                                                                                            ' As in the row pass, each box cell is fetched again
                                                                                            ' before its tally. So the tally always belongs to
                                                                                            ' the same cell named in the GetNoOfCandidates call
                                                                                            ' that follows it.
                                                                                            Call GetCellCandidates(pnCellCoordFixed, pnCellRowFixed)
                                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            ' As in the row pass, the set only passes if some
                                                                                            ' box cell holds a candidate outside the four chosen
                                                                                            ' digits.
                                                                                            If pnCell1CandCount <> GetNoOfCandidates(pnCellCoordFixed, pnCellRowFixed) Then
                                                                                                pblnCheckOk = True
                                                                                            End If

                                                                                            pnCell1CandCount = 0
                                                                                            Call GetCellCandidates(pnCellLoop1, pnCellRow1)
                                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If pnCell1CandCount <> GetNoOfCandidates(pnCellLoop1, pnCellRow1) Then
                                                                                                pblnCheckOk = True
                                                                                            End If

                                                                                            pnCell1CandCount = 0
                                                                                            Call GetCellCandidates(pnCellLoop2, pnCellRow2)
                                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If pnCell1CandCount <> GetNoOfCandidates(pnCellLoop2, pnCellRow2) Then
                                                                                                pblnCheckOk = True
                                                                                            End If

                                                                                            pnCell1CandCount = 0
                                                                                            Call GetCellCandidates(pnCellLoop3, pnCellRow3)
                                                                                            If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                                pnCell1CandCount += 1
                                                                                            End If
                                                                                            If pnCell1CandCount <> GetNoOfCandidates(pnCellLoop3, pnCellRow3) Then
                                                                                                pblnCheckOk = True
                                                                                            End If

                                                                                            ' if any cell candidates don't match to any candidate that is scanned 
                                                                                            ' in the Hidden count array then flag it as a potential fail
                                                                                            If GetNoOfCandidates(pnCellCoordFixed, pnCellRowFixed) = 1 Or GetNoOfCandidates(pnCellLoop1, pnCellRow1) = 1 Or GetNoOfCandidates(pnCellLoop2, pnCellRow2) = 1 Or GetNoOfCandidates(pnCellLoop3, pnCellRow3) = 1 Then
                                                                                                ' Overrides the checks above: a box cell with a
                                                                                                ' single candidate rejects the set whatever the
                                                                                                ' other cells hold.
                                                                                                pblnCheckOk = False
                                                                                            End If

                                                                                            ' A box set is reported when at least one of its
                                                                                            ' four cells has not yet appeared in a set reported
                                                                                            ' for this box. The slot index does not tie a cell
                                                                                            ' to a position, because every reported cell gets
                                                                                            ' all four slots set below. So once cells A, B, C
                                                                                            ' and D are reported, a later set A, B, C, E still
                                                                                            ' passes because E is unmarked. A set made only of
                                                                                            ' cells already reported is skipped even if that
                                                                                            ' exact set was never reported.
                                                                                            If pblnCheckOk = True And (pnCellCoordFixed <> pnCellLoop1 Or pnCellRowFixed <> pnCellRow1) And (pnCellLoop1 <> pnCellLoop2 Or pnCellRow1 <> pnCellRow2) And (pnCellLoop2 <> pnCellLoop3 Or pnCellRow2 <> pnCellRow3) And (pnCellLoop3 <> pnCellCoordFixed Or pnCellRow3 <> pnCellRowFixed) And (ComboTested3(pnCellCoordFixed, pnCellRowFixed, 0) = False Or ComboTested3(pnCellLoop1, pnCellRow1, 1) = False Or ComboTested3(pnCellLoop2, pnCellRow2, 2) = False Or ComboTested3(pnCellLoop3, pnCellRow3, 3) = False) Then
                                                                                                ' As in the other passes, this is set before the
                                                                                                ' check-only return, so a display-mode search that
                                                                                                ' reports even one box result returns True.
                                                                                                pblnReturnedValue = True
                                                                                                ' All four slots are set for each cell, so from here
                                                                                                ' on a cell counts as used in this box whatever
                                                                                                ' position a later ordering gives it. ComboTested3
                                                                                                ' is rebuilt all False for each box, so these marks
                                                                                                ' never carry over to the next box.
                                                                                                ComboTested3(pnCellCoordFixed, pnCellRowFixed, 0) = True
                                                                                                ComboTested3(pnCellCoordFixed, pnCellRowFixed, 1) = True
                                                                                                ComboTested3(pnCellCoordFixed, pnCellRowFixed, 2) = True
                                                                                                ComboTested3(pnCellCoordFixed, pnCellRowFixed, 3) = True

                                                                                                ComboTested3(pnCellLoop1, pnCellRow1, 0) = True
                                                                                                ComboTested3(pnCellLoop1, pnCellRow1, 1) = True
                                                                                                ComboTested3(pnCellLoop1, pnCellRow1, 2) = True
                                                                                                ComboTested3(pnCellLoop1, pnCellRow1, 3) = True

                                                                                                ComboTested3(pnCellLoop2, pnCellRow2, 0) = True
                                                                                                ComboTested3(pnCellLoop2, pnCellRow2, 1) = True
                                                                                                ComboTested3(pnCellLoop2, pnCellRow2, 2) = True
                                                                                                ComboTested3(pnCellLoop2, pnCellRow2, 3) = True

                                                                                                ComboTested3(pnCellLoop3, pnCellRow3, 0) = True
                                                                                                ComboTested3(pnCellLoop3, pnCellRow3, 1) = True
                                                                                                ComboTested3(pnCellLoop3, pnCellRow3, 2) = True
                                                                                                ComboTested3(pnCellLoop3, pnCellRow3, 3) = True

                                                                                                ' Check-only mode stops at the first passing box
                                                                                                ' set, restoring the cursor first.
                                                                                                If flgDisplayThem = False Then
                                                                                                    Cursor.Current = Cursors.Default
                                                                                                    ' Reaching this return means that no row and no
                                                                                                    ' column had a passing set, since either would have
                                                                                                    ' returned earlier in check-only mode.
                                                                                                    Return True
                                                                                                End If

                                                                                                ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                                '********************************************
                                                                                                iFlashNoOfResults += 1

                                                                                                ' Box cells carry their own column and row, so X and
                                                                                                ' Y both come from the chosen cell.
                                                                                                FlashHint(iFlashNoOfResults).Coord1_On = True
                                                                                                ' By the same upward-loop reasoning as for rows, a
                                                                                                ' box result's cells come out in column-then-row
                                                                                                ' order. Coord1 is the first of the four in that
                                                                                                ' order and Coord4 the last, for example (4,5),
                                                                                                ' (5,4), (5,6), (6,4).
                                                                                                FlashHint(iFlashNoOfResults).Coord1_X = pnCellCoordFixed
                                                                                                FlashHint(iFlashNoOfResults).Coord1_Y = pnCellRowFixed
                                                                                                FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Yellow"

                                                                                                ' CellValueTaken still holds the last box cell
                                                                                                ' checked, so this cell's candidates are fetched
                                                                                                ' again before highlighting.
                                                                                                Call GetCellCandidates(pnCellCoordFixed, pnCellRowFixed)
                                                                                                ' For chosen digits 2, 3, 6 and 9 and a first cell
                                                                                                ' holding 2, 5 and 9, Coord1_Cand2_Highlighted and
                                                                                                ' Coord1_Cand9_Highlighted are set. Digit 5 is an
                                                                                                ' extra candidate and is not highlighted.
                                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                                    Select Case pnCandArray_List(pnMainCandScanValue)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                                ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                                '********************************************
                                                                                                FlashHint(iFlashNoOfResults).Coord2_On = True
                                                                                                ' Two box cells of a result may share a column. In
                                                                                                ' that case Coord1_X and Coord2_X are equal and only
                                                                                                ' the Y values differ, unlike a column result, where
                                                                                                ' X is the same for all four.
                                                                                                FlashHint(iFlashNoOfResults).Coord2_X = pnCellLoop1
                                                                                                FlashHint(iFlashNoOfResults).Coord2_Y = pnCellRow1
                                                                                                FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Yellow"

                                                                                                Call GetCellCandidates(pnCellLoop1, pnCellRow1)
                                                                                                ' Continuing the example, a second cell holding 3, 6
                                                                                                ' and 9 sets Coord2_Cand3_Highlighted,
                                                                                                ' Coord2_Cand6_Highlighted and
                                                                                                ' Coord2_Cand9_Highlighted through the three
                                                                                                ' matching blocks. The block for digit 2 sets
                                                                                                ' nothing.
                                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                                    Select Case pnCandArray_List(pnMainCandScanValue)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                                ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                                '********************************************
                                                                                                FlashHint(iFlashNoOfResults).Coord3_On = True
                                                                                                FlashHint(iFlashNoOfResults).Coord3_X = pnCellLoop2
                                                                                                FlashHint(iFlashNoOfResults).Coord3_Y = pnCellRow2
                                                                                                FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Yellow"

                                                                                                Call GetCellCandidates(pnCellLoop2, pnCellRow2)
                                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                                    Select Case pnCandArray_List(pnMainCandScanValue)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue2)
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
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue3)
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

                                                                                                ' DISPLAY THE CELL COORD AND CANDIDATES
                                                                                                '********************************************
                                                                                                FlashHint(iFlashNoOfResults).Coord4_On = True
                                                                                                ' This is the fourth box cell. Once its flags are
                                                                                                ' set the result is complete. The loops move on to
                                                                                                ' the next digit ordering, and the ComboTested3
                                                                                                ' marks now keep any set drawn only from these four
                                                                                                ' cells from being reported.
                                                                                                FlashHint(iFlashNoOfResults).Coord4_X = pnCellLoop3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_Y = pnCellRow3
                                                                                                FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Yellow"

                                                                                                Call GetCellCandidates(pnCellLoop3, pnCellRow3)
                                                                                                If CellValueTaken(pnCandArray_List(pnMainCandScanValue)) = False Then
                                                                                                    Select Case pnCandArray_List(pnMainCandScanValue)
                                                                                                        Case 1
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                                        Case 2
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                                        Case 3
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                                        Case 4
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                                        Case 5
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                                        Case 6
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                                        Case 7
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                                        Case 8
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                                        Case 9
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                                    End Select
                                                                                                End If
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue)
                                                                                                        Case 1
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                                        Case 2
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                                        Case 3
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                                        Case 4
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                                        Case 5
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                                        Case 6
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                                        Case 7
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                                        Case 8
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                                        Case 9
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                                    End Select
                                                                                                End If
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue2)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue2)
                                                                                                        Case 1
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                                        Case 2
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                                        Case 3
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                                        Case 4
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                                        Case 5
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                                        Case 6
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                                        Case 7
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                                        Case 8
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                                        Case 9
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                                    End Select
                                                                                                End If
                                                                                                If CellValueTaken(pnCandArray_List(pnSubCandScanValue3)) = False Then
                                                                                                    Select Case pnCandArray_List(pnSubCandScanValue3)
                                                                                                        Case 1
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand1_Highlighted = True
                                                                                                        Case 2
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand2_Highlighted = True
                                                                                                        Case 3
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand3_Highlighted = True
                                                                                                        Case 4
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand4_Highlighted = True
                                                                                                        Case 5
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand5_Highlighted = True
                                                                                                        Case 6
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand6_Highlighted = True
                                                                                                        Case 7
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand7_Highlighted = True
                                                                                                        Case 8
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand8_Highlighted = True
                                                                                                        Case 9
                                                                                                            FlashHint(iFlashNoOfResults).Coord4_Cand9_Highlighted = True
                                                                                                    End Select
                                                                                                End If

                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If

                                                                        Next
                                                                    Next
                                                                Next
                                                            Next
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        Next
                                    Next
                                End If
                            Next
                        Next
                    End If
                Next
            Next
        Next
        ' Reached only when the search ran to the end. That is always the case in display mode,
        ' and in check-only mode only when nothing was found.
        Cursor.Current = Cursors.Default

        ' pblnReturnedValue only decides the result in display mode, because in check-only mode
        ' any find has already returned True. False means no set passed in any row, column or box.
        If pblnReturnedValue = True Then
            ' In display mode iFlashNoOfResults now holds the number of results written. Row
            ' results come first, then column results, then box results, each in the order the
            ' searches found them.
            Return True
        Else
            ' A False in either mode means iFlashNoOfResults is still 0 and this call wrote no
            ' result, since every increment of it goes with setting pblnReturnedValue.
            Return False
        End If

        Finally
            ' Dispose releases the drawing resources each Pen holds. It runs after the return
            ' value has been decided, because Finally follows any Return inside Try.
            pobjPen1.Dispose()
            pobjPen2.Dispose()
            pobjPen3.Dispose()
        End Try

    End Function


End Class
