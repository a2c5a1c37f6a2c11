' Clears parts of the 9x9 SuDoku grid from menu commands, working on the shared arrays GridCells,
' GridCellsColor, GridCellsFixed and GridCellsCandidates that this partial form class reads and
' writes. Every clear follows the same order: an optional Yes/No confirmation, a call to
' UpdateUndoHistory before any cell changes, a nested pass over rows and columns 1 to 9, and then
' a single RefreshGridDisplay. Color clears zero each entry whose color code matches. Number
' clears zero a placed digit only in non-fixed cells. Candidate clears zero one candidate slot in
' every cell. The menu handlers first refuse to act while flgDisableSuDoku or
' Flags.GameFinishedSuDokuComplete is set, then ask for confirmation, then hand the digit to a
' shared worker.
Imports System.Drawing.Drawing2D
Imports System
Imports System.EventArgs
Imports System.Windows.Forms


Partial Public Class frmSuDoku
Inherits System.Windows.Forms.Form

    'DATA

    Private Sub ClearDarkGreyEntries()

        ' Zeroes the value of each cell whose GridCellsColor code is 1, the code the prompt calls
        ' dark gray. The five color methods below differ only in that code and the prompt text. It
        ' does not consult GridCellsFixed. It leaves GridCellsColor untouched, so a cleared cell
        ' keeps its color code. It does not check the trial or game-finished flags itself.
        Dim intUserInput As Integer
        ' Confirmation is asked only while the ClearRequiresConfirmation option is on; otherwise
        ' the clear runs at once without any box.
        If Flags.ClearRequiresConfirmation Then
            ' The flag is raised just before the modal box and lowered as soon as MsgBox returns,
            ' so it is true only while the box is on screen.
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of all entries (if any) colored in DARK GRAY ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear DARK GRAY")
            Flags.DeactivateCausedByMessageBox = False
            ' A YesNo box returns either Yes or No, so any answer other than No falls through to
            ' the clear.
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ' Called before the loop changes any cell, so whatever it records reflects the grid as it
        ' stood before the clear. It runs even when no cell carries this color. The "STANDARD"
        ' kind is the one used when placed values change, as opposed to "CANDIDATE".
        UpdateUndoHistory("", "STANDARD")

        Dim i As Integer
        Dim j As Integer

        ' Rows and columns both run 1 to 9, so the arrays are indexed from 1 and element 0 of each
        ' dimension is never visited here.
        For i = 1 To 9
            For j = 1 To 9
                ' Example: if cells (2,7) and (9,1) both have color code 1, both values become 0
                ' and every other cell keeps its value; with no code-1 cells the pass changes
                ' nothing.
                If GridCellsColor(i, j) = 1 Then
                    GridCells(i, j) = 0
                End If
            Next j
        Next i

        ' The grid is repainted once after the whole pass rather than once per cleared cell.
        RefreshGridDisplay()

    End Sub
    ''' <summary>
    ''' Same steps as the dark gray clear, keyed on color code 2, which the prompt calls red.
    ''' </summary>
    Private Sub ClearRedEntries()

        Dim intUserInput As Integer
        If Flags.ClearRequiresConfirmation Then
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of all RED entries (if any) ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear RED")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ' Undo is recorded before the pass, so the red entries it removes were on the grid when
        ' the history was updated.
        UpdateUndoHistory("", "STANDARD")

        Dim i As Integer
        Dim j As Integer

        For i = 1 To 9
            For j = 1 To 9
                ' Example: a red 8 at (4,4) becomes 0. A cell at (4,5) with color code 3 keeps its
                ' value even though it sits next to it.
                If GridCellsColor(i, j) = 2 Then
                    GridCells(i, j) = 0
                End If
            Next j
        Next i

        RefreshGridDisplay()

    End Sub
    ''' <summary>
    ''' Same steps as the other color clears, keyed on color code 3, which the prompt calls orange.
    ''' </summary>
    Private Sub ClearOrangeEntries()

        Dim intUserInput As Integer
        If Flags.ClearRequiresConfirmation Then
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of all ORANGE entries (if any) ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear ORANGE")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        UpdateUndoHistory("", "STANDARD")

        Dim i As Integer
        Dim j As Integer

        For i = 1 To 9
            For j = 1 To 9
                ' Only an exact match on code 3 clears a cell; codes 1, 2, 4, 5 and 6 are left to
                ' their own methods.
                If GridCellsColor(i, j) = 3 Then
                    GridCells(i, j) = 0
                End If
            Next j
        Next i


        ' Repainting after the loop shows every orange removal at once.
        RefreshGridDisplay()
    End Sub

    ''' <summary>
    ''' Same steps, keyed on color code 4, which the prompt calls yellow. Its prompt lacks the "(if
    ''' any)" wording, but the behavior is the same: when no cell has code 4 nothing changes, apart
    ''' from the undo entry.
    ''' </summary>
    Private Sub ClearYellowEntries()

        Dim intUserInput As Integer
        If Flags.ClearRequiresConfirmation Then
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of all YELLOW entries ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear YELLOW")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        UpdateUndoHistory("", "STANDARD")

        Dim i As Integer
        Dim j As Integer

        For i = 1 To 9
            For j = 1 To 9
                ' Example: three yellow cells holding 1, 5 and 9 all become 0 in one pass, and a
                ' single undo entry covers all three.
                If GridCellsColor(i, j) = 4 Then
                    GridCells(i, j) = 0
                End If
            Next j
        Next i

        RefreshGridDisplay()
    End Sub
    ''' <summary>
    ''' Same steps, keyed on color code 5, which the prompt calls green.
    ''' </summary>
    Private Sub ClearGreenEntries()

        Dim intUserInput As Integer
        If Flags.ClearRequiresConfirmation Then
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of all GREEN entries (if any) ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear GREEN")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        UpdateUndoHistory("", "STANDARD")

        Dim i As Integer
        Dim j As Integer

        For i = 1 To 9
            For j = 1 To 9
                ' A cell with value 0 and code 5 is rewritten with 0, so already empty cells are
                ' unaffected.
                If GridCellsColor(i, j) = 5 Then
                    GridCells(i, j) = 0
                End If
            Next j
        Next i

        RefreshGridDisplay()

    End Sub
    ''' <summary>
    ''' Same steps, keyed on color code 6, which the prompt calls blue; it is the last of the six
    ''' color codes handled in this class.
    ''' </summary>
    Private Sub ClearBlueEntries()

        Dim intUserInput As Integer
        If Flags.ClearRequiresConfirmation Then
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of all BLUE entries (if any) ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear BLUE")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        UpdateUndoHistory("", "STANDARD")

        Dim i As Integer
        Dim j As Integer

        For i = 1 To 9
            For j = 1 To 9
                ' Only the value array changes; the color array still holds 6 for every cell
                ' cleared here.
                If GridCellsColor(i, j) = 6 Then
                    GridCells(i, j) = 0
                End If
            Next j
        Next i

        RefreshGridDisplay()

    End Sub
    ''' <summary>
    ''' Menu handler that clears every placed 1; the eight handlers after it differ only in the
    ''' digit and the prompt text. The checks run in a fixed order: trial disabled, then game
    ''' finished, then confirmation. Each refusal returns before any later box is shown, and a
    ''' refusal touches neither the grid nor the undo history.
    ''' </summary>
    Private Sub mnuClearAllNumber1s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber1s.Click

        ' While flgDisableSuDoku is set, the handler shows only an information box and returns. It
        ' has no Yes/No choice, so the result of MsgBox is ignored.
        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        ' A finished puzzle also blocks the clear, so a completed grid cannot be changed from this
        ' menu.
        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        ' intUserInput is declared inside the block because it is needed only when the prompt is
        ' actually shown.
        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 1s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '1' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ' The digit passes by value to the worker, which records undo, clears and repaints.
        ClearAllOfAParticularNumber(1)

    End Sub
    ''' <summary>
    ''' Handler for placed 2s, with the same guard order as the handler for 1s.
    ''' </summary>
    Private Sub mnuClearAllNumber2s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber2s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 2s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '2' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ' Only non-fixed cells holding 2 are cleared; the worker applies that rule.
        ClearAllOfAParticularNumber(2)

    End Sub
    ''' <summary>
    ''' Handler for placed 3s, with the same guards; declining the prompt leaves the grid and the
    ''' undo history unchanged.
    ''' </summary>
    Private Sub mnuClearAllNumber3s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber3s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 3s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '3' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularNumber(3)

    End Sub
    ''' <summary>
    ''' Handler for placed 4s. Like the others, it does not check whether any 4 is on the grid
    ''' before asking.
    ''' </summary>
    Private Sub mnuClearAllNumber4s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber4s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 4s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '4' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularNumber(4)

    End Sub
    ''' <summary>
    ''' Handler for placed 5s, identical to the others apart from the digit and the text.
    ''' </summary>
    Private Sub mnuClearAllNumber5s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber5s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 5s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '5' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularNumber(5)

    End Sub
    ''' <summary>
    ''' Handler for placed 6s; the trial check still wins when the game is also finished, so only
    ''' the trial box appears.
    ''' </summary>
    Private Sub mnuClearAllNumber6s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber6s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 6s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '6' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularNumber(6)

    End Sub
    ''' <summary>
    ''' Handler for placed 7s, with the same guard order and confirmation rule.
    ''' </summary>
    Private Sub mnuClearAllNumber7s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber7s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 7s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '7' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularNumber(7)

    End Sub
    ''' <summary>
    ''' Handler for placed 8s; with ClearRequiresConfirmation off, the click clears at once after
    ''' the two status checks.
    ''' </summary>
    Private Sub mnuClearAllNumber8s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber8s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 8s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '8' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularNumber(8)

    End Sub
    ''' <summary>
    ''' Handler for placed 9s, the last digit of the number menu.
    ''' </summary>
    Private Sub mnuClearAllNumber9s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllNumber9s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear the SuDoku grid of ALL Number 9s ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '9' Numbers")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularNumber(9)

    End Sub


    ''' <summary>
    ''' Zeroes every placed value equal to iNum, but only in cells whose GridCellsFixed entry is 0,
    ''' so cells marked fixed keep their digit. Example with iNum = 4: a non-fixed cell (3,5)
    ''' holding 4 becomes 0, a fixed cell (1,1) holding 4 keeps it, and a non-fixed cell holding 7
    ''' is unchanged. Colors and candidates are not touched.
    ''' </summary>
    Private Sub ClearAllOfAParticularNumber(ByVal iNum As Integer)

        ' Undo is recorded before the pass with the "STANDARD" kind, because placed values are
        ' what change here.
        UpdateUndoHistory("", "STANDARD")

        Dim i As Integer
        Dim j As Integer
        Dim a As Integer


        For i = 1 To 9
            For j = 1 To 9
                For a = 1 To 9
                    ' Both conditions must hold for a cell to be cleared. Passing 0 as iNum would
                    ' only rewrite empty non-fixed cells with 0, leaving the grid as it was.
                    If GridCellsFixed(i, j) = 0 And GridCells(i, j) = iNum Then GridCells(i, j) = 0
                Next a
            Next j
        Next i


        ' A single repaint after all 81 cells have been processed.
        RefreshGridDisplay()
    End Sub

    ''' <summary>
    ''' Menu handler that clears candidate 1 in every cell; the handlers after it do the same for 2
    ''' through 9. The guard order matches the number handlers, but the work goes to
    ''' ClearAllOfAParticularCandidate, so placed values are never affected.
    ''' </summary>
    Private Sub mnuClearAllMemo1s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo1s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        ' A finished game blocks candidate clears just as it blocks number clears.
        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 1 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '1' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ' The candidate worker is called only after both status checks and any confirmation have
        ' passed.
        ClearAllOfAParticularCandidate(1)
    End Sub
    ''' <summary>
    ''' Handler for candidate 2, with the same guards and confirmation rule as candidate 1.
    ''' </summary>
    Private Sub mnuClearAllMemo2s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo2s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 2 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '2' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularCandidate(2)
    End Sub
    ''' <summary>
    ''' Handler for candidate 3; declining leaves every candidate mark and the undo history as they
    ''' were.
    ''' </summary>
    Private Sub mnuClearAllMemo3s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo3s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 3 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '3' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularCandidate(3)
    End Sub
    ''' <summary>
    ''' Handler for candidate 4, identical apart from the value and the prompt text.
    ''' </summary>
    Private Sub mnuClearAllMemo4s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo4s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 4 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '4' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularCandidate(4)
    End Sub
    ''' <summary>
    ''' Handler for candidate 5; with confirmation off it clears straight after the status checks.
    ''' </summary>
    Private Sub mnuClearAllMemo5s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo5s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 5 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '5' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularCandidate(5)
    End Sub
    ''' <summary>
    ''' Handler for candidate 6, the same three checks in the same order.
    ''' </summary>
    Private Sub mnuClearAllMemo6s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo6s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 6 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '6' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularCandidate(6)
    End Sub
    ''' <summary>
    ''' Handler for candidate 7; the trial box takes priority over the finished-game box.
    ''' </summary>
    Private Sub mnuClearAllMemo7s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo7s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 7 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '7' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularCandidate(7)
    End Sub
    ''' <summary>
    ''' Handler for candidate 8, with the same guards as the rest of the candidate menu.
    ''' </summary>
    Private Sub mnuClearAllMemo8s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo8s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 8 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '8' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularCandidate(8)
    End Sub
    ''' <summary>
    ''' Handler for candidate 9, the last of the candidate menu entries.
    ''' </summary>
    Private Sub mnuClearAllMemo9s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAllMemo9s.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.ClearRequiresConfirmation Then
            Dim intUserInput As Integer
            Flags.DeactivateCausedByMessageBox = True
            intUserInput = MsgBox("Are you sure you want to clear ALL Candidates of value 9 ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear '9' Candidates")
            Flags.DeactivateCausedByMessageBox = False
            If intUserInput = MsgBoxResult.No Then Exit Sub
        End If

        ClearAllOfAParticularCandidate(9)
    End Sub

    ''' <summary>
    ''' Sets slot iNum of the candidate array to 0 in all 81 cells and leaves placed values and
    ''' other slots alone. Example with iNum = 6: a cell whose slots 2, 6 and 9 are set keeps 2 and
    ''' 9 and loses 6. iNum indexes the third dimension directly, so it must lie within that
    ''' dimension's bounds; the handlers here pass only 1 to 9.
    ''' </summary>
    Private Sub ClearAllOfAParticularCandidate(ByVal iNum As Integer)

        ' The "CANDIDATE" kind sets this undo entry apart from the "STANDARD" ones recorded when
        ' placed values change.
        UpdateUndoHistory("", "CANDIDATE")

        Dim i As Integer
        Dim j As Integer


        For i = 1 To 9
            For j = 1 To 9
                ' There is no GridCellsFixed test here, unlike the number clear, so candidate
                ' marks are cleared in fixed cells too.
                GridCellsCandidates(i, j, iNum) = 0
            Next j
        Next i

        ' The grid is repainted once, after the slot has been cleared in every cell.
        RefreshGridDisplay()
    End Sub

End Class
