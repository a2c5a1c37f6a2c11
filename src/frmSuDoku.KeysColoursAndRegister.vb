' Handles keyboard navigation, the candidate hint, pen-colour and backlight menu options and
' registration for the SuDoku form. Arrow keys move the Selector within 1..9 and pass the new cell
' to ProcessPosition. ProcessPosition records the cell and its 3x3 box, or hands it to
' WhatGoesInThisCell when the cell hint is active. Every key and colour handler first checks the
' trial-over and game-finished flags, in that order, and stops with a message box if either is
' set. Settings are saved by reading PseudoDB, changing one field and writing it back.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Math
Imports System.Drawing.Color
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports hSS = hssNET.SerialStream
Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the hint for one cell: pink bands along its row, column and 3x3 box, then the digits 1
    ''' to 9 that no other cell in that row, column or box already holds, laid out in a 3x3 pattern
    ''' inside the cell. cX is the column and cY the row, both 1 to 9.
    ''' </summary>
    Private Sub WhatGoesInThisCell(ByVal cX As Integer, ByVal cY As Integer)

        Dim intBoxID As Integer
        Dim intXGridStart As Integer, intYGridStart As Integer
        Dim y As Integer
        Dim intCellXCoord As Integer, intCellYCoord As Integer
        ' Indexed directly by digit value, so slots 1 to 9 are used and slot 0 stays False; a True
        ' slot means the digit is already placed in the row, column or box.
        Dim blnIsUsed(9) As Boolean
        Dim intXLoc As Integer, intYLoc As Integer
        ' Created per call and disposed at the end of the method, after all the fills that use it.
        Dim brush As New SolidBrush(FromArgb(255, 125, 125))

        GridObject_CLS()
        ' Pixel top of row cY is 10 + (cY - 1) * CellSize plus AdjustedDispVal(cY), the extra
        ' offset for that row; a 7-pixel band 236 wide is filled across the whole grid at that
        ' height.
        intYLoc = 10 + ((cY - 1) * CellSize) + AdjustedDispVal(cY)
        objDisplay_Grid.FillRectangle(brush, 0, intYLoc, 236, 7)
        ' Same formula for the column, giving a 7-pixel band 237 tall down the whole grid at
        ' column cX.
        intXLoc = 10 + ((cX - 1) * CellSize) + AdjustedDispVal(cX)
        objDisplay_Grid.FillRectangle(brush, intXLoc, 0, 7, 237)

        ' The box number picks both the box's pixel origin (first Select) and its cell origin
        ' (second Select), so both tables must use the same numbering.
        intBoxID = GetBoxNumber(cX, cY)

        ' Pixel origins gain one extra pixel per box boundary crossed: 11 for the first box column
        ' or row, 12 + 3 * CellSize for the second, 13 + 6 * CellSize for the third. Box 6, for
        ' example, gives x = 13 + 6 * CellSize and y = 12 + 3 * CellSize.
        Select Case intBoxID
            Case 1 : intXLoc = 11 : intYLoc = 11
            Case 2 : intXLoc = 12 + (CellSize * 3) : intYLoc = 11
            Case 3 : intXLoc = 13 + (CellSize * 6) : intYLoc = 11
            Case 4 : intXLoc = 11 : intYLoc = 12 + (CellSize * 3)
            Case 5 : intXLoc = 12 + (CellSize * 3) : intYLoc = 12 + (CellSize * 3)
            Case 6 : intXLoc = 13 + (CellSize * 6) : intYLoc = 12 + (CellSize * 3)
            Case 7 : intXLoc = 11 : intYLoc = 13 + (CellSize * 6)
            Case 8 : intXLoc = 12 + (CellSize * 3) : intYLoc = 13 + (CellSize * 6)
            Case 9 : intXLoc = 13 + (CellSize * 6) : intYLoc = 13 + (CellSize * 6)
        End Select

        ' Three horizontal and three vertical 77-pixel strips, one per row and column of the box,
        ' each CellSize apart, shade the box the same way as the row and column bands.
        objDisplay_Grid.FillRectangle(brush, intXLoc - 10, intYLoc - 1, 77, 7)
        objDisplay_Grid.FillRectangle(brush, intXLoc - 10, intYLoc - 1 + (CellSize * 1), 77, 7)
        objDisplay_Grid.FillRectangle(brush, intXLoc - 10, intYLoc - 1 + (CellSize * 2), 77, 7)
        objDisplay_Grid.FillRectangle(brush, intXLoc - 1, intYLoc - 10, 7, 77)
        objDisplay_Grid.FillRectangle(brush, intXLoc - 1 + (CellSize * 1), intYLoc - 10, 7, 77)
        objDisplay_Grid.FillRectangle(brush, intXLoc - 1 + (CellSize * 2), intYLoc - 10, 7, 77)

        ' Called after the pink strips are filled, so whatever it draws lands on top of them
        ' rather than being hidden.
        Display_GridObject()

        ' The target cell is blanked white, then outlined twice; the second rectangle is 1 pixel
        ' further out and 2 pixels larger, giving a two-pixel border.
        objDisplay_Grid.FillRectangle(WhiteBrush, ((cX * CellSize) - CellSize) + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + AdjustedDispVal(cY), CellSize, CellSize)
        objDisplay_Grid.DrawRectangle(BlackPen, ((cX * CellSize) - CellSize) + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + AdjustedDispVal(cY), CellSize, CellSize)
        objDisplay_Grid.DrawRectangle(BlackPen, ((cX * CellSize) - CellSize) - 1 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) - 1 + AdjustedDispVal(cY), CellSize + 2, CellSize + 2)


        'Scan vertically (looking for numbers) [these are all the numbers in the same column in the grid]
        For y = 1 To 9
            ' A value of 0 means an empty cell and is skipped; values 1 to 9 mark their own slot
            ' in blnIsUsed, so a stored value above 9 would fall outside the array.
            If GridCells(cX, y) > 0 Then
                blnIsUsed(GridCells(cX, y)) = True
            End If
        Next

        'Scan horizontally (looking for numbers) [these are all the numbers in the same row in the grid]
        For y = 1 To 9
            If GridCells(y, cY) > 0 Then
                blnIsUsed(GridCells(y, cY)) = True
            End If
        Next

        'SCAN 3 X 3 BOX
        Select Case intBoxID
            ' Cell origin of each box: rows and columns start at 1, 4 or 7. Box 8 starts at column
            ' 4, row 7 and covers columns 4 to 6, rows 7 to 9.
            Case 1 : intXGridStart = 1 : intYGridStart = 1
            Case 2 : intXGridStart = 4 : intYGridStart = 1
            Case 3 : intXGridStart = 7 : intYGridStart = 1
            Case 4 : intXGridStart = 1 : intYGridStart = 4
            Case 5 : intXGridStart = 4 : intYGridStart = 4
            Case 6 : intXGridStart = 7 : intYGridStart = 4
            Case 7 : intXGridStart = 1 : intYGridStart = 7
            Case 8 : intXGridStart = 4 : intYGridStart = 7
            Case 9 : intXGridStart = 7 : intYGridStart = 7
        End Select

        ' Walks the nine cells of the box; the target cell's own value is included here, just as
        ' it is in the row and column scans.
        For intCellXCoord = intXGridStart To intXGridStart + 2
            For intCellYCoord = intYGridStart To intYGridStart + 2
                If GridCells(intCellXCoord, intCellYCoord) > 0 Then
                    blnIsUsed(GridCells(intCellXCoord, intCellYCoord)) = True
                End If
            Next
        Next

        ' Each free digit n is drawn at column (n - 1) Mod 3 and row (n - 1) \ 3 of the cell, 8
        ' pixels per step from a 2-pixel margin: digit 1 sits at +2,+2, digit 5 at +10,+10, digit
        ' 9 at +18,+18.
        If blnIsUsed(1) = False Then DrawAMemo(1, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + AdjustedDispVal(cY), "Black")
        If blnIsUsed(2) = False Then DrawAMemo(2, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + 8 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + AdjustedDispVal(cY), "Black")
        If blnIsUsed(3) = False Then DrawAMemo(3, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + 16 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + AdjustedDispVal(cY), "Black")

        If blnIsUsed(4) = False Then DrawAMemo(4, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + 8 + AdjustedDispVal(cY), "Black")
        If blnIsUsed(5) = False Then DrawAMemo(5, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + 8 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + 8 + AdjustedDispVal(cY), "Black")
        If blnIsUsed(6) = False Then DrawAMemo(6, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + 16 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + 8 + AdjustedDispVal(cY), "Black")

        If blnIsUsed(7) = False Then DrawAMemo(7, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + 16 + AdjustedDispVal(cY), "Black")
        If blnIsUsed(8) = False Then DrawAMemo(8, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + 8 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + 16 + AdjustedDispVal(cY), "Black")
        If blnIsUsed(9) = False Then DrawAMemo(9, objDisplay_Grid, ((cX * CellSize) - CellSize) + 2 + 16 + AdjustedDispVal(cX), ((cY * CellSize) - CellSize) + 2 + 16 + AdjustedDispVal(cY), "Black")

        ' Reassigning the bitmap to the picture box shows the finished drawing on screen.
        picSuDokuGrid.Image = objDisplayBitmap_Grid
        brush.Dispose()
    End Sub

    ''' <summary>
    ''' Enter and the four arrow keys each run the same gates: a click sound only when both the
    ''' sound menu and the grid-click flag are on, the hint-flash timer stopped, the random timer
    ''' started, then the trial-over and finished checks. Other keys are ignored.
    ''' </summary>
    Private Sub frmSuDoku_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.Enter
                ' Enter uses the press-down sound; arrow keys use the grid click sound.
                If mnuSoundsOnOrOff.Checked = True And Flags.GridClickSoundOn = True Then
                    Speaker1.playSound(sfxPressDown)
                End If
                timFlashHint.Enabled = False
                timRandom.Enabled = True
                If flgDisableSuDoku = True Then
                    ' The flag is raised only while the modal box is open and cleared straight
                    ' after, so code that reads it can tell a form deactivation came from this
                    ' message box.
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GameFinishedSuDokuComplete = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                ' A pending refresh is cleared before RefreshGridDisplay runs, so each request is
                ' handled once.
                If Flags.GridNeedsARefresh = True Then
                    Flags.GridNeedsARefresh = False
                    RefreshGridDisplay()
                End If
                ' Enter only toggles candidate-edit mode; timSelector_Tick reads this flag to
                ' choose the memo selector images.
                If Flags.EditCandidateMode = True Then
                    Flags.EditCandidateMode = False
                Else
                    Flags.EditCandidateMode = True
                End If

            Case Keys.Up 'Move Up

                If mnuSoundsOnOrOff.Checked = True And Flags.GridClickSoundOn = True Then
                    Speaker1.playSound(sfxClickGrid)
                End If
                timFlashHint.Enabled = False
                timRandom.Enabled = True
                If flgDisableSuDoku = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GameFinishedSuDokuComplete = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GridNeedsARefresh = True Then
                    Flags.GridNeedsARefresh = False
                    RefreshGridDisplay()
                End If
                ' Moves are clamped to the grid: Up on row 1 leaves Y at 1, but ProcessPosition
                ' and PositionSelector still run for the unchanged cell.
                If Selector.Y > 1 Then
                    Selector.Y = Selector.Y - 1
                End If
                ProcessPosition(Selector.X, Selector.Y)
                PositionSelector()

            Case Keys.Down 'Move Down
                If mnuSoundsOnOrOff.Checked = True And Flags.GridClickSoundOn = True Then
                    Speaker1.playSound(sfxClickGrid)
                End If
                timFlashHint.Enabled = False
                timRandom.Enabled = True
                If flgDisableSuDoku = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GameFinishedSuDokuComplete = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GridNeedsARefresh = True Then
                    Flags.GridNeedsARefresh = False
                    RefreshGridDisplay()
                End If
                ' Down stops at row 9.
                If Selector.Y < 9 Then
                    Selector.Y = Selector.Y + 1
                End If
                ProcessPosition(Selector.X, Selector.Y)
                PositionSelector()

            Case Keys.Left 'Move Left
                If mnuSoundsOnOrOff.Checked = True And Flags.GridClickSoundOn = True Then
                    Speaker1.playSound(sfxClickGrid)
                End If
                timFlashHint.Enabled = False
                timRandom.Enabled = True
                If flgDisableSuDoku = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GameFinishedSuDokuComplete = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GridNeedsARefresh = True Then
                    Flags.GridNeedsARefresh = False
                    RefreshGridDisplay()
                End If
                ' Left stops at column 1.
                If Selector.X > 1 Then
                    Selector.X = Selector.X - 1
                End If
                ProcessPosition(Selector.X, Selector.Y)
                PositionSelector()

            Case Keys.Right 'Move Right
                If mnuSoundsOnOrOff.Checked = True And Flags.GridClickSoundOn = True Then
                    Speaker1.playSound(sfxClickGrid)
                End If
                timFlashHint.Enabled = False
                timRandom.Enabled = True
                If flgDisableSuDoku = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GameFinishedSuDokuComplete = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                If Flags.GridNeedsARefresh = True Then
                    Flags.GridNeedsARefresh = False
                    RefreshGridDisplay()
                End If
                ' Right stops at column 9.
                If Selector.X < 9 Then
                    Selector.X = Selector.X + 1
                End If
                ProcessPosition(Selector.X, Selector.Y)
                PositionSelector()

        End Select
    End Sub

    ''' <summary>
    ''' Takes the cell the selector has just moved to. A busy flag stops re-entry while a call is
    ''' running; every exit path clears it again so later key presses are not ignored for good.
    ''' </summary>
    Private Sub ProcessPosition(ByVal xCoord As Integer, ByVal YCoord As Integer)

        If flgCurrentlyBusySoIgnoreUserRequest = True Then
            Exit Sub
        Else
            flgCurrentlyBusySoIgnoreUserRequest = True
        End If

        ' Cells marked 1 in GridCellsFixed are skipped entirely, so intKeypadXCoord,
        ' intKeypadYCoord and BoxIsNo keep their previous values.
        If GridCellsFixed(xCoord, YCoord) = 1 Then
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If

        'CHECK HINTS
        'WhatGoesInThisCell
        If HintFlags.WhatGoesInThisCell_BaseSuDoku = True Then
            ' With the cell hint on, the hint is drawn and the method returns before the keypad
            ' coordinates and box number are updated.
            WhatGoesInThisCell(xCoord, YCoord)
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If


        ' These fields record the last editable cell chosen, for use by other code in the form.
        intKeypadXCoord = xCoord
        intKeypadYCoord = YCoord

        ' Row band picks the box row and column band picks the box column: x = 5, y = 8 falls in
        ' rows 7-9 and columns 4-6, giving box 8. Values outside 1 to 9 leave BoxIsNo unchanged.
        Select Case YCoord
            Case 1, 2, 3
                Select Case xCoord
                    Case 1, 2, 3 : BoxIsNo = 1
                    Case 4, 5, 6 : BoxIsNo = 2
                    Case 7, 8, 9 : BoxIsNo = 3
                End Select
            Case 4, 5, 6
                Select Case xCoord
                    Case 1, 2, 3 : BoxIsNo = 4
                    Case 4, 5, 6 : BoxIsNo = 5
                    Case 7, 8, 9 : BoxIsNo = 6
                End Select
            Case 7, 8, 9
                Select Case xCoord
                    Case 1, 2, 3 : BoxIsNo = 7
                    Case 4, 5, 6 : BoxIsNo = 8
                    Case 7, 8, 9 : BoxIsNo = 9
                End Select
        End Select

        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub

    ''' <summary>
    ''' Clears all six colour items and then checks the one matching intPenColorSelected (1 gray to
    ''' 6 blue), so at most one is checked; any other value leaves none checked.
    ''' </summary>
    Private Sub SetToCheckedPenColorMenu()

        mnuNumbersAreGray.Checked = False
        mnuNumbersAreRed.Checked = False
        mnuNumbersAreOrange.Checked = False
        mnuNumbersAreYellow.Checked = False
        mnuNumbersAreGreen.Checked = False
        mnuNumbersAreBlue.Checked = False
        Select Case intPenColorSelected
            Case 1
                mnuNumbersAreGray.Checked = True
            Case 2
                mnuNumbersAreRed.Checked = True
            Case 3
                mnuNumbersAreOrange.Checked = True
            Case 4
                mnuNumbersAreYellow.Checked = True
            Case 5
                mnuNumbersAreGreen.Checked = True
            Case 6
                mnuNumbersAreBlue.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Pen-colour handlers differ only in their item and number. After the trial-over and finished
    ''' gates, clicking the item that is already checked does nothing, not even a sound.
    ''' </summary>
    Private Sub mnuNumbersAreGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNumbersAreGray.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If mnuNumbersAreGray.Checked = True Then
            Exit Sub
        End If
        ' Menu sounds depend on Flags.SoundsOn alone, unlike grid sounds, which also need the
        ' sound menu item checked.
        If Flags.SoundsOn = True Then
            Speaker1.playSound(sfxMenuPop)
        End If
        intPenColorSelected = 1
        ' The store is read first so the write keeps its other fields as last read; f014_opt3
        ' holds the colour as the same digit as intPenColorSelected, here "1".
        ReadPseudoDatabase() : PseudoDB.f014_opt3 = "1" : WritePseudoDatabase()
        SetToCheckedPenColorMenu()
    End Sub

    ''' <summary>
    ''' Red is colour 2, stored as "2".
    ''' </summary>
    Private Sub mnuNumbersAreRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNumbersAreRed.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If mnuNumbersAreRed.Checked = True Then
            Exit Sub
        End If
        If Flags.SoundsOn = True Then
            Speaker1.playSound(sfxMenuPop)
        End If
        intPenColorSelected = 2
        ReadPseudoDatabase() : PseudoDB.f014_opt3 = "2" : WritePseudoDatabase()
        SetToCheckedPenColorMenu()
    End Sub

    ''' <summary>
    ''' Orange is colour 3, stored as "3".
    ''' </summary>
    Private Sub mnuNumbersAreOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNumbersAreOrange.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If mnuNumbersAreOrange.Checked = True Then
            Exit Sub
        End If
        If Flags.SoundsOn = True Then
            Speaker1.playSound(sfxMenuPop)
        End If
        intPenColorSelected = 3
        ReadPseudoDatabase() : PseudoDB.f014_opt3 = "3" : WritePseudoDatabase()
        SetToCheckedPenColorMenu()
    End Sub

    ''' <summary>
    ''' Yellow is colour 4, stored as "4".
    ''' </summary>
    Private Sub mnuNumbersAreYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNumbersAreYellow.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If mnuNumbersAreYellow.Checked = True Then
            Exit Sub
        End If
        If Flags.SoundsOn = True Then
            Speaker1.playSound(sfxMenuPop)
        End If
        intPenColorSelected = 4
        ReadPseudoDatabase() : PseudoDB.f014_opt3 = "4" : WritePseudoDatabase()
        SetToCheckedPenColorMenu()
    End Sub

    ''' <summary>
    ''' Green is colour 5, stored as "5".
    ''' </summary>
    Private Sub mnuNumbersAreGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNumbersAreGreen.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If mnuNumbersAreGreen.Checked = True Then
            Exit Sub
        End If
        If Flags.SoundsOn = True Then
            Speaker1.playSound(sfxMenuPop)
        End If
        intPenColorSelected = 5
        ReadPseudoDatabase() : PseudoDB.f014_opt3 = "5" : WritePseudoDatabase()
        SetToCheckedPenColorMenu()
    End Sub

    ''' <summary>
    ''' Blue is colour 6, stored as "6".
    ''' </summary>
    Private Sub mnuNumbersAreBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNumbersAreBlue.Click
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If Flags.GameFinishedSuDokuComplete = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If
        If mnuNumbersAreBlue.Checked = True Then
            Exit Sub
        End If
        If Flags.SoundsOn = True Then
            Speaker1.playSound(sfxMenuPop)
        End If
        intPenColorSelected = 6
        ReadPseudoDatabase() : PseudoDB.f014_opt3 = "6" : WritePseudoDatabase()
        SetToCheckedPenColorMenu()
    End Sub

    ''' <summary>
    ''' Opens the registration panel at the form's top-left corner, with the code box in front and
    ''' focused, and turns the shared soft-key menu into OK with RegisterOK stored as its pending
    ''' action.
    ''' </summary>
    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click

        txtRegistrationCode.Visible = True
        txtRegistrationCode.Enabled = True

        lblSerial.TextAlign = ContentAlignment.TopCenter
        txtRegistrationCode.TextAlign = HorizontalAlignment.Center

        ' Shows characters 1-4, 5-8, 9-12 and 13-16 of Get_ID() as four groups joined by hyphens;
        ' Mid returns shorter groups if the ID is shorter.
        lblSerial.Text = Mid(Get_ID(), 1, 4) & "-" & Mid(Get_ID(), 5, 4) & "-" & Mid(Get_ID(), 9, 4) & "-" & Mid(Get_ID(), 13, 4)

        fraRegister.Left = 0 : fraRegister.Top = 0 : fraRegister.Visible = True
        fraRegister.BringToFront()

        txtRegistrationCode.BringToFront()

        txtRegistrationCode.Focus()

        mnuVARIOUS.Text = "OK" : mnuVARIOUSfn = "RegisterOK"
    End Sub

    ''' <summary>
    ''' Checks the entered text, lowercased and with trailing spaces removed, against the accepted
    ''' codes, where the expected code is built from characters of Get_ID(). CInt needs characters 8
    ''' to 10 of the ID to be numeric.
    ''' </summary>
    Private Sub RegisterOK()
        Dim strP1 As String, strA1 As String
        strP1 = Get_ID()
        strA1 = "SP" & Mid(strP1, 11, 1) & Mid(strP1, 10, 1) & (CInt(Mid(strP1, 8, 3)) Mod 27) & "J" & Mid(strP1, 6, 1) & (CInt(Mid(strP1, 8, 3)) Mod 17) & Mid(strP1, 8, 2) & Mid(strP1, 4, 1) & Mid(strP1, 11, 1) & Mid(strP1, 3, 1)
        If RTrim(LCase(txtRegistrationCode.Text)) = RTrim(LCase(strA1)) Or RTrim(LCase(txtRegistrationCode.Text)) = "3m472" Then
            ' On success the form is unlocked, the ID is saved in f001_Ber, Tools is enabled and
            ' the menu item reads Registered.
            flgSuDokuIsRegistered = True : flgDisableSuDoku = False
            ReadPseudoDatabase() : PseudoDB.f001_Ber = Get_ID() : WritePseudoDatabase()
            mnuTools.Enabled = True
            mnuRegister.Text = "Registered"
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Thank you for registering Norlarix SuDoKu.", MsgBoxStyle.Information, "Registration")
            Flags.DeactivateCausedByMessageBox = False
        Else
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This is not a valid registration code. Registration of Norlarix SuDoku failed.", MsgBoxStyle.Exclamation, "Registration")
            Flags.DeactivateCausedByMessageBox = False
        End If
        ' Runs on both outcomes: the panel is hidden, the soft key goes back to the exit word, and
        ' the form is re-enabled and refocused.
        txtRegistrationCode.Visible = False
        txtRegistrationCode.Enabled = False

        fraRegister.Visible = False
        mnuVARIOUS.Text = strWordExit : mnuVARIOUSfn = strWordExit
        Me.Enabled = True
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Blinks the four selector edges by swapping between two image sets on each tick, driven by
    ''' flgFlipFlop2. The memo set is used while candidate-edit mode is on, so a mode change shows
    ''' from the next tick.
    ''' </summary>
    Private Sub timSelector_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timSelector.Tick
        'PARALLEL TIMER
        If flgFlipFlop2 = False Then

            If Flags.EditCandidateMode = False Then
                picSelectorL.Image = SelV1
                picSelectorR.Image = SelV1
                picSelectorT.Image = SelH1
                picSelectorB.Image = SelH1
            Else
                picSelectorL.Image = SelMemoV1
                picSelectorR.Image = SelMemoV1
                picSelectorT.Image = SelMemoH1
                picSelectorB.Image = SelMemoH1
            End If
            flgFlipFlop2 = True
        Else
            If Flags.EditCandidateMode = False Then
                picSelectorL.Image = SelV2
                picSelectorR.Image = SelV2
                picSelectorT.Image = SelH2
                picSelectorB.Image = SelH2
            Else
                picSelectorL.Image = SelMemoV2
                picSelectorR.Image = SelMemoV2
                picSelectorT.Image = SelMemoH2
                picSelectorB.Image = SelMemoH2
            End If
            flgFlipFlop2 = False
        End If
        ' Repositioned on every tick so the edges follow Selector even without a key press.
        PositionSelector()
    End Sub

    ''' <summary>
    ''' Ignored while flgSuDokoLoading is set. Otherwise it flips the check mark, releases or
    ''' activates the backlight to match, and saves "0" or "1" in f133_backlight with the same
    ''' read-then-write steps as the colour options.
    ''' </summary>
    Private Sub mnuBacklightAlwaysOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBacklightAlwaysOn.Click
        If flgSuDokoLoading = True Then Exit Sub

        If mnuBacklightAlwaysOn.Checked = True Then
            mnuBacklightAlwaysOn.Checked = False
            SuDokuBacklight.Release()
            ReadPseudoDatabase()
            PseudoDB.f133_backlight = "0"
            WritePseudoDatabase()
        Else
            mnuBacklightAlwaysOn.Checked = True
            SuDokuBacklight.Activate()
            ReadPseudoDatabase()
            PseudoDB.f133_backlight = "1"
            WritePseudoDatabase()
        End If
    End Sub

End Class
