' Checks the 9x9 Sudoku grid held in GridCells for repeated digits in each 3x3 box, column and
' row, and can outline each offending region on the grid bitmap. It also counts filled cells,
' copies an entered puzzle into the solver's string arrays (opd and cur) and checks that a solved
' grid sums correctly. The menu handlers for rotate, flip, mirror and undo share
' flgCurrentlyBusySoIgnoreUserRequest, which makes a second request arriving mid-operation return
' without doing anything. The statistics handlers read and write PseudoDB fields through
' ReadPseudoDatabase and WritePseudoDatabase. GridCells is indexed from 1 with the first index as
' the column and the second as the row; zero means an empty cell.
Imports System.Drawing.Drawing2D
Imports hssNET
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Initialize"

    'Orientation Structure

    'Pseudo Database Structure

    'Grid Variables

    'Detect User Mistakes Variables

    'Display Bitmap Variables

    'Activate / Deactivate Variables

    'Resize Variables

#End Region

#Region "Grid Find Functions"
    ''' <summary>
    ''' Returns True if any box, column or row holds a repeated non-zero digit, without drawing
    ''' anything. All three checks always run because none of the calls is skipped. Each check still
    ''' sets intErrorColor and calls SetPenColors, so after this returns intErrorColor holds 10 from
    ''' the row check.
    ''' </summary>
    Private Function DoesGridContainRowColumn3x3Errors() As Boolean
        Dim flgError As Boolean
        Dim result As Boolean

        result = Check3x3GridsForDuplicatesRoutine(False)
        If result = True Then flgError = True
        result = CheckColumnsForDuplicatesRoutine(False)
        If result = True Then flgError = True
        result = CheckRowsForDuplicatesRoutine(False)
        If result = True Then flgError = True

        Return flgError
    End Function
    ''' <summary>
    ''' Scans each of the nine boxes and returns True if any box contains a non-zero digit more than
    ''' once. When ShowErrorsOnGrid is True, each offending box is outlined on objDisplay_Grid and
    ''' the picture box is refreshed. The pens are disposed whether or not anything was drawn.
    ''' </summary>
    Private Function Check3x3GridsForDuplicatesRoutine(ByVal ShowErrorsOnGrid As Boolean) As Boolean
        ' Check if any 3x3 grid has Duplicates
        Dim iXXXXXX As Integer, iYYYYYY As Integer
        Dim iXXXXXX_Check As Integer, iYYYYYY_Check As Integer
        Dim Check_dcount As Integer
        Dim iXXXXXX_True As Integer, iYYYYYY_True As Integer
        ' Flags are indexed (box column band 1..3, box row band 1..3). Index 0 of each dimension
        ' is never used.
        Dim ErrDetect(3, 3) As Boolean
        Dim Dr1 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim Pe1 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim Pe2 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim flgError As Boolean

        ' Colour index 3 is used for box errors, 2 for columns and 10 for rows. SetPenColors runs
        ' before any drawing.
        intErrorColor = 3
        SetPenColors((intErrorColor))
        ' Outer Loop checks all the 3x3 grids
        iXXXXXX_True = 1
        ' The box origins step by 3 from 1, giving 1, 4 and 7 on each axis. The test "> 7" stops
        ' the loop after the third box.
        Do Until iXXXXXX_True > 7
            iYYYYYY_True = 1
            Do Until iYYYYYY_True > 7
                ' Inner Loop Checks one 3x3 grid
                For iXXXXXX = iXXXXXX_True To iXXXXXX_True + 2
                    For iYYYYYY = iYYYYYY_True To iYYYYYY_True + 2
                        ' Empty cells are skipped entirely. Without this, two blanks in a box
                        ' would compare equal and be reported as a duplicate.
                        If GridCells(iXXXXXX, iYYYYYY) = 0 Then GoTo ItisZeroSoLeave
                        ' NOTE TO SELF - IF IT IS ZERO THEN IGNORE THIS GRID POINT COMPARISON
                        Check_dcount = 0
                        For iXXXXXX_Check = iXXXXXX_True To iXXXXXX_True + 2
                            For iYYYYYY_Check = iYYYYYY_True To iYYYYYY_True + 2
                                ' The scan includes the cell itself, so a unique digit counts
                                ' exactly 1. A count of 2 or more means a repeat. For example,
                                ' with two 5s in a box, each 5 reaches a count of 2 during its own
                                ' scan, so the same flag is simply set twice.
                                If GridCells(iXXXXXX, iYYYYYY) = GridCells(iXXXXXX_Check, iYYYYYY_Check) Then
                                    Check_dcount = Check_dcount + 1
                                    If Check_dcount > 1 Then
                                        flgError = True
                                        ' The cell's column band (1-3, 4-6, 7-9) and row band pick
                                        ' the box flag. Because the cell lies inside the box being
                                        ' scanned, this is always that box. For example, cell
                                        ' (5,8) sets ErrDetect(2,3).
                                        Select Case iXXXXXX
                                            Case 1, 2, 3
                                                Select Case iYYYYYY
                                                    Case 1, 2, 3
                                                        ErrDetect(1, 1) = True
                                                    Case 4, 5, 6
                                                        ErrDetect(1, 2) = True
                                                    Case 7, 8, 9
                                                        ErrDetect(1, 3) = True
                                                End Select
                                            Case 4, 5, 6
                                                Select Case iYYYYYY
                                                    Case 1, 2, 3
                                                        ErrDetect(2, 1) = True
                                                    Case 4, 5, 6
                                                        ErrDetect(2, 2) = True
                                                    Case 7, 8, 9
                                                        ErrDetect(2, 3) = True
                                                End Select
                                            Case 7, 8, 9
                                                Select Case iYYYYYY
                                                    Case 1, 2, 3
                                                        ErrDetect(3, 1) = True
                                                    Case 4, 5, 6
                                                        ErrDetect(3, 2) = True
                                                    Case 7, 8, 9
                                                        ErrDetect(3, 3) = True
                                                End Select
                                        End Select
                                    End If
                                End If
                            Next iYYYYYY_Check
                        Next iXXXXXX_Check
ItisZeroSoLeave:
                    Next iYYYYYY
                Next iXXXXXX
                iYYYYYY_True = iYYYYYY_True + 3
            Loop
            iXXXXXX_True = iXXXXXX_True + 3
        Loop

        ' Drawing happens only after every box has been scanned, so each flagged box is outlined
        ' once no matter how many duplicates it holds.
        If ShowErrorsOnGrid = True Then
            ' Finally highlight any error 3x3 grids
            For iXXXXXX = 1 To 3
                For iYYYYYY = 1 To 3
                    If ErrDetect(iXXXXXX, iYYYYYY) = True Then
                        Dr1.Color = ColM1
                        Pe1.Color = ColM3
                        Pe2.Color = ColM4
                        ' Each box's left edge is AdjustedDispVal(band*3) + (band-1)*CellSize*3,
                        ' and the same formula gives the top edge. For example, for band 2 with
                        ' CellSize 20 it is AdjustedDispVal(6) + 60. QVGA draws two nested
                        ' rectangles offset by 2 and 3. The other layouts draw three, offset by 1,
                        ' 2 and 3 and shrinking by 2, 4 and 6, so Pe2 is only drawn here.
                        If Orientation.LandscapeQVGA = True Then
                            ' LandscapeQVGA orientation
                            objDisplay_Grid.DrawRectangle(Dr1, (((AdjustedDispVal(((iXXXXXX) * 3))) + (((iXXXXXX) - 1) * CellSize * 3) + 2)), (((AdjustedDispVal(((iYYYYYY) * 3))) + (((iYYYYYY) - 1) * CellSize * 3) + 2)), ((CellSize * 3) - 2), ((CellSize * 3) - 2))
                            objDisplay_Grid.DrawRectangle(Pe1, (((AdjustedDispVal(((iXXXXXX) * 3))) + (((iXXXXXX) - 1) * CellSize * 3) + 3)), ((AdjustedDispVal(((iYYYYYY) * 3))) + (((iYYYYYY) - 1) * CellSize * 3) + 3), ((CellSize * 3) - 4), ((CellSize * 3) - 4))
                        Else
                            ' PortraitVGA / LandscapeVGA orientation
                            objDisplay_Grid.DrawRectangle(Dr1, (((AdjustedDispVal(((iXXXXXX) * 3))) + (((iXXXXXX) - 1) * CellSize * 3) + 1)), (((AdjustedDispVal(((iYYYYYY) * 3))) + (((iYYYYYY) - 1) * CellSize * 3) + 1)), ((CellSize * 3) - 2), ((CellSize * 3) - 2))
                            objDisplay_Grid.DrawRectangle(Pe1, (((AdjustedDispVal(((iXXXXXX) * 3))) + (((iXXXXXX) - 1) * CellSize * 3) + 2)), ((AdjustedDispVal(((iYYYYYY) * 3))) + (((iYYYYYY) - 1) * CellSize * 3) + 2), ((CellSize * 3) - 4), ((CellSize * 3) - 4))
                            objDisplay_Grid.DrawRectangle(Pe2, (((AdjustedDispVal(((iXXXXXX) * 3))) + (((iXXXXXX) - 1) * CellSize * 3) + 3)), ((AdjustedDispVal(((iYYYYYY) * 3))) + (((iYYYYYY) - 1) * CellSize * 3) + 3), ((CellSize * 3) - 6), ((CellSize * 3) - 6))
                        End If
                        ' The bitmap is assigned back to the picture box after each outline so the
                        ' control shows the newly drawn rectangles.
                        picSuDokuGrid.Image = objDisplayBitmap_Grid
                    End If
                Next iYYYYYY
            Next iXXXXXX
        End If

        ' The three pens are created on every call and released here before returning.
        Dr1.Dispose() : Pe1.Dispose() : Pe2.Dispose()
        Return flgError
    End Function
    ''' <summary>
    ''' Works like the box check but for columns. For each non-zero cell in column iXXXXXX, it
    ''' counts matches down that column (second index 1 to 9). A count above 1 flags the column and
    ''' makes the function return True.
    ''' </summary>
    Private Function CheckColumnsForDuplicatesRoutine(ByVal ShowErrorsOnGrid As Boolean) As Boolean
        ' Check for any duplicates from 1 to 9 in any column
        Dim iXXXXXX As Integer, iYYYYYY As Integer
        Dim iYYYYYY_Check As Integer
        Dim Check_dcount As Integer
        ' Entries 1 to 9 are column flags; entry 0 is unused.
        Dim ErrDetect(9) As Boolean
        Dim Dr1 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim Pe1 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim Pe2 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim flgError As Boolean

        intErrorColor = 2
        SetPenColors((intErrorColor))
        For iXXXXXX = 1 To 9
            For iYYYYYY = 1 To 9
                If GridCells(iXXXXXX, iYYYYYY) = 0 Then GoTo ItisZeroSoLeave
                ' NOTE TO SELF - IF IT IS ZERO THEN IGNORE THIS GRID POINT COMPARISON
                Check_dcount = 0
                ' The cell itself is among the nine compared, so a count of 1 is normal and only a
                ' second match marks a duplicate.
                For iYYYYYY_Check = 1 To 9
                    If GridCells(iXXXXXX, iYYYYYY_Check) = GridCells(iXXXXXX, iYYYYYY) Then
                        Check_dcount = Check_dcount + 1
                        If Check_dcount > 1 Then
                            flgError = True
                            ErrDetect(iXXXXXX) = True
                        End If
                    End If
                Next iYYYYYY_Check
