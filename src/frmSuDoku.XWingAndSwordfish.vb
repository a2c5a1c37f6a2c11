' Searches the 9x9 grid for X-Wing, Swordfish and single-candidate patterns, and also holds the
' hint routines that show the result of other searches or report that none was found. Every search
' reads GridCells, where 0 marks an empty cell, and for each empty cell calls GetCellCandidates
' and then reads the shared CellValueTaken array, so those two calls must stay next to each other.
' With flgDisplayThem False a search returns True at its first match. With True it records every
' match in FlashHint, numbered from 1 through iFlashNoOfResults, and returns whether any was
' found. The Highlight routines call a search with True and then either start the hint flasher or
' redraw the grid and show a message; both paths clear the busy flag.
Option Strict Off
Option Explicit On

Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks for a digit that is open in exactly two empty cells of one row and in exactly two
    ''' cells of a later row, in the same two columns; it then repeats the search with rows and
    ''' columns swapped. Example: digit 5 open only in columns 3 and 7 of rows 2 and 6 gives the
    ''' rectangle (3,2), (7,2), (3,6), (7,6). With flgDisplayThem False the first rectangle returns
    ''' True; with True every rectangle is written to FlashHint.
    ''' </summary>
    Private Function XWingExists(ByVal flgDisplayThem As Boolean) As Boolean
        'The numbers are trapped in a rectangle for 2 rows (or 2 columns).

        Dim flgFoundRectangle As Boolean
        ' The four corner positions. The row pass fills only the _X values and the column pass
        ' only the _Y values; the other half of each corner comes from Row1/Row2 or Col1/Col2 when
        ' the hint is written.
        Dim Coord1_X, Coord1_Y, Coord2_X, Coord2_Y, Coord3_X, Coord3_Y, Coord4_X, Coord4_Y As Integer

        ' Hint numbering restarts at zero, so the first match written below lands in FlashHint(1).
        ' ResetFlashHint runs before any entry is written.
        iFlashNoOfResults = 0
        ResetFlashHint()

        ' The wait cursor stays up for the whole scan. Every Return below puts the default cursor
        ' back first.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim CandidateNo1, CandidateNo2 As Integer
        ' r1 records that the first open cell of the current scan has been found, which sends
        ' every later match to the second coordinate.
        Dim r1, r2 As Boolean
        ' Indexed by digit 1 to 9; element 0 is not used. Row1Cells counts how many empty cells of
        ' the current row still allow each digit, and Row2Cells does the same for the lower row
        ' being compared with it.
        Dim Row1Cells(9), Row2Cells(9) As Integer
        Dim Col1Cells(9), Col2Cells(9) As Integer
        ' FoundCandidate1 is the digit taken from the first line. FoundCandidate2 is set only when
        ' the second line's digit equals it, so the equality test before a hint is written holds
        ' whenever that test is reached.
        Dim FoundCandidate1, FoundCandidate2, Col1, Col2, Row1, Row2 As Integer
        Dim ColIdx, Col, RowIdx As Integer
        Dim Row As Integer

        'Horizontal lines

        Row = 1

        ' Row pass. Row runs from 1 to 9, and each row is paired only with rows below it, so each
        ' pair of rows is tried once for each digit.
        Do

            'Reset candidates count
            For CandidateNo1 = 1 To 9
                ' The counts are accumulated with +1 below, so they must be cleared again for
                ' every row.
                Row1Cells(CandidateNo1) = 0
            Next

            'Count the number of squares in the row that can hold a candidate
            For Col = 1 To 9
                ' Only empty cells are counted. A filled cell's candidates are never looked at.
                If GridCells(Col, Row) = 0 Then
                    ' Refreshes CellValueTaken for this cell. A False entry marks a digit that is
                    ' still a candidate, so the loop below adds one for each open digit.
                    GetCellCandidates(Col, Row)
                    For CandidateNo1 = 1 To 9
                        If Not CellValueTaken(CandidateNo1) Then
                            'The number is still a candidate here
                            Row1Cells(CandidateNo1) = Row1Cells(CandidateNo1) + 1
                        End If
                    Next
                End If
            Next

            'Look at the candidates that only appear twice, i.e. in 2 cells
            For CandidateNo1 = 1 To 9
                ' Exactly two open cells is the precondition for a corner pair. A count of 1, or
                ' of 3 or more, skips the digit. Example: if digit 5 is open only at columns 3 and
                ' 7 of row 2, Row1Cells(5) is 2 and the digit is taken.
                If Row1Cells(CandidateNo1) = 2 Then
                    'The number can sit in only 2 squares.
                    FoundCandidate1 = CandidateNo1
                    ' Row1 is the Y of the two top corners.
                    Row1 = Row

                    'Get the X coordinates of the 2 candidate squares.
                    r1 = False : r2 = False
                    ' Scans the same row again, this time for this digit only, to find its two
                    ' columns. Cells are visited from left to right, so Coord1_X holds the smaller
                    ' column and Coord2_X the larger.
                    For Col = 1 To 9
                        If GridCells(Col, Row) = 0 Then
                            GetCellCandidates(Col, Row)
                            ' Until the first open cell is seen, a match fills Coord1_X. After
                            ' that, each match takes the Else branch and fills Coord2_X; with a
                            ' count of 2 that happens once.
                            If Not r1 Then
                                If Not CellValueTaken(CandidateNo1) Then
                                    'Gotten the first square now
                                    Coord1_X = Col
                                    r1 = True
                                End If
                            Else
                                If Not CellValueTaken(CandidateNo1) Then
                                    Coord2_X = Col
                                    r2 = True
                                End If
                            End If
                        End If
                    Next

                    'Stop when the last row is reached.
                    If Row = 9 Then Continue For

                    ' Only rows below Row are compared. On row 9, the Continue For above moves
                    ' straight to the next digit because no lower row exists.
                    For RowIdx = Row + 1 To 9
                        'Look at the lower rows that are still to be done - look at candidates
                        'for every row.
                        For CandidateNo2 = 1 To 9
                            ' The lower row's counts are rebuilt from zero for each RowIdx.
                            Row2Cells(CandidateNo2) = 0
                        Next

                        'Count the number of squares in the row that can hold a candidate
                        For ColIdx = 1 To 9
                            ' Counts all nine digits in the lower row; only the entry for
                            ' FoundCandidate1 is tested below.
                            If GridCells(ColIdx, RowIdx) = 0 Then
                                GetCellCandidates(ColIdx, RowIdx)
                                For CandidateNo2 = 1 To 9
                                    If Not CellValueTaken(CandidateNo2) Then
                                        'The number is still a candidate here
                                        Row2Cells(CandidateNo2) = Row2Cells(CandidateNo2) + 1
                                    End If
                                Next
                            End If
                        Next

                        'Look at the candidates that only appear twice, i.e. in 2 cells
                        For CandidateNo2 = 1 To 9
                            ' The lower row qualifies only for the same digit, and only when that
                            ' digit is open in exactly two of its cells.
                            If Row2Cells(CandidateNo2) = 2 And CandidateNo2 = FoundCandidate1 Then
                                'Candidate found that appears only twice and is the same candidate No that
                                'is found only twice in the original row.

                                'The number can sit in only 2 squares.
                                FoundCandidate2 = CandidateNo2
                                ' Row2 is the Y of the two bottom corners.
                                Row2 = RowIdx

                                'Get the X coordinates of the 2 candidate squares.
                                r1 = False : r2 = False
                                ' Finds the two open columns of the lower row, again from left to
                                ' right, and stores them in Coord3_X (smaller) and Coord4_X
                                ' (larger).
                                For ColIdx = 1 To 9
                                    If GridCells(ColIdx, RowIdx) = 0 Then
                                        GetCellCandidates(ColIdx, RowIdx)
                                        If Not r1 Then
                                            If Not CellValueTaken(CandidateNo2) Then
                                                'Gotten the first square now
                                                Coord3_X = ColIdx
                                                r1 = True
                                            End If
                                        Else
                                            If Not CellValueTaken(CandidateNo2) Then
                                                ' With only two open cells in this row, this branch
                                                ' runs once, for the right-hand cell.
                                                Coord4_X = ColIdx
                                                r1 = True
                                            End If
                                        End If
                                    End If
                                Next

                                'The same candidate should form 4 corners completely:

                                ' 1 -----------2
                                ' |            |
                                ' 3 -----------4
                                If FoundCandidate1 = FoundCandidate2 AndAlso Coord1_X = Coord3_X And Coord2_X = Coord4_X Then

                                    ' For a yes/no query the first rectangle ends the search.
                                    ' FlashHint stays as ResetFlashHint left it.
                                    If Not flgDisplayThem Then
                                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                        Return True
                                    End If

                                    ' Each rectangle takes the next FlashHint slot. The corners go
                                    ' in reading order: top-left, top-right, bottom-left,
                                    ' bottom-right, all blue in the row pass. Example: rows 2 and
                                    ' 6 with columns 3 and 7 give (3,2), (7,2), (3,6), (7,6).
                                    iFlashNoOfResults = iFlashNoOfResults + 1
                                    FlashHint(iFlashNoOfResults).IsAnXWing = True
                                    FlashHint(iFlashNoOfResults).Coord1_On = True
                                    FlashHint(iFlashNoOfResults).Coord1_X = Coord1_X
                                    FlashHint(iFlashNoOfResults).Coord1_Y = Row1
                                    FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"
                                    FlashHint(iFlashNoOfResults).Coord2_On = True
                                    FlashHint(iFlashNoOfResults).Coord2_X = Coord2_X
                                    FlashHint(iFlashNoOfResults).Coord2_Y = Row1
                                    FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"
                                    FlashHint(iFlashNoOfResults).Coord3_On = True
                                    ' The rectangle test made Coord1_X equal to Coord3_X and
                                    ' Coord2_X equal to Coord4_X, so the top row's columns also
                                    ' serve for the bottom corners.
                                    FlashHint(iFlashNoOfResults).Coord3_X = Coord1_X
                                    FlashHint(iFlashNoOfResults).Coord3_Y = Row2
                                    FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Blue"
                                    FlashHint(iFlashNoOfResults).Coord4_On = True
                                    FlashHint(iFlashNoOfResults).Coord4_X = Coord2_X
                                    FlashHint(iFlashNoOfResults).Coord4_Y = Row2
                                    FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Blue"
                                    ' Links this hint slot to the X-Wing digit through
                                    ' SetAFlashHintCandidateHighlightFlag.
                                    SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, FoundCandidate1)

                                    ' The search keeps going after a match so that every rectangle
                                    ' is collected. This flag alone decides the final return
                                    ' value.
                                    flgFoundRectangle = True
                                End If
                            End If
                        Next CandidateNo2
                    Next RowIdx
                End If
            Next CandidateNo1
            ' Loop Until Row = 10 stops once row 9 has been processed.
            Row = Row + 1
        Loop Until Row = 10

        'Vertical lines

        Col = 1
        ' Column pass: the same search with rows and columns swapped, comparing each column with
        ' the columns to its right.
        Do
            'Reset candidates count
            For CandidateNo1 = 1 To 9
                Col1Cells(CandidateNo1) = 0
            Next

            'Count the number of squares in the column that can hold a candidate
            For Row = 1 To 9
                ' Row walks down column Col here. It can be reused because the row pass has
                ' finished with it.
                If GridCells(Col, Row) = 0 Then
                    GetCellCandidates(Col, Row)
                    For CandidateNo1 = 1 To 9
                        If Not CellValueTaken(CandidateNo1) Then
                            'The number is still a candidate here
                            Col1Cells(CandidateNo1) = Col1Cells(CandidateNo1) + 1
                        End If
                    Next
                End If
            Next

            'Look at the candidates that only appear twice, i.e. in 2 cells
            For CandidateNo1 = 1 To 9
                ' The digit is open in exactly two cells of this column.
                If Col1Cells(CandidateNo1) = 2 Then
                    'The number can sit in only 2 squares.
                    FoundCandidate1 = CandidateNo1
                    ' Col1 is the X of corners 1 and 2.
                    Col1 = Col

                    'Get the Y coordinates of the 2 candidate squares.
                    r1 = False : r2 = False
                    ' Scans from top to bottom, so Coord1_Y holds the upper open row and Coord2_Y
                    ' the lower one.
                    For Row = 1 To 9
                        If GridCells(Col, Row) = 0 Then
                            GetCellCandidates(Col, Row)
                            If Not r1 Then
                                If Not CellValueTaken(CandidateNo1) Then
                                    'Gotten the first square now
                                    Coord1_Y = Row
                                    r1 = True
                                End If
                            Else
                                If Not CellValueTaken(CandidateNo1) Then
                                    Coord2_Y = Row
                                    r2 = True
                                End If
                            End If
                        End If
                    Next

                    'Stop when the last column is reached.
                    If Col = 9 Then Continue For

                    ' Only columns to the right are compared. Column 9 was skipped by the Continue
                    ' For above.
                    For ColIdx = Col + 1 To 9
                        'Look at the columns to the right that are still to be done - look at candidates
                        'for every column.
                        For CandidateNo2 = 1 To 9
                            ' The right-hand column's counts are rebuilt for each ColIdx.
                            Col2Cells(CandidateNo2) = 0
                        Next

                        'Count the number of squares in the column that can hold a candidate
                        For RowIdx = 1 To 9
                            If GridCells(ColIdx, RowIdx) = 0 Then
                                GetCellCandidates(ColIdx, RowIdx)
                                For CandidateNo2 = 1 To 9
                                    If Not CellValueTaken(CandidateNo2) Then
                                        'The number is still a candidate here
                                        Col2Cells(CandidateNo2) = Col2Cells(CandidateNo2) + 1
                                    End If
                                Next
                            End If
                        Next

                        'Look at the candidates that only appear twice, i.e. in 2 cells
                        For CandidateNo2 = 1 To 9
                            ' Same test as in the row pass: the same digit, open in exactly two
                            ' cells of column ColIdx.
                            If Col2Cells(CandidateNo2) = 2 And CandidateNo2 = FoundCandidate1 Then
                                'Candidate found that appears only twice and is the same candidate No that
                                'is found only twice in the original column.

                                'The number can sit in only 2 squares.
                                FoundCandidate2 = CandidateNo2
                                ' Col2 is the X of corners 3 and 4.
                                Col2 = ColIdx

                                'Get the Y coordinates of the 2 candidate squares.
                                r1 = False : r2 = False
                                ' Finds the two open rows of column ColIdx, upper first, and
                                ' stores them in Coord3_Y and Coord4_Y.
                                For RowIdx = 1 To 9
                                    If GridCells(ColIdx, RowIdx) = 0 Then
                                        GetCellCandidates(ColIdx, RowIdx)
                                        If Not r1 Then
                                            If Not CellValueTaken(CandidateNo2) Then
                                                'Gotten the first square now
                                                Coord3_Y = RowIdx
                                                r1 = True
                                            End If
                                        Else
                                            If Not CellValueTaken(CandidateNo2) Then
                                                Coord4_Y = RowIdx
                                                r1 = True
                                            End If
                                        End If
                                    End If
                                Next

                                'The same candidate should form 4 corners completely:

                                ' 1 -----------3
                                ' |            |
                                ' 2 -----------4
                                If FoundCandidate1 = FoundCandidate2 AndAlso Coord1_Y = Coord3_Y And Coord2_Y = Coord4_Y Then

                                    ' A yes/no query ends at the first column rectangle, with the
                                    ' cursor restored first.
                                    If Not flgDisplayThem Then
                                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                        Return True
                                    End If

                                    ' Column-pass rectangles are orange. Corners 1 and 2 are the
                                    ' cells in Col1 and corners 3 and 4 the cells in Col2.
                                    ' Example: digit 4 open only in rows 1 and 8 of columns 2 and
                                    ' 5 gives (2,1), (2,8), (5,1), (5,8).
                                    iFlashNoOfResults = iFlashNoOfResults + 1
                                    FlashHint(iFlashNoOfResults).IsAnXWing = True
                                    FlashHint(iFlashNoOfResults).Coord1_On = True
                                    FlashHint(iFlashNoOfResults).Coord1_X = Col1
                                    FlashHint(iFlashNoOfResults).Coord1_Y = Coord1_Y
                                    FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"
                                    FlashHint(iFlashNoOfResults).Coord2_On = True
                                    FlashHint(iFlashNoOfResults).Coord2_X = Col1
                                    FlashHint(iFlashNoOfResults).Coord2_Y = Coord2_Y
                                    FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"
                                    FlashHint(iFlashNoOfResults).Coord3_On = True
                                    FlashHint(iFlashNoOfResults).Coord3_X = Col2
                                    FlashHint(iFlashNoOfResults).Coord3_Y = Coord1_Y
                                    FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Orange"
                                    FlashHint(iFlashNoOfResults).Coord4_On = True
                                    FlashHint(iFlashNoOfResults).Coord4_X = Col2
                                    FlashHint(iFlashNoOfResults).Coord4_Y = Coord2_Y
                                    FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Orange"
                                    SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, FoundCandidate1)

                                    ' A match from either pass sets the same flag, so the result
                                    ' covers rows and columns together.
                                    flgFoundRectangle = True
                                End If
                            End If
                        Next CandidateNo2
                    Next ColIdx
                End If
            Next CandidateNo1
            ' After column 9 the Loop Until ends the column pass.
            Col = Col + 1
        Loop Until Col = 10

        ' Restores the cursor on the path where the whole grid was scanned.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' True when at least one rectangle was recorded in either pass.
        If flgFoundRectangle Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Hint handler for Swordfish. It asks SwordfishExists to fill FlashHint with every match, then
    ''' either flashes the results or tells the user none exist.
    ''' </summary>
    Private Sub HighlightSwordfish()
        If SwordfishExists(True) = True Then
            ' On the found path the busy flag is cleared before StartHintFlasher is called.
            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()
        Else
            ' When nothing matched, no FlashHint entry was written after the reset, so the grid is
            ' redrawn instead of starting the flasher.
            RefreshGridDisplay()
            ' Flags.DeactivateCausedByMessageBox is set just before the modal MsgBox and cleared
            ' right after it, so it is True only while the box is open.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Swordfish were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            ' The busy flag is cleared here too, after the box closes, so both outcomes release
            ' it.
            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as HighlightSwordfish, driven by TwinsExist(True), with its own message when
    ''' nothing is found.
    ''' </summary>
    Private Sub HighlightTwins()
        If TwinsExist(True) Then
            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()
        Else
            RefreshGridDisplay()
            ' The flag brackets only the MsgBox call, as in the other hint handlers.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Twins were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, driven by QuadrupletsExist(True).
    ''' </summary>
    Private Sub HighlightQuadruplets()
        If QuadrupletsExist(True) Then
            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()
        Else
            RefreshGridDisplay()
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Quadruplets were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, driven by HiddenTwinsExist(True).
    ''' </summary>
    Private Sub HighlightHiddenTwins()
        If HiddenTwinsExist(True) Then
            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()
        Else
            RefreshGridDisplay()
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Hidden Twins were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, driven by HiddenTripletsExist(True).
    ''' </summary>
    Private Sub HighlightHiddenTriplets()
        If HiddenTripletsExist(True) Then
            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()
        Else
            RefreshGridDisplay()
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Hidden Triplets were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, driven by HiddenQuadrupletsExist(True).
    ''' </summary>
    Private Sub HighlightHiddenQuadruplets()
        If HiddenQuadrupletsExist(True) Then
            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()
        Else
            RefreshGridDisplay()
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Hidden Quadruplets were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, driven by TripletsExist(True).
    ''' </summary>
    Private Sub HighlightTriplets()
        If TripletsExist(True) Then
            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()
        Else
            RefreshGridDisplay()
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Triplets were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub

    ''' <summary>
    ''' Extends the X-Wing search to three lines. It looks for a digit open in exactly two empty
    ''' cells in each of three rows (or three columns) whose six positions fit one of six coordinate
    ''' patterns. With flgDisplayThem False the first match returns True; otherwise each match fills
    ''' one FlashHint slot with six cells.
    ''' </summary>
    Private Function SwordfishExists(ByVal flgDisplayThem As Boolean) As Boolean
        'A number is trapped in 3 rows and 3 columns

        Dim _IsASwordfish As Boolean
        ' CandCoord1/2 are the open positions in the first line, 3/4 in the second and 5/6 in the
        ' third. Within each pair the first value is the smaller, because every line is scanned in
        ' ascending order.
        Dim CandCoord1_X, CandCoord2_X, CandCoord3_X, CandCoord4_X, CandCoord5_X, CandCoord6_X As Integer
        Dim CandCoord1_Y, CandCoord2_Y, CandCoord3_Y, CandCoord4_Y, CandCoord5_Y, CandCoord6_Y As Integer

        ' Restarts hint numbering and clears old entries, as XWingExists does.
        iFlashNoOfResults = 0
        ResetFlashHint()

        ' The wait cursor is shown during the scan and reset before every Return.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' FoundCandidate2 is set only when it equals FoundCandidate1, and FoundCandidate3 only
        ' when it equals FoundCandidate2, so all three hold the same digit whenever the pattern
        ' tests run.
        Dim CandidateNo1, CandidateNo2, CandidateNo3 As Integer
        ' flgFoundFirstSquare sends the first open cell of a scan to the odd-numbered coordinate
        ' and every later one to the even-numbered coordinate.
        Dim flgFoundFirstSquare, flgFoundSecondSquare As Boolean
        Dim Row1Cells(9), Row2Cells(9), Row3Cells(9) As Integer
        Dim FoundCandidate1, FoundCandidate2, FoundCandidate3 As Integer
        Dim Col1, Col2, Col3, Row1, Row2, Row3 As Integer
        ' Row/Col drive the first line. SecondRow/SecondCol and ThirdRow/ThirdCol drive the nested
        ' lines and also serve as cell indexes inside them.
        Dim SecondCol, ThirdCol, Col, SecondRow, ThirdRow, Row As Integer

        'Horizontal lines:

        Row = 1
        ' Row pass. Row, SecondRow and ThirdRow always increase, so each set of three rows is
        ' tried once for each digit that qualifies in the first row.
        Do

            'Reset candidates count
            For CandidateNo1 = 1 To 9
                ' Cleared for every row because the counts are accumulated below.
                Row1Cells(CandidateNo1) = 0
            Next

            'Count the number of squares in the row that can hold a candidate
            For Col = 1 To 9
                ' Only empty cells count. GetCellCandidates refreshes CellValueTaken for the cell
                ' before it is read.
                If GridCells(Col, Row) = 0 Then
                    GetCellCandidates(Col, Row)
                    For CandidateNo1 = 1 To 9
                        If Not CellValueTaken(CandidateNo1) Then
                            'The number is still a candidate here
                            Row1Cells(CandidateNo1) = Row1Cells(CandidateNo1) + 1
                        End If
                    Next
                End If
            Next

            'Look at the candidates that only appear twice, i.e. in 2 cells
            For CandidateNo1 = 1 To 9
                ' The digit is open in exactly two cells of this row.
                If Row1Cells(CandidateNo1) = 2 Then
                    'The number can sit in only 2 squares.
                    FoundCandidate1 = CandidateNo1
                    ' Row1 is the Y of hint cells 1 and 2.
                    Row1 = Row

                    'Get the X coordinates of the 2 candidate squares.
                    flgFoundFirstSquare = False : flgFoundSecondSquare = False
                    ' Scans from left to right and stores the two open columns so that
                    ' CandCoord1_X < CandCoord2_X.
                    For Col = 1 To 9
                        If GridCells(Col, Row) = 0 Then
                            GetCellCandidates(Col, Row)
                            If Not flgFoundFirstSquare Then
                                If Not CellValueTaken(CandidateNo1) Then
                                    'Gotten the first square now
                                    CandCoord1_X = Col
                                    flgFoundFirstSquare = True
                                End If
                            Else
                                If Not CellValueTaken(CandidateNo1) Then
                                    CandCoord2_X = Col
                                    flgFoundSecondSquare = True
                                End If
                            End If
                        End If
                    Next

                    'Stop when the last row is reached.
                    If Row = 9 Then Continue For

                    ' The second row is always below the first. Row 9 was skipped by the Continue
                    ' For above.
                    For SecondRow = Row + 1 To 9
                        'Look at the lower rows that are still to be done - look at candidates
                        'for every row.
                        For CandidateNo2 = 1 To 9
                            ' Second-row counts are rebuilt for each SecondRow.
                            Row2Cells(CandidateNo2) = 0
                        Next

                        'Count the number of squares in the row that can hold a candidate
                        For SecondCol = 1 To 9
                            ' Counts all nine digits; only FoundCandidate1's entry is tested
                            ' below.
                            If GridCells(SecondCol, SecondRow) = 0 Then
                                GetCellCandidates(SecondCol, SecondRow)
                                For CandidateNo2 = 1 To 9
                                    If Not CellValueTaken(CandidateNo2) Then
                                        'The number is still a candidate here
                                        Row2Cells(CandidateNo2) = Row2Cells(CandidateNo2) + 1
                                    End If
                                Next
                            End If
                        Next

                        'Look at the candidates that only appear twice, i.e. in 2 cells
                        For CandidateNo2 = 1 To 9
                            ' The second row must hold the same digit in exactly two cells.
                            If Row2Cells(CandidateNo2) = 2 And CandidateNo2 = FoundCandidate1 Then
                                'Candidate found that appears only twice and is the same candidate No that
                                'is found only twice in the original row.

                                'The number can sit in only 2 squares.
                                FoundCandidate2 = CandidateNo2
                                ' Row2 is the Y of hint cells 3 and 4.
                                Row2 = SecondRow

                                'Get the X coordinates of the 2 candidate squares.
                                flgFoundFirstSquare = False : flgFoundSecondSquare = False
                                ' The open columns of the second row go to CandCoord3_X and
                                ' CandCoord4_X, smaller first.
                                For SecondCol = 1 To 9
                                    If GridCells(SecondCol, SecondRow) = 0 Then
                                        GetCellCandidates(SecondCol, SecondRow)
                                        If Not flgFoundFirstSquare Then
                                            If Not CellValueTaken(CandidateNo2) Then
                                                'Gotten the first square now
                                                CandCoord3_X = SecondCol
                                                flgFoundFirstSquare = True
                                            End If
                                        Else
                                            If Not CellValueTaken(CandidateNo2) Then
                                                CandCoord4_X = SecondCol
                                                flgFoundFirstSquare = True
                                            End If
                                        End If
                                    End If
                                Next

                                'Stop when the last row is reached.
                                If SecondRow = 9 Then Continue For

                                'Proceed to look at the rows further down
                                For ThirdRow = SecondRow + 1 To 9

                                    'Reset candidates count
                                    For CandidateNo3 = 1 To 9
                                        ' Third-row counts are reset for each ThirdRow, which
                                        ' starts just below SecondRow. When SecondRow is 9, the
                                        ' Continue For above moves to the next digit instead.
                                        Row3Cells(CandidateNo3) = 0
                                    Next

                                    'Count the number of squares in the row that can hold a candidate
                                    For ThirdCol = 1 To 9
                                        ' Counts every digit in the third row; only the entry for
                                        ' FoundCandidate2 is tested next.
                                        If GridCells(ThirdCol, ThirdRow) = 0 Then
                                            GetCellCandidates(ThirdCol, ThirdRow)
                                            For CandidateNo3 = 1 To 9
                                                If Not CellValueTaken(CandidateNo3) Then
                                                    'The number is still a candidate here
                                                    Row3Cells(CandidateNo3) = Row3Cells(CandidateNo3) + 1
                                                End If
                                            Next
                                        End If
                                    Next

                                    'Look at the candidates that only appear twice, i.e. in 2 cells
                                    For CandidateNo3 = 1 To 9
                                        ' The third row must hold the same digit, again in exactly
                                        ' two cells.
                                        If Row3Cells(CandidateNo3) = 2 And CandidateNo3 = FoundCandidate2 Then
                                            'Candidate found that appears only twice and is the same candidate No that
                                            'is found only twice in the original row AND in the row just visited.

                                            'The number can sit in only 2 squares.
                                            FoundCandidate3 = CandidateNo3
                                            ' Row3 is the Y of hint cells 5 and 6.
                                            Row3 = ThirdRow

                                            'Get the X coordinates of the 2 candidate squares.
                                            flgFoundFirstSquare = False : flgFoundSecondSquare = False
                                            ' The open columns of the third row go to CandCoord5_X
                                            ' and CandCoord6_X, smaller first.
                                            For ThirdCol = 1 To 9
                                                If GridCells(ThirdCol, ThirdRow) = 0 Then
                                                    GetCellCandidates(ThirdCol, ThirdRow)
                                                    If Not flgFoundFirstSquare Then
                                                        If Not CellValueTaken(CandidateNo3) Then
                                                            'Gotten the first square now
                                                            CandCoord5_X = ThirdCol
                                                            flgFoundFirstSquare = True
                                                        End If
                                                    Else
                                                        If Not CellValueTaken(CandidateNo3) Then
                                                            CandCoord6_X = ThirdCol
                                                            flgFoundFirstSquare = True
                                                        End If
                                                    End If
                                                End If
                                            Next

                                            ' Each of the six patterns below sets three equalities
                                            ' that split the six positions into three pairs
                                            ' sharing a column, plus ordering checks on those
                                            ' columns.
                                            If FoundCandidate1 = FoundCandidate2 And FoundCandidate2 = FoundCandidate3 Then
                                                ' Declared with an initializer inside the block, so
                                                ' it starts False for every third row tested and a
                                                ' match from an earlier triple cannot carry over.
                                                Dim flgSwordfishFound As Boolean = False

                                                'Determine which condition is true, 1 of 6..

                                                'First Condition
                                                If CandCoord1_X = CandCoord5_X AndAlso CandCoord2_X = CandCoord3_X AndAlso _
                                                CandCoord4_X = CandCoord6_X AndAlso CandCoord2_X > CandCoord5_X AndAlso _
                                                CandCoord4_X > CandCoord2_X AndAlso CandCoord6_X > CandCoord2_X Then
                                                    ' Pattern one pairs 1 with 5, 2 with 3, and 4 with
                                                    ' 6. Example: row one open at columns 1 and 4, row
                                                    ' two at 4 and 8, row three at 1 and 8 gives 1=1,
                                                    ' 4=4 and 8=8, and the checks 4>1, 8>4 and 8>4 all
                                                    ' pass.
                                                    flgSwordfishFound = True
                                                End If

                                                'Second Condition
                                                If CandCoord1_X = CandCoord5_X AndAlso CandCoord2_X = CandCoord4_X AndAlso _
                                                CandCoord3_X = CandCoord6_X AndAlso CandCoord3_X > CandCoord1_X AndAlso _
                                                CandCoord2_X > CandCoord6_X AndAlso CandCoord2_X > CandCoord6_X Then
                                                    ' Pattern two pairs 1 with 5, 2 with 4, and 3 with
                                                    ' 6. Example: rows open at columns (1,8), (4,8) and
                                                    ' (1,4) pass, since 4>1 and 8>4.
                                                    flgSwordfishFound = True
                                                End If

                                                'Third Condition
                                                If CandCoord1_X = CandCoord3_X AndAlso CandCoord2_X = CandCoord6_X AndAlso _
                                                CandCoord4_X = CandCoord5_X AndAlso CandCoord2_X > CandCoord4_X AndAlso _
                                                CandCoord6_X > CandCoord4_X AndAlso CandCoord5_X > CandCoord3_X Then
                                                    ' Pattern three pairs 1 with 3, 2 with 6, and 4 with
                                                    ' 5. Example: rows at (1,8), (1,4) and (4,8) pass,
                                                    ' with 8>4, 8>4 and 4>1.
                                                    flgSwordfishFound = True
                                                End If

                                                'Fourth Condition
                                                If CandCoord1_X = CandCoord4_X AndAlso CandCoord2_X = CandCoord6_X AndAlso _
                                                CandCoord3_X = CandCoord5_X AndAlso CandCoord1_X > CandCoord3_X AndAlso _
                                                CandCoord2_X > CandCoord4_X AndAlso CandCoord1_X > CandCoord5_X Then
                                                    ' Pattern four pairs 1 with 4, 2 with 6, and 3 with
                                                    ' 5. Example: rows at (4,8), (1,4) and (1,8) pass,
                                                    ' with 4>1, 8>4 and 4>1.
                                                    flgSwordfishFound = True
                                                End If

                                                'Fifth Condition
                                                If CandCoord1_X = CandCoord3_X AndAlso CandCoord2_X = CandCoord5_X AndAlso _
                                                CandCoord4_X = CandCoord6_X AndAlso CandCoord2_X > CandCoord1_X AndAlso _
                                                CandCoord4_X > CandCoord2_X AndAlso CandCoord6_X > CandCoord5_X Then
                                                    ' Pattern five pairs 1 with 3, 2 with 5, and 4 with
                                                    ' 6. Example: rows at (1,4), (1,8) and (4,8) pass,
                                                    ' with 4>1, 8>4 and 8>4.
                                                    flgSwordfishFound = True
                                                End If

                                                'Sixth Condition
                                                If CandCoord1_X = CandCoord6_X AndAlso CandCoord2_X = CandCoord4_X AndAlso _
                                                CandCoord3_X = CandCoord5_X AndAlso CandCoord1_X > CandCoord3_X AndAlso _
                                                CandCoord2_X > CandCoord1_X AndAlso CandCoord4_X > CandCoord5_X Then
                                                    ' Pattern six pairs 1 with 6, 2 with 4, and 3 with
                                                    ' 5. Example: rows at (4,8), (1,8) and (1,4) pass,
                                                    ' with 4>1, 8>4 and 8>1.
                                                    flgSwordfishFound = True
                                                End If

                                                ' One matching pattern is enough. If several match,
                                                ' this triple of rows still yields a single hint.
                                                If flgSwordfishFound Then

                                                    ' A yes/no query ends at the first Swordfish.
                                                    If Not flgDisplayThem Then
                                                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                                        Return True
                                                    End If

                                                    ' One FlashHint slot holds all six cells: positions
                                                    ' 1-2 on Row1, 3-4 on Row2 and 5-6 on Row3, each
                                                    ' with its own column, in blue. Example: pattern
                                                    ' one's columns on rows 2, 5 and 7 give (1,2),
                                                    ' (4,2), (4,5), (8,5), (1,7), (8,7).
                                                    iFlashNoOfResults = iFlashNoOfResults + 1

                                                    FlashHint(iFlashNoOfResults).Coord1_On = True
                                                    FlashHint(iFlashNoOfResults).Coord1_X = CandCoord1_X
                                                    FlashHint(iFlashNoOfResults).Coord1_Y = Row1
                                                    FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"

                                                    FlashHint(iFlashNoOfResults).Coord2_On = True
                                                    FlashHint(iFlashNoOfResults).Coord2_X = CandCoord2_X
                                                    FlashHint(iFlashNoOfResults).Coord2_Y = Row1
                                                    FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"

                                                    FlashHint(iFlashNoOfResults).Coord3_On = True
                                                    FlashHint(iFlashNoOfResults).Coord3_X = CandCoord3_X
                                                    FlashHint(iFlashNoOfResults).Coord3_Y = Row2
                                                    FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Blue"

                                                    FlashHint(iFlashNoOfResults).Coord4_On = True
                                                    FlashHint(iFlashNoOfResults).Coord4_X = CandCoord4_X
                                                    FlashHint(iFlashNoOfResults).Coord4_Y = Row2
                                                    FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Blue"

                                                    FlashHint(iFlashNoOfResults).Coord5_On = True
                                                    FlashHint(iFlashNoOfResults).Coord5_X = CandCoord5_X
                                                    FlashHint(iFlashNoOfResults).Coord5_Y = Row3
                                                    FlashHint(iFlashNoOfResults).Coord5_BackgroundColor = "Blue"

                                                    FlashHint(iFlashNoOfResults).Coord6_On = True
                                                    FlashHint(iFlashNoOfResults).Coord6_X = CandCoord6_X
                                                    FlashHint(iFlashNoOfResults).Coord6_Y = Row3
                                                    FlashHint(iFlashNoOfResults).Coord6_BackgroundColor = "Blue"

                                                    ' Links the slot to the Swordfish digit through
                                                    ' SetAFlashHintCandidateHighlightFlag.
                                                    SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, FoundCandidate1)
                                                    ' Scanning continues after a match; this flag sets
                                                    ' the final return value.
                                                    _IsASwordfish = True
                                                End If
                                            End If
                                        End If
                                    Next CandidateNo3

                                Next ThirdRow
                            End If
                        Next CandidateNo2

                    Next SecondRow
                End If
            Next CandidateNo1
            ' The row pass ends once row 9 has been processed.
            Row = Row + 1
        Loop Until Row = 10

        'Vertical lines:
        Dim Col1Cells(9), Col2Cells(9), Col3Cells(9) As Integer

        ' Column pass: the same logic with X and Y swapped. The CandCoord_Y values hold row
        ' numbers and Col1 to Col3 the three columns.
        Col = 1
        Do
            'Reset candidates count
            For CandidateNo1 = 1 To 9
                ' Cleared for every column because the counts are accumulated below.
                Col1Cells(CandidateNo1) = 0
            Next

            'Count the number of squares in the column that can hold a candidate
            For Row = 1 To 9
                ' GetCellCandidates comes before each CellValueTaken read, as in the row pass.
                If GridCells(Col, Row) = 0 Then
                    GetCellCandidates(Col, Row)
                    For CandidateNo1 = 1 To 9
                        If Not CellValueTaken(CandidateNo1) Then
                            'The number is still a candidate here
                            Col1Cells(CandidateNo1) = Col1Cells(CandidateNo1) + 1
                        End If
                    Next
                End If
            Next

            'Look at the candidates that only appear twice, i.e. in 2 cells
            For CandidateNo1 = 1 To 9
                ' The digit is open in exactly two cells of this column.
                If Col1Cells(CandidateNo1) = 2 Then
                    'The number can sit in only 2 squares.
                    FoundCandidate1 = CandidateNo1
                    ' Col1 is the X of hint cells 1 and 2.
                    Col1 = Col

                    'Get the Y coordinates of the 2 candidate squares.
                    flgFoundFirstSquare = False : flgFoundSecondSquare = False
                    ' Scans from top to bottom, so CandCoord1_Y < CandCoord2_Y.
                    For Row = 1 To 9
                        If GridCells(Col, Row) = 0 Then
                            GetCellCandidates(Col, Row)
                            If Not flgFoundFirstSquare Then
                                If Not CellValueTaken(CandidateNo1) Then
                                    'Gotten the first square now
                                    CandCoord1_Y = Row
                                    flgFoundFirstSquare = True
                                End If
                            Else
                                If Not CellValueTaken(CandidateNo1) Then
                                    CandCoord2_Y = Row
                                    flgFoundSecondSquare = True
                                End If
                            End If
                        End If
                    Next

                    'Stop when the last column is reached.
                    If Col = 9 Then Continue For

                    ' SecondCol starts to the right of Col. Column 9 was skipped by the Continue
                    ' For above.
                    For SecondCol = Col + 1 To 9

                        'Reset candidates count
                        For CandidateNo2 = 1 To 9
                            ' Second-column counts are rebuilt for each SecondCol.
                            Col2Cells(CandidateNo2) = 0
                        Next

                        'Count the number of squares in the column that can hold a candidate
                        For SecondRow = 1 To 9
                            If GridCells(SecondCol, SecondRow) = 0 Then
                                GetCellCandidates(SecondCol, SecondRow)
                                For CandidateNo2 = 1 To 9
                                    If Not CellValueTaken(CandidateNo2) Then
                                        'The number is still a candidate here
                                        Col2Cells(CandidateNo2) = Col2Cells(CandidateNo2) + 1
                                    End If
                                Next
                            End If
                        Next

                        'Look at the candidates that only appear twice, i.e. in 2 cells
                        For CandidateNo2 = 1 To 9
                            ' The second column must carry the same digit in exactly two cells.
                            If Col2Cells(CandidateNo2) = 2 And CandidateNo2 = FoundCandidate1 Then
                                'Candidate found that appears only twice and is the same candidate No that
                                'is found only twice in the original column.

                                'The number can sit in only 2 squares.
                                FoundCandidate2 = CandidateNo2
                                ' Col2 is the X of hint cells 3 and 4.
                                Col2 = SecondCol

                                'Get the Y coordinates of the 2 candidate squares.
                                flgFoundFirstSquare = False : flgFoundSecondSquare = False
                                ' The rows of the second column's two open cells go to
                                ' CandCoord3_Y and CandCoord4_Y, upper first.
                                For SecondRow = 1 To 9
                                    If GridCells(SecondCol, SecondRow) = 0 Then
                                        GetCellCandidates(SecondCol, SecondRow)
                                        If Not flgFoundFirstSquare Then
                                            If Not CellValueTaken(CandidateNo2) Then
                                                'Gotten the first square now
                                                CandCoord3_Y = SecondRow
                                                flgFoundFirstSquare = True
                                            End If
                                        Else
                                            If Not CellValueTaken(CandidateNo2) Then
                                                CandCoord4_Y = SecondRow
                                                flgFoundFirstSquare = True
                                            End If
                                        End If
                                    End If
                                Next

                                'Stop when the last column is reached.
                                If SecondCol = 9 Then Continue For

                                'Proceed to look at the columns further right
                                For ThirdCol = SecondCol + 1 To 9

                                    'Reset candidates count
                                    For CandidateNo3 = 1 To 9
                                        ' Third-column counts are reset for each ThirdCol. When
                                        ' SecondCol is 9, the Continue For above skips this loop.
                                        Col3Cells(CandidateNo3) = 0
                                    Next

                                    'Count the number of squares in the column that can hold a candidate
                                    For ThirdRow = 1 To 9
                                        If GridCells(ThirdCol, ThirdRow) = 0 Then
                                            GetCellCandidates(ThirdCol, ThirdRow)
                                            For CandidateNo3 = 1 To 9
                                                If Not CellValueTaken(CandidateNo3) Then
                                                    'The number is still a candidate here
                                                    Col3Cells(CandidateNo3) = Col3Cells(CandidateNo3) + 1
                                                End If
                                            Next
                                        End If
                                    Next

                                    'Look at the candidates that only appear twice, i.e. in 2 cells
                                    For CandidateNo3 = 1 To 9
                                        ' The third column must carry the same digit, again in
                                        ' exactly two cells.
                                        If Col3Cells(CandidateNo3) = 2 And CandidateNo3 = FoundCandidate2 Then
                                            'Candidate found that appears only twice and is the same candidate No that
                                            'is found only twice in the original column AND in the column just visited.

                                            'The number can sit in only 2 squares.
                                            FoundCandidate3 = CandidateNo3
                                            ' Col3 is the X of hint cells 5 and 6.
                                            Col3 = ThirdCol

                                            'Get the Y coordinates of the 2 candidate squares.
                                            flgFoundFirstSquare = False : flgFoundSecondSquare = False
                                            ' The rows of the third column's two open cells go to
                                            ' CandCoord5_Y and CandCoord6_Y, upper first.
                                            For ThirdRow = 1 To 9
                                                If GridCells(ThirdCol, ThirdRow) = 0 Then
                                                    GetCellCandidates(ThirdCol, ThirdRow)
                                                    If Not flgFoundFirstSquare Then
                                                        If Not CellValueTaken(CandidateNo3) Then
                                                            'Gotten the first square now
                                                            CandCoord5_Y = ThirdRow
                                                            flgFoundFirstSquare = True
                                                        End If
                                                    Else
                                                        If Not CellValueTaken(CandidateNo3) Then
                                                            CandCoord6_Y = ThirdRow
                                                            flgFoundFirstSquare = True
                                                        End If
                                                    End If
                                                End If
                                            Next

                                            ' The same six patterns as in the row pass, applied to
                                            ' row numbers.
                                            If FoundCandidate1 = FoundCandidate2 And FoundCandidate2 = FoundCandidate3 Then
                                                ' Starts False for every third column tested.
                                                Dim flgSwordfishFound As Boolean = False

                                                'Determine which condition is true, 1 of 6..

                                                'First Condition
                                                If CandCoord1_Y = CandCoord5_Y AndAlso CandCoord2_Y = CandCoord3_Y AndAlso _
                                                CandCoord4_Y = CandCoord6_Y AndAlso CandCoord2_Y > CandCoord5_Y AndAlso _
                                                CandCoord4_Y > CandCoord2_Y AndAlso CandCoord6_Y > CandCoord2_Y Then
                                                    ' Pattern one on rows. Example: column one open at
                                                    ' rows 2 and 6, column two at 6 and 9, column three
                                                    ' at 2 and 9 gives 2=2, 6=6 and 9=9, with 6>2, 9>6
                                                    ' and 9>6.
                                                    flgSwordfishFound = True
                                                End If

                                                'Second Condition
                                                If CandCoord1_Y = CandCoord5_Y AndAlso CandCoord2_Y = CandCoord4_Y AndAlso _
                                                CandCoord3_Y = CandCoord6_Y AndAlso CandCoord3_Y > CandCoord1_Y AndAlso _
                                                CandCoord2_Y > CandCoord6_Y AndAlso CandCoord2_Y > CandCoord6_Y Then
                                                    ' Pattern two on rows: pairs 1-5, 2-4 and 3-6.
                                                    flgSwordfishFound = True
                                                End If

                                                'Third Condition
                                                If CandCoord1_Y = CandCoord3_Y AndAlso CandCoord2_Y = CandCoord6_Y AndAlso _
                                                CandCoord4_Y = CandCoord5_Y AndAlso CandCoord2_Y > CandCoord4_Y AndAlso _
                                                CandCoord6_Y > CandCoord4_Y AndAlso CandCoord5_Y > CandCoord3_Y Then
                                                    ' Pattern three on rows: pairs 1-3, 2-6 and 4-5.
                                                    flgSwordfishFound = True
                                                End If

                                                'Fourth Condition
                                                If CandCoord1_Y = CandCoord4_Y AndAlso CandCoord2_Y = CandCoord6_Y AndAlso _
                                                CandCoord3_Y = CandCoord5_Y AndAlso CandCoord1_Y > CandCoord3_Y AndAlso _
                                                CandCoord2_Y > CandCoord4_Y AndAlso CandCoord1_Y > CandCoord5_Y Then
                                                    ' Pattern four on rows: pairs 1-4, 2-6 and 3-5.
                                                    flgSwordfishFound = True
                                                End If

                                                'Fifth Condition
                                                If CandCoord1_Y = CandCoord3_Y AndAlso CandCoord2_Y = CandCoord5_Y AndAlso _
                                                CandCoord4_Y = CandCoord6_Y AndAlso CandCoord2_Y > CandCoord1_Y AndAlso _
                                                CandCoord4_Y > CandCoord2_Y AndAlso CandCoord6_Y > CandCoord5_Y Then
                                                    ' Pattern five on rows: pairs 1-3, 2-5 and 4-6.
                                                    flgSwordfishFound = True
                                                End If

                                                'Sixth Condition
                                                If CandCoord1_Y = CandCoord6_Y AndAlso CandCoord2_Y = CandCoord4_Y AndAlso _
                                                CandCoord3_Y = CandCoord5_Y AndAlso CandCoord1_Y > CandCoord3_Y AndAlso _
                                                CandCoord2_Y > CandCoord1_Y AndAlso CandCoord4_Y > CandCoord5_Y Then
                                                    ' Pattern six on rows: pairs 1-6, 2-4 and 3-5.
                                                    flgSwordfishFound = True
                                                End If

                                                If flgSwordfishFound Then

                                                    ' A yes/no query ends at the first column Swordfish,
                                                    ' with the cursor restored first.
                                                    If Not flgDisplayThem Then
                                                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                                                        Return True
                                                    End If

                                                    ' Orange cells, grouped by column: 1-2 in Col1, 3-4
                                                    ' in Col2 and 5-6 in Col3, each at its own row.
                                                    iFlashNoOfResults = iFlashNoOfResults + 1
                                                    FlashHint(iFlashNoOfResults).Coord1_On = True
                                                    FlashHint(iFlashNoOfResults).Coord1_X = Col1
                                                    FlashHint(iFlashNoOfResults).Coord1_Y = CandCoord1_Y
                                                    FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"

                                                    FlashHint(iFlashNoOfResults).Coord2_On = True
                                                    FlashHint(iFlashNoOfResults).Coord2_X = Col1
                                                    FlashHint(iFlashNoOfResults).Coord2_Y = CandCoord2_Y
                                                    FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"

                                                    FlashHint(iFlashNoOfResults).Coord3_On = True
                                                    FlashHint(iFlashNoOfResults).Coord3_X = Col2
                                                    FlashHint(iFlashNoOfResults).Coord3_Y = CandCoord3_Y
                                                    FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Orange"

                                                    FlashHint(iFlashNoOfResults).Coord4_On = True
                                                    FlashHint(iFlashNoOfResults).Coord4_X = Col2
                                                    FlashHint(iFlashNoOfResults).Coord4_Y = CandCoord4_Y
                                                    FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Orange"

                                                    FlashHint(iFlashNoOfResults).Coord5_On = True
                                                    FlashHint(iFlashNoOfResults).Coord5_X = Col3
                                                    FlashHint(iFlashNoOfResults).Coord5_Y = CandCoord5_Y
                                                    FlashHint(iFlashNoOfResults).Coord5_BackgroundColor = "Orange"

                                                    FlashHint(iFlashNoOfResults).Coord6_On = True
                                                    FlashHint(iFlashNoOfResults).Coord6_X = Col3
                                                    FlashHint(iFlashNoOfResults).Coord6_Y = CandCoord6_Y
                                                    FlashHint(iFlashNoOfResults).Coord6_BackgroundColor = "Orange"

                                                    ' Links the slot to the digit, as in the row pass.
                                                    SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, FoundCandidate1)
                                                    ' A match from either pass sets the same result
                                                    ' flag.
                                                    _IsASwordfish = True
                                                End If
                                            End If
                                        End If
                                    Next CandidateNo3

                                Next ThirdCol
                            End If
                        Next CandidateNo2

                    Next SecondCol
                End If
            Next CandidateNo1
            ' The column pass ends after column 9.
            Col = Col + 1
        Loop Until Col = 10

        ' Restores the cursor on the path where the whole grid was scanned.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' True when either pass recorded at least one Swordfish.
        If _IsASwordfish Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Counts no candidates itself. It asks GetNoOfCandidates about each empty cell and takes the
    ''' cells where the answer is 1. With flgDisplayThem False the first such cell returns True;
    ''' otherwise each one gets its own FlashHint slot holding one blue cell.
    ''' </summary>
    Private Function SinglesExist(ByVal flgDisplayThem As Boolean) As Boolean
        'a single is an empty cell that has only 1 candidate left
        iFlashNoOfResults = 0
        ' Hint numbering and entries are cleared before any single is recorded.
        ResetFlashHint()
        ' Set when a single is recorded while collecting; it decides the return value.
        Dim flgSingletExists As Boolean

        Dim x, y As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Goes row by row and then left to right, so hint slots are numbered in reading order.
        For y = 1 To 9
            For x = 1 To 9
                'Only if there is no real value in it.
                If GridCells(x, y) = 0 Then
                    'Check if the cell has only 1 candidate.
                    If GetNoOfCandidates(x, y) = 1 Then

                        ' A yes/no query ends at the first single found.
                        If Not flgDisplayThem Then
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Return True
                        End If

                        ' Only position 1 of the slot is filled, and no candidate highlight flag
                        ' is set for singles.
                        iFlashNoOfResults = iFlashNoOfResults + 1
                        FlashHint(iFlashNoOfResults).Coord1_On = True
                        FlashHint(iFlashNoOfResults).Coord1_X = x
                        FlashHint(iFlashNoOfResults).Coord1_Y = y
                        FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"
                        flgSingletExists = True
                    End If
                End If
            Next
        Next y

        ' Restores the cursor once the whole grid has been checked.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' True when at least one single was recorded.
        If flgSingletExists Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
