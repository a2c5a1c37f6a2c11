' Provides the grid's hint, check and clean-up commands. Menu and context-menu click handlers
' first check the trial and game-finished flags, then scan the 9x9 GridCells array, whose first
' index is the column and second the row. GetCellCandidates is asked which values remain open for
' a cell, and the results are used to highlight, cross out, fill in or clear cells before the grid
' is redrawn. Helper counters report how many empty cells in a row, column or box still allow a
' candidate, and JustTwoMatch records where two sets of nine flags overlap. State is shared
' through class members such as GridCells, CellValueTaken, CMatches, Flags and
' flgCurrentlyBusySoIgnoreUserRequest, and every message box here is bracketed by setting
' Flags.DeactivateCausedByMessageBox True before it and False after it.
#Region " Option Statements "
Option Strict On
Option Explicit On 
#End Region

#Region " Imports Statements "
Imports Microsoft.Win32
Imports System.io
#End Region

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

#Region " Private Variables "

    'Strings

    ' Integers

    ' Structures

    ' Booleans

    ' Bitmaps
#End Region

#Region " Code originating from the SuDoku Class Module (CMod Object) "
    ''' <summary>
    ''' Takes nine pairs of flags, one pair per value 1 to 9, and returns True only when exactly two
    ''' positions have both flags of the pair True. As a side effect it writes the positions it
    ''' finds into the shared CMatches array, so callers can read which two values matched after a
    ''' True result.
    ''' </summary>
    Private Function JustTwoMatch(ByVal a1 As Boolean, ByVal a2 As Boolean, _
    ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal c1 As Boolean, ByVal c2 As Boolean, _
    ByVal d1 As Boolean, ByVal d2 As Boolean, ByVal e1 As Boolean, ByVal e2 As Boolean, _
    ByVal f1 As Boolean, ByVal f2 As Boolean, ByVal g1 As Boolean, ByVal g2 As Boolean, _
    ByVal h1 As Boolean, ByVal h2 As Boolean, ByVal I1 As Boolean, ByVal I2 As Boolean) As Boolean

        ' The arrays run from 0 to 9 so that slot n lines up with value n; slot 0 is never filled
        ' or read.
        Dim Counter As Integer, c As Integer, CBool1(9) As Boolean, CBool2(9) As Boolean

        CBool1(1) = a1
        CBool2(1) = a2
        CBool1(2) = b1
        CBool2(2) = b2
        CBool1(3) = c1
        CBool2(3) = c2
        CBool1(4) = d1
        CBool2(4) = d2
        CBool1(5) = e1
        CBool2(5) = e2
        CBool1(6) = f1
        CBool2(6) = f2
        CBool1(7) = g1
        CBool2(7) = g2
        CBool1(8) = h1
        CBool2(8) = h2
        CBool1(9) = I1
        CBool2(9) = I2

        ' Values are checked in ascending order, so CMatches receives matching positions from
        ' lowest to highest.
        For Counter = 1 To 9

            ' The test is met only when both flags of the pair are True; a pair with one True and
            ' one False, or both False, is not counted.
            If CBool1(Counter) = CBool2(Counter) And CBool1(Counter) = True And CBool2(Counter) = True Then

                c += 1

                ' Only the first four matches are stored in CMatches(1) to CMatches(4). A fifth or
                ' later match still raises c but is not recorded, and CMatches slots above c keep
                ' whatever an earlier call left there.
                Select Case c
                    Case 1

                        CMatches(1) = Counter

                    Case 2

                        CMatches(2) = Counter

                    Case 3

                        CMatches(3) = Counter

                    Case 4

                        CMatches(4) = Counter

                End Select
            End If
        Next

        ' Example: if a1, a2, e1 and e2 are True and all other flags are False, c ends at 2 with
        ' CMatches(1) = 1 and CMatches(2) = 5, so the result is True. A third match would also set
        ' CMatches(3) but make the result False.
        If c = 2 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Counts the empty cells in row iRow whose candidates still include value iC. Each call to
    ''' GetCellCandidates overwrites CellValueTaken, so after this returns that array describes the
    ''' last empty cell examined, not the caller's cell.
    ''' </summary>
    Private Function NoOfTimesCandidateAppearsInRow(ByVal iC As Integer, ByVal iRow As Integer) As Integer
        ' This function works out how many times a particular candidate appears in a given row.
        Dim CellCounter As Integer, ReturnCounter As Integer

        ' The row stays fixed while CellCounter walks the column index from 1 to 9 across it.
        For CellCounter = 1 To 9
            ' Filled cells are skipped, so a cell that already holds iC is not counted; the result
            ' covers only cells still to be solved.
            If GridCells(CellCounter, iRow) = 0 Then
                GetCellCandidates(CellCounter, iRow)
                ' CellValueTaken is read straight after GetCellCandidates for the same cell. A
                ' False entry means iC is not ruled out there, so the cell counts as a place iC
                ' could go.
                If CellValueTaken(iC) = False Then
                    ReturnCounter += 1
                End If
            End If
        Next

        Return ReturnCounter
    End Function
    ''' <summary>
    ''' Counts the empty cells in column iColumn whose candidates still include value iC, using the
    ''' same empty-cell filter and CellValueTaken test as the row count.
    ''' </summary>
    Private Function NoOfTimesCandidateAppearsInColumn(ByVal iC As Integer, ByVal iColumn As Integer) As Integer
        ' This function works out how many times a particular candidate appears in a given column.
        Dim ReturnCounter As Integer

        ' y is not declared in this method, so under Option Explicit it is a member visible to the
        ' rest of the class; this loop overwrites it and leaves it at 10 when done.
        For y = 1 To 9
            If GridCells(iColumn, y) = 0 Then
                GetCellCandidates(iColumn, y)
                If CellValueTaken(iC) = False Then
                    ReturnCounter += 1
                End If
            End If
        Next

        Return ReturnCounter
    End Function
    ''' <summary>
    ''' Counts the empty cells in 3x3 box iBoxNo whose candidates still include value iC. Boxes are
    ''' numbered 1 to 9 left to right, then top to bottom.
    ''' </summary>
    Private Function NoOfTimesCandidateAppearsInBox(ByVal iC As Integer, ByVal iBoxNo As Integer) As Integer
        ' This function works out how many times a particular candidate appears in a given box.
        Dim StartX As Integer, StartY As Integer, CellCounterX As Integer, CellCounterY As Integer, ReturnCounter As Integer

        ' Calculate the start point of each 3 x 3
        Select Case iBoxNo
            ' The start corner follows StartX = 1 + 3 * ((iBoxNo - 1) Mod 3) and StartY = 1 + 3 *
            ' ((iBoxNo - 1) \ 3). For example, box 6 gives StartX 7 and StartY 4, the right-hand
            ' box of the middle band. Any number outside 1 to 9 matches no case, so both starts
            ' stay 0.
            Case 1
                StartX = 1
                StartY = 1
            Case 2
                StartX = 4
                StartY = 1
            Case 3
                StartX = 7
                StartY = 1
            Case 4
                StartX = 1
                StartY = 4
            Case 5
                StartX = 4
                StartY = 4
            Case 6
                StartX = 7
                StartY = 4
            Case 7
                StartX = 1
                StartY = 7
            Case 8
                StartX = 4
                StartY = 7
            Case 9
                StartX = 7
                StartY = 7
        End Select


        ' The two loops cover the nine cells from the start corner to the start plus 2 in each
        ' direction. For box 5 that is columns 4 to 6 and rows 4 to 6.
        For CellCounterX = StartX To StartX + 2
            For CellCounterY = StartY To StartY + 2
                If GridCells(CellCounterX, CellCounterY) = 0 Then
                    GetCellCandidates(CellCounterX, CellCounterY)
                    If CellValueTaken(iC) = False Then
                        ReturnCounter += 1
                    End If
                End If
            Next
        Next

        Return ReturnCounter
    End Function
#End Region

#Region " Code Originally in the Modified Zoom Picture Box UserControl "
    ''' <summary>
    ''' Each of the nine "possible cells" menu items passes its own fixed value to
    ''' PossibleCellsForValue. The nine "impossible cells" items below do the same for
    ''' ImPossibleCellsForValue.
    ''' </summary>
    Private Sub ctmPossibleCellsForValue1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue1.Click
        PossibleCellsForValue(1)
    End Sub
    Private Sub ctmPossibleCellsForValue2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue2.Click
        PossibleCellsForValue(2)
    End Sub
    Private Sub ctmPossibleCellsForValue3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue3.Click
        PossibleCellsForValue(3)
    End Sub
    Private Sub ctmPossibleCellsForValue4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue4.Click
        PossibleCellsForValue(4)
    End Sub
    Private Sub ctmPossibleCellsForValue5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue5.Click
        PossibleCellsForValue(5)
    End Sub
    Private Sub ctmPossibleCellsForValue6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue6.Click
        PossibleCellsForValue(6)
    End Sub
    Private Sub ctmPossibleCellsForValue7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue7.Click
        PossibleCellsForValue(7)
    End Sub
    Private Sub ctmPossibleCellsForValue8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue8.Click
        PossibleCellsForValue(8)
    End Sub
    Private Sub ctmPossibleCellsForValue9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPossibleCellsForValue9.Click
        PossibleCellsForValue(9)
    End Sub
    Private Sub ctmImPossibleCellsForValue1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue1.Click
        ImPossibleCellsForValue(1)
    End Sub
    Private Sub ctmImPossibleCellsForValue2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue2.Click
        ImPossibleCellsForValue(2)
    End Sub
    Private Sub ctmImPossibleCellsForValue3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue3.Click
        ImPossibleCellsForValue(3)
    End Sub
    Private Sub ctmImPossibleCellsForValue4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue4.Click
        ImPossibleCellsForValue(4)
    End Sub
    Private Sub ctmImPossibleCellsForValue5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue5.Click
        ImPossibleCellsForValue(5)
    End Sub
    Private Sub ctmImPossibleCellsForValue6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue6.Click
        ImPossibleCellsForValue(6)
    End Sub
    Private Sub ctmImPossibleCellsForValue7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue7.Click
        ImPossibleCellsForValue(7)
    End Sub
    Private Sub ctmImPossibleCellsForValue8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue8.Click
        ImPossibleCellsForValue(8)
    End Sub
    Private Sub ctmImPossibleCellsForValue9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmImPossibleCellsForValue9.Click
        ImPossibleCellsForValue(9)
    End Sub
    ''' <summary>
    ''' Highlights in green every empty cell whose candidates still include iValue, then tells the
    ''' user if there are none. The worksheet is wiped first, so only this result is shown.
    ''' </summary>
    Private Sub PossibleCellsForValue(ByVal iValue As Integer)
        Dim flgAtLeastOneMatchFound As Boolean

        ' The trial check comes before the game-finished check, so a disabled copy always shows
        ' the trial message even when the puzzle is also complete. Neither branch changes the
        ' grid.
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ' This is called only after both gates pass, so a refused request is not recorded as a
            ' wizard use.
            AHintOrWizardWasUsed("Wizard", 10)

            Dim CellCounterX As Integer, CellCounterY As Integer

            ' Clean worksheet before performing operation
            GridObject_CLS()

            ' GridObject_CLS has just cleared the worksheet, so highlights from an earlier query
            ' do not mix with this one. The scan then visits all 81 cells.
            For CellCounterX = 1 To 9
                For CellCounterY = 1 To 9
                    ' Only empty cells are tested. A cell that already holds a number is never
                    ' highlighted, even if that number is iValue.
                    If GridCells(CellCounterX, CellCounterY) = 0 Then
                        GetCellCandidates(CellCounterX, CellCounterY)
                        ' False in CellValueTaken means no peer of this cell rules iValue out, so
                        ' the cell is a possible home for it.
                        If CellValueTaken(iValue) = False Then
                            HighlightCell_Green(CellCounterX, CellCounterY)
                            flgAtLeastOneMatchFound = True
                        End If
                    End If
                Next
            Next

            ' The highlights are drawn onto the worksheet object first and then shown here once,
            ' after the scan, rather than cell by cell.
            Display_GridObject()

            ' Setting this marks the display as holding temporary hint drawing, so later code that
            ' checks the flag knows the grid must be redrawn.
            Flags.GridNeedsARefresh = True

            ' The flag stays False only when no empty cell allowed iValue. In that case the user
            ' gets a message, because the wiped grid alone would show nothing.
            If flgAtLeastOneMatchFound = False Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("No cells were found as possibilities for the value selected.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Hint")
                Flags.DeactivateCausedByMessageBox = False
            End If

            ' The busy flag is cleared at the end of the working branch; the two refusal branches
            ' above leave it as it was.
            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub
    ''' <summary>
    ''' Mirrors PossibleCellsForValue with the test inverted. Empty cells where iValue is already
    ''' ruled out are highlighted black and red, while cells that still allow it are left plain.
    ''' </summary>
    Private Sub ImPossibleCellsForValue(ByVal iValue As Integer)
        Dim flgAtLeastOneMatchFound As Boolean

        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            AHintOrWizardWasUsed("Wizard", 10)

            Dim CellCounterX As Integer, CellCounterY As Integer

            ' Clean worksheet before performing operation
            GridObject_CLS()

            For CellCounterX = 1 To 9
                For CellCounterY = 1 To 9
                    If GridCells(CellCounterX, CellCounterY) = 0 Then
                        GetCellCandidates(CellCounterX, CellCounterY)
                        ' True here means a row, column or box peer already rules iValue out for
                        ' this empty cell. Filled cells never reach this test.
                        If CellValueTaken(iValue) Then
                            HighlightCell_BlackRed(CellCounterX, CellCounterY)
                            flgAtLeastOneMatchFound = True
                        End If
                    End If
                Next
            Next

            Display_GridObject()

            Flags.GridNeedsARefresh = True

            If flgAtLeastOneMatchFound = False Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("No cells were found as impossibilities for the value selected.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Hint")
                Flags.DeactivateCausedByMessageBox = False
            End If

            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub
    ''' <summary>
    ''' Runs the row, column and box duplicate checks in turn, and each check does its own
    ''' highlighting. The user is told only when none of the three finds anything.
    ''' </summary>
    Private Sub ctmHighlightDuplicates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmHighlightDuplicates.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            Dim a As Boolean

            flgCurrentlyBusySoIgnoreUserRequest = True

            AHintOrWizardWasUsed("Wizard", 10)

            ' The pen colour is set again before each check, so whatever colour the previous check
            ' left behind does not carry into the next one.
            SetPenColors(intErrorColor)
            ' The three checks are separate If statements rather than one OrElse chain. All three
            ' therefore run even after an earlier one finds duplicates, and every kind of clash
            ' gets marked.
            If CheckRowsForDuplicatesRoutine(True) = True Then
                a = True
            End If

            SetPenColors(intErrorColor)
            If CheckColumnsForDuplicatesRoutine(True) = True Then
                a = True
            End If

            SetPenColors(intErrorColor)
            If Check3x3GridsForDuplicatesRoutine(True) = True Then
                a = True
            End If

            ' a is True if at least one of the three checks reported a duplicate. In that case the
            ' highlighting already drawn is the answer and no message is needed.
            If a = True Then
                ' Do nothing. Both X's and duplicate cells have already been successfully highlighted
            Else
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("No Row, Column or 3x3 Grid Duplicates found.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Check")
                Flags.DeactivateCausedByMessageBox = False

                flgCurrentlyBusySoIgnoreUserRequest = False
            End If

            flgCurrentlyBusySoIgnoreUserRequest = False

            Flags.GridNeedsARefresh = True
        End If
    End Sub
    ''' <summary>
    ''' Crosses out in purple every non-given cell whose current value is ruled out by the
    ''' candidates GetCellCandidates computes for that cell. The user is told if there are none.
    ''' </summary>
    Private Sub ctmHighlightDuplicateCells_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmHighlightDuplicateCells.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            Dim a As Boolean, CellCounterX As Integer, CellCounterY As Integer

            AHintOrWizardWasUsed("Wizard", 10)

            For CellCounterX = 1 To 9
                For CellCounterY = 1 To 9
                    ' Only cells with a GridCellsFixed entry of 0 are examined, so given numbers
                    ' are never crossed out. Empty cells are included and pass their value of 0 to
                    ' the CellValueTaken lookup.
                    If GridCellsFixed(CellCounterX, CellCounterY) = 0 Then
                        GetCellCandidates(CellCounterX, CellCounterY)
                        ' If the number in the cell is marked taken, another cell in its row,
                        ' column or box holds the same number, so this entry conflicts.
                        If CellValueTaken(GridCells(CellCounterX, CellCounterY)) Then
                            CrossOutCell(CellCounterX, CellCounterY, "Purple")
                            a = True
                        End If
                    End If
                Next
            Next

            ' CrossOutCell draws into objDisplayBitmap_Grid, and assigning it to the picture box
            ' shows the result; Display_GridObject is not used for this path.
            picSuDokuGrid.Image = objDisplayBitmap_Grid

            Flags.GridNeedsARefresh = True

            If a = False Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("No duplicate cells were found.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Hint")
                Flags.DeactivateCausedByMessageBox = False
            End If

            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub
    ''' <summary>
    ''' Draws every cell's candidates through ShowAllCandidatesWithWhiteBackground and shows the
    ''' bitmap. Setting GridNeedsARefresh means this temporary view is replaced on the next redraw.
    ''' </summary>
    Private Sub ctmShowAllCandidatesHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmShowAllCandidatesHint.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            AHintOrWizardWasUsed("Wizard", 10)

            ShowAllCandidatesWithWhiteBackground()

            picSuDokuGrid.Image = objDisplayBitmap_Grid

            Flags.GridNeedsARefresh = True

            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub
    ''' <summary>
    ''' Computes and stores all candidates through CalculateAllCandidatesAndFillThemIn, then redraws
    ''' with RefreshGridDisplay. This makes the change part of the grid rather than a temporary
    ''' overlay.
    ''' </summary>
    Private Sub ctmCalculateAllCandidatesHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCalculateAllCandidatesHint.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            AHintOrWizardWasUsed("Wizard", 25)

            CalculateAllCandidatesAndFillThemIn()

            RefreshGridDisplay()

            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub
    ''' <summary>
    ''' Reports the first technique, in the order below, that its checker finds usable on the
    ''' current grid, and shows only a message. The grid is left unchanged.
    ''' </summary>
    Private Sub ctmSuggestATechnique_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmSuggestATechnique.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            AHintOrWizardWasUsed("Wizard", 35)

            ' The order of this chain sets the priority: each later check runs only when every
            ' earlier one returns False. For example, a grid with no naked single but a hidden
            ' single gets the hidden-single message, and the twin checks never run. Every checker
            ' is called with False.
            If SinglesExist(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("That is easy. There is at least one Naked Single!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf HiddenSinglesExist(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("Look for at least one Hidden Single.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf TwinsExist(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("Try looking for one or more Naked Twins.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf HiddenTwinsExist(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("There are one or more Hidden Twins.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf TripletsExist(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("There is at least one Naked Triplet.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf HiddenTripletsExist(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("Look for at least one Hidden Triplet.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf QuadrupletsExist(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("Look for Naked Quadruplets.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf HiddenQuadrupletsExist(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("There is at least one Hidden Quadruplet. These are very difficult to spot.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf XWingExists(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("Look for an X-Wing.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf SwordfishExists(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("Can you see the Swordfish?", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            ElseIf JellyfishExists(False) = True Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("There is a Jellyfish lurking in there.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            Else
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("Try using the Ball of String.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Suggest a Technique")
                Flags.DeactivateCausedByMessageBox = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles automatic candidates on or off and saves the new setting through the pseudo
    ''' database. Turning it on also fills in and redraws all candidates straight away.
    ''' </summary>
    Private Sub ctmAutoCandidatesOnOrOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAutoCandidatesOnOrOff.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ' Candidate edit mode is switched off before the toggle, whichever direction the
            ' toggle goes.
            Flags.EditCandidateMode = False

            flgCurrentlyBusySoIgnoreUserRequest = True

            ' Turning the setting off leaves the candidates already on the grid as they are; it
            ' only stops them being kept up to date.
            If Flags.AutocompleteCandidates = True Then
                Flags.AutocompleteCandidates = False

                ' PseudoDB is re-read before f129_AutoCand is changed and written back, so the
                ' saved record holds the other fields as just read together with the new "0" or
                ' "1".
                ReadPseudoDatabase()
                PseudoDB.f129_AutoCand = "0"
                WritePseudoDatabase()
            Else
                ' Only switching the setting on is recorded as a wizard use; switching it off is
                ' not.
                AHintOrWizardWasUsed("Wizard", 75)

                Flags.AutocompleteCandidates = True

                ReadPseudoDatabase()
                PseudoDB.f129_AutoCand = "1"
                WritePseudoDatabase()

                ' The candidates are filled in right after the setting is turned on, so the grid
                ' matches the new mode without waiting for the next move.
                CalculateAllCandidatesAndFillThemIn()

                RefreshGridDisplay()
            End If

            flgCurrentlyBusySoIgnoreUserRequest = False
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation when Flags.ClearRequiresConfirmation is set, then clears every number
    ''' the user entered. Answering No exits before anything or the undo history is changed.
    ''' </summary>
    Private Sub mnuClearAllUserEnteredNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllUserEnteredNumbers.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ' Without confirmation required, the clear runs at once with no dialog.
            If Flags.ClearRequiresConfirmation = True Then
                Flags.DeactivateCausedByMessageBox = True
                If MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number Entries ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Clear ALL Numbers") = MsgBoxResult.No Then
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                Else
                    ' The deactivate flag is reset before clearing, so it is already False while
                    ' the grid is rebuilt and redrawn.
                    Flags.DeactivateCausedByMessageBox = False
                    ClearAllUserEnteredNumbers()
                End If
            Else
                ClearAllUserEnteredNumbers()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the number clear, the confirmation for this command sits inside
    ''' ClearCandidateEntries, so the handler only applies the trial and game-finished gates.
    ''' </summary>
    Private Sub mnuClearAllPencilMarks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllPencilMarks.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ' Delete all candidates from the worksheet.
            ClearCandidateEntries()
        End If
    End Sub
    ''' <summary>
    ''' Empties every cell the user filled, keeps the given numbers and then redraws. Candidate
    ''' entries are not touched.
    ''' </summary>
    Private Sub ClearAllUserEnteredNumbers()
        Dim BoxCounters As Integer, CellCounterX As Integer, CellCounterY As Integer

        ' Remember the current situation for the Undo function
        UpdateUndoHistory("", "STANDARD")

        ' UpdateUndoHistory was called with "STANDARD" before any cell changed, so the saved undo
        ' state is the grid as it was before the clear.
        For CellCounterX = 1 To 9
            For CellCounterY = 1 To 9
                For BoxCounters = 1 To 9
                    ' A GridCellsFixed entry of 0 marks a cell that was not given with the puzzle.
                    ' Only those cells are reset to 0, so every given number survives.
                    If GridCellsFixed(CellCounterX, CellCounterY) = 0 Then
                        GridCells(CellCounterX, CellCounterY) = 0
                    End If
                Next
            Next
        Next

        RefreshGridDisplay()
    End Sub
    ''' <summary>
    ''' Asks for confirmation if required, saves a "CANDIDATE" undo entry and then sets all nine
    ''' candidate slots of all 81 cells to 0 before redrawing. The numbers in GridCells are left
    ''' unchanged.
    ''' </summary>
    Private Sub ClearCandidateEntries()
        Dim BoxCounters As Integer, CellCounterX As Integer, CellCounterY As Integer
        Dim intUI As Integer

        ' The confirmation comes before the undo entry, so answering No leaves both the grid and
        ' the undo history untouched.
        If Flags.ClearRequiresConfirmation = True Then
            Flags.DeactivateCausedByMessageBox = True
            intUI = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Candidate Entries ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Clear ALL MEMOS")
            Flags.DeactivateCausedByMessageBox = False
            ' MsgBox returns a MsgBoxResult, stored here as its Integer value and compared against
            ' MsgBoxResult.No.
            If intUI = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Remember the current situation for the Undo function
        UpdateUndoHistory("", "CANDIDATE")

        ' The undo entry is saved first, so the candidates cleared below can be restored.
        For CellCounterX = 1 To 9
            For CellCounterY = 1 To 9
                For BoxCounters = 1 To 9
                    ' Every slot is zeroed, including those of cells that hold given or entered
                    ' numbers, so no pencil mark of any kind remains.
                    GridCellsCandidates(CellCounterX, CellCounterY, BoxCounters) = 0
                Next
            Next
        Next

        RefreshGridDisplay()
    End Sub
    ''' <summary>
    ''' The colour clear commands here and below apply the trial and game-finished gates and then
    ''' call their matching clear routine. None of these handlers asks for confirmation or records
    ''' undo history itself.
    ''' </summary>
    Private Sub mnuClearDarkGreyEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearDarkGreyEntries.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ClearDarkGreyEntries()
        End If
    End Sub
    ''' <summary>
    ''' Clears the red entries through ClearRedEntries once both gates pass.
    ''' </summary>
    Private Sub mnuClearRedEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearRedEntries.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ClearRedEntries()
        End If
    End Sub
    ''' <summary>
    ''' Clears the orange entries through ClearOrangeEntries once both gates pass.
    ''' </summary>
    Private Sub mnuClearOrangeEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearOrangeEntries.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ClearOrangeEntries()
        End If
    End Sub
    ''' <summary>
    ''' Clears the yellow entries through ClearYellowEntries once both gates pass.
    ''' </summary>
    Private Sub mnuClearYellowEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearYellowEntries.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ClearYellowEntries()
        End If
    End Sub
    ''' <summary>
    ''' Clears the green entries through ClearGreenEntries once both gates pass.
    ''' </summary>
    Private Sub mnuClearGreenEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearGreenEntries.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ClearGreenEntries()
        End If
    End Sub
    ''' <summary>
    ''' Clears the blue entries through ClearBlueEntries once both gates pass.
    ''' </summary>
    Private Sub mnuClearBlueEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearBlueEntries.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
        ElseIf Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
        Else
            ClearBlueEntries()
        End If
    End Sub
#End Region
End Class
