' Handles the option menus and the keyboard keypad of the SuDoku form. Each option handler flips a
' menu checkmark, mirrors the choice into a Flags field and saves it by re-reading PseudoDB,
' setting one field and writing it back. Key presses map to a digit from 1 to 9 or to a clear.
' Each passes the same gates (trial over, game finished, pending refresh, fixed cell, candidate
' edit while entering an own puzzle) before reaching ClickedKeypadNumber or Keypad_CLR. A normal
' entry is then checked by a cheap row and column sum test, which leads to a full solved check and
' then to PlayerHasSolvedIt, which marks the game finished so later key presses are refused.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports hssNET
Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three symmetry items act as one radio group: each handler checks itself, unchecks the
    ''' other two and stores its own code ("1", "2" or "3") in both Flags.SymmetryType and
    ''' PseudoDB.f089_opt78, so the two always carry the same code.
    ''' </summary>
    Private Sub mnuAlwaysSymmetrical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlwaysSymmetrical.Click

        mnuAlwaysSymmetrical.Checked = True
        mnuSymANDAsym.Checked = False
        mnuAlwaysAsymmetrical.Checked = False
        Flags.SymmetryType = "1"
        ' The store is re-read before the single field is changed, so the write-back carries
        ' whatever else is already stored rather than stale values held in memory; every handler
        ' in this file keeps this read, set, write order.
        ReadPseudoDatabase()
        PseudoDB.f089_opt78 = "1"
        WritePseudoDatabase()

    End Sub

    ''' <summary>
    ''' Middle choice of the symmetry group; stores code "2" in the same two places as its siblings.
    ''' </summary>
    Private Sub mnuSymANDAsym_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymANDAsym.Click

        mnuAlwaysSymmetrical.Checked = False
        mnuSymANDAsym.Checked = True
        mnuAlwaysAsymmetrical.Checked = False
        Flags.SymmetryType = "2"
        ReadPseudoDatabase()
        PseudoDB.f089_opt78 = "2"
        WritePseudoDatabase()

    End Sub

    ''' <summary>
    ''' Last choice of the symmetry group; stores code "3".
    ''' </summary>
    Private Sub mnuAlwaysAsymmetrical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlwaysAsymmetrical.Click

        mnuAlwaysSymmetrical.Checked = False
        mnuSymANDAsym.Checked = False
        mnuAlwaysAsymmetrical.Checked = True
        Flags.SymmetryType = "3"
        ReadPseudoDatabase()
        PseudoDB.f089_opt78 = "3"
        WritePseudoDatabase()

    End Sub

    ''' <summary>
    ''' Master sound switch: the menu's own Checked state is the source of truth here, and
    ''' Flags.SoundsOn and PseudoDB.f012_opt1 ("1" on, "0" off) are set to match the new state.
    ''' </summary>
    Private Sub mnuSoundsOnOrOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSoundsOnOrOff.Click

        ' While flgSuDokoLoading is True the click is ignored, leaving the checkmark, flag and
        ' stored value untouched.
        If flgSuDokoLoading = True Then Return
        If Me.mnuSoundsOnOrOff.Checked = True Then
            Me.mnuSoundsOnOrOff.Checked = False
            Flags.SoundsOn = False
            ReadPseudoDatabase()
            PseudoDB.f012_opt1 = "0"
            WritePseudoDatabase()
        Else
            Me.mnuSoundsOnOrOff.Checked = True
            Flags.SoundsOn = True
            ReadPseudoDatabase()
            PseudoDB.f012_opt1 = "1"
            WritePseudoDatabase()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the master switch, this toggle and the other per-event sound toggles below take their
    ''' current state from the Flags field, not from the menu checkmark, then set both to the
    ''' opposite and store "0" or "1". If the two ever disagree, one click simply brings the
    ''' checkmark into line with the flipped flag.
    ''' </summary>
    Private Sub mnuStartupSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartupSound.Click

        If Flags.StartUpSoundOn = True Then
            Flags.StartUpSoundOn = False
            Me.mnuStartupSound.Checked = False
            ReadPseudoDatabase()
            PseudoDB.f061_opt50 = "0"
            WritePseudoDatabase()
        Else
            Flags.StartUpSoundOn = True
            Me.mnuStartupSound.Checked = True
            ReadPseudoDatabase()
            PseudoDB.f061_opt50 = "1"
            WritePseudoDatabase()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the startup sound toggle, driven by Flags.CloseDownSoundOn and stored in
    ''' PseudoDB.f062_opt51.
    ''' </summary>
    Private Sub mnuCloseSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseSound.Click

        If Flags.CloseDownSoundOn = True Then
            Flags.CloseDownSoundOn = False
            Me.mnuCloseSound.Checked = False
            ReadPseudoDatabase()
            PseudoDB.f062_opt51 = "0"
            WritePseudoDatabase()
        Else
            Flags.CloseDownSoundOn = True
            Me.mnuCloseSound.Checked = True
            ReadPseudoDatabase()
            PseudoDB.f062_opt51 = "1"
            WritePseudoDatabase()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern, driven by Flags.TransformSoundOn and stored in PseudoDB.f064_opt53.
    ''' </summary>
    Private Sub mnuTransformSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransformSound.Click

        If Flags.TransformSoundOn = True Then
            Flags.TransformSoundOn = False
            Me.mnuTransformSound.Checked = False
            ReadPseudoDatabase()
            PseudoDB.f064_opt53 = "0"
            WritePseudoDatabase()
        Else
            Flags.TransformSoundOn = True
            Me.mnuTransformSound.Checked = True
            ReadPseudoDatabase()
            PseudoDB.f064_opt53 = "1"
            WritePseudoDatabase()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern, driven by Flags.GridClickSoundOn and stored in PseudoDB.f065_opt54.
    ''' ClickedKeypadNumber plays the click only when both this flag and the master sound checkmark
    ''' are on.
    ''' </summary>
    Private Sub mnuGridClickSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridClickSound.Click

        If Flags.GridClickSoundOn = True Then
            Flags.GridClickSoundOn = False
            Me.mnuGridClickSound.Checked = False
            ReadPseudoDatabase()
            PseudoDB.f065_opt54 = "0"
            WritePseudoDatabase()
        Else
            Flags.GridClickSoundOn = True
            Me.mnuGridClickSound.Checked = True
            ReadPseudoDatabase()
            PseudoDB.f065_opt54 = "1"
            WritePseudoDatabase()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern, driven by Flags.HintControlsSoundOn and stored in PseudoDB.f088_opt77.
    ''' </summary>
    Private Sub mnuHintControlsSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHintControlsSound.Click

        If Flags.HintControlsSoundOn = True Then
            Flags.HintControlsSoundOn = False
            Me.mnuHintControlsSound.Checked = False
            ReadPseudoDatabase()
            PseudoDB.f088_opt77 = "0"
            WritePseudoDatabase()
        Else
            Flags.HintControlsSoundOn = True
            Me.mnuHintControlsSound.Checked = True
            ReadPseudoDatabase()
            PseudoDB.f088_opt77 = "1"
            WritePseudoDatabase()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern, driven by Flags.UndoSoundOn and stored in PseudoDB.f067_opt56.
    ''' </summary>
    Private Sub mnuUndoSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndoSound.Click

        If Flags.UndoSoundOn = True Then
            Flags.UndoSoundOn = False
            Me.mnuUndoSound.Checked = False
            ReadPseudoDatabase()
            PseudoDB.f067_opt56 = "0"
            WritePseudoDatabase()
        Else
            Flags.UndoSoundOn = True
            Me.mnuUndoSound.Checked = True
            ReadPseudoDatabase()
            PseudoDB.f067_opt56 = "1"
            WritePseudoDatabase()
        End If

    End Sub

    ''' <summary>
    ''' Like the master sound switch, this handler ignores clicks while loading and reads the menu
    ''' checkmark, not the flag, to decide which way to flip.
    ''' </summary>
    Private Sub mnuColorCodeGameScore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuColorCodeGameScore.Click

        If flgSuDokoLoading = True Then Return

        If Me.mnuColorCodeGameScore.Checked = True Then
            Me.mnuColorCodeGameScore.Checked = False
            Flags.ColorCodeScore = False
            ReadPseudoDatabase()
            PseudoDB.f033_opt22 = "0"
            WritePseudoDatabase()
        Else
            Me.mnuColorCodeGameScore.Checked = True
            Flags.ColorCodeScore = True
            ReadPseudoDatabase()
            PseudoDB.f033_opt22 = "1"
            WritePseudoDatabase()
        End If

    End Sub

    ''' <summary>
    ''' Reads the checkmark to decide the new state, stores "0" or "1" in PseudoDB.f028_opt17, then
    ''' redraws the timer area so the change shows at once.
    ''' </summary>
    Private Sub mnuShowTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowTimer.Click

        If flgSuDokoLoading = True Then Return

        If Me.mnuShowTimer.Checked = True Then
            Me.mnuShowTimer.Checked = False
            Flags.ShowTimer = False
            ReadPseudoDatabase()
            PseudoDB.f028_opt17 = "0"
            WritePseudoDatabase()
        Else
            Me.mnuShowTimer.Checked = True
            Flags.ShowTimer = True
            ReadPseudoDatabase()
            PseudoDB.f028_opt17 = "1"
            WritePseudoDatabase()
        End If
        ' The redraw runs on both branches, so turning the timer on or off takes effect without
        ' waiting for the next timer tick.
        RefreshTimerDisplay()

    End Sub

    ''' <summary>
    ''' Driven by Flags.ShowScore rather than the checkmark, and with no loading guard; stores the
    ''' new state in PseudoDB.f029_opt18.
    ''' </summary>
    Private Sub mnuShowScoreAndRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowScoreAndRating.Click

        If Flags.ShowScore = True Then
            Flags.ShowScore = False
            Me.mnuShowScoreAndRating.Checked = False
            ReadPseudoDatabase()
            PseudoDB.f029_opt18 = "0"
            WritePseudoDatabase()
        Else
            Flags.ShowScore = True
            Me.mnuShowScoreAndRating.Checked = True
            ReadPseudoDatabase()
            PseudoDB.f029_opt18 = "1"
            WritePseudoDatabase()
        End If
        ' Score and rating share the timer display area, so the same redraw is used after either
        ' change.
        RefreshTimerDisplay()

    End Sub

    ''' <summary>
    ''' Ignored while loading; otherwise flips Flags.TimerShowsDays and stores it in
    ''' PseudoDB.f084_opt73, with no redraw here.
    ''' </summary>
    Private Sub mnuTimerShowsDays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimerShowsDays.Click

        If flgSuDokoLoading = True Then Return
        If Flags.TimerShowsDays = True Then
            Flags.TimerShowsDays = False
            Me.mnuTimerShowsDays.Checked = False
            ReadPseudoDatabase()
            PseudoDB.f084_opt73 = "0"
            WritePseudoDatabase()
        Else
            Flags.TimerShowsDays = True
            Me.mnuTimerShowsDays.Checked = True
            ReadPseudoDatabase()
            PseudoDB.f084_opt73 = "1"
            WritePseudoDatabase()
        End If

    End Sub
    ''' <summary>
    ''' Maps typed keys onto the on-screen keypad: "0" or "?" clears the cell, digits 1 to 9 enter
    ''' themselves, and the letters W E R / S D F / Z X C (either case) stand for 1 to 9 in three
    ''' rows of three. For example, "d" lands in the "5" case and ends in ClickedKeypadNumber(5).
    ''' Any other key falls through the Select Case and does nothing.
    ''' </summary>
    Private Sub frmSuDoku_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case eventArgs.KeyChar
            ' Clear key. It runs the same gates as the digit cases except the candidate-edit
            ' check, so clearing is still allowed while editing candidates on an own puzzle.
            Case "0"c, "?"c
                ' Every handled key first stops the hint flash timer and enables timRandom, even
                ' if a gate below then rejects the key.
                timFlashHint.Enabled = False
                timRandom.Enabled = True
                ' DeactivateCausedByMessageBox is True only while the modal box is open and is
                ' reset before leaving, so other code can tell that the form lost focus because of
                ' this message.
                If flgDisableSuDoku = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If

                ' Once PlayerHasSolvedIt has set this flag, every key case stops here until a new
                ' puzzle clears it.
                If Flags.GameFinishedSuDokuComplete = True Then
                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
                    Flags.DeactivateCausedByMessageBox = False
                    Exit Sub
                End If
                ' A pending refresh is done before the edit, and the flag is cleared first so the
                ' redraw request is consumed only once.
                If Flags.GridNeedsARefresh = True Then
                    Flags.GridNeedsARefresh = False
                    RefreshGridDisplay()
                End If

                ' A value of 1 in GridCellsFixed marks a given cell; the busy flag is reset before
                ' leaving so a later request is not blocked. This test reads the Selector
                ' position, while ClickedKeypadNumber writes to the cell at intKeypadXCoord,
                ' intKeypadYCoord, a separate pair of fields.
                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ' Clearing goes through Keypad_CLR, not ClickedKeypadNumber, so no click sound or
                ' solved check is triggered from here.
                Keypad_CLR() : Exit Sub
            ' Digit 1. This and each case below repeat the clear case's gates in the same order,
            ' and add one more check before the entry.
            Case "1"c, "W"c, "w"c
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

                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ' Candidate edits are refused while mnuVARIOUSfn is "EnterOwnOK"; "And" evaluates
                ' both sides, which here only compares a flag and a string.
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ' Only a key that passed every gate reaches the shared entry routine with its
                ' digit.
                ClickedKeypadNumber(1) : Exit Sub
            ' Digit 2 (also "E"/"e"); same gates as the other digit cases.
            Case "2"c, "E"c, "e"c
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

                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then

                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ClickedKeypadNumber(2) : Exit Sub
            ' Digit 3 (also "R"/"r"); same gates.
            Case "3"c, "R"c, "r"c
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

                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ClickedKeypadNumber(3) : Exit Sub
            ' Digit 4 (also "S"/"s"), starting the second keypad row.
            Case "4"c, "S"c, "s"c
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

                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ClickedKeypadNumber(4) : Exit Sub
            ' Digit 5 (also "D"/"d"); same gates.
            Case "5"c, "D"c, "d"c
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

                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ClickedKeypadNumber(5) : Exit Sub
            ' Digit 6 (also "F"/"f"); same gates.
            Case "6"c, "F"c, "f"c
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

                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ClickedKeypadNumber(6) : Exit Sub
            ' Digit 7 (also "Z"/"z"), starting the third keypad row.
            Case "7"c, "Z"c, "z"c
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
                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then

                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ClickedKeypadNumber(7) : Exit Sub
            ' Digit 8 (also "X"/"x"); same gates.
            Case "8"c, "X"c, "x"c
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
                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ClickedKeypadNumber(8) : Exit Sub
            ' Digit 9 (also "C"/"c"); same gates.
            Case "9"c, "C"c, "c"c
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
                If GridCellsFixed(Selector.X, Selector.Y) = 1 Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                If Flags.EditCandidateMode = True And mnuVARIOUSfn = "EnterOwnOK" Then
                    flgCurrentlyBusySoIgnoreUserRequest = False
                    Exit Sub
                End If
                ClickedKeypadNumber(9) : Exit Sub
        End Select

    End Sub
    ''' <summary>
    ''' Applies one keypad digit to the cell at intKeypadXCoord, intKeypadYCoord. In normal mode it
    ''' sets the cell's value; in candidate mode it flips that digit's pencil mark. iNum is used
    ''' directly as the value and as the third candidate index, so callers pass 1 to 9.
    ''' </summary>
    Private Sub ClickedKeypadNumber(ByVal iNum As Integer)

        ' The click sound needs both the master sound checkmark and the grid-click flag, so
        ' turning off either one silences it.
        If mnuSoundsOnOrOff.Checked = True And Flags.GridClickSoundOn = True Then
            Speaker1.playSound(sfxClickGrid)
        End If

        If Flags.EditCandidateMode = False Then
            ' The undo entry is recorded before the cell is overwritten, so it can capture the
            ' value being replaced.
            UpdateUndoHistory("", "STANDARD")
            HideKeypad()
            ' The value and the selected pen color are written together, so the cell is drawn in
            ' the color that was chosen when it was entered.
            GridCells(intKeypadXCoord, intKeypadYCoord) = iNum          'updates cell
            GridCellsColor(intKeypadXCoord, intKeypadYCoord) = intPenColorSelected
            ' With autocomplete on, every cell's candidates are recomputed before the redraw, so
            ' the new digit's effect on its neighbours appears in the same repaint.
            If Flags.AutocompleteCandidates = True Then CalculateAllCandidatesAndFillThemIn()    'automatically flags up any other candidates
            RefreshGridDisplay()                                        'updates the grid with the new changes
            ' Only the entered cell's row and column are tested, a cheap filter that runs before
            ' the full solved check.
            QuickCheckFirstAfterButtonClick(intKeypadXCoord, intKeypadYCoord)   'checks if the cell's row and column are full

        Else

            ' Candidate changes get their own undo kind, and this branch never runs the solved
            ' check because no cell value changes.
            UpdateUndoHistory("", "CANDIDATE")
            ' Toggles the mark: 1 becomes 0, and any other stored value becomes 1. For example,
            ' pressing 4 twice on the same cell turns candidate 4 on and then off again.
            If GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, iNum) = 1 Then
                GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, iNum) = 0
            Else
                GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, iNum) = 1
            End If
            RefreshGridDisplay()
            Exit Sub

        End If

    End Sub
    Private Sub HideKeypad()

    End Sub
    ''' <summary>
    ''' Exits as soon as either the row or the column fails, so the costlier full check runs only
    ''' when both lines of the entered cell add up.
    ''' </summary>
    Private Sub QuickCheckFirstAfterButtonClick(ByVal ix As Integer, ByVal iy As Integer)

        'This little routine does a quick check, to see if the user has just completed
        'one, single 1x9 grid or one, single 9x1 grid
        '1x9 first
        Dim Sum As Integer
        ' Sums row iy across all nine columns; an empty cell adds 0, so a row missing its 7 totals
        ' 38 and the routine exits.
        For x As Integer = 1 To 9
            Sum = Sum + GridCells(x, iy)
        Next x
        ' 45 is 1+2+...+9. A matching sum does not prove the digits are distinct (nine 5s also
        ' make 45), which is why a full check follows.
        If Sum <> 45 Then Exit Sub
        ' The total is reset so the column sum does not start from the row's 45.
        Sum = 0
        '9x1
        For y As Integer = 1 To 9
            ' Same test for column ix down all nine rows.
            Sum = Sum + GridCells(ix, y)
        Next y
        If Sum <> 45 Then Exit Sub
        ' Both lines of the entered cell add up, so the whole grid is now checked.
        FULLCheckIfSolvedAfterButtonClick()

    End Sub
    ''' <summary>
    ''' Declares the puzzle solved only when the grid-wide sum test passes and none of the three
    ''' duplicate routines returns True. Each routine is called with False.
    ''' </summary>
    Private Sub FULLCheckIfSolvedAfterButtonClick()

        Dim blnCheck As Boolean
        ' The sum test runs first because it is the cheapest way to rule out an unfinished grid.
        If CheckToSeeIfUsersEntriesAddUpToSolvedPossibility() = True Then
            If CheckRowsForDuplicatesRoutine(False) = True Then blnCheck = True
            If CheckColumnsForDuplicatesRoutine(False) = True Then blnCheck = True
            If Check3x3GridsForDuplicatesRoutine(False) = True Then blnCheck = True

            ' All three duplicate routines run even after one has returned True; any True stops
            ' here without declaring a win.
            If blnCheck = True Then Exit Sub
            PlayerHasSolvedIt()
        End If

    End Sub
    ''' <summary>
    ''' Ends the game. The sound depends only on Flags.SoundsOn, not on a per-event sound flag.
    ''' </summary>
    Private Sub PlayerHasSolvedIt()

        If Flags.SoundsOn = True Then Speaker1.playSound(sfxSolvedIt)
        ' Setting this flag makes every key case in the KeyPress handler refuse further input.
        Flags.GameFinishedSuDokuComplete = True
        ReadPseudoDatabase()
        ' The finished state is saved in PseudoDB.f026_opt15 through the usual read, set, write
        ' sequence.
        PseudoDB.f026_opt15 = "1"
        WritePseudoDatabase()
        ' Starts timSolvedIt, which carries on the solved sequence outside this routine.
        timSolvedIt.Enabled = True

    End Sub
    ''' <summary>
    ''' Returns True only if every row and every column of the grid adds up to 45. As in the quick
    ''' check, this is a necessary condition, not a proof, and the duplicate routines do the rest.
    ''' </summary>
    Private Function CheckToSeeIfUsersEntriesAddUpToSolvedPossibility() As Boolean

        'we know that if a SuDoku is solved then all rows, columns and any 3x3 
        'grid added up as a whole should equal 45 since they will have one of
        'EVERY number from 1 to 9

        Dim Achieved As Boolean = True
        ' Each pass of y tests row y and column y at once by swapping the indices; the first line
        ' that does not reach 45 sets the result to False and ends the loop.
        For y As Integer = 1 To 9
            S1 = 0
            S2 = 0
            For x As Integer = 1 To 9
                S1 = S1 + GridCells(x, y)
                ' Reading GridCells(y, x) with x varying walks down column y, while the line above
                ' walks across row y.
                S2 = S2 + GridCells(y, x)
            Next x
            ' "Or" means a single short row or a single short column is enough to fail. For
            ' example, one empty cell in row 3 makes that row 45 minus its missing digit, and the
            ' loop stops at y = 3.
            If S1 <> 45 Or S2 <> 45 Then
                Achieved = False
                Exit For
            End If
        Next y

        ' Achieved starts True and is only ever cleared, so reaching the end without a failing
        ' line returns True.
        CheckToSeeIfUsersEntriesAddUpToSolvedPossibility = Achieved


    End Function


End Class