ItisZeroSoLeave:
            Next iYYYYYY
        Next iXXXXXX

        ' A flagged column is drawn as a tall rectangle. Its x position is AdjustedDispVal(col) +
        ' (col-1)*CellSize plus a small offset, the top is fixed near 0, and the height spans all
        ' nine cells (CellSize*9). QVGA draws two rectangles and the other layouts draw three.
        If ShowErrorsOnGrid = True Then
            For iXXXXXX = 1 To 9
                If ErrDetect(iXXXXXX) = True Then
                    Dr1.Color = ColM1
                    Pe1.Color = ColM3
                    Pe2.Color = ColM4
                    If Orientation.LandscapeQVGA = True Then
                        ' LandscapeQVGA orientation
                        objDisplay_Grid.DrawRectangle(Dr1, (((AdjustedDispVal((iXXXXXX))) + ((iXXXXXX) - 1) * CellSize) + 2), 2, (CellSize - 2), (CellSize * 9))
                        objDisplay_Grid.DrawRectangle(Pe1, (((AdjustedDispVal((iXXXXXX))) + ((iXXXXXX) - 1) * CellSize) + 3), 3, (CellSize - 4), ((CellSize * 9) - 2))
                    Else
                        ' PortraitVGA / LandscapeVGA orientation
                        objDisplay_Grid.DrawRectangle(Dr1, (((AdjustedDispVal((iXXXXXX))) + ((iXXXXXX) - 1) * CellSize) + 1), 1, (CellSize - 2), (CellSize * 9))
                        objDisplay_Grid.DrawRectangle(Pe1, (((AdjustedDispVal((iXXXXXX))) + ((iXXXXXX) - 1) * CellSize) + 2), 2, (CellSize - 4), ((CellSize * 9) - 2))
                        objDisplay_Grid.DrawRectangle(Pe2, (((AdjustedDispVal((iXXXXXX))) + ((iXXXXXX) - 1) * CellSize) + 3), 3, (CellSize - 6), ((CellSize * 9) - 4))
                    End If
                    picSuDokuGrid.Image = objDisplayBitmap_Grid
                End If
            Next iXXXXXX
        End If

        Dr1.Dispose() : Pe1.Dispose() : Pe2.Dispose()
        Return flgError
    End Function
    ''' <summary>
    ''' Mirror image of the column check. The second index is fixed and the first index varies, so
    ''' flags and rectangles are per row. A flagged row's rectangle starts near x = 0 and spans
    ''' CellSize*9 across.
    ''' </summary>
    Private Function CheckRowsForDuplicatesRoutine(ByVal ShowErrorsOnGrid As Boolean) As Boolean
        ' Check for any duplicates from 1 to 9 in any row
        Dim iXXXXXX As Integer, iYYYYYY As Integer
        Dim iXXXXXX_Check As Integer
        Dim Check_dcount As Integer
        Dim ErrDetect(9) As Boolean
        Dim Dr1 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim Pe1 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim Pe2 As Pen = New Pen(Color.FromArgb(225, 0, 0))
        Dim flgError As Boolean

        ' Colour index 10 marks row errors, so the row highlights can use colours different from
        ' those for boxes (3) and columns (2).
        intErrorColor = 10
        SetPenColors((intErrorColor))
        For iXXXXXX = 1 To 9
            For iYYYYYY = 1 To 9
                If GridCells(iXXXXXX, iYYYYYY) = 0 Then GoTo ItisZeroSoLeave
                ' NOTE TO SELF - IF IT IS ZERO THEN IGNORE THIS GRID POINT COMPARISON
                Check_dcount = 0
                For iXXXXXX_Check = 1 To 9
                    ' Compares every cell in the same row (first index 1 to 9) against the current
                    ' value, including the cell itself.
                    If GridCells(iXXXXXX_Check, iYYYYYY) = GridCells(iXXXXXX, iYYYYYY) Then
                        Check_dcount = Check_dcount + 1
                        If Check_dcount > 1 Then
                            flgError = True
                            ErrDetect(iYYYYYY) = True
                        End If
                    End If
                Next iXXXXXX_Check
ItisZeroSoLeave:
            Next iYYYYYY
        Next iXXXXXX

        If ShowErrorsOnGrid = True Then
            For iYYYYYY = 1 To 9
                If ErrDetect(iYYYYYY) = True Then
                    Dr1.Color = ColM1
                    Pe1.Color = ColM3
                    Pe2.Color = ColM4
                    If Orientation.LandscapeQVGA = True Then
                        ' LandscapeQVGA orientation
                        objDisplay_Grid.DrawRectangle(Dr1, 2, (((AdjustedDispVal((iYYYYYY))) + ((iYYYYYY) - 1) * CellSize) + 2), (CellSize * 9), (CellSize - 2))
                        objDisplay_Grid.DrawRectangle(Pe1, 3, (((AdjustedDispVal((iYYYYYY))) + ((iYYYYYY) - 1) * CellSize) + 3), ((CellSize * 9) - 2), (CellSize - 4))
                    Else
                        ' PortraitVGA / LandscapeVGA orientation
                        objDisplay_Grid.DrawRectangle(Dr1, 1, (((AdjustedDispVal((iYYYYYY))) + ((iYYYYYY) - 1) * CellSize) + 1), (CellSize * 9), (CellSize - 2))
                        objDisplay_Grid.DrawRectangle(Pe1, 2, (((AdjustedDispVal((iYYYYYY))) + ((iYYYYYY) - 1) * CellSize) + 2), ((CellSize * 9) - 2), (CellSize - 4))
                        objDisplay_Grid.DrawRectangle(Pe2, 3, (((AdjustedDispVal((iYYYYYY))) + ((iYYYYYY) - 1) * CellSize) + 3), ((CellSize * 9) - 4), (CellSize - 6))
                    End If
                    picSuDokuGrid.Image = objDisplayBitmap_Grid
                End If
            Next iYYYYYY
        End If

        Dr1.Dispose() : Pe1.Dispose() : Pe2.Dispose()
        Return flgError
    End Function
#End Region

#Region "Input Output Functions"
    ''' <summary>
    ''' Counts the non-zero cells and passes only when the count is strictly above
    ''' intCountRequiredToFail. For example, with a threshold of 16, 16 filled cells returns False
    ''' and 17 returns True. An empty grid returns False for any threshold of 0 or more.
    ''' </summary>
    Private Function DoesGridHaveEnoughNumbers(ByVal intCountRequiredToFail As Integer) As Boolean
        Dim CountedFilledCells As Integer

        For GX = 1 To 9
            For GY = 1 To 9
                Select Case GridCells(GX, GY)
                    Case 0
                        ' Ignore- Empty Cell
                    Case Else
                        CountedFilledCells = CountedFilledCells + 1
                End Select
            Next GY
        Next GX

        If CountedFilledCells <= intCountRequiredToFail Then
            ' FAIL
            Return False
        Else
            ' PASS
            Return True
        End If
    End Function
