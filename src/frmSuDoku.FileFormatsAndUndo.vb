' Saves the game to a text file of digit-substituted lines, imports a puzzle from a plain text
' file, and rolls the grid back from undo snapshots. All of it works on the form's shared 9x9
' arrays GridCells, OriginalSuDoku, GridCellsColor and GridCellsFixed, the 9x9x9
' GridCellsCandidates, the score and clock, and PseudoDB settings that are read and written
' through ReadPseudoDatabase and WritePseudoDatabase. Import clears the grid, loads the givens and
' checks them with grid tests and the solver. On any rejection it brings back the earlier game by
' replaying the undo snapshot it took beforehand. UndoMove steps the undo pointer back, reverses
' any recorded rotation or flip, and then copies back the arrays that the entry's type covers.
' While a modal dialog is open, Flags.DeactivateCausedByMessageBox is True.
Option Strict Off
Option Explicit On
Imports hssNET
Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes ten lines, each passed through Encrypt, in a fixed order: cells, original givens,
    ''' colours, fixed flags, candidates, level, the flgORIGINAL flag as "1" or "0", the completion
    ''' flag, the clock and the score. Anything that reads this file must follow that order.
    ''' </summary>
    Private Sub SAVE_NorlarixSuDokuFormat()
        Dim i As Integer
        Dim saveFileDialog1 As New SaveFileDialog

        saveFileDialog1.Filter = "Norlarix Puzzle Format|*.mpf"
        saveFileDialog1.InitialDirectory = strProgramDirectory
        saveFileDialog1.FileName = "SuDoku"

        Dim DialogResult As Integer
        ' The flag is raised only while the dialog is open, so other code can tell that the form
        ' lost focus to a dialog of its own.
        Flags.DeactivateCausedByMessageBox = True
        DialogResult = saveFileDialog1.ShowDialog
        Flags.DeactivateCausedByMessageBox = False
        ' Cancel returns before any file is touched. File.CreateText below creates the file or
        ' overwrites an existing one.
        If DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Dim strFilename As String
        strFilename = saveFileDialog1.FileName

        Dim sWriteToFile As System.IO.StreamWriter

        ' basic structure
        sWriteToFile = System.IO.File.CreateText(strFilename)

        Dim cX, cY As Integer
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' These strings start as Nothing, and & treats Nothing as empty, so the first append needs
        ' no setup.
        Dim GridCellsForFile As String, OriginalSuDokuForFile As String, GridCellsColorForFile As String, GridCellsFixedForFile As String, GridCellsCandidatesForFile As String
        Dim SqQ(9) As String
        ' Cells go out row by row, with cX moving fastest. Cell (1,2) is therefore at position 10.
        ' Values are joined with no separator, so a position maps to a cell only while every value
        ' is one character.
        For cY = 1 To 9
            For cX = 1 To 9

                GridCellsForFile = GridCellsForFile & GridCells(cX, cY)
                OriginalSuDokuForFile = OriginalSuDokuForFile & OriginalSuDoku(cX, cY)
                GridCellsColorForFile = GridCellsColorForFile & GridCellsColor(cX, cY)
                GridCellsFixedForFile = GridCellsFixedForFile & GridCellsFixed(cX, cY)
                For i = 1 To 9
                    ' SqQ(i) collects candidate flag i for all 81 cells in the same row order.
                    SqQ(i) = SqQ(i) & GridCellsCandidates(cX, cY, i)
                Next i
            Next cX
        Next cY
        ' The candidate line holds SqQ(1) through SqQ(9) back to back. With one-character flags,
        ' candidate i of cell k sits at (i-1)*81 + k.
        For i = 1 To 9
            GridCellsCandidatesForFile = GridCellsCandidatesForFile & SqQ(i)
        Next i

        sWriteToFile.WriteLine(Encrypt(GridCellsForFile))

        sWriteToFile.WriteLine(Encrypt(OriginalSuDokuForFile))

        sWriteToFile.WriteLine(Encrypt(GridCellsColorForFile))

        sWriteToFile.WriteLine(Encrypt(GridCellsFixedForFile))

        sWriteToFile.WriteLine(Encrypt(GridCellsCandidatesForFile))

        ' The level is followed by three scalar lines: the flgORIGINAL flag, the completion flag
        ' and the clock, and then the score.
        sWriteToFile.WriteLine(Encrypt(CStr(Flags.LevelSelected)))
        Dim strLEVELformaldefn As String
        If flgORIGINAL Then
            strLEVELformaldefn = "UPDATE options SET opt14 = '1'"
            sWriteToFile.WriteLine(Encrypt("1"))
        Else
            sWriteToFile.WriteLine(Encrypt("0"))
        End If
        If Flags.GameFinishedSuDokuComplete Then
            sWriteToFile.WriteLine(Encrypt("1"))
        Else
            sWriteToFile.WriteLine(Encrypt("0"))
        End If

        sWriteToFile.WriteLine(Encrypt(CStr(dblTIME)))
        sWriteToFile.WriteLine(Encrypt(CStr(dblGAMEScore)))

        ' bottom end of the basic structure
        sWriteToFile.Close()

        Cursor.Current = Cursors.Default
        Flags.DeactivateCausedByMessageBox = True
        MsgBox("Norlarix SuDoku Saved", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Save SuDoku")
        Flags.DeactivateCausedByMessageBox = False
    End Sub
    ''' <summary>
    ''' Replaces each digit from 0 to 9, in ascending order, with its token. Each Replace runs over
    ''' the whole string as it stands after the previous one, so later passes also see characters
    ''' inserted by earlier ones. The result comes back as Object holding a String.
    ''' </summary>
    Private Function Encrypt(ByVal strEEEE As String) As Object
        strEEEE = Replace(strEEEE, "0", "N29")
        strEEEE = Replace(strEEEE, "1", "CJ")
        strEEEE = Replace(strEEEE, "2", "/.W")
        strEEEE = Replace(strEEEE, "3", "LD")
        strEEEE = Replace(strEEEE, "4", "23")
        strEEEE = Replace(strEEEE, "5", "P")
        strEEEE = Replace(strEEEE, "6", "&")
        strEEEE = Replace(strEEEE, "7", "#")
        strEEEE = Replace(strEEEE, "8", "61A")
        strEEEE = Replace(strEEEE, "9", "B")
        Encrypt = strEEEE
    End Function
    ''' <summary>
    ''' Applies the reverse substitutions in the opposite order, from the token for 9 down to the
    ''' token for 0, turning tokens back into digits.
    ''' </summary>
    Private Function Decrypt(ByVal strDDD As String) As Object
        strDDD = Replace(strDDD, "B", "9")
        strDDD = Replace(strDDD, "61A", "8")
        strDDD = Replace(strDDD, "#", "7")
        strDDD = Replace(strDDD, "&", "6")
        strDDD = Replace(strDDD, "P", "5")
        strDDD = Replace(strDDD, "23", "4")
        strDDD = Replace(strDDD, "LD", "3")
        strDDD = Replace(strDDD, "/.W", "2")
        strDDD = Replace(strDDD, "CJ", "1")
        strDDD = Replace(strDDD, "N29", "0")
        Decrypt = strDDD
    End Function
    ''' <summary>
    ''' Loads a puzzle from the first nine lines of a text file, turns them into 81 digits and
    ''' installs the non-zero ones as givens. It then runs a chain of checks, and any failed check
    ''' restores the previous game.
    ''' </summary>
    Private Sub IMPORT_TEXT_FILE()
        Dim OpenFileDialog1 As New OpenFileDialog, strFilename As String

        OpenFileDialog1.Filter = "Text File|*.txt"

        Flags.DeactivateCausedByMessageBox = True
        OpenFileDialog1.ShowDialog()
        Flags.DeactivateCausedByMessageBox = False

        strFilename = OpenFileDialog1.FileName

        ' A cancelled dialog leaves FileName empty, so nothing is read.
        If strFilename = "" Then Exit Sub

        Dim objReader As System.IO.StreamReader = System.IO.File.OpenText(strFilename)
        Dim Line As Object
        Dim counter As Integer
        ' Lines are stored from index 1, so FileLine(1) to FileLine(9) are the first nine lines.
        Dim FileLine(9999) As String
        counter = 1
        Line = objReader.ReadLine()
        FileLine(counter) = Line
        counter = counter + 1
        Do While Line <> Nothing
            Line = objReader.ReadLine()
            FileLine(counter) = Line
            counter = counter + 1
        Loop
        objReader.Close()
        ' Only the first nine lines are used. String.Concat treats missing (Nothing) entries as
        ' empty, so a file with one 81-character line and a file with nine 9-character lines both
        ' give 81 characters.
        Dim MySuDokuString() As String = {FileLine(1), FileLine(2), FileLine(3), FileLine(4), FileLine(5), FileLine(6), FileLine(7), FileLine(8), FileLine(9)}
        Dim Readstr As String = String.Concat(MySuDokuString)
        ' '.', '-' and 'X' all mean an empty cell and become 0, and double quotes are dropped. For
        ' example, ".2X" becomes "020".
        Readstr = Replace(Readstr, ".", "0")
        Readstr = Replace(Readstr, "-", "0")
        Readstr = Replace(Readstr, """", "")
        Readstr = Replace(Readstr, "X", "0")
        ' The length is checked after the substitutions, so the placeholders count as cells but
        ' stripped quotes do not.
        If Len(Readstr) <> 81 Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("SuDoku Text File format not recognised.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Import Failed")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        Dim cY As Integer
        ' Every one of the 81 characters must be numeric. Otherwise the import stops before
        ' anything in the game changes.
        For cY = 1 To 81
            If Not IsNumeric(Mid(Readstr, cY, 1)) Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("SuDoku Text File format not recognised.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Import Failed")
                Flags.DeactivateCausedByMessageBox = False
                Exit Sub
            End If
        Next cY

        ' Keeps the score, clock and game flags and takes an "ALL" undo snapshot before the grid is
        ' cleared. Every rejection below then calls RestoreGameStatusAsEnteredWasInvalid to bring back
        ' the game that was in place.
        SaveCurrentGameStatusInCaseEnteredInvalid()

        ' Clears the grid without sound. This also zeroes the score, the maximum score and the
        ' clock, and stops the timer.
        ClearTheGrid(False)
        Flags.GameFinishedSuDokuComplete = False
        ReadPseudoDatabase()
        PseudoDB.f026_opt15 = "0" ' indicates that we are busy, prevents the game ending.
        WritePseudoDatabase()
        Dim cX, cY2 As Integer

        ' A character's position is cX + (cY2-1)*9, which is the same row order the save file
        ' uses. Character 10 goes to column 1, row 2.
        For cX = 1 To 9
            For cY2 = 1 To 9
                GridCells(cX, cY2) = CInt(Mid(Readstr, cX + (cY2 - 1) * 9, 1))
            Next cY2
        Next cX
        Dim a, cY3 As Integer
        For cX = 1 To 9
            For cY3 = 1 To 9
                a = GridCells(cX, cY3)
                ' Every non-zero digit becomes a given: it is copied into OriginalSuDoku and
                ' marked fixed. Every cell's candidates are cleared.
                If a = 0 Then
                    OriginalSuDoku(cX, cY3) = 0
                    GridCellsColor(cX, cY3) = 0
                    GridCellsFixed(cX, cY3) = 0
                Else
                    OriginalSuDoku(cX, cY3) = GridCells(cX, cY3)
                    GridCellsColor(cX, cY3) = 0
                    GridCellsFixed(cX, cY3) = 1
                End If
                For a = 1 To 9
                    GridCellsCandidates(cX, cY3, a) = 0
                Next a
            Next cY3
        Next cX
        ' Each check from here on rejects the puzzle the same way. It clears
        ' flgCurrentlyBusySoIgnoreUserRequest and restores the earlier game through
        ' RestoreGameStatusAsEnteredWasInvalid.
        If DoesGridContainRowColumn3x3Errors() Then
            Cursor.Current = Cursors.Default
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Imported text file is not a valid SuDoku.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Import Text File SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            RestoreGameStatusAsEnteredWasInvalid()
            Exit Sub
        End If

        If Not DoesGridHaveEnoughNumbers(0) Then
            Cursor.Current = Cursors.Default
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Imported text file is not a valid SuDoku.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Import Text File SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            RestoreGameStatusAsEnteredWasInvalid()
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If


        If Not DoesGridHaveEnoughNumbers(14) Then
            Cursor.Current = Cursors.Default
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Imported text file is not a valid SuDoku.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Import Text File SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            RestoreGameStatusAsEnteredWasInvalid()
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If


        Cursor.Current = Cursors.WaitCursor


        ' The solver is prepared, given the entered grid and run. The checks that follow read its
        ' results.
        InitialiseSolverVariables()

        ReadProblemEnteredOwn()


        SolveProblem()

        Cursor.Current = Cursors.Default
        ' A solve that ran too long is treated as an invalid puzzle.
        If flgSolveTakingForever Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Imported text file is not a valid SuDoku.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Import Text File SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            RestoreGameStatusAsEnteredWasInvalid()
            Exit Sub
        End If



        If Not DoProcessedSolveResultsAddUp() Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Imported text file is not a valid SuDoku.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Import Text File SuDoku")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            RestoreGameStatusAsEnteredWasInvalid()
            Exit Sub
        Else

            ' A result of -1 from ExceededProgramLimits is also rejected, even when the solve
            ' results add up.
            If ExceededProgramLimits = -1 Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("Imported text file is not a valid SuDoku.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Import Text File SuDoku")
                Flags.DeactivateCausedByMessageBox = False
                flgCurrentlyBusySoIgnoreUserRequest = False
                RestoreGameStatusAsEnteredWasInvalid()
                Exit Sub
            End If
        End If

        ' Once the puzzle is accepted, the undo history is cleared. Undo can then no longer step
        ' back into the game that was replaced.
        UpdateOriginalFromSolver()

        ResetUndo() ' clears the undo array

        ReadPseudoDatabase()
        ' Automatic candidates are switched off both in the stored settings and in Flags, so the
        ' new puzzle starts with empty candidates.
        PseudoDB.f129_AutoCand = "0"
        WritePseudoDatabase()
        Flags.AutocompleteCandidates = False

        Flags.DeactivateCausedByMessageBox = True
        MsgBox("Ready to play ?", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Import Text File SuDoku")
        Flags.DeactivateCausedByMessageBox = False

        Flags.GameFinishedSuDokuComplete = False
        ReadPseudoDatabase()
        ' opt15 goes back to "1" only after the player has acknowledged the ready message.
        PseudoDB.f026_opt15 = "1"
        WritePseudoDatabase()

        RefreshGridDisplay()
        Flags.TimerIsStopped = False

        ' The new game starts with zero score and zero clock, and the timer is running.
        dblGAMEScore = 0
        dblTIME = 0
        EnableTheGridToAllowGameplay()
    End Sub
    ' The undo snapshot holds no score, clock or game flags, and an import clears those too.
    Private FlagsBeforeEntry As ProgramFlags, dblGAMEScoreBeforeEntry, dblTIMEBeforeEntry As Double, flgORIGINALBeforeEntry As Boolean
    ''' <summary>
    ''' Takes the "ALL" undo snapshot first, then keeps copies of Flags, the score, the clock and
    ''' flgORIGINAL for RestoreGameStatusAsEnteredWasInvalid.
    ''' </summary>
    Private Sub SaveCurrentGameStatusInCaseEnteredInvalid()
        UpdateUndoHistory("", "ALL")
        FlagsBeforeEntry = Flags : dblGAMEScoreBeforeEntry = dblGAMEScore : dblTIMEBeforeEntry = dblTIME : flgORIGINALBeforeEntry = flgORIGINAL
    End Sub
    ''' <summary>
    ''' Rolls the grid back silently through UndoMove. From the saved Flags it copies back only
    ''' MaxGameScoreAvailable, TimerIsStopped and GameFinishedSuDokuComplete. It then stores the
    ''' restored score, and sets opt15 from the completion flag.
    ''' </summary>
    Private Sub RestoreGameStatusAsEnteredWasInvalid()
        UndoMove(False)
        dblGAMEScore = dblGAMEScoreBeforeEntry : dblTIME = dblTIMEBeforeEntry : flgORIGINAL = flgORIGINALBeforeEntry
        Flags.MaxGameScoreAvailable = FlagsBeforeEntry.MaxGameScoreAvailable : Flags.TimerIsStopped = FlagsBeforeEntry.TimerIsStopped
        Flags.GameFinishedSuDokuComplete = FlagsBeforeEntry.GameFinishedSuDokuComplete
        ReadPseudoDatabase()
        PseudoDB.f017_opt6 = CStr(dblGAMEScore)
        If Flags.GameFinishedSuDokuComplete Then PseudoDB.f026_opt15 = "1" Else PseudoDB.f026_opt15 = "0"
        WritePseudoDatabase()
    End Sub
    ''' <summary>
    ''' Moves the undo pointer back one step and applies the entry it lands on: first the inverse of
    ''' any grid transform, then the arrays that the entry's uType covers.
    ''' </summary>
    Private Sub UndoMove(ByVal WithSound As Boolean)
        ' The pointer must be above 1 for any step back to happen. Otherwise a message is shown
        ' and nothing changes. The sound also needs the menu item checked, UndoSoundOn set and
        ' WithSound True.
        If intUndoPointer > 1 Then
            If mnuSoundsOnOrOff.Checked And Flags.UndoSoundOn And WithSound Then Speaker1.playSound(sfxUndo)
            intUndoPointer = intUndoPointer - 1
        Else
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Nothing to undo.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Undo")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        ' Timer calculations are held off while the grid is rewritten, and allowed again at the
        ' end.
        flgBusySoDontDoTimerCalculations = True

        ' NOW UNDO THE ROTATION OR MIRRING/FLIP
        ' ---------------------------------------

        Try

            ' A rotation is undone by rotating the other way, so LEFT is undone with RIGHT. MIRROR
            ' and FLIP are repeated, because applying either one twice gives back the starting
            ' grid. Any other Transform value does nothing, and an exception is only reported, so
            ' the undo still goes on.
            Select Case Undo(intUndoPointer).Transform
                Case "LEFT"
                    AnimateRotate("RIGHT")
                Case "RIGHT"
                    AnimateRotate("LEFT")
                Case "MIRROR"
                    AnimateFlip("MIRROR")
                Case "FLIP"
                    AnimateFlip("FLIP")
            End Select
        Catch ex As Exception
            MsgBox("Error 1001:" & ex.Message)
        End Try


        ' "ALL" restores every array, "STANDARD" only values and colours, and "CANDIDATE" only
        ' candidate flags.
        Select Case Undo(intUndoPointer).uType
            Case "ALL"
                Dim Cx, Cy As Integer
                For Cx = 1 To 9
                    For Cy = 1 To 9
                        ' Snapshot characters are read at Cy + (Cx-1)*9, with Cx as the outer
                        ' index, so Cx=2, Cy=1 reads character 10. This is not the row order of
                        ' the save file.
                        GridCells(Cx, Cy) = CInt(Mid(Undo(intUndoPointer).Cells, Cy + ((Cx - 1) * 9), 1))
                        GridCellsColor(Cx, Cy) = CInt(Mid(Undo(intUndoPointer).Colors, Cy + (Cx - 1) * 9, 1))
                        OriginalSuDoku(Cx, Cy) = CInt(Mid(Undo(intUndoPointer).Original, Cy + (Cx - 1) * 9, 1))
                        GridCellsFixed(Cx, Cy) = CInt(Mid(Undo(intUndoPointer).Fixed, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 1) = CInt(Mid(Undo(intUndoPointer).Work1, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 2) = CInt(Mid(Undo(intUndoPointer).Work2, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 3) = CInt(Mid(Undo(intUndoPointer).Work3, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 4) = CInt(Mid(Undo(intUndoPointer).Work4, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 5) = CInt(Mid(Undo(intUndoPointer).Work5, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 6) = CInt(Mid(Undo(intUndoPointer).Work6, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 7) = CInt(Mid(Undo(intUndoPointer).Work7, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 8) = CInt(Mid(Undo(intUndoPointer).Work8, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 9) = CInt(Mid(Undo(intUndoPointer).Work9, Cy + (Cx - 1) * 9, 1))
                    Next Cy
                Next Cx

            ' Fixed flags, givens and candidates are left as they are.
            Case "STANDARD"
                Dim Cx, Cy As Integer
                For Cx = 1 To 9
                    For Cy = 1 To 9
                        GridCells(Cx, Cy) = CInt(Mid(Undo(intUndoPointer).Cells, Cy + ((Cx - 1) * 9), 1))
                        GridCellsColor(Cx, Cy) = CInt(Mid(Undo(intUndoPointer).Colors, Cy + (Cx - 1) * 9, 1))
                    Next Cy
                Next Cx

            ' Only the nine candidate flags per cell are restored. Values, colours and givens stay
            ' as they are.
            Case "CANDIDATE"
                Dim Cx, Cy As Integer
                For Cx = 1 To 9
                    For Cy = 1 To 9
                        GridCellsCandidates(Cx, Cy, 1) = CInt(Mid(Undo(intUndoPointer).Work1, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 2) = CInt(Mid(Undo(intUndoPointer).Work2, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 3) = CInt(Mid(Undo(intUndoPointer).Work3, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 4) = CInt(Mid(Undo(intUndoPointer).Work4, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 5) = CInt(Mid(Undo(intUndoPointer).Work5, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 6) = CInt(Mid(Undo(intUndoPointer).Work6, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 7) = CInt(Mid(Undo(intUndoPointer).Work7, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 8) = CInt(Mid(Undo(intUndoPointer).Work8, Cy + (Cx - 1) * 9, 1))
                        GridCellsCandidates(Cx, Cy, 9) = CInt(Mid(Undo(intUndoPointer).Work9, Cy + (Cx - 1) * 9, 1))
                    Next Cy
                Next Cx
            ' An unknown type is reported, but the pointer has already moved back.
            Case Else
                MsgBox("ERROR UndoMove")
        End Select

        ' With autocomplete on, the candidates of empty, non-fixed cells are recomputed. This
        ' replaces any candidate flags the snapshot restored for those cells.
        If Flags.AutocompleteCandidates Then CalculateAllCandidatesAndFillThemIn()

        RefreshGridDisplay()

        flgIgnoreBallOfStringTrackerValueChange = True

        flgIgnoreBallOfStringTrackerValueChange = False

        flgBusySoDontDoTimerCalculations = False

    End Sub
    ''' <summary>
    ''' For each cell that is empty and not fixed, sets candidate i to 1 exactly when no other cell
    ''' in its row, column or 3x3 box holds i. Filled or fixed cells keep their flags.
    ''' </summary>
    Private Sub CalculateAllCandidatesAndFillThemIn()
        Dim cX, cY, i As Integer

        For cX = 1 To 9
            For cY = 1 To 9

                If GridCellsFixed(cX, cY) = 0 And GridCells(cX, cY) = 0 Then
                    GetCellCandidates(cX, cY)
                    For i = 1 To 9
                        If Not CellValueTaken(i) Then
                            GridCellsCandidates(cX, cY, i) = 1
                        Else
                            GridCellsCandidates(cX, cY, i) = 0
                        End If
                    Next i
                End If

            Next cY
        Next cX

    End Sub
    ''' <summary>
    ''' Fills CellValueTaken, indexed by value, with the values already used in cell (cX, cY)'s row,
    ''' column and box, leaving out the cell itself.
    ''' </summary>
    Private Sub GetCellCandidates(ByVal cX As Integer, ByVal cY As Integer)
        Dim i, xBox, yBox As Integer
        ' ReDim gives a fresh all-False array for indexes 0 to 9, so no earlier cell's results
        ' carry over.
        ReDim CellValueTaken(9)

        For i = 1 To 9
            ' The first loop scans row cY, and the second scans column cX.
            If GridCells(i, cY) > 0 And i <> cX Then
                CellValueTaken(GridCells(i, cY)) = True
            End If
        Next i
        For i = 1 To 9
            If GridCells(cX, i) > 0 And i <> cY Then
                CellValueTaken(GridCells(cX, i)) = True
            End If
        Next i
        ' The box number is turned into the box's top-left corner. For example, box 6 gives (7,4),
        ' which covers columns 7 to 9 and rows 4 to 6.
        Select Case GetBoxNumber(cX, cY)
            Case 1
                xBox = 1
                yBox = 1
            Case 2
                xBox = 4
                yBox = 1
            Case 3
                xBox = 7
                yBox = 1
            Case 4
                xBox = 1
                yBox = 4
            Case 5
                xBox = 4
                yBox = 4
            Case 6
                xBox = 7
                yBox = 4
            Case 7
                xBox = 1
                yBox = 7
            Case 8
                xBox = 4
                yBox = 7
            Case 9
                xBox = 7
                yBox = 7
        End Select
        Dim boxX, boxY As Integer
        For boxX = xBox To xBox + 2
            For boxY = yBox To yBox + 2
                ' Box cells that share the row or the column were already counted by the loops
                ' above, so only the other four cells of the box are checked here.
                If GridCells(boxX, boxY) > 0 And boxX <> cX And boxY <> cY Then
                    CellValueTaken(GridCells(boxX, boxY)) = True
                End If
            Next boxY
        Next boxX

    End Sub
    ''' <summary>
    ''' Resets the score, the clock and the timer, takes an "ALL" undo snapshot, zeroes every grid
    ''' array and redraws.
    ''' </summary>
    Private Sub ClearTheGrid(ByVal WithSound As Boolean)
        ' The guard flag stops a second clear while one is in progress. It is released at the end.
        If flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        If mnuSoundsOnOrOff.Checked Then
            If WithSound Then Speaker1.playSound(sfxClearGrid)
        End If
        Flags.MaxGameScoreAvailable = 0
        dblGAMEScore = 0
        ReadPseudoDatabase()
        PseudoDB.f017_opt6 = CStr(dblGAMEScore)
        WritePseudoDatabase()

        flgORIGINAL = 0
        ' The snapshot is taken before the arrays are zeroed, so undo can bring back the grid as
        ' it was before the clear.
        UpdateUndoHistory("", "ALL")
        ResetColors()
        ResetWorking()
        Flags.TimerIsStopped = True
        dblTIME = 0
        ReadPseudoDatabase()
        ' opt2 is stored as "1" whenever the grid is cleared.
        PseudoDB.f013_opt2 = "1"
        WritePseudoDatabase()

        Dim Cx, Cy As Integer
        For Cx = 1 To 9
            For Cy = 1 To 9
                GridCells(Cx, Cy) = 0
                GridCellsFixed(Cx, Cy) = 0
                GridCellsColor(Cx, Cy) = 0
                OriginalSuDoku(Cx, Cy) = 0
                GridCellsCandidates(Cx, Cy, 1) = 0
                GridCellsCandidates(Cx, Cy, 2) = 0
                GridCellsCandidates(Cx, Cy, 3) = 0
                GridCellsCandidates(Cx, Cy, 4) = 0
                GridCellsCandidates(Cx, Cy, 5) = 0
                GridCellsCandidates(Cx, Cy, 6) = 0
                GridCellsCandidates(Cx, Cy, 7) = 0
                GridCellsCandidates(Cx, Cy, 8) = 0
                GridCellsCandidates(Cx, Cy, 9) = 0
            Next 'BLOCK FOR CY
        Next 'BLOCK FOR Cx
        RefreshGridDisplay()
        ' The flag is released here, so callers such as the import find it False after this call.
        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub
End Class
