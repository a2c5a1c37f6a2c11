' Handlers on the SuDoku form for solving the current puzzle, accepting a puzzle typed in by the
' player, the "what goes in this cell" hint, the multipurpose mnuVARIOUS menu item, colouring
' digits and opening the Tools menu. Solving and entry both run InitialiseSolverVariables, a Read
' step and SolveProblem, then accept the result only if flgSolveTakingForever is off,
' DoProcessedSolveResultsAddUp is true and ExceededProgramLimits is not -1. The string
' mnuVARIOUSfn decides what the next click of mnuVARIOUS does: entry and hint mode set it, and it
' goes back to strWordExit afterwards. Every message box is wrapped in
' Flags.DeactivateCausedByMessageBox so the Deactivate handler keeps Flags.FormActivated.
#Region " --- Imports --- "

Imports hssNET

#End Region

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " VARIABLES "
    ' Sounds

    ' Each string holds the solved digit of a cell, or "-"

#End Region

#Region " SOLVE "
    ''' <summary>
    ''' Runs its gates in a fixed order: trial over, game already finished, unregistered, then the
    ''' busy flag. Built-in puzzles (flgORIGINAL) are refused with advice instead of being solved.
    ''' If the solve succeeds, the grid is overwritten with the solver's digits, every cell is
    ''' locked, the timer stops, and the game is marked finished, both in Flags and in stored
    ''' setting f026_opt15. Every failure shows "This is not a SuDoku!" and leaves the grid as it
    ''' was.
    ''' </summary>
    Private Sub mnuSolveIt_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
    Handles mnuSolveIt.Click

        ' Declared without a type, so msg is an Object that starts as Nothing; the first & joins
        ' it as an empty string.
        Dim msg
        Is_Registered()
        If flgDisableSuDoku Then
            ' The flag is raised only while the box is shown, so frmSuDoku_Deactivate does not
            ' treat the box taking focus as the player leaving the program.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", vbInformation, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If flgSuDokuIsRegistered = False Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Sorry the Solve function is disabled in the trial version.", MsgBoxStyle.Information, "Unregistered")
            ' Clears the busy flag on this early exit even though this call never set it.
            flgCurrentlyBusySoIgnoreUserRequest = False
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub

        flgCurrentlyBusySoIgnoreUserRequest = True

        If flgORIGINAL Then
            ' Each line ends with Chr(10) & Chr(13), and the lines built from an empty string add
            ' a blank line between the pieces of advice.
            msg = msg & "To solve a 3rd party SuDoku select ENTER Own Sudoku." & Chr(10) & Chr(13)
            msg = msg & "" & Chr(10) & Chr(13)
            msg = msg & "To solve an inbuilt SuDoku you'll have to rely on Brain Power alone." & Chr(10) & Chr(13)
            msg = msg & "" & Chr(10) & Chr(13)
            msg = msg & "Try the Hint if you get stuck!" & Chr(10) & Chr(13)
            Flags.DeactivateCausedByMessageBox = True
            MsgBox(msg, MsgBoxStyle.Information, "Solve")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If
        ' The wait cursor only covers the solver run; it is reset before any result message
        ' appears.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The score is zeroed and written to f017_opt6 before the solver runs, so it stays zero
        ' even if the solve is then rejected. Reading first and then writing keeps the other
        ' stored fields unchanged.
        dblGAMEScore = 0

        ReadPseudoDatabase()
        PseudoDB.f017_opt6 = dblGAMEScore
        WritePseudoDatabase()

        ' Order matters: the solver state is reset, then the puzzle is loaded from the form, then
        ' solved. The solved digits end up in cur, which UpdateGridSellsFromSolver reads later.
        InitialiseSolverVariables()
        ReadProblem()
        SolveProblem()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' The solver sets flgSolveTakingForever when it gives up; that case is reported to the
        ' player as an invalid puzzle.
        If flgSolveTakingForever Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This is not a SuDoku!", MsgBoxStyle.Exclamation, "Solve")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If
        If DoProcessedSolveResultsAddUp() Then
            ' Even when the results add up, an ExceededProgramLimits value of -1 still rejects the
            ' puzzle.
            If ExceededProgramLimits = -1 Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("This is not a SuDoku!", MsgBoxStyle.Exclamation, "Solve")
                Flags.DeactivateCausedByMessageBox = False
                flgCurrentlyBusySoIgnoreUserRequest = False
                Exit Sub
            End If

            ' Solveit
            If mnuSoundsOnOrOff.Checked Then
                Speaker1.playSound(sfxSolve)
            End If

            UpdateUndoHistory("", "ALL")
            ' The grid is filled from cur and redrawn before the cells are locked, so the display
            ' shows the whole solution.
            UpdateGridSellsFromSolver()
            RefreshGridDisplay()
            SetAllToFixedSoTheyCannotCheat()
            ResetUndo()
            ' With GameFinishedSuDokuComplete set, later Solve, hint and colour requests stop at
            ' their "This SuDoku is over" message. f026_opt15 holds the same state in stored form:
            ' "1" here, and "0" whenever a new entered puzzle starts.
            Flags.TimerIsStopped = True
            Flags.GameFinishedSuDokuComplete = True
            ReadPseudoDatabase()
            PseudoDB.f026_opt15 = "1"
            WritePseudoDatabase()
        Else
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This is not a SuDoku!", MsgBoxStyle.Exclamation, "Solve")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If
        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub

    ''' <summary>
    ''' Copies the solver's 9x9 string grid cur into GridCells, using the 1-based rows and columns
    ''' used everywhere in this form. "-" means unsolved and becomes 0 (empty); any other entry goes
    ''' through CInt, so "7" becomes 7. A string that is neither "-" nor numeric makes CInt throw.
    ''' </summary>
    Private Sub UpdateGridSellsFromSolver()
        Dim row As Integer
        Dim col As Integer
        For row = 1 To 9
            For col = 1 To 9
                If cur(row, col) = "-" Then
                    GridCells(row, col) = 0
                Else
                    GridCells(row, col) = CInt(cur(row, col))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Marks all 81 cells as fixed (1), including those the solver filled. Fixed cells are treated
    ''' like given cells; for example, ChangeNumberToColor skips them.
    ''' </summary>
    Private Sub SetAllToFixedSoTheyCannotCheat()
        Dim row As Integer
        Dim col As Integer
        For row = 1 To 9
            For col = 1 To 9
                GridCellsFixed(row, col) = 1
            Next
        Next
    End Sub

#End Region

#Region " ENTER OWN "
    ''' <summary>
    ''' Puts the form into entry mode only after the player confirms. Candidate editing and
    ''' auto-candidates are switched off, and AutoCand is also stored as "0". The grid is cleared,
    ''' mnuVARIOUS becomes an "OK" item routed to ClickedEnterOwnOk, Tools and other menus are
    ''' disabled, and the game is marked unfinished. Nothing is checked here; the entered digits are
    ''' checked only when the player clicks OK.
    ''' </summary>
    Private Sub mnuEnterNewSuDoku_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
    Handles mnuEnterNewSuDoku.Click


        Is_Registered()
        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", vbInformation, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        Dim X As Integer

        Flags.DeactivateCausedByMessageBox = True
        ' Answering No returns before anything changes, so the current game stays intact.
        X = MsgBox("Are you sure you want to clear the SuDoku grid of any existing SuDoku and enter your own ?", vbQuestion + vbYesNo, "Enter SuDoku")
        Flags.DeactivateCausedByMessageBox = False
        If X = vbNo Then Exit Sub

        Flags.DeactivateCausedByMessageBox = True
        MsgBox("Enter the numbers exactly as they appear in your SuDoku then click OK.", vbInformation + vbOKOnly, "Enter SuDoku")
        Flags.DeactivateCausedByMessageBox = False

        ' Both candidate settings are turned off before the grid is cleared, so the player is
        ' entering plain digits.
        Flags.EditCandidateMode = False
        ReadPseudoDatabase()
        PseudoDB.f129_AutoCand = "0"
        WritePseudoDatabase()
        Flags.AutocompleteCandidates = False

        ClearTheGrid(True)

        ' The menu item's caption and mnuVARIOUSfn change together; mnuVARIOUS_Click only looks at
        ' mnuVARIOUSfn to decide what to run.
        mnuVARIOUS.Text = "OK"
        mnuVARIOUSfn = "EnterOwnOK"
        mnuTools.Enabled = False

        DisableMenusForOwnSuDokuEntry()

        ResetUndo()

        ' The entered puzzle starts unfinished, so the stored f026_opt15 is reset to "0" to match
        ' the flag.
        Flags.GameFinishedSuDokuComplete = False
        ReadPseudoDatabase()
        PseudoDB.f026_opt15 = "0"
        WritePseudoDatabase()
        GC.Collect()


    End Sub

    ''' <summary>
    ''' Accepts or rejects the puzzle the player entered. Its checks run in this order: row, column
    ''' and 3x3 conflicts; an empty grid; too few givens (a threshold of 14 passed to
    ''' DoesGridHaveEnoughNumbers); and finally a full solver run. Each rejection restores the saved
    ''' state and asks whether to cancel. Yes loads a default puzzle; No leaves mnuVARIOUSfn at
    ''' "EnterOwnOK", so the player can edit and click OK again. On success the givens are locked,
    ''' menus return and play starts with the clock and score at zero.
    ''' </summary>
    Private Sub ClickedEnterOwnOk()
        Dim i As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim Z As Integer

        If Flags.SoundsOn Then
            Speaker1.playSound(sfxClickItem)
        End If
        ' The snapshot must be taken before the loop below overwrites OriginalSuDoku, colours,
        ' fixed flags and candidates, because each rejection path restores from it.
        SaveCurrentGameStatusInCaseEnteredInvalid()

        For X = 1 To 9
            For Y = 1 To 9
                ' X, Y and Z serve here as row, column and cell value; further down the same
                ' variables are reused to hold message box answers.
                Z = GridCells(X, Y)
                If Z = 0 Then
                    OriginalSuDoku(X, Y) = 0
                    GridCellsColor(X, Y) = 0
                    GridCellsFixed(X, Y) = 0
                Else
                    ' A given keeps its digit in OriginalSuDoku and is locked with fixed = 1; for
                    ' example, a 5 at (2,3) becomes OriginalSuDoku(2,3) = 5. An empty cell gets 0
                    ' in both arrays, so it stays editable.
                    OriginalSuDoku(X, Y) = GridCells(X, Y)
                    GridCellsColor(X, Y) = 0
                    GridCellsFixed(X, Y) = 1 ' Original
                End If
                ' Each of the nine candidate slots of every cell is cleared, so no pencil marks
                ' carry over into the new puzzle.
                For i = 1 To 9
                    GridCellsCandidates(X, Y, i) = 0
                Next i
            Next Y
        Next X
        'Test here for invalid SuDokus
        If DoesGridContainRowColumn3x3Errors() Then
            ' Conflicting digits in a row, column or 3x3 box are caught before the solver runs,
            ' and the busy flag is cleared on this path too.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Please check the numbers you have entered. The numbers entered do not form a genuine SuDoku.", MsgBoxStyle.Exclamation, "Enter SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            RestoreGameStatusAsEnteredWasInvalid()
            Flags.DeactivateCausedByMessageBox = True
            Y = MsgBox("Do you want to CANCEL entering this SuDoku ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Cancel ?")
            Flags.DeactivateCausedByMessageBox = False
            If Y = MsgBoxResult.Yes Then
                ' After cancelling, the caller also sets the menu item back to Exit, matching what
                ' SelectedEnterOwnCancel has already done.
                SelectedEnterOwnCancel()
                mnuVARIOUS.Text = strWordExit
                mnuVARIOUSfn = strWordExit
                Exit Sub
            Else
                Exit Sub
            End If
        End If

        ' The grid is empty
        If DoesGridHaveEnoughNumbers(0) = False Then
            ' A 0 threshold catches a grid with no digits at all, so the player gets a separate
            ' message from the too-few-givens case below.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("The grid is empty. Click the grid to enter numbers.", MsgBoxStyle.Exclamation, "Enter SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            RestoreGameStatusAsEnteredWasInvalid()
            flgCurrentlyBusySoIgnoreUserRequest = False
            Flags.DeactivateCausedByMessageBox = True
            Z = MsgBox("Do you want to CANCEL entering this SuDoku ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Cancel ?")
            Flags.DeactivateCausedByMessageBox = False
            If Z = MsgBoxResult.Yes Then
                SelectedEnterOwnCancel()
                mnuVARIOUS.Text = strWordExit
                mnuVARIOUSfn = strWordExit
                Exit Sub
            Else
                Exit Sub
            End If
        End If

        ' We haven't enough numbers
        If DoesGridHaveEnoughNumbers(14) = False Then
            ' The same helper with 14 rejects grids it judges too sparse, before the slower solver
            ' is tried.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Please enter a real SuDoku.", MsgBoxStyle.Exclamation, "Enter SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            RestoreGameStatusAsEnteredWasInvalid()
            flgCurrentlyBusySoIgnoreUserRequest = False
            Flags.DeactivateCausedByMessageBox = True
            Y = MsgBox("Do you want to CANCEL entering this SuDoku ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Cancel ?")
            Flags.DeactivateCausedByMessageBox = False
            If Y = MsgBoxResult.Yes Then
                SelectedEnterOwnCancel()
                mnuVARIOUS.Text = strWordExit
                mnuVARIOUSfn = strWordExit
                Exit Sub
            Else
                Exit Sub
            End If
        End If

        ' Uses ReadProblemEnteredOwn rather than ReadProblem, then applies the same three result
        ' checks as mnuSolveIt_Click. Each failure here also restores the saved state and offers
        ' to cancel.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        InitialiseSolverVariables()
        ReadProblemEnteredOwn()
        SolveProblem()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If flgSolveTakingForever Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This is not a SuDoku!", MsgBoxStyle.Exclamation, "Enter SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            RestoreGameStatusAsEnteredWasInvalid()
            Flags.DeactivateCausedByMessageBox = True
            X = MsgBox("Do you want to CANCEL entering this SuDoku ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Cancel ?")
            Flags.DeactivateCausedByMessageBox = False
            If X = MsgBoxResult.Yes Then
                SelectedEnterOwnCancel()
                mnuVARIOUS.Text = strWordExit
                mnuVARIOUSfn = strWordExit
                Exit Sub
            Else
                Exit Sub
            End If
        End If

        ' The puzzle is accepted only if the results add up and ExceededProgramLimits is not -1;
        ' otherwise the player gets the same cancel prompt as for other rejections.
        If DoProcessedSolveResultsAddUp() Then
            If ExceededProgramLimits = -1 Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("This is not a SuDoku!", MsgBoxStyle.Exclamation, "Enter SuDoku")
                Flags.DeactivateCausedByMessageBox = False
                flgCurrentlyBusySoIgnoreUserRequest = False
                RestoreGameStatusAsEnteredWasInvalid()
                Flags.DeactivateCausedByMessageBox = True
                X = MsgBox("Do you want to CANCEL entering this SuDoku ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Cancel ?")
                Flags.DeactivateCausedByMessageBox = False
                If X = MsgBoxResult.Yes Then
                    SelectedEnterOwnCancel()
                    mnuVARIOUS.Text = strWordExit
                    mnuVARIOUSfn = strWordExit
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        Else
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This is not a SuDoku!", MsgBoxStyle.Exclamation, "Enter SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            RestoreGameStatusAsEnteredWasInvalid()
            Flags.DeactivateCausedByMessageBox = True
            X = MsgBox("Do you want to CANCEL entering this SuDoku ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Cancel ?")
            Flags.DeactivateCausedByMessageBox = False
            If X = MsgBoxResult.Yes Then
                SelectedEnterOwnCancel()
                mnuVARIOUS.Text = strWordExit
                mnuVARIOUSfn = strWordExit
                Exit Sub
            Else
                Exit Sub
            End If
        End If

        ' Success path: menus come back and the menu item returns to Exit before the original grid
        ' is updated from the solver.
        EnableMenus()

        mnuVARIOUSfn = strWordExit
        mnuVARIOUS.Text = strWordExit

        UpdateOriginalFromSolver()

        ResetUndo()

        Flags.DeactivateCausedByMessageBox = True
        ' The clock is started only after this box is closed, so time spent reading it does not
        ' count.
        MsgBox("Ready ?", MsgBoxStyle.Information, "Own SuDoku")
        Flags.DeactivateCausedByMessageBox = False

        ' A new puzzle is unfinished, so the flag and the stored f026_opt15 are both set to
        ' "0"/False together.
        Flags.GameFinishedSuDokuComplete = False
        ReadPseudoDatabase()
        PseudoDB.f026_opt15 = "0"
        WritePseudoDatabase()


        RefreshGridDisplay()
        ' Starting the clock and clearing score and time only happens here, on the success path;
        ' rejected entries leave them as they were.
        Flags.TimerIsStopped = False
        dblGAMEScore = 0
        dblTIME = 0

        EnableTheGridToAllowGameplay()

    End Sub

    ''' <summary>
    ''' Gives up on the entered puzzle and generates a new one with
    ''' CreateNewOriginalSuDokuUsingSelectedLevel(0). It also re-enables menus, returns the menu
    ''' item to Exit, clears PuzzleCreatedAtLevelSuDokuMaster, confirms with a message and reopens
    ''' the grid for play. Every cancel prompt in ClickedEnterOwnOk routes here when the player
    ''' answers Yes.
    ''' </summary>
    Private Sub SelectedEnterOwnCancel()
        ' Fetch and create Whole new game.

        If Flags.SoundsOn Then
            Speaker1.playSound(sfxClickItem)
        End If

        CreateNewOriginalSuDokuUsingSelectedLevel(0)
        EnableMenus()
        mnuVARIOUSfn = strWordExit
        mnuVARIOUS.Text = strWordExit
        Flags.PuzzleCreatedAtLevelSuDokuMaster = False
        Flags.DeactivateCausedByMessageBox = True
        MsgBox("Default Simple SuDoku Created.", MsgBoxStyle.Information, "Cancelled.")
        Flags.DeactivateCausedByMessageBox = False
        EnableTheGridToAllowGameplay()

    End Sub
#End Region

#Region " HINT "
    ''' <summary>
    ''' Turns on the "what goes in this cell" mode for the cell under the selector, after the trial
    ''' and finished-game checks. The use is recorded through AHintOrWizardWasUsed("Wizard", 10).
    ''' The mode stays on until the player clicks the "OK" menu item, which clears it in
    ''' mnuVARIOUS_Click.
    ''' </summary>
    Private Sub ctmWhatGoesInThisCell_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
    Handles ctmWhatGoesInThisCell.Click

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", vbInformation, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If


        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        AHintOrWizardWasUsed("Wizard", 10)
        ' The hint flag must be set before ProcessPosition runs, so the selected cell is processed
        ' in hint mode.
        HintFlags.WhatGoesInThisCell_BaseSuDoku = True
        flgCurrentlyBusySoIgnoreUserRequest = False
        mnuVARIOUS.Text = "OK"
        mnuVARIOUSfn = "WhatGoesInThisCell"
        ProcessPosition(Selector.X, Selector.Y)
    End Sub

#End Region

#Region " VARIOUS "
    ''' <summary>
    ''' Dispatches on mnuVARIOUSfn, not on the caption. In this file "EnterOwnOK" and
    ''' "WhatGoesInThisCell" are set by their handlers, and strWordExit is set when those modes end.
    ''' Any other value not listed here does nothing.
    ''' </summary>
    Private Sub mnuVARIOUS_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
    Handles mnuVARIOUS.Click
        Select Case mnuVARIOUSfn
            Case strWordExit
                ' flgClosingSuDoku is set before Close_SuDoku runs, and timClose is enabled after
                ' it returns.
                flgClosingSuDoku = True
                Close_SuDoku()
                timClose.Enabled = True
            Case "RegisterOK"
                ' The click sound plays only when both the sounds menu item is checked and grid
                ' click sounds are on.
                If mnuSoundsOnOrOff.Checked And Flags.GridClickSoundOn Then
                    Speaker1.playSound(sfxClickItem)
                End If
                RegisterOK()
            Case "EnterOwnOK"
                ClickedEnterOwnOk()
            Case "WhatGoesInThisCell"
                ' WHAT GOES IN THIS CELL  /////////////////////////////////
                HintFlags.WhatGoesInThisCell_BaseSuDoku = False
                ' The flag is cleared and the grid redrawn before the same cell is processed
                ' again, so the cell is shown without the hint.
                mnuVARIOUS.Text = strWordExit
                mnuVARIOUSfn = strWordExit
                RefreshGridDisplay()
                ProcessPosition(Selector.X, Selector.Y)
        End Select
    End Sub


    Private Sub frmSuDoku_Activated(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
    Handles MyBase.Activated
        ' Pairs with frmSuDoku_Deactivate: FormActivated goes back to True whenever the form
        ' regains focus.
        Flags.FormActivated = True
    End Sub

    Private Sub frmSuDoku_Deactivate(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
    Handles MyBase.Deactivate
        ' A message box of the program's own takes the focus too; only leaving the program stops
        ' the clock.
        If Flags.DeactivateCausedByMessageBox = False Then Flags.FormActivated = False
    End Sub
#End Region

#Region " COLORS "

    ''' <summary>
    ''' Gives colour code iCol to every cell that the player filled with digit iNum; given and
    ''' locked cells (fixed &lt;&gt; 0) keep their colour. For example, ChangeNumberToColor(3, 2)
    ''' colours every entered 3 with code 2. Cells holding other digits are left alone, so one digit
    ''' can be recoloured without affecting the rest. The grid is redrawn once at the end.
    ''' </summary>
    Private Sub ChangeNumberToColor(ByVal iNum As Integer, _
                                    ByVal iCol As Integer)
        Dim X As Integer
        Dim Z As Integer

        If flgDisableSuDoku Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", vbInformation, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        If Flags.GameFinishedSuDokuComplete Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        ' The undo snapshot is taken before any colour changes, so the whole recolouring is
        ' recorded as a single step.
        UpdateUndoHistory("", "STANDARD")

        For X = 1 To 9 ' Row loop
            For Z = 1 To 9 ' Column loop
                Dim i As Integer
                For i = 1 To 9
                    ' Only cells that are not given get the color
                    If GridCellsFixed(X, Z) = 0 And _
                       GridCells(X, Z) = iNum Then

                        GridCellsColor(X, Z) = iCol

                    End If
                Next
            Next
        Next
        RefreshGridDisplay()
    End Sub

    ''' <summary>
    ''' Each of the 54 handlers below passes the digit 1 to 9 from its name and a colour code taken
    ''' from its suffix: Gray 1, Red 2, Orange 3, Yellow 4, Green 5, Blue 6.
    ''' </summary>
    Private Sub mnuChangeColor1toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor1toGray.Click
        ChangeNumberToColor(1, 1)
    End Sub

    Private Sub mnuChangeColor1toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor1toRed.Click
        ChangeNumberToColor(1, 2)
    End Sub

    Private Sub mnuChangeColor1toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor1toOrange.Click
        ChangeNumberToColor(1, 3)
    End Sub

    Private Sub mnuChangeColor1toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor1toYellow.Click
        ChangeNumberToColor(1, 4)
    End Sub

    Private Sub mnuChangeColor1toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor1toGreen.Click
        ChangeNumberToColor(1, 5)
    End Sub

    Private Sub mnuChangeColor1toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor1toBlue.Click
        ChangeNumberToColor(1, 6)
    End Sub

    Private Sub mnuChangeColor2toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor2toGray.Click
        ChangeNumberToColor(2, 1)
    End Sub

    Private Sub mnuChangeColor2toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor2toRed.Click
        ChangeNumberToColor(2, 2)
    End Sub

    Private Sub mnuChangeColor2toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor2toOrange.Click
        ChangeNumberToColor(2, 3)
    End Sub

    Private Sub mnuChangeColor2toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor2toYellow.Click
        ChangeNumberToColor(2, 4)
    End Sub

    Private Sub mnuChangeColor2toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor2toGreen.Click
        ChangeNumberToColor(2, 5)
    End Sub

    Private Sub mnuChangeColor2toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor2toBlue.Click
        ChangeNumberToColor(2, 6)
    End Sub

    Private Sub mnuChangeColor3toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor3toGray.Click
        ChangeNumberToColor(3, 1)
    End Sub

    Private Sub mnuChangeColor3toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor3toRed.Click
        ChangeNumberToColor(3, 2)
    End Sub

    Private Sub mnuChangeColor3toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor3toOrange.Click
        ChangeNumberToColor(3, 3)
    End Sub

    Private Sub mnuChangeColor3toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor3toYellow.Click
        ChangeNumberToColor(3, 4)
    End Sub

    Private Sub mnuChangeColor3toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor3toGreen.Click
        ChangeNumberToColor(3, 5)
    End Sub

    Private Sub mnuChangeColor3toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor3toBlue.Click
        ChangeNumberToColor(3, 6)
    End Sub

    Private Sub mnuChangeColor4toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor4toGray.Click
        ChangeNumberToColor(4, 1)
    End Sub

    Private Sub mnuChangeColor4toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor4toRed.Click
        ChangeNumberToColor(4, 2)
    End Sub

    Private Sub mnuChangeColor4toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor4toOrange.Click
        ChangeNumberToColor(4, 3)
    End Sub

    Private Sub mnuChangeColor4toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor4toYellow.Click
        ChangeNumberToColor(4, 4)
    End Sub

    Private Sub mnuChangeColor4toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor4toGreen.Click
        ChangeNumberToColor(4, 5)
    End Sub

    Private Sub mnuChangeColor4toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor4toBlue.Click
        ChangeNumberToColor(4, 6)
    End Sub

    ''' <summary>
    ''' Digit 5 follows the same colour code order as every other digit, from Gray 1 to Blue 6.
    ''' </summary>
    Private Sub mnuChangeColor5toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor5toGray.Click
        ChangeNumberToColor(5, 1)
    End Sub

    Private Sub mnuChangeColor5toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor5toRed.Click
        ChangeNumberToColor(5, 2)
    End Sub

    Private Sub mnuChangeColor5toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor5toOrange.Click
        ChangeNumberToColor(5, 3)
    End Sub

    Private Sub mnuChangeColor5toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor5toYellow.Click
        ChangeNumberToColor(5, 4)
    End Sub

    Private Sub mnuChangeColor5toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor5toGreen.Click
        ChangeNumberToColor(5, 5)
    End Sub

    Private Sub mnuChangeColor5toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor5toBlue.Click
        ChangeNumberToColor(5, 6)
    End Sub

    Private Sub mnuChangeColor6toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor6toGray.Click
        ChangeNumberToColor(6, 1)
    End Sub

    Private Sub mnuChangeColor6toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor6toRed.Click
        ChangeNumberToColor(6, 2)
    End Sub

    Private Sub mnuChangeColor6toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor6toOrange.Click
        ChangeNumberToColor(6, 3)
    End Sub

    Private Sub mnuChangeColor6toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor6toYellow.Click
        ChangeNumberToColor(6, 4)
    End Sub

    Private Sub mnuChangeColor6toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor6toGreen.Click
        ChangeNumberToColor(6, 5)
    End Sub

    Private Sub mnuChangeColor6toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor6toBlue.Click
        ChangeNumberToColor(6, 6)
    End Sub

    Private Sub mnuChangeColor7toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor7toGray.Click
        ChangeNumberToColor(7, 1)
    End Sub

    Private Sub mnuChangeColor7toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor7toRed.Click
        ChangeNumberToColor(7, 2)
    End Sub

    Private Sub mnuChangeColor7toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor7toOrange.Click
        ChangeNumberToColor(7, 3)
    End Sub

    Private Sub mnuChangeColor7toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor7toYellow.Click
        ChangeNumberToColor(7, 4)
    End Sub

    Private Sub mnuChangeColor7toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor7toGreen.Click
        ChangeNumberToColor(7, 5)
    End Sub

    Private Sub mnuChangeColor7toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor7toBlue.Click
        ChangeNumberToColor(7, 6)
    End Sub

    Private Sub mnuChangeColor8toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor8toGray.Click
        ChangeNumberToColor(8, 1)
    End Sub

    Private Sub mnuChangeColor8toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor8toRed.Click
        ChangeNumberToColor(8, 2)
    End Sub

    Private Sub mnuChangeColor8toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor8toOrange.Click
        ChangeNumberToColor(8, 3)
    End Sub

    Private Sub mnuChangeColor8toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor8toYellow.Click
        ChangeNumberToColor(8, 4)
    End Sub

    Private Sub mnuChangeColor8toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor8toGreen.Click
        ChangeNumberToColor(8, 5)
    End Sub

    Private Sub mnuChangeColor8toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor8toBlue.Click
        ChangeNumberToColor(8, 6)
    End Sub

    ''' <summary>
    ''' The last digit, 9, uses the same six codes; adding a colour means adding a handler for each
    ''' of the nine digits.
    ''' </summary>
    Private Sub mnuChangeColor9toGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor9toGray.Click
        ChangeNumberToColor(9, 1)
    End Sub

    Private Sub mnuChangeColor9toRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor9toRed.Click
        ChangeNumberToColor(9, 2)
    End Sub

    Private Sub mnuChangeColor9toOrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor9toOrange.Click
        ChangeNumberToColor(9, 3)
    End Sub

    Private Sub mnuChangeColor9toYellow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor9toYellow.Click
        ChangeNumberToColor(9, 4)
    End Sub

    Private Sub mnuChangeColor9toGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor9toGreen.Click
        ChangeNumberToColor(9, 5)
    End Sub

    Private Sub mnuChangeColor9toBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeColor9toBlue.Click
        ChangeNumberToColor(9, 6)
    End Sub

#End Region

#Region " TOOLS MENU "
    ''' <summary>
    ''' Clicking Tools and opening its popup do the same thing: the flashing hint timer stops,
    ''' timRandom starts and the grid is redrawn.
    ''' </summary>
    Private Sub mnuTools_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
    Handles mnuTools.Click
        timFlashHint.Enabled = False
        timRandom.Enabled = True
        RefreshGridDisplay()
    End Sub

    ''' <summary>
    ''' Popup fires when the submenu opens, so this runs even if the player never clicks an item in
    ''' it.
    ''' </summary>
    Private Sub mnuTools_Popup(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
    Handles mnuTools.Popup
        timFlashHint.Enabled = False
        timRandom.Enabled = True
        RefreshGridDisplay()
    End Sub
#End Region

#Region " Timers and Menus "
#End Region

End Class