#End Region

#Region "Solve Functions"
    ''' <summary>
    ''' Builds the solver input. Cells whose GridCellsFixed value is 1 carry their GridCells digit
    ''' as text, and every other cell becomes "-".
    ''' </summary>
    Private Sub ReadProblemEnteredOwn()
        Dim iiiii As Integer, jjjjj As Integer
        ' Transfers the numbers in the GridCells array to the SuDoku problem to be solved array variable
        For iiiii = 1 To 9
            For jjjjj = 1 To 9
                ' GridCellsFixed of 0 forces "-" even if GridCells holds a digit, so only fixed
                ' cells reach the solver. Any value other than 0 or 1 matches no case, so opd
                ' keeps whatever it held before.
                Select Case GridCellsFixed(iiiii, jjjjj)
                    Case 0
                        opd(iiiii, jjjjj) = "-"
                    Case 1
                        Select Case GridCells(iiiii, jjjjj)
                            Case 0
                                opd(iiiii, jjjjj) = "-"
                            Case Else
                                opd(iiiii, jjjjj) = CStr(GridCells(iiiii, jjjjj))
                        End Select
                End Select
                ' cur starts as an exact copy of opd for every cell, including any cell that kept
                ' a previous opd value.
                cur(iiiii, jjjjj) = opd(iiiii, jjjjj)
            Next jjjjj
        Next iiiii
    End Sub
    ''' <summary>
    ''' Returns True only when all nine lines along each index of cur sum to 45. The first loop
    ''' fixes the second index and the second loop fixes the first, so 18 sums are checked in total.
    ''' </summary>
    Private Function DoProcessedSolveResultsAddUp() As Boolean
        ' Checks that every row and column in cur adds up to 45
        Dim flg As Boolean
        Dim BiiiiiG As Integer
        Dim BiiiiiZ As Integer
        Dim cnt As Integer
        For cnt = 1 To 9
            BiiiiiG = 0
            For BiiiiiZ = 1 To 9
                ' "-" and " " count as zero, so any unfilled cell pulls its line below 45. Any
                ' other entry goes through CInt and must be numeric text. For example, a line
                ' missing only its 7 sums to 38 and fails.
                If cur(BiiiiiZ, cnt) <> "-" And cur(BiiiiiZ, cnt) <> " " Then
                    BiiiiiG = BiiiiiG + CInt(cur(BiiiiiZ, cnt))
                End If
            Next BiiiiiZ
            ' One failing line is enough: flg stays True for the rest of the scan and the function
            ' returns False.
            If BiiiiiG <> 45 Then
                flg = True
            End If
        Next cnt
        For cnt = 1 To 9
            BiiiiiG = 0
            For BiiiiiZ = 1 To 9
                If cur(cnt, BiiiiiZ) <> "-" And cur(cnt, BiiiiiZ) <> " " Then
                    BiiiiiG = BiiiiiG + CInt(cur(cnt, BiiiiiZ))
                End If
            Next BiiiiiZ
            If BiiiiiG <> 45 Then
                flg = True
            End If
        Next cnt
        If flg = True Then
            Return False
        Else
            Return True
        End If
    End Function
