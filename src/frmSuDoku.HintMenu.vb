' Draws small candidate digits inside Sudoku grid cells and handles the hint menu commands that
' highlight solving patterns. Each hint handler first refuses to run when play is disabled or the
' puzzle is already complete. Otherwise it records that a hint was used and calls a pattern
' search; the hidden triplet and quadruplet items ask for confirmation first. Candidate drawing
' runs from ShowAllCandidatesWithWhiteBackground through DrawCellCandidatesForThisCell, or from
' HighlightACellCandidate, down to DrawAMemo, which copies one digit glyph from a marker bitmap
' onto objDisplay_Grid. Every position comes from CellSize, AdjustedDispVal and fixed pixel
' offsets that differ between the LandscapeQVGA layout and the other layout.
#Region "Imports"

Imports hssNET.Message
Imports System.Media.SoundPlayer

#End Region


Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Places candidate digit iCandidate in its slot of a three-by-three layout inside cell (xx,
    ''' yy), with digits 1-3 on the top row, 4-6 in the middle and 7-9 at the bottom, left to right.
    ''' The slot offsets are 2, 8 and 14 pixels in the LandscapeQVGA layout and 2, 10 and 18
    ''' otherwise, and they apply on both axes. For example, candidate 6 in the other layout lands
    ''' 18 pixels right of and 10 pixels below the cell corner. A value outside 1 to 9 matches no
    ''' case and draws nothing.
    ''' </summary>
    Private Sub HighlightACellCandidate(ByVal iCandidate As Integer, ByVal xx As Integer, ByVal yy As Integer, ByVal strColor As String)

        ' Each case repeats the full position formula and differs only in the two pixel offsets
        ' added to the cell corner, plus the colour passed through to DrawAMemo.
        Select Case iCandidate

            Case 1

                ' Slot 1 sits at offset 2 in both layouts, so both branches of this case are
                ' identical.
                If Orientation.LandscapeQVGA Then
                    ' The cell's left edge is (xx - 1) * CellSize plus whatever AdjustedDispVal
                    ' returns for column xx; the same formula on yy gives the top edge. For xx = 4
                    ' that is 3 * CellSize + AdjustedDispVal(4).
                    DrawAMemo(1, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 2, AdjustedDispVal(yy) + (yy - 1) * CellSize + 2, strColor)
                Else  'objorientation
                    DrawAMemo(1, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 2, AdjustedDispVal(yy) + (yy - 1) * CellSize + 2, strColor)
                End If  'objorientation
                Exit Select

            Case 2

                If Orientation.LandscapeQVGA Then
                    ' Middle column: 8 pixels in the landscape layout and 10 in the other, leaving
                    ' room for the 5-pixel and 7-pixel glyphs DrawAMemo copies in each layout.
                    DrawAMemo(2, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 8, AdjustedDispVal(yy) + (yy - 1) * CellSize + 2, strColor)
                Else  'objorientation
                    DrawAMemo(2, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 10, AdjustedDispVal(yy) + (yy - 1) * CellSize + 2, strColor)
                End If  'objorientation
                Exit Select

            Case 3

                If Orientation.LandscapeQVGA Then
                    DrawAMemo(3, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 14, AdjustedDispVal(yy) + (yy - 1) * CellSize + 2, strColor)
                Else  'objorientation
                    DrawAMemo(3, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 18, AdjustedDispVal(yy) + (yy - 1) * CellSize + 2, strColor)
                End If  'objorientation
                Exit Select

            Case 4

                If Orientation.LandscapeQVGA Then
                    DrawAMemo(4, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 2, AdjustedDispVal(yy) + (yy - 1) * CellSize + 8, strColor)
                Else  'objorientation
                    DrawAMemo(4, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 2, AdjustedDispVal(yy) + (yy - 1) * CellSize + 10, strColor)
                End If  'objorientation
                Exit Select

            Case 5

                If Orientation.LandscapeQVGA Then
                    DrawAMemo(5, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 8, AdjustedDispVal(yy) + (yy - 1) * CellSize + 8, strColor)
                Else  'objorientation
                    DrawAMemo(5, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 10, AdjustedDispVal(yy) + (yy - 1) * CellSize + 10, strColor)
                End If  'objorientation
                Exit Select

            Case 6

                If Orientation.LandscapeQVGA Then
                    DrawAMemo(6, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 14, AdjustedDispVal(yy) + (yy - 1) * CellSize + 8, strColor)
                Else  'objorientation
                    DrawAMemo(6, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 18, AdjustedDispVal(yy) + (yy - 1) * CellSize + 10, strColor)
                End If  'objorientation
                Exit Select

            Case 7

                If Orientation.LandscapeQVGA Then
                    DrawAMemo(7, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 2, AdjustedDispVal(yy) + (yy - 1) * CellSize + 14, strColor)
                Else  'objorientation
                    DrawAMemo(7, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 2, AdjustedDispVal(yy) + (yy - 1) * CellSize + 18, strColor)
                End If  'objorientation
                Exit Select

            Case 8

                If Orientation.LandscapeQVGA Then
                    DrawAMemo(8, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 8, AdjustedDispVal(yy) + (yy - 1) * CellSize + 14, strColor)
                Else  'objorientation
                    DrawAMemo(8, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 10, AdjustedDispVal(yy) + (yy - 1) * CellSize + 18, strColor)
                End If  'objorientation
                Exit Select

            Case 9

                If Orientation.LandscapeQVGA Then
                    DrawAMemo(9, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 14, AdjustedDispVal(yy) + (yy - 1) * CellSize + 14, strColor)
                Else  'objorientation
                    DrawAMemo(9, objDisplay_Grid, AdjustedDispVal(xx) + (xx - 1) * CellSize + 18, AdjustedDispVal(yy) + (yy - 1) * CellSize + 18, strColor)
                End If  'objorientation
                Exit Select

        End Select

    End Sub  'HighlightACellCandidate


    ''' <summary>
    ''' Copies the glyph for iNumber from a horizontal strip bitmap onto gridObject with its
    ''' top-left corner at (Xpos, yPos). No scaling occurs, because the destination rectangle has
    ''' the same size as the source area. In the landscape layout glyphs are 5 by 5 pixels spaced
    ''' every 6 pixels; otherwise they are 7 by 7 spaced every 8. Drawing goes through the attr
    ''' image attributes.
    ''' </summary>
    Private Sub DrawAMemo(ByVal iNumber As Int32, ByVal gridObject As Graphics, ByVal Xpos As Int32, ByVal yPos As Int32, ByVal strColor As String)

        'Color is either RED or BLACK.   Signal with a String viz "Red" or "Black".  Default is Black
        Dim bmp1 As System.Drawing.Bitmap
        Dim drect As System.Drawing.Rectangle

        ' Only a match with "Red" selects MarkerRed; every other value, including an empty string,
        ' falls through to Marker.
        Select Case strColor

            Case "Red"

                bmp1 = MarkerRed

            Case Else

                bmp1 = Marker

        End Select

        If Orientation.LandscapeQVGA Then

            drect = New System.Drawing.Rectangle(Xpos, yPos, 5, 5)
            ' Source x is (iNumber - 1) * 6, so digit 1 starts at 0 and digit 9 at 48, and the
            ' one-pixel column between neighbouring glyphs is never copied.
            gridObject.DrawImage(bmp1, drect, (iNumber - 1) * 6, 0, 5, 5, GraphicsUnit.Pixel, attr)

        Else 'objorientation

            drect = New System.Drawing.Rectangle(Xpos, yPos, 7, 7)
            ' Same scheme with 7-pixel glyphs at an 8-pixel stride; for example, digit 4 reads
            ' from x = 24 and digit 9 from x = 64.
            gridObject.DrawImage(bmp1, drect, (iNumber - 1) * 8, 0, 7, 7, GraphicsUnit.Pixel, attr)

        End If  'objorientation

    End Sub   'DrawAMemo

    ''' <summary>
    ''' Repaints every open cell with a white background and redraws its candidate digits in black.
    ''' Cells whose value is fixed or already entered are left untouched, so their drawn digits
    ''' survive.
    ''' </summary>
    Private Sub ShowAllCandidatesWithWhiteBackground()

        For cX = 1 To 9

            For cY = 1 To 9

                ' A cell counts as open only when both GridCellsFixed and GridCells hold 0 for it.
                If ((GridCellsFixed(cX, cY) = 0) AndAlso (GridCells(cX, cY) = 0)) Then

                    If Orientation.LandscapeQVGA Then

                        ' In the landscape layout the white fill starts 2 pixels in from the cell
                        ' corner; in the other layout it starts 1 pixel in. It is CellSize - 1
                        ' wide and high, covering any markers previously drawn in the cell.
                        objDisplay_Grid.FillRectangle(WhiteBrush, ((cX - 1) * CellSize + 2) + AdjustedDispVal(cX), ((cY - 1) * CellSize + 2) + AdjustedDispVal(cY), CellSize - 1, CellSize - 1)

                    Else 'objorientation

                        objDisplay_Grid.FillRectangle(WhiteBrush, ((cX - 1) * CellSize + 1) + AdjustedDispVal(cX), ((cY - 1) * CellSize + 1) + AdjustedDispVal(cY), CellSize - 1, CellSize - 1)

                    End If  'objorientation

                    ' The drawing call below takes only coordinates and decides what to draw from
                    ' the shared CellValueTaken array. Whatever state GetCellCandidates leaves for
                    ' this same cell is therefore what gets drawn, so these two calls stay in this
                    ' order.
                    GetCellCandidates(cX, cY)

                    DrawCellCandidatesForThisCell(cX, cY)

                End If ' GridCellsFixed(cx,cy)

            Next 'cy

        Next 'cx

    End Sub 'ShowAllCandidatesWithWhiteBackground

    ''' <summary>
    ''' Draws in black every digit whose CellValueTaken entry is False, each in the same
    ''' three-by-three slot that HighlightACellCandidate uses. Nothing here clears the cell, so
    ''' callers paint the background first, as ShowAllCandidatesWithWhiteBackground does.
    ''' </summary>
    Private Sub DrawCellCandidatesForThisCell(ByVal xxxxx As Integer, ByVal yyyyy As Integer)

        ' Despite their names, these three hold the first, second and third slot offsets and each
        ' is used on both axes. xAddX serves the left column and top row, yAddX the middle, and
        ' xAddY the right column and bottom row.
        Dim xAddX As Integer
        Dim xAddY As Integer
        Dim yAddX As Integer

        'Add the little pixel numbers to the Cells

        If Orientation.LandscapeQVGA Then

            xAddX = 2
            yAddX = 8
            xAddY = 14

        Else 'objorientation

            xAddX = 2
            yAddX = 10
            xAddY = 18

        End If  'objorientation

        If Not CellValueTaken(1) Then

            ' Digit 1 uses the first offset on both axes, putting it in the top-left slot.
            DrawAMemo(1, objDisplay_Grid, ((xxxxx - 1) * CellSize + xAddX) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + xAddX) + AdjustedDispVal(yyyyy), "Black")

        End If ' CellValueTaken(1) = false

        If Not CellValueTaken(2) Then

            DrawAMemo(2, objDisplay_Grid, ((xxxxx - 1) * CellSize + yAddX) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + xAddX) + AdjustedDispVal(yyyyy), "Black")

        End If

        If Not CellValueTaken(3) Then

            DrawAMemo(3, objDisplay_Grid, ((xxxxx - 1) * CellSize + xAddY) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + xAddX) + AdjustedDispVal(yyyyy), "Black")

        End If

        If Not CellValueTaken(4) Then

            DrawAMemo(4, objDisplay_Grid, ((xxxxx - 1) * CellSize + xAddX) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + yAddX) + AdjustedDispVal(yyyyy), "Black")

        End If

        If Not CellValueTaken(5) Then

            ' Digit 5 takes the middle offset on both axes. For cell (3, 2) in the other layout
            ' that is x = 2 * CellSize + 10 + AdjustedDispVal(3) and y = CellSize + 10 +
            ' AdjustedDispVal(2).
            DrawAMemo(5, objDisplay_Grid, ((xxxxx - 1) * CellSize + yAddX) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + yAddX) + AdjustedDispVal(yyyyy), "Black")

        End If

        If Not CellValueTaken(6) Then

            DrawAMemo(6, objDisplay_Grid, ((xxxxx - 1) * CellSize + xAddY) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + yAddX) + AdjustedDispVal(yyyyy), "Black")

        End If

        If Not CellValueTaken(7) Then

            DrawAMemo(7, objDisplay_Grid, ((xxxxx - 1) * CellSize + xAddX) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + xAddY) + AdjustedDispVal(yyyyy), "Black")

        End If

        If Not CellValueTaken(8) Then

            DrawAMemo(8, objDisplay_Grid, ((xxxxx - 1) * CellSize + yAddX) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + xAddY) + AdjustedDispVal(yyyyy), "Black")

        End If

        If Not CellValueTaken(9) Then

            ' Digit 9 uses the third offset on both axes, the bottom-right slot.
            DrawAMemo(9, objDisplay_Grid, ((xxxxx - 1) * CellSize + xAddY) + AdjustedDispVal(xxxxx), ((yyyyy - 1) * CellSize + xAddY) + AdjustedDispVal(yyyyy), "Black")

        End If

    End Sub 'DrawCellCandidatesForThisCell

#Region "Solving"

    ''' <summary>
    ''' Suggests a value behind the same two refusals that every hint item in this file checks.
    ''' </summary>
    Private Sub ctmSuggestAValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSuggestAValue.Click

        ' The trial check comes before the completed-game check, so a disabled copy shows the
        ' trial message even for a finished puzzle.
        If flgDisableSuDoku Then

            ' DeactivateCausedByMessageBox is raised just before the modal box and lowered as soon
            ' as it returns; every MsgBox in this file is wrapped the same way.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else
            ' The hint is recorded before the search runs, so it counts even when nothing is
            ' found.
            AHintOrWizardWasUsed("Hint", 0)
            ' The busy flag is raised here only around SuggestCellOrNumber. The highlight items do
            ' not raise it, and HighlightSingles, HighlightXWings and HighlightHiddenSingles below
            ' only ever set it back to False.
            flgCurrentlyBusySoIgnoreUserRequest = True
            SuggestCellOrNumber("NUMBER")
            flgCurrentlyBusySoIgnoreUserRequest = False

        End If

    End Sub ' ctmSuggestAValue_Click


    Private Sub ctmHighlightSinglesCells_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightSinglesCells.Click

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            ' Same guard sequence as the suggestion item, then the search and display are left
            ' entirely to HighlightSingles.
            AHintOrWizardWasUsed("Hint", 0)
            HighlightSingles()

        End If

    End Sub 'ctmHighlightSinglesCells_Click


    Private Sub ctmHighlightTwins_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightTwins.Click

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            AHintOrWizardWasUsed("Hint", 0)
            HighlightTwins()

        End If

    End Sub 'ctmHighlightTwins_Click

    Private Sub ctmHighlightTriplets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightTriplets.Click


        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            AHintOrWizardWasUsed("Hint", 0)
            HighlightTriplets()

        End If 'flgdisablesudoku

    End Sub 'ctmHighlightTriplets_Click

    Private Sub ctmHighlightQuadruplets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightQuadruplets.Click

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            AHintOrWizardWasUsed("Hint", 0)
            HighlightQuadruplets()

        End If 'flgdisablesudoku

    End Sub 'ctmHighlightQuadruplets_Click


    Private Sub ctmHighlightHiddenSingleCells_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightHiddenSingleCells.Click

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            AHintOrWizardWasUsed("Hint", 0)
            HighlightHiddenSingles()

        End If 'flgdisablesudoku

    End Sub 'ctmHighlightHiddenSingleCells_Click

    Private Sub ctmHighlightHiddenTwins_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightHiddenTwins.Click

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            AHintOrWizardWasUsed("Hint", 0)
            HighlightHiddenTwins()

        End If 'flgdisablesudoku

    End Sub 'ctmHighlightHiddenTwins_Click

    ''' <summary>
    ''' Asks for confirmation before searching. Only a Yes goes on to record a hint and run
    ''' HighlightHiddenTriplets, so declining neither counts as a hint nor changes the display.
    ''' </summary>
    Private Sub ctmHighlightHiddenTriplets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightHiddenTriplets.Click

        Dim response As Int32
        Dim strMessage As String

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else
            ' Each vbLf & vbCr pair ends a line of the prompt, so every phrase appears on its own
            ' line in the box.
            strMessage = "Are you sure you want to Highlight Hidden Triplets ?" & vbLf & vbCr
            strMessage = strMessage & "This may take a" & vbLf & vbCr
            strMessage = strMessage & "LONG TIME !" & vbLf & vbCr
            strMessage = strMessage & ("(up to 10 minutes)") & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            response = MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Hidden Triplets")
            Flags.DeactivateCausedByMessageBox = False

            ' MsgBox returns 7, the value of MsgBoxResult.No, for the No button. A YesNo box
            ' offers no other choice but Yes, which takes the Else branch.
            If response = 7 Then
                Exit Sub
            Else

                AHintOrWizardWasUsed("Hint", 0)
                HighlightHiddenTriplets()

            End If

        End If 'flgdisablesudoku

    End Sub 'ctmHighlightHiddenTriplets_Click

    ''' <summary>
    ''' Same confirmation flow as the hidden triplets item, with a stronger warning; a hint is
    ''' counted only after the user answers Yes.
    ''' </summary>
    Private Sub ctmHighlightHiddenQuadruplets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightHiddenQuadruplets.Click

        Dim response As Int32
        Dim strMessage As String

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            strMessage = "Are you sure you want to Highlight Hidden Quadruplets ?" & vbLf & vbCr
            strMessage = strMessage & "This may take a" & vbLf & vbCr
            strMessage = strMessage & "VERY LONG TIME !" & vbLf & vbCr
            strMessage = strMessage & ("(up to 30 minutes)") & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            response = MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Hidden Quadruplets")
            Flags.DeactivateCausedByMessageBox = False
            If response = 7 Then '7 = No
                Exit Sub
            Else

                AHintOrWizardWasUsed("Hint", 0)
                HighlightHiddenQuadruplets()

            End If

        End If 'flgdisablesudoku

    End Sub ' ctmHighlightHiddenQuadruplets_Click

    Private Sub ctmHighlightXWing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightXWing.Click

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            AHintOrWizardWasUsed("Hint", 0)
            HighlightXWings()

        End If 'flgdisablesudoku

    End Sub 'ctmHighlightXWing_Click


    ''' <summary>
    ''' Like the X-Wing and Swordfish items, this runs without a confirmation prompt, unlike the
    ''' hidden triplet and quadruplet items.
    ''' </summary>
    Private Sub ctmHighlightJellyfish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightJellyfish.Click

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            AHintOrWizardWasUsed("Hint", 0)
            HighlightJellyfish()

        End If 'flgdisablesudoku

    End Sub 'ctmHighlightJellyfish_Click


    Private Sub ctmHighlightSwordFish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightSwordFish.Click

        If flgDisableSuDoku Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        ElseIf Flags.GameFinishedSuDokuComplete Then 'user clicked RESOLVE, HINT or WIZARD after the game was completed.   We disallow it.

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False

        Else

            AHintOrWizardWasUsed("Hint", 0)
            HighlightSwordfish()

        End If 'flgdisablesudoku

    End Sub

    ''' <summary>
    ''' Searches with SinglesExist(True). When it returns True, the busy flag is cleared and
    ''' StartHintFlasher runs. Otherwise the grid is redrawn and a message says none were found. The
    ''' busy flag ends False on both paths.
    ''' </summary>
    Private Sub HighlightSingles()

        If SinglesExist(True) Then

            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()

        Else

            ' RefreshGridDisplay runs before the message box, so the grid is repainted before the
            ' user is told nothing was found.
            RefreshGridDisplay()
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Singles were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False

        End If

    End Sub 'HighlightSingles

    ''' <summary>
    ''' Same two outcomes as HighlightSingles, driven by XWingExists(True): flash on success,
    ''' otherwise redraw and report that no X-Wings exist.
    ''' </summary>
    Private Sub HighlightXWings()

        If XWingExists(True) Then

            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()

        Else

            RefreshGridDisplay()
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No X-Wings were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False

        End If

    End Sub 'HighlightXWings

    ''' <summary>
    ''' Same two outcomes as HighlightSingles, driven by HiddenSinglesExist(True). The busy flag is
    ''' cleared before StartHintFlasher on success and after the message on failure.
    ''' </summary>
    Private Sub HighlightHiddenSingles()

        If HiddenSinglesExist(True) Then

            flgCurrentlyBusySoIgnoreUserRequest = False
            StartHintFlasher()

        Else

            RefreshGridDisplay()
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("No Hidden Singles were found.", MsgBoxStyle.Exclamation, "Hint")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False

        End If

    End Sub 'HighlightHiddenSingles


#End Region 'Solver Stuff


End Class
