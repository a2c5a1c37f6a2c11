' Handles the puzzle-level menus, the text and CSV exports, the loading of saved .mpf games, and
' the per-level statistics and rating title that are kept in the PseudoDB record. Each level is an
' index from 0 to 5, and the same index chooses the puzzle generator's level, the GamesCompleted
' counter, the six PseudoDB statistics fields and the level stored in a loaded file. Every method
' that changes stored settings calls ReadPseudoDatabase, then edits PseudoDB fields as strings,
' then calls WritePseudoDatabase, so that edits made elsewhere are not overwritten. Every modal
' dialog or message box is wrapped in Flags.DeactivateCausedByMessageBox, which is True only while
' the dialog is open. Loading checks all ten file lines before it clears the undo stack or changes
' any grid array, and only then restarts the timer and the grid.
Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    'Pseudo database records

    ' These are the Scores required to UNLOCK each level of play


    'Attributes the rating title to SUDOKU players based on their level
    Private Function UserRatingBasedOnScore(ByVal dblScore As Double) As String

        ' Declared as Object so it can remain Nothing when no Case matches. The function then
        ' returns Nothing instead of a title.
        Dim strScoreUserStatus As Object

        ' Each band runs from one unlock threshold to that threshold minus 1. For example, with an
        ' easy threshold of 100, a score of 99 gets the learner title and 100 gets "Beginner". A
        ' score of 99.5, or any negative score, falls between the bands and matches no Case.
        Select Case dblScore

            Case 0 To RequiredToEnableEasyLevels - 1
                strScoreUserStatus = "I want to learn the Art of SuDoku"

            Case RequiredToEnableEasyLevels To RequiredToEnableMediumLevels - 1
                strScoreUserStatus = "Beginner"

            Case RequiredToEnableMediumLevels To RequiredToEnableHardLevels - 1
                strScoreUserStatus = "Apprentice"

            Case RequiredToEnableHardLevels To RequiredToEnableVeryHardLevels - 1
                strScoreUserStatus = "Novice"

            Case RequiredToEnableVeryHardLevels To RequiredToEnableMasterLevels - 1
                strScoreUserStatus = "Expert"

            ' The top band has no upper limit, so any score at or above the master threshold gets
            ' this title.
            Case Is >= RequiredToEnableMasterLevels
                strScoreUserStatus = "SuDoku Master!"

        End Select

        ' Converts the Object back to String for the return value. A Nothing result stays Nothing.
        UserRatingBasedOnScore = CType(strScoreUserStatus, String)

    End Function

    'Records completion stats in the pseudo database
    Private Sub ProcessStatistics(ByVal intLevelTypeCompleted As Integer, ByVal dblTimeTaken As Double, ByVal dblScoreAwarded As Double)

        ' Merges one finished game into the stored statistics for its level. The sub loads that
        ' level's max and min time, max and min score, and averages from PseudoDB, updates them
        ' with the new result, and writes them back as integer strings. A level outside 0 to 5
        ' matches no Case, so the record is read and written back unchanged.
        Dim dblAverageScoreAchieved As Double
        Dim dblAverageTimeTaken As Double
        Dim dblMaxScore As Double
        Dim dblMaxTime As Double
        Dim dblMinScore As Double
        Dim dblMinTime As Double
        Dim dblTotalGamesPlayed As Double

        ' Reads the record first so the comparisons below use the stored values and the final
        ' write keeps every other field.
        Call ReadPseudoDatabase()

        ' This first Select only loads values. The second Select, keyed on the same index,
        ' compares them and stores the results.
        Select Case intLevelTypeCompleted

            Case 0

                ' This counter is not incremented here. The average formula below expects it to
                ' already include the game being recorded.
                dblTotalGamesPlayed = Flags.GamesCompleted0
                dblMaxTime = CType(PseudoDB.f097_maxtsl, Double)
                dblMinTime = CType(PseudoDB.f096_mintsl, Double)
                dblMaxScore = CType(PseudoDB.f095_maxssl, Double)
                dblMinScore = CType(PseudoDB.f094_minssl, Double)
                dblAverageTimeTaken = CType(PseudoDB.f092_atsl, Double)
                dblAverageScoreAchieved = CType(PseudoDB.f093_assl, Double)

            Case 1

                dblTotalGamesPlayed = Flags.GamesCompleted1
                dblMaxTime = CType(PseudoDB.f103_maxtel, Double)
                dblMinTime = CType(PseudoDB.f102_mintel, Double)
                dblMaxScore = CType(PseudoDB.f101_maxsel, Double)
                dblMinScore = CType(PseudoDB.f100_minsel, Double)
                dblAverageTimeTaken = CType(PseudoDB.f098_atel, Double)
                dblAverageScoreAchieved = CType(PseudoDB.f099_asel, Double)

            Case 2

                dblTotalGamesPlayed = Flags.GamesCompleted2
                dblMaxTime = CType(PseudoDB.f109_maxtml, Double)
                dblMinTime = CType(PseudoDB.f108_mintml, Double)
                dblMaxScore = CType(PseudoDB.f107_maxsml, Double)
                dblMinScore = CType(PseudoDB.f106_minsml, Double)
                dblAverageTimeTaken = CType(PseudoDB.f104_atml, Double)
                dblAverageScoreAchieved = CType(PseudoDB.f105_asml, Double)

            Case 3

                dblTotalGamesPlayed = Flags.GamesCompleted3
                dblMaxTime = CType(PseudoDB.f115_maxthl, Double)
                dblMinTime = CType(PseudoDB.f114_minthl, Double)
                dblMaxScore = CType(PseudoDB.f113_maxshl, Double)
                dblMinScore = CType(PseudoDB.f112_minshl, Double)
                dblAverageTimeTaken = CType(PseudoDB.f110_athl, Double)
                dblAverageScoreAchieved = CType(PseudoDB.f111_ashl, Double)

            Case 4

                dblTotalGamesPlayed = Flags.GamesCompleted4
                dblMaxTime = CType(PseudoDB.f128_maxtvhl, Double)
                dblMinTime = CType(PseudoDB.f127_mintvhl, Double)
                dblMaxScore = CType(PseudoDB.f126_maxsvhl, Double)
                dblMinScore = CType(PseudoDB.f118_minsvhl, Double)
                dblAverageTimeTaken = CType(PseudoDB.f116_atvhl, Double)
                dblAverageScoreAchieved = CType(PseudoDB.f117_asvhl, Double)

            Case 5

                dblTotalGamesPlayed = Flags.GamesCompleted5
                dblMaxTime = CType(PseudoDB.f120_maxtmasl, Double)
                dblMinTime = CType(PseudoDB.f121_mintmasl, Double)
                dblMaxScore = CType(PseudoDB.f122_maxsmasl, Double)
                dblMinScore = CType(PseudoDB.f123_minsmasl, Double)
                dblAverageTimeTaken = CType(PseudoDB.f124_atmasl, Double)
                dblAverageScoreAchieved = CType(PseudoDB.f125_asmasl, Double)

        End Select


        ' Each branch writes a new max or min to PseudoDB as soon as it is found, but the averages
        ' are always rewritten.
        Select Case intLevelTypeCompleted
            Case 0

                ' Check for MAX/MIN
                If dblScoreAwarded > dblMaxScore Then
                    ' CInt rounds to the nearest whole number, and halves go to the even number. A
                    ' score of 250.5 is stored as "250".
                    dblMaxScore = dblScoreAwarded
                    PseudoDB.f095_maxssl = CType(CInt(dblMaxScore), String)

                End If

                If dblScoreAwarded < dblMinScore Then
                    dblMinScore = dblScoreAwarded
                    PseudoDB.f094_minssl = CType(CInt(dblMinScore), String)

                End If

                If dblTimeTaken > dblMaxTime Then
                    dblMaxTime = dblTimeTaken
                    PseudoDB.f097_maxtsl = CType(CInt(dblMaxTime), String)

                End If

                If dblTimeTaken < dblMinTime Then
                    dblMinTime = dblTimeTaken
                    PseudoDB.f096_mintsl = CType(CInt(dblMinTime), String)

                End If

                ' Calculate NEW AVERAGES

                dblAverageTimeTaken = CType((dblAverageTimeTaken * (Flags.GamesCompleted0 - 1) + dblTimeTaken) / Flags.GamesCompleted0, Double)
                ' Running mean: (old average × (n − 1) + new value) / n. For example, an old time
                ' average of 300 over two games and a new time of 600 with n = 3 gives (600 + 600)
                ' / 3 = 400. n must be at least 1, because at 0 the division gives a non-finite
                ' Double that CInt cannot convert.
                dblAverageScoreAchieved = CType((dblAverageScoreAchieved * (Flags.GamesCompleted0 - 1) + dblScoreAwarded) / Flags.GamesCompleted0, Double)

                ' The rounded average is what gets stored and read back next time, so each game
                ' rounds the base that later averages build on.
                PseudoDB.f092_atsl = CType(CInt(dblAverageTimeTaken), String)
                PseudoDB.f093_assl = CType(CInt(dblAverageScoreAchieved), String)

            ' Same steps as level 0, using the level-1 fields and GamesCompleted1.
            Case 1

                ' Check for MAX/MIN
                If dblScoreAwarded > dblMaxScore Then
                    dblMaxScore = dblScoreAwarded
                    PseudoDB.f101_maxsel = CType(CInt(dblMaxScore), String)

                End If

                If dblScoreAwarded < dblMinScore Then
                    dblMinScore = dblScoreAwarded
                    PseudoDB.f100_minsel = CType(CInt(dblMinScore), String)

                End If

                If dblTimeTaken > dblMaxTime Then
                    dblMaxTime = dblTimeTaken
                    PseudoDB.f103_maxtel = CType(CInt(dblMaxTime), String)

                End If

                If dblTimeTaken < dblMinTime Then
                    dblMinTime = dblTimeTaken
                    PseudoDB.f102_mintel = CType(CInt(dblMinTime), String)

                End If

                ' Calculate NEW AVERAGES

                dblAverageTimeTaken = CType((dblAverageTimeTaken * (Flags.GamesCompleted1 - 1) + dblTimeTaken) / Flags.GamesCompleted1, Double)
                dblAverageScoreAchieved = CType((dblAverageScoreAchieved * (Flags.GamesCompleted1 - 1) + dblScoreAwarded) / Flags.GamesCompleted1, Double)

                PseudoDB.f098_atel = CType(CInt(dblAverageTimeTaken), String)
                PseudoDB.f099_asel = CType(CInt(dblAverageScoreAchieved), String)

            ' Same steps as level 0, using the level-2 fields and GamesCompleted2.
            Case 2

                ' Check for MAX/MIN
                If dblScoreAwarded > dblMaxScore Then
                    dblMaxScore = dblScoreAwarded
                    PseudoDB.f107_maxsml = CType(CInt(dblMaxScore), String)

                End If

                If dblScoreAwarded < dblMinScore Then
                    dblMinScore = dblScoreAwarded
                    PseudoDB.f106_minsml = CType(CInt(dblMinScore), String)

                End If

                If dblTimeTaken > dblMaxTime Then
                    dblMaxTime = dblTimeTaken
                    PseudoDB.f109_maxtml = CType(CInt(dblMaxTime), String)

                End If

                If dblTimeTaken < dblMinTime Then
                    dblMinTime = dblTimeTaken
                    PseudoDB.f108_mintml = CType(CInt(dblMinTime), String)

                End If

                ' Calculate NEW AVERAGES

                dblAverageTimeTaken = CType((dblAverageTimeTaken * (Flags.GamesCompleted2 - 1) + dblTimeTaken) / Flags.GamesCompleted2, Double)
                dblAverageScoreAchieved = CType((dblAverageScoreAchieved * (Flags.GamesCompleted2 - 1) + dblScoreAwarded) / Flags.GamesCompleted2, Double)

                PseudoDB.f104_atml = CType(CInt(dblAverageTimeTaken), String)
                PseudoDB.f105_asml = CType(CInt(dblAverageScoreAchieved), String)

            ' Same steps as level 0, using the level-3 fields and GamesCompleted3.
            Case 3

                ' Check for MAX/MIN
                If dblScoreAwarded > dblMaxScore Then
                    dblMaxScore = dblScoreAwarded
                    PseudoDB.f113_maxshl = CType(CInt(dblMaxScore), String)

                End If

                If dblScoreAwarded < dblMinScore Then
                    dblMinScore = dblScoreAwarded
                    PseudoDB.f112_minshl = CType(CInt(dblMinScore), String)

                End If

                If dblTimeTaken > dblMaxTime Then
                    dblMaxTime = dblTimeTaken
                    PseudoDB.f115_maxthl = CType(CInt(dblMaxTime), String)

                End If

                If dblTimeTaken < dblMinTime Then
                    dblMinTime = dblTimeTaken
                    PseudoDB.f114_minthl = CType(CInt(dblMinTime), String)

                End If

                ' Calculate NEW AVERAGES

                dblAverageTimeTaken = CType((dblAverageTimeTaken * (Flags.GamesCompleted3 - 1) + dblTimeTaken) / Flags.GamesCompleted3, Double)
                dblAverageScoreAchieved = CType((dblAverageScoreAchieved * (Flags.GamesCompleted3 - 1) + dblScoreAwarded) / Flags.GamesCompleted3, Double)

                PseudoDB.f110_athl = CType(CInt(dblAverageTimeTaken), String)
                PseudoDB.f111_ashl = CType(CInt(dblAverageScoreAchieved), String)

            ' Same steps as level 0, using the level-4 fields and GamesCompleted4.
            Case 4

                ' Check for MAX/MIN
                If dblScoreAwarded > dblMaxScore Then
                    dblMaxScore = dblScoreAwarded
                    PseudoDB.f126_maxsvhl = CType(CInt(dblMaxScore), String)

                End If

                If dblScoreAwarded < dblMinScore Then
                    dblMinScore = dblScoreAwarded
                    PseudoDB.f118_minsvhl = CType(CInt(dblMinScore), String)

                End If

                If dblTimeTaken > dblMaxTime Then
                    dblMaxTime = dblTimeTaken
                    PseudoDB.f128_maxtvhl = CType(CInt(dblMaxTime), String)

                End If

                If dblTimeTaken < dblMinTime Then
                    dblMinTime = dblTimeTaken
                    PseudoDB.f127_mintvhl = CType(CInt(dblMinTime), String)

                End If

                ' Calculate NEW AVERAGES

                dblAverageTimeTaken = CType((dblAverageTimeTaken * (Flags.GamesCompleted4 - 1) + dblTimeTaken) / Flags.GamesCompleted4, Double)
                dblAverageScoreAchieved = CType((dblAverageScoreAchieved * (Flags.GamesCompleted4 - 1) + dblScoreAwarded) / Flags.GamesCompleted4, Double)

                PseudoDB.f116_atvhl = CType(CInt(dblAverageTimeTaken), String)
                PseudoDB.f117_asvhl = CType(CInt(dblAverageScoreAchieved), String)

            ' Same steps as level 0, using the level-5 fields and GamesCompleted5.
            Case 5

                ' Check for MAX/MIN
                If dblScoreAwarded > dblMaxScore Then
                    dblMaxScore = dblScoreAwarded
                    PseudoDB.f122_maxsmasl = CType(CInt(dblMaxScore), String)

                End If

                If dblScoreAwarded < dblMinScore Then
                    dblMinScore = dblScoreAwarded
                    PseudoDB.f123_minsmasl = CType(CInt(dblMinScore), String)

                End If

                If dblTimeTaken > dblMaxTime Then
                    dblMaxTime = dblTimeTaken
                    PseudoDB.f120_maxtmasl = CType(CInt(dblMaxTime), String)

                End If

                If dblTimeTaken < dblMinTime Then
                    dblMinTime = dblTimeTaken
                    PseudoDB.f121_mintmasl = CType(CInt(dblMinTime), String)

                End If

                ' Calculate NEW AVERAGES

                dblAverageTimeTaken = CType((dblAverageTimeTaken * (Flags.GamesCompleted5 - 1) + dblTimeTaken) / Flags.GamesCompleted5, Double)
                dblAverageScoreAchieved = CType((dblAverageScoreAchieved * (Flags.GamesCompleted5 - 1) + dblScoreAwarded) / Flags.GamesCompleted5, Double)

                PseudoDB.f124_atmasl = CType(CInt(dblAverageTimeTaken), String)
                PseudoDB.f125_asmasl = CType(CInt(dblAverageScoreAchieved), String)

        End Select

        ' One write saves every field changed above.
        Call WritePseudoDatabase()

    End Sub

    ''' <summary>
    ''' Levels 0 and 1 have no registration check. The master flag is cleared after the puzzle is
    ''' created.
    ''' </summary>
    Private Sub mnuSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimple.Click

        Call CreateNewOriginalSuDokuUsingSelectedLevel(0)
        Flags.PuzzleCreatedAtLevelSuDokuMaster = False

    End Sub

    Private Sub mnuEasy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEasy.Click

        Call CreateNewOriginalSuDokuUsingSelectedLevel(1)
        Flags.PuzzleCreatedAtLevelSuDokuMaster = False

    End Sub

    Private Sub mnuMedium_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMedium.Click

        ' Levels 2 to 5 stop here when the program is unregistered, so no puzzle is created and
        ' the current game is left as it is.
        If flgSuDokuIsRegistered = False Then
            ' The flag is True only while the message box is open.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Sorry this level is disabled in the trial version.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Unregistered")
            Flags.DeactivateCausedByMessageBox = False
            ' Clears the busy flag before leaving, so the next user request is not ignored after a
            ' refused level.
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If

        Call CreateNewOriginalSuDokuUsingSelectedLevel(2)
        Flags.PuzzleCreatedAtLevelSuDokuMaster = False

    End Sub

    Private Sub mnuHard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHard.Click

        If flgSuDokuIsRegistered = False Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Sorry this level is disabled in the trial version.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Unregistered")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If

        ' For this level the master flag is cleared before the puzzle is created, unlike levels 0
        ' to 2 where it is cleared after.
        Flags.PuzzleCreatedAtLevelSuDokuMaster = False


        Call CreateNewOriginalSuDokuUsingSelectedLevel(3)

    End Sub

    Private Sub mnuVeryHard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVeryHard.Click

        If flgSuDokuIsRegistered = False Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Sorry this level is disabled in the trial version.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Unregistered")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If

        Flags.PuzzleCreatedAtLevelSuDokuMaster = False

        Call CreateNewOriginalSuDokuUsingSelectedLevel(4)

    End Sub

    Private Sub mnuSuDokuMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSuDokuMaster.Click

        If flgSuDokuIsRegistered = False Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Sorry this level is disabled in the trial version.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Unregistered")
            Flags.DeactivateCausedByMessageBox = False
            flgCurrentlyBusySoIgnoreUserRequest = False
            Exit Sub
        End If

        ' This is the only level that sets the master flag to True, and it does so before the
        ' puzzle is created.
        Flags.PuzzleCreatedAtLevelSuDokuMaster = True

        Call CreateNewOriginalSuDokuUsingSelectedLevel(5)
    End Sub

    ''' <summary>
    ''' Each of these three handlers just passes the menu click to its loader or saver.
    ''' </summary>
    Private Sub mnuLoadSuDokuFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadSuDokuFile.Click
        Call LOAD_NorlarixSuDokuFormat()
    End Sub

    Private Sub mnuSaveSuDokuFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveSuDokuFile.Click
        Call SAVE_NorlarixSuDokuFormat()
    End Sub

    Private Sub mnuImportSuDokuTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportSuDokuTextFile.Click
        Call IMPORT_TEXT_FILE()
    End Sub

    ''' <summary>
    ''' Writes the grid as nine text lines, one per row, with "-" for an empty cell.
    ''' </summary>
    Private Sub mnuExportTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportTextFile.Click

        Dim strSuDoku(18) As String
        Dim dlgSaveFile As SaveFileDialog
        Dim intDialogResult As Integer
        Dim strUserSelectedFilename As String


        ' The outer loop runs over x and the inner over y, but each value is appended to
        ' strSuDoku(y). So line y ends up holding GridCells(1..9, y) in x order, the same order
        ' the loader below uses. Only slots 1 to 9 of the array are used.
        For x As Integer = 1 To 9
            For y As Integer = 1 To 9
                Select Case GridCells(x, y)
                    Case 0
                        ' A zero cell becomes "-". A row holding 5, 0, 3, ... is written as
                        ' "5-3...".
                        strSuDoku(y) = strSuDoku(y) + "-"
                    Case Else
                        strSuDoku(y) = strSuDoku(y) + CType(GridCells(x, y), String)

                End Select
            Next y
        Next x


        ' The default file name adds the save counter, so each export suggests a new name, such as
        ' "SuDokuText3".
        dlgSaveFile = New SaveFileDialog
        dlgSaveFile.Filter = "Standard Text Format|*.txt"
        dlgSaveFile.InitialDirectory = strProgramDirectory
        dlgSaveFile.FileName = "SuDokuText" & CType(dblFileSaveCounter, String)

        Flags.DeactivateCausedByMessageBox = True
        intDialogResult = dlgSaveFile.ShowDialog()
        Flags.DeactivateCausedByMessageBox = False

        ' Cancel leaves the method before any file is written or the counter changes.
        If intDialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        strUserSelectedFilename = dlgSaveFile.FileName

        Dim sw As System.IO.StreamWriter
        ' CreateText replaces any existing file with the same name.
        sw = System.IO.File.CreateText(strUserSelectedFilename)


        For x As Integer = 1 To 9
            sw.WriteLine(strSuDoku(x))
        Next x

        sw.Close()

        Flags.DeactivateCausedByMessageBox = True
        MsgBox("Standard Text Format SuDoku Saved", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Export SuDoku")
        Flags.DeactivateCausedByMessageBox = False

        ' The counter only goes up after a file has been written.
        Call UpdateSaveCounter()


    End Sub

    ''' <summary>
    ''' Same row layout as the text export, but each value is followed by a comma.
    ''' </summary>
    Private Sub mnuExportCSVFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportCSVFile.Click

        Dim strSuDoku(18) As String
        Dim dlgSaveFile As SaveFileDialog
        Dim intDialogResult As Integer
        Dim strUserSelectedFilename As String

        For x As Integer = 1 To 9
            For y As Integer = 1 To 9
                Select Case GridCells(x, y)
                    Case 0
                        ' Every value has a trailing comma, including the ninth, so a row looks
                        ' like "5,-,3,...,9,".
                        strSuDoku(y) = strSuDoku(y) & "-,"
                    Case Else
                        strSuDoku(y) = strSuDoku(y) & CType(GridCells(x, y), String) & ","

                End Select
            Next y
        Next x

        dlgSaveFile = New SaveFileDialog
        dlgSaveFile.Filter = "CSV Format|*.csv"
        dlgSaveFile.InitialDirectory = strProgramDirectory
        dlgSaveFile.FileName = "SuDokuCSV" & CType(dblFileSaveCounter, String)

        Flags.DeactivateCausedByMessageBox = True
        intDialogResult = dlgSaveFile.ShowDialog()
        Flags.DeactivateCausedByMessageBox = False

        ' Cancel leaves the method before any file is written or the counter changes.
        If intDialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        strUserSelectedFilename = dlgSaveFile.FileName

        Dim sw As System.IO.StreamWriter
        sw = System.IO.File.CreateText(strUserSelectedFilename)

        For x As Integer = 1 To 9
            sw.WriteLine(strSuDoku(x))
        Next x

        sw.Close()

        Flags.DeactivateCausedByMessageBox = True
        MsgBox("CSV Format SuDoku Saved", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Export SuDoku")
        Flags.DeactivateCausedByMessageBox = False

        Call UpdateSaveCounter()

    End Sub

    ''' <summary>
    ''' Raises the counter in memory and saves it in f022_opt11, so the next default export name is
    ''' different even after a restart.
    ''' </summary>
    Private Sub UpdateSaveCounter()

        dblFileSaveCounter += 1
        Call ReadPseudoDatabase()
        PseudoDB.f022_opt11 = CType(dblFileSaveCounter, String)
        Call WritePseudoDatabase()

    End Sub

    ''' <summary>
    ''' Loads a saved game from an .mpf file. It reads every line, requires exactly ten lines,
    ''' passes each line through Decrypt, and runs format checks. It fills the grid arrays and game
    ''' state only if every check passes.
    ''' </summary>
    Private Sub LOAD_NorlarixSuDokuFormat()

        'Begin by asking user what to Load

        Dim intCounter As Integer
        Dim intErrorCodeDuringVerification As Integer
        Dim OpenDlg As New OpenFileDialog
        Dim strUserSelection As String


        ' ShowDialog's result is not checked. A cancelled dialog leaves FileName empty, and the
        ' test below catches that.
        OpenDlg.Filter = "Norlarix Puzzle Format|*.mpf"

        Flags.DeactivateCausedByMessageBox = True
        Call OpenDlg.ShowDialog()
        Flags.DeactivateCausedByMessageBox = False

        strUserSelection = OpenDlg.FileName

        If strUserSelection = "" Then Exit Sub


        ' Slot 0 is not used. Lines are stored from index 1.
        Dim strLoadedEncryptedMPFFileData(9999) As String


        Dim sr As System.IO.StreamReader
        sr = System.IO.File.OpenText(strUserSelection)


        ' *********************************************************************
        ' IDENTIFY ERRORS IN MPF AND NO FURTHER PROCESSING IF ANY PROBLEMS HERE
        ' *********************************************************************


        intCounter = 1

        ' The first line is read before the loop, so the loop test always has a value to compare.
        Dim strInputLine As Object = sr.ReadLine()
        strLoadedEncryptedMPFFileData(intCounter) = CType(strInputLine, String)
        intCounter += 1

        ' The end-of-file Nothing is also stored and counted, so the counter finishes two above
        ' the number of lines read.
        Do Until strInputLine = Nothing

            strInputLine = sr.ReadLine()
            strLoadedEncryptedMPFFileData(intCounter) = CType(strInputLine, String)
            intCounter += 1

        Loop

        sr.Close()

        ' A count of 12 means exactly ten lines were read. Any other count is rejected before
        ' decryption.
        If intCounter <> 12 Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Norlarix SuDoku Format appears corrupt.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Load Failed")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        ' First decrypt file - in place

        For intCounter = 1 To 11
            ' Each line is replaced in place by its decrypted text, so every check below tests the
            ' decrypted data.
            strLoadedEncryptedMPFFileData(intCounter) = CType(Decrypt(strLoadedEncryptedMPFFileData(intCounter)), String)
        Next intCounter

        ' Now begin tests

        Dim blnFlawFreeData As Boolean
        ' Every check runs even after one fails. The last failing check decides the code that is
        ' reported.
        blnFlawFreeData = True

        Cursor.Current = Cursors.WaitCursor

        If Len(strLoadedEncryptedMPFFileData(1)) <> 81 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 0
            'Test Failed 0 Length of line 1 is incorrect
        End If


        If IsNumeric(strLoadedEncryptedMPFFileData(1)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 1
            'Test Failed 1 Line 1 Not Numeric
        End If


        If Len(strLoadedEncryptedMPFFileData(2)) <> 81 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 2
            'Test Failed 2 Length of line 2 is incorrect
        End If


        If IsNumeric(strLoadedEncryptedMPFFileData(2)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 3
            'Test Failed 3 Line 2 Not Numeric
        End If

        If Len(strLoadedEncryptedMPFFileData(3)) <> 81 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 4
            'Test Failed 4 Length of line 3 is incorrect
        End If

        If IsNumeric(strLoadedEncryptedMPFFileData(3)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 5
            'Test Failed 5 Line 3 Not Numeric
        End If

        If Len(strLoadedEncryptedMPFFileData(4)) <> 81 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 6
            'Test Failed 6 Length of line 4 is incorrect
        End If

        If IsNumeric(strLoadedEncryptedMPFFileData(4)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 7
            'Test Failed 7 Line 4 Not Numeric
        End If

        If Len(strLoadedEncryptedMPFFileData(5)) <> 729 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 8
            'Test Failed 8 Length of line 5 is incorrect
        End If

        ' can be numeric without checking this

        If Len(strLoadedEncryptedMPFFileData(6)) <> 1 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 12
            'Test Failed 12 Length of level indicator line 6 is incorrect
        End If

        ' AndAlso keeps the Integer conversion from running on text that is not numeric. The level
        ' digit must be 0 to 5.
        If IsNumeric(strLoadedEncryptedMPFFileData(6)) AndAlso CType(strLoadedEncryptedMPFFileData(6), Integer) > 5 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 13
            'Test Failed 13 Level indicator line 6 is incorrect
        End If

        If IsNumeric(strLoadedEncryptedMPFFileData(6)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 14
            'Test Failed 14 Level indicator line 6 is Not Numeric
        End If

        If Len(strLoadedEncryptedMPFFileData(7)) <> 1 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 15
            'Test Failed 15 Length of original / variation indicator line 7 is incorrect
        End If

        If IsNumeric(strLoadedEncryptedMPFFileData(7)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 16
            'Test Failed 16 original / variation indicator line 7 is Not Numeric
        End If

        If IsNumeric(strLoadedEncryptedMPFFileData(7)) AndAlso CType(strLoadedEncryptedMPFFileData(7), Integer) > 1 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 17
            'Test Failed 17 original / variation indicator line 7 is incorrect
        End If

        If Len(strLoadedEncryptedMPFFileData(8)) <> 1 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 18
            'Test Failed 18 Length of completion indicator line 8 is incorrect
        End If

        If IsNumeric(strLoadedEncryptedMPFFileData(8)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 19
            'Test Failed 19 completion indicator line 8 is Not Numeric
        End If


        If IsNumeric(strLoadedEncryptedMPFFileData(8)) AndAlso CType(strLoadedEncryptedMPFFileData(8), Integer) > 1 Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 20
            'Test Failed 20 completion indicator line 8 is incorrect
        End If

        ' Time and score are only checked to be numeric. Their length is not limited.
        If IsNumeric(strLoadedEncryptedMPFFileData(9)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 21
            'Test Failed 21 Time line 9 is Not Numeric
        End If

        If IsNumeric(strLoadedEncryptedMPFFileData(10)) = False Then
            blnFlawFreeData = False
            intErrorCodeDuringVerification = 22
            'Test Failed 22 Score line 10 is Not Numeric
        End If

        '************************************************************************************************

        Cursor.Current = Cursors.Default

        ' The message shows the code of the last failing check.
        If blnFlawFreeData = False Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Norlarix SuDoku Format appears corrupt. Failure code:" & CType(intErrorCodeDuringVerification, String), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Load Failed")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        ' Nothing has been changed before this point. From here on the undo stack and the grid
        ' arrays are replaced.
        Cursor.Current = Cursors.WaitCursor


        'Clear the undo stack
        Call ResetUndo()

        'Set up LOAD VARIABLES
        Dim strContentsCELLS As String
        Dim strContentsDETAILS As String
        Dim strContentsFIXED As String
        Dim strContentsCOLOR As String
        Dim strContentsCANDIDATES(9) As String

        strContentsCELLS = strLoadedEncryptedMPFFileData(1)
        strContentsDETAILS = strLoadedEncryptedMPFFileData(2)
        strContentsCOLOR = strLoadedEncryptedMPFFileData(3)
        strContentsFIXED = strLoadedEncryptedMPFFileData(4)

        For a = 1 To 9
            ' Block a covers characters (a − 1) × 81 + 1 to a × 81. Candidate 3, for example,
            ' starts at character 163.
            strContentsCANDIDATES(a) = Mid(strLoadedEncryptedMPFFileData(5), 1 + (a - 1) * 81, 81) ' 9 Rows of 81
        Next a


        For x As Integer = 1 To 9
            For y As Integer = 1 To 9

                ' The cell at (x, y) is character x + (y − 1) × 9, so y counts rows of nine. For
                ' example, (3, 2) is character 12.
                GridCells(x, y) = CType(Mid(strContentsCELLS, x + (y - 1) * 9, 1), Integer)
                GridCellsFixed(x, y) = CType(CType(Mid(strContentsFIXED, x + (y - 1) * 9, 1), Integer), Byte)
                OriginalSuDoku(x, y) = CType(CType(Mid(strContentsDETAILS, x + (y - 1) * 9, 1), Integer), Byte)
                GridCellsColor(x, y) = CType(CType(Mid(strContentsCOLOR, x + (y - 1) * 9, 1), Integer), Byte)

                For k As Integer = 1 To 9
                    ' Slot k of each cell comes from block k at the same position.
                    GridCellsCandidates(x, y, k) = CType(CType(Mid(strContentsCANDIDATES(k), x + (y - 1) * 9, 1), Integer), Byte)
                Next k

            Next y
        Next x

        '*********************************************************************************************************

        Call ReadPseudoDatabase()

        If CType(strLoadedEncryptedMPFFileData(7), Integer) = 1 Then
            flgORIGINAL = True
            PseudoDB.f025_opt14 = CType(1, String)
        Else
            flgORIGINAL = False
            PseudoDB.f025_opt14 = CType(0, String)
        End If

        If CType(strLoadedEncryptedMPFFileData(8), Integer) = 1 Then
            Flags.GameFinishedSuDokuComplete = True
            PseudoDB.f026_opt15 = CType(1, String)
        Else
            Flags.GameFinishedSuDokuComplete = False
            PseudoDB.f026_opt15 = CType(0, String)
        End If

        'Set level
        Flags.LevelSelected = CType(strLoadedEncryptedMPFFileData(6), Integer)

        'Set score and time
        dblGAMEScore = CType(strLoadedEncryptedMPFFileData(10), Double)
        dblTIME = CType(strLoadedEncryptedMPFFileData(9), Double)

        '*************************************************************

        Cursor.Current = Cursors.Default

        ' A loaded game always starts with candidate auto-completion turned off, both in the
        ' stored setting and in the flag below.
        PseudoDB.f129_AutoCand = "0"
        Call WritePseudoDatabase()


        Flags.AutocompleteCandidates = False
        Flags.DeactivateCausedByMessageBox = True
        MsgBox("Ready to continue this game ?", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Load Norlarix SuDoku File")
        Flags.DeactivateCausedByMessageBox = False
        Call RefreshGridDisplay()

        ' The timer is restarted and the grid is enabled only after the board has been redrawn.
        Flags.TimerIsStopped = False
        Call EnableTheGridToAllowGameplay()

    End Sub


End Class