#End Region

#Region "Transform Functions"
    ''' <summary>
    ''' Numbers the boxes 1 to 9 left to right, then top to bottom. iYYYYYY picks the band of rows
    ''' and iXXXXXX picks the position within it. For example, (5,8) falls in rows 7-9 and columns
    ''' 4-6, giving 8.
    ''' </summary>
    Private Function GetBoxNumber(ByVal iXXXXXX As Integer, ByVal iYYYYYY As Integer) As Integer
        Select Case iYYYYYY
            Case 1, 2, 3
                Select Case iXXXXXX
                    Case 1, 2, 3
                        Return 1
                    Case 4, 5, 6
                        Return 2
                    Case 7, 8, 9
                        Return 3
                End Select
            Case 4, 5, 6
                Select Case iXXXXXX
                    Case 1, 2, 3
                        Return 4
                    Case 4, 5, 6
                        Return 5
                    Case 7, 8, 9
                        Return 6
                End Select
            Case 7, 8, 9
                Select Case iXXXXXX
                    Case 1, 2, 3
                        Return 7
                    Case 4, 5, 6
                        Return 8
                    Case 7, 8, 9
                        Return 9
                End Select
        End Select
        ' Reached only when either coordinate is outside 1 to 9, so 0 means "no box".
        Return 0
    End Function
    ''' <summary>
    ''' Rotates the whole grid right. The guards are checked in a fixed order: trial over, game
    ''' finished, then already busy. The busy flag is set before any work and cleared at the end so
    ''' overlapping requests are ignored.
    ''' </summary>
    Private Sub mnuTransformRotateRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransformRotateRight.Click
        ' MsgBox style 64 shows an information icon and 48 an exclamation icon.
        ' Flags.DeactivateCausedByMessageBox is True only while the box is open.
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True : MsgBox("Your trial of SuDoku is over. Please register to continue playing!", 64, "Trial Over") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True : MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", 48, "SuDoku") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        ' The busy test comes after the two message guards, so a finished or disabled game still
        ' shows its message even during other work.
        If flgCurrentlyBusySoIgnoreUserRequest = True Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        If Flags.SoundsOn = True And Flags.TransformSoundOn = True Then Speaker1.playSound(sfxTransform)
        ' The undo entry is recorded before RightCells changes the grid, and the refresh follows
        ' so the display matches the new cells.
        UpdateUndoHistory("RIGHT", "ALL")
        RightCells(True)
        RefreshGridDisplay()
        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub
    ''' <summary>
    ''' Same guard sequence as rotate right. The undo history records "LEFT" for the whole grid
    ''' before LeftCells runs.
    ''' </summary>
    Private Sub mnuTransformRotateLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransformRotateLeft.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True : MsgBox("Your trial of SuDoku is over. Please register to continue playing!", 64, "Trial Over") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True : MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", 48, "SuDoku") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        If flgCurrentlyBusySoIgnoreUserRequest = True Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        If Flags.SoundsOn = True And Flags.TransformSoundOn = True Then Speaker1.playSound(sfxTransform)
        UpdateUndoHistory("LEFT", "ALL")
        LeftCells(True)
        RefreshGridDisplay()
        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub
    ''' <summary>
    ''' Same guard sequence. It records "FLIP" for the whole grid, then calls FlipCells and redraws.
    ''' </summary>
    Private Sub mnuTransformRotateFlip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransformRotateFlip.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True : MsgBox("Your trial of SuDoku is over. Please register to continue playing!", 64, "Trial Over") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True : MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", 48, "SuDoku") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        If flgCurrentlyBusySoIgnoreUserRequest = True Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        If Flags.SoundsOn = True And Flags.TransformSoundOn = True Then Speaker1.playSound(sfxTransform)
        UpdateUndoHistory("FLIP", "ALL")
        FlipCells(True)
        RefreshGridDisplay()
        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub
    ''' <summary>
    ''' Same guard sequence. It records "MIRROR" for the whole grid, then calls MirrorCells and
    ''' redraws.
    ''' </summary>
    Private Sub mnuTransformRotateMirror_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransformRotateMirror.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True : MsgBox("Your trial of SuDoku is over. Please register to continue playing!", 64, "Trial Over") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True : MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", 48, "SuDoku") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        If flgCurrentlyBusySoIgnoreUserRequest = True Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        If Flags.SoundsOn = True And Flags.TransformSoundOn = True Then Speaker1.playSound(sfxTransform)
        UpdateUndoHistory("MIRROR", "ALL")
        MirrorCells(True)
        RefreshGridDisplay()
        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub
#End Region

#Region "Undo Functions"
    ''' <summary>
    ''' Undoes the last move. It checks the busy flag before the finished-game check, which is the
    ''' reverse of the transform handlers.
    ''' </summary>
    Private Sub mnuUndoLastMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndoLastMove.Click
        ' The timers are switched over before the busy test, so they change even when the undo
        ' itself is then ignored.
        timFlashHint.Enabled = False : timRandom.Enabled = True
        ' While another operation is running, the only effect is that the persistent "what goes in
        ' this cell" hint is turned off.
        If flgCurrentlyBusySoIgnoreUserRequest = True Then TurnPersistentHintsOff() : Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        If Flags.GameFinishedSuDokuComplete = True Then
            ' The busy flag was already set above, so this exit must clear it or every later
            ' request would be ignored.
            Flags.DeactivateCausedByMessageBox = True : MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", 48, "SuDoku") : Flags.DeactivateCausedByMessageBox = False : flgCurrentlyBusySoIgnoreUserRequest = False : Exit Sub
        End If
        ' The grid is redrawn before UndoMove runs.
        RefreshGridDisplay()
        UndoMove(True)
        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub
    Private Sub TurnPersistentHintsOff()
        HintFlags.WhatGoesInThisCell_BaseSuDoku = False
    End Sub
#End Region

#Region "Statistics Functions"
    ''' <summary>
    ''' Each advanced-statistics menu item just calls the display routine for its level.
    ''' </summary>
    Private Sub mnuASSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuASSimple.Click
        Display_Advanced_Stats_Simple_Level()
    End Sub
    Private Sub mnuASEasy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuASEasy.Click
        Display_Advanced_Stats_Easy_Level()
    End Sub
    Private Sub mnuASMedium_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuASMedium.Click
        Display_Advanced_Stats_Medium_Level()
    End Sub
    Private Sub mnuASHard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuASHard.Click
        Display_Advanced_Stats_Hard_Level()
    End Sub
    Private Sub mnuASVeryHard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuASVeryHard.Click
        Display_Advanced_Stats_VeryHard_Level()
    End Sub
    Private Sub mnuASMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuASMaster.Click
        Display_Advanced_Stats_Master_Level()
    End Sub
    ''' <summary>
    ''' Resets every level's statistics after a Yes/No confirmation, then saves them.
    ''' </summary>
    Private Sub mnuResetStatistics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetStatistics.Click
        Flags.DeactivateCausedByMessageBox = True
        ' Style 36 is a Yes/No question box, and a return value of 7 means No.
        Dim cnt As Integer = CInt(MsgBox("Are you sure you want to reset all the gameplay statistics ?", 36, "Reset Stats"))
        Flags.DeactivateCausedByMessageBox = False
        If cnt = 7 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' The database is read first so that fields not reset below keep their stored values when
        ' it is written back.
        ReadPseudoDatabase()
        ' Averages and maximums are set to "0" and minimums to "100000000". A lower-than
        ' comparison against the first new result would then replace the minimum. Each line covers
        ' one level, as its trailing comment shows.
        PseudoDB.f092_atsl = "0" : PseudoDB.f093_assl = "0" : PseudoDB.f094_minssl = "100000000" : PseudoDB.f095_maxssl = "0" : PseudoDB.f096_mintsl = "100000000" : PseudoDB.f097_maxtsl = "0" 'Simple
        PseudoDB.f098_atel = "0" : PseudoDB.f099_asel = "0" : PseudoDB.f100_minsel = "100000000" : PseudoDB.f101_maxsel = "0" : PseudoDB.f102_mintel = "100000000" : PseudoDB.f103_maxtel = "0" 'Easy
        PseudoDB.f104_atml = "0" : PseudoDB.f105_asml = "0" : PseudoDB.f106_minsml = "100000000" : PseudoDB.f107_maxsml = "0" : PseudoDB.f108_mintml = "100000000" : PseudoDB.f109_maxtml = "0" 'Medium
        PseudoDB.f110_athl = "0" : PseudoDB.f111_ashl = "0" : PseudoDB.f112_minshl = "100000000" : PseudoDB.f113_maxshl = "0" : PseudoDB.f114_minthl = "100000000" : PseudoDB.f115_maxthl = "0" 'Hard
        PseudoDB.f116_atvhl = "0" : PseudoDB.f117_asvhl = "0" : PseudoDB.f118_minsvhl = "100000000" : PseudoDB.f126_maxsvhl = "0" : PseudoDB.f127_mintvhl = "100000000" : PseudoDB.f128_maxtvhl = "0" 'VeryHard
        PseudoDB.f124_atmasl = "0" : PseudoDB.f125_asmasl = "0" : PseudoDB.f123_minsmasl = "100000000" : PseudoDB.f122_maxsmasl = "0" : PseudoDB.f121_mintmasl = "100000000" : PseudoDB.f120_maxtmasl = "0" 'Master
        ' Each level's completed-game count is cleared both in Flags and in its matching PseudoDB
        ' field, so the two stay in step once written.
        Flags.GamesCompleted0 = 0 : PseudoDB.f071_opt60 = "0" : Flags.GamesCompleted1 = 0 : PseudoDB.f072_opt61 = "0" : Flags.GamesCompleted2 = 0 : PseudoDB.f073_opt62 = "0" : Flags.GamesCompleted3 = 0 : PseudoDB.f074_opt63 = "0" : Flags.GamesCompleted4 = 0 : PseudoDB.f075_opt64 = "0" : Flags.GamesCompleted5 = 0 : PseudoDB.f076_opt65 = "0" 'Games Completed
        ' Only this call makes the reset persistent; the assignments above change the in-memory
        ' PseudoDB only.
        WritePseudoDatabase()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reads the stored Simple-level figures, converting the PseudoDB text with CDbl, and shows
    ''' them in one message box. The completed-game count comes from Flags.GamesCompleted0 rather
    ''' than PseudoDB.
    ''' </summary>
    Private Sub Display_Advanced_Stats_Simple_Level()
        ReadPseudoDatabase()
        Dim intGamesCompleted As Double, iQs As String
        Dim SimpleLevelHighTime As Double, SimpleLevelLowTime As Double, SimpleLevelHighScore As Double, SimpleLevelLowScore As Double, SimpleLevelAverageTime As Double, SimpleLevelAverageScore As Double
        intGamesCompleted = Flags.GamesCompleted0
        SimpleLevelHighTime = CDbl(PseudoDB.f097_maxtsl)
        SimpleLevelLowTime = CDbl(PseudoDB.f096_mintsl)
        SimpleLevelHighScore = CDbl(PseudoDB.f095_maxssl)
        SimpleLevelLowScore = CDbl(PseudoDB.f094_minssl)
        SimpleLevelAverageTime = CDbl(PseudoDB.f092_atsl)
        SimpleLevelAverageScore = CDbl(PseudoDB.f093_assl)
        ' Display all Advanced Stats of Simple Level
        iQs = ""
        ' With no completed games the stored figures would be the reset seeds (0 and 100000000),
        ' so a short notice is shown instead and the routine exits.
        If intGamesCompleted = 0 Then
            iQs = iQs & "Advanced Stats: Simple Level" & vbLf & vbCr
            iQs = iQs & "None Available. You have yet to complete a SuDoku at this level!" & vbLf & vbCr
            Flags.DeactivateCausedByMessageBox = True : MsgBox(iQs, 64, "Advanced Statistics") : Flags.DeactivateCausedByMessageBox = False : Exit Sub
        End If
        ' Each line is followed by vbLf and vbCr. The empty strings add blank spacer lines between
        ' groups.
        iQs = iQs & "Advanced Stats: Simple Level" & vbLf & vbCr
        iQs = iQs & "" & vbLf & vbCr
        iQs = iQs & "Games Played: " & CStr(intGamesCompleted) & vbLf & vbCr
        iQs = iQs & "" & vbLf & vbCr
        iQs = iQs & "Best Score: " & CStr(SimpleLevelHighScore) & vbLf & vbCr
        iQs = iQs & "Worst Score: " & CStr(SimpleLevelLowScore) & vbLf & vbCr
        iQs = iQs & "Average Score: " & CStr(SimpleLevelAverageScore) & vbLf & vbCr
        iQs = iQs & "" & vbLf & vbCr
        ' Fastest uses the stored minimum time and slowest the stored maximum, while best score
        ' uses the maximum score and worst the minimum.
        iQs = iQs & "Fastest Time: " & FormatDispTime(SimpleLevelLowTime) & vbLf & vbCr
        iQs = iQs & "Slowest Time: " & FormatDispTime(SimpleLevelHighTime) & vbLf & vbCr
        iQs = iQs & "Average Time: " & FormatDispTime(SimpleLevelAverageTime) & vbLf & vbCr
        Flags.DeactivateCausedByMessageBox = True : MsgBox(iQs, 64, "Advanced Statistics") : Flags.DeactivateCausedByMessageBox = False
    End Sub
#End Region

End Class
