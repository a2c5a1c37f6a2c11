' Shows per-level statistics, the about, credits and other-titles boxes and the help page, and
' runs the two hint commands of the SuDoku form. Each Display_Advanced_Stats method refreshes
' PseudoDB through ReadPseudoDatabase, reads six level-specific fields plus a Flags games counter,
' and shows them in one MsgBox. Every MsgBox here is bracketed by setting
' Flags.DeactivateCausedByMessageBox to True and then back to False. Both hint commands refuse
' when the trial is disabled or the puzzle is finished, and then call AHintOrWizardWasUsed, which
' zeroes dblGAMEScore and stores a used-hint marker. CrossOutCell draws marks onto the grid
' graphics, and the highlight command then puts that bitmap into picSuDokuGrid.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class frmSuDoku

    Inherits System.Windows.Forms.Form

    'MISC

    '+++ HighlightSquareCrossOutRed.bmp +++

    '+++ HighlightSquareCrossOutPurple.bmp +++

    'THIS IS GIANT GRID OF ORIGINAL CONTENTS (AN ORIGINAL SUDOKU)

    'THIS IS CURRENT GRID OF ALL CONTENTS


    Private Sub Display_Advanced_Stats_Easy_Level()

        Dim Msg As String

        Dim dblGamesPlayed As Double
        Dim dblAverageScore As Double
        Dim dblAverageTime As Double
        Dim dblSlowestTime As Double
        Dim dblFastestTime As Double
        Dim dblBestScore As Double
        Dim dblWorstScore As Double

        ' Refreshes PseudoDB before its fields are read below.
        ReadPseudoDatabase()

        ' The games count comes from Flags, not PseudoDB, and it alone decides which of the two
        ' messages is shown.
        dblGamesPlayed = Flags.GamesCompleted1

        ' CDbl converts each stored field. A field holding non-numeric text raises
        ' InvalidCastException here, before any box is shown.
        dblSlowestTime = CDbl(PseudoDB.f103_maxtel)
        dblFastestTime = CDbl(PseudoDB.f102_mintel)
        dblBestScore = CDbl(PseudoDB.f101_maxsel)
        dblWorstScore = CDbl(PseudoDB.f100_minsel)
        dblAverageTime = CDbl(PseudoDB.f098_atel)
        dblAverageScore = CDbl(PseudoDB.f099_asel)

        Msg = ""

        ' With no completed games, the min, max and average fields are still read but never
        ' displayed, so their contents do not matter in this branch.
        If dblGamesPlayed = 0 Then
            Msg = Msg & "Advanced Stats: Easy Level" & vbLf & vbCr
            Msg = Msg & "None Available. You have yet to complete a SuDoku at this level!" & vbLf & vbCr

            ' The flag is True only while the modal box is open. Resetting it afterwards keeps
            ' later deactivations of the form from reading as box-caused.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False

        Else

            Msg = Msg & "Advanced Stats: Easy Level" & vbLf & vbCr

            Msg = Msg & "" & vbLf & vbCr

            ' Scores print through CStr, so a fractional average such as 1234.5 appears as is.
            ' Times go through FormatDispTime instead.
            Msg = Msg & "Games Played: " & CStr(dblGamesPlayed) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Best Score: " & CStr(dblBestScore) & vbLf & vbCr
            Msg = Msg & "Worst Score: " & CStr(dblWorstScore) & vbLf & vbCr
            Msg = Msg & "Average Score: " & CStr(dblAverageScore) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Fastest Time: " & FormatDispTime(dblFastestTime) & vbLf & vbCr
            Msg = Msg & "Slowest Time: " & FormatDispTime(dblSlowestTime) & vbLf & vbCr
            Msg = Msg & "Average Time: " & FormatDispTime(dblAverageTime) & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False
        End If
    End Sub

    Private Sub Display_Advanced_Stats_Medium_Level()

        Dim Msg As String

        Dim dblGamesPlayed As Double
        Dim dblAverageScore As Double
        Dim dblAverageTime As Double
        Dim dblSlowestTime As Double
        Dim dblFastestTime As Double
        Dim dblBestScore As Double
        Dim dblWorstScore As Double

        ReadPseudoDatabase()

        ' Same layout as the easy-level method, but it uses the GamesCompleted2 counter and the
        ' f104 to f109 fields.
        dblGamesPlayed = Flags.GamesCompleted2

        dblSlowestTime = CDbl(PseudoDB.f109_maxtml)
        dblFastestTime = CDbl(PseudoDB.f108_mintml)
        dblBestScore = CDbl(PseudoDB.f107_maxsml)
        dblWorstScore = CDbl(PseudoDB.f106_minsml)
        dblAverageTime = CDbl(PseudoDB.f104_atml)
        dblAverageScore = CDbl(PseudoDB.f105_asml)

        Msg = ""

        If dblGamesPlayed = 0 Then
            Msg = Msg & "Adv. Stats: Medium Level" & vbLf & vbCr
            Msg = Msg & "None Available. You have yet to complete a SuDoku at this level!" & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False

        Else

            Msg = Msg & "Advanced Stats: Medium Level" & vbLf & vbCr

            Msg = Msg & "" & vbLf & vbCr

            Msg = Msg & "Games Played: " & CStr(dblGamesPlayed) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Best Score: " & CStr(dblBestScore) & vbLf & vbCr
            Msg = Msg & "Worst Score: " & CStr(dblWorstScore) & vbLf & vbCr
            Msg = Msg & "Average Score: " & CStr(dblAverageScore) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Fastest Time: " & FormatDispTime(dblFastestTime) & vbLf & vbCr
            Msg = Msg & "Slowest Time: " & FormatDispTime(dblSlowestTime) & vbLf & vbCr
            Msg = Msg & "Average Time: " & FormatDispTime(dblAverageTime) & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False
        End If
    End Sub

    Private Sub Display_Advanced_Stats_Hard_Level()

        Dim Msg As String


        Dim dblGamesPlayed As Double
        Dim dblAverageScore As Double
        Dim dblAverageTime As Double
        Dim dblSlowestTime As Double
        Dim dblFastestTime As Double
        Dim dblBestScore As Double
        Dim dblWorstScore As Double

        ReadPseudoDatabase()

        ' Same layout as the easy-level method, but it uses the GamesCompleted3 counter and the
        ' f110 to f115 fields.
        dblGamesPlayed = Flags.GamesCompleted3

        dblSlowestTime = CDbl(PseudoDB.f115_maxthl)
        dblFastestTime = CDbl(PseudoDB.f114_minthl)
        dblBestScore = CDbl(PseudoDB.f113_maxshl)
        dblWorstScore = CDbl(PseudoDB.f112_minshl)
        dblAverageTime = CDbl(PseudoDB.f110_athl)
        dblAverageScore = CDbl(PseudoDB.f111_ashl)

        Msg = ""

        If dblGamesPlayed = 0 Then
            Msg = Msg & "Advanced Stats: Hard Level" & vbLf & vbCr
            Msg = Msg & "None Available. You have yet to complete a SuDoku at this level!" & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False

        Else

            Msg = Msg & "Advanced Stats: Hard Level" & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr

            Msg = Msg & "Games Played: " & CStr(dblGamesPlayed) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Best Score: " & CStr(dblBestScore) & vbLf & vbCr
            Msg = Msg & "Worst Score: " & CStr(dblWorstScore) & vbLf & vbCr
            Msg = Msg & "Average Score: " & CStr(dblAverageScore) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Fastest Time: " & FormatDispTime(dblFastestTime) & vbLf & vbCr
            Msg = Msg & "Slowest Time: " & FormatDispTime(dblSlowestTime) & vbLf & vbCr
            Msg = Msg & "Average Time: " & FormatDispTime(dblAverageTime) & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False
        End If
    End Sub

    Private Sub Display_Advanced_Stats_VeryHard_Level()

        Dim Msg As String

        Dim dblGamesPlayed As Double
        Dim dblAverageScore As Double
        Dim dblAverageTime As Double
        Dim dblSlowestTime As Double
        Dim dblFastestTime As Double
        Dim dblBestScore As Double
        Dim dblWorstScore As Double

        ReadPseudoDatabase()

        ' Uses the GamesCompleted4 counter with fields f116, f117, f118, f126, f127 and f128, so
        ' the numbering is not contiguous for this level.
        dblGamesPlayed = Flags.GamesCompleted4

        dblSlowestTime = CDbl(PseudoDB.f128_maxtvhl)
        dblFastestTime = CDbl(PseudoDB.f127_mintvhl)
        dblBestScore = CDbl(PseudoDB.f126_maxsvhl)
        dblWorstScore = CDbl(PseudoDB.f118_minsvhl)
        dblAverageTime = CDbl(PseudoDB.f116_atvhl)
        dblAverageScore = CDbl(PseudoDB.f117_asvhl)

        Msg = ""

        If dblGamesPlayed = 0 Then
            Msg = Msg & "Advanced Stats: V. Hard Level" & vbLf & vbCr
            Msg = Msg & "None Available. You have yet to complete a SuDoku at this level!" & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False

        Else

            Msg = Msg & "Advanced Stats: V. Hard Level" & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr

            Msg = Msg & "Games Played: " & CStr(dblGamesPlayed) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Best Score: " & CStr(dblBestScore) & vbLf & vbCr
            Msg = Msg & "Worst Score: " & CStr(dblWorstScore) & vbLf & vbCr
            Msg = Msg & "Average Score: " & CStr(dblAverageScore) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Fastest Time: " & FormatDispTime(dblFastestTime) & vbLf & vbCr
            Msg = Msg & "Slowest Time: " & FormatDispTime(dblSlowestTime) & vbLf & vbCr
            Msg = Msg & "Average Time: " & FormatDispTime(dblAverageTime) & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False
        End If
    End Sub

    Private Sub Display_Advanced_Stats_Master_Level()

        Dim Msg As String

        Dim dblGamesPlayed As Double
        Dim dblAverageScore As Double
        Dim dblAverageTime As Double
        Dim dblSlowestTime As Double
        Dim dblFastestTime As Double
        Dim dblBestScore As Double
        Dim dblWorstScore As Double

        ReadPseudoDatabase()

        ' Uses the GamesCompleted5 counter and the f120 to f125 fields, read into the same six
        ' display values as the other levels.
        dblGamesPlayed = Flags.GamesCompleted5

        dblSlowestTime = CDbl(PseudoDB.f120_maxtmasl)
        dblFastestTime = CDbl(PseudoDB.f121_mintmasl)
        dblBestScore = CDbl(PseudoDB.f122_maxsmasl)
        dblWorstScore = CDbl(PseudoDB.f123_minsmasl)
        dblAverageTime = CDbl(PseudoDB.f124_atmasl)
        dblAverageScore = CDbl(PseudoDB.f125_asmasl)

        Msg = ""

        If dblGamesPlayed = 0 Then
            Msg = Msg & "Advanced Stats: Master Level" & vbLf & vbCr
            Msg = Msg & "None Available. You have yet to complete a SuDoku at this level!" & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False

        Else

            Msg = Msg & "Advanced Stats: Master Level" & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr

            Msg = Msg & "Games Played: " & CStr(dblGamesPlayed) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Best Score: " & CStr(dblBestScore) & vbLf & vbCr
            Msg = Msg & "Worst Score: " & CStr(dblWorstScore) & vbLf & vbCr
            Msg = Msg & "Average Score: " & CStr(dblAverageScore) & vbLf & vbCr
            Msg = Msg & "" & vbLf & vbCr
            Msg = Msg & "Fastest Time: " & FormatDispTime(dblFastestTime) & vbLf & vbCr
            Msg = Msg & "Slowest Time: " & FormatDispTime(dblSlowestTime) & vbLf & vbCr
            Msg = Msg & "Average Time: " & FormatDispTime(dblAverageTime) & vbLf & vbCr

            Flags.DeactivateCausedByMessageBox = True
            MsgBox(Msg, MsgBoxStyle.Information, "Advanced Statistics")
            Flags.DeactivateCausedByMessageBox = False
        End If
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

        Dim Msg As String

        Msg = ""
        Msg = Msg & "Norlarix Smartphone SuDoku V1.30" & vbLf & vbCr

        ' flgAlternateBranding swaps the fixed second line for strAlternate. The version line
        ' above stays the same either way.
        If (flgAlternateBranding = True) Then
            Msg = Msg & strAlternate & vbLf & vbCr
        Else
            Msg = Msg & "www.puzzlegames.example" & vbLf & vbCr
        End If

        Flags.DeactivateCausedByMessageBox = True
        MsgBox(Msg, MsgBoxStyle.Information, "About")
        Flags.DeactivateCausedByMessageBox = False

    End Sub

    Private Sub mnuCredits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCredits.Click

        Dim Msg As String

        ' Msg is not initialised here. The & operator treats its Nothing value as an empty string,
        ' so the first name becomes the first line.
        Msg = Msg & "Sam Carter" & vbLf & vbCr
        Msg = Msg & "Lee Jordan" & vbLf & vbCr
        Msg = Msg & "Norlarix (C) 2006" & vbLf & vbCr

        Flags.DeactivateCausedByMessageBox = True
        MsgBox(Msg, MsgBoxStyle.Information, "Credits")
        Flags.DeactivateCausedByMessageBox = False

    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click

        Dim HelpFile As String

        ' The help page is expected to sit beside the program, in strProgramDirectory.
        HelpFile = strProgramDirectory & "\indexUK.htm"

        ' Passes the page path as the command line of the iexplore process. The return value is
        ' ignored, so a failed launch gives the user no message.
        CreateProcess("iexplore", HelpFile, IntPtr.Zero, IntPtr.Zero, False, 0, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero)

    End Sub

    Private Sub mnuOtherTitles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOtherTitles.Click

        Dim Msg As String

        Msg = ""
        Msg = Msg & "Jewel Mine" & vbLf & vbCr
        Msg = Msg & "iTRIS" & vbLf & vbCr
        Msg = Msg & "PAQman" & vbLf & vbCr
        Msg = Msg & "and many more ..." & vbLf & vbCr

        Flags.DeactivateCausedByMessageBox = True
        MsgBox(Msg, MsgBoxStyle.Information, "Other Great Titles")
        Flags.DeactivateCausedByMessageBox = False


    End Sub

    Private Sub ctmHighlightWrongValues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmHighlightWrongValues.Click

        Dim i As Integer
        Dim K As Integer
        Dim flgAtLeastOneWrongValue As Boolean

        ' The trial lock is checked first, then whether the puzzle is already finished. Only after
        ' both checks pass are the cells examined.
        If flgDisableSuDoku = True Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        Else

            If Flags.GameFinishedSuDokuComplete = True Then

                Flags.DeactivateCausedByMessageBox = True
                MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
                Flags.DeactivateCausedByMessageBox = False

            Else

                'loop cells in grid
                For i = 1 To 9
                    ' Only cells the player filled are checked. Fixed givens (GridCellsFixed not
                    ' 0) and empty cells (value 0) are skipped, and each remaining value is
                    ' compared with the same cell of OriginalSuDoku. For example, an entry of 5
                    ' where OriginalSuDoku holds 7 gets a red cross.
                    For K = 1 To 9

                        'if val(cell) wrong then highlight with red
                        If GridCellsFixed(i, K) = 0 AndAlso GridCells(i, K) > 0 Then

                            If GridCells(i, K) <> OriginalSuDoku(i, K) Then
                                ' Draws onto the off-screen grid graphics only. Nothing shows
                                ' until the bitmap is assigned to the picture box below.
                                CrossOutCell(i, K, "Red")
                                flgAtLeastOneWrongValue = True
                            End If

                        End If

                    Next K
                Next i

                ' Reassigning the bitmap makes the cross-outs visible, and GridNeedsARefresh marks
                ' the grid for a later redraw.
                picSuDokuGrid.Image = objDisplayBitmap_Grid
                Flags.GridNeedsARefresh = True

                ' Only a search that finds something costs the player, because the score is zeroed
                ' through the hint path. A grid with no mismatches just gets a message and keeps
                ' its score.
                If flgAtLeastOneWrongValue = True Then
                    AHintOrWizardWasUsed("Hint", 0)
                Else

                    Flags.DeactivateCausedByMessageBox = True
                    MsgBox("No wrong values were found.", MsgBoxStyle.Exclamation, "Hint")
                    Flags.DeactivateCausedByMessageBox = False

                End If

                flgCurrentlyBusySoIgnoreUserRequest = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' cX is the column and cY the row, both 1 to 9. They match the first and second indexes of the
    ''' grid arrays.
    ''' </summary>
    Private Sub CrossOutCell(ByVal cX As Integer, ByVal cY As Integer, ByVal strColor As String)

        Dim imgHighlightSquareCrossOut As Bitmap

        ' Only "Red" and "Purple" pick a bitmap. The chosen bitmap is then drawn over the cell.
        Select Case strColor

            Case "Red"

                imgHighlightSquareCrossOut = HighlightSquareCrossOutRed

            Case "Purple"

                imgHighlightSquareCrossOut = HighlightSquareCrossOutPurple

        End Select


        ' Landscape QVGA uses a 17-pixel mark inset by 2 pixels, and other layouts use a 25-pixel
        ' mark inset by 1. The x position is (cX - 1) * CellSize plus AdjustedDispVal(cX). So
        ' column 1 starts at AdjustedDispVal(1) plus the inset, and each later column moves right
        ' by CellSize plus any change in AdjustedDispVal.
        If Orientation.LandscapeQVGA = True Then

            ' The source rectangle from 0,0 at the mark size takes the bitmap's top-left region,
            ' which is drawn with attr.
            objDisplay_Grid.DrawImage(imgHighlightSquareCrossOut, New Rectangle(((cX - 1) * CellSize) + AdjustedDispVal(cX) + 2, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 2, 17, 17), 0, 0, 17, 17, GraphicsUnit.Pixel, attr)

        Else

            objDisplay_Grid.DrawImage(imgHighlightSquareCrossOut, New Rectangle(((cX - 1) * CellSize) + AdjustedDispVal(cX) + 1, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 1, 25, 25), 0, 0, 25, 25, GraphicsUnit.Pixel, attr)

        End If

    End Sub

    ''' <summary>
    ''' strType selects the penalty. Any text other than "Hint" or "Wizard" leaves the score and the
    ''' flags unchanged.
    ''' </summary>
    Private Sub AHintOrWizardWasUsed(ByVal strType As String, ByVal dblReduction As Double)

        'MODIFY GAME SCORE IF WIZARD

        Select Case strType

            Case "Hint"

                ' For a hint, the per-game flag is set, the PseudoDB marker f037_opt26 is stored
                ' as "1", and the score drops to zero.
                Flags.UsedAHintInThisGame = True

                ' Reading first means WritePseudoDatabase writes back the freshly read fields
                ' together with the changed marker.
                ReadPseudoDatabase()

                PseudoDB.f037_opt26 = "1"

                WritePseudoDatabase()

                dblGAMEScore = 0

            Case "Wizard"

                ' For the wizard, dblReduction is a percentage and Int drops the fraction. A score
                ' of 1000 with 15 gives 850, and 999 with 10 gives 899.1, stored as 899.
                dblGAMEScore = Int(dblGAMEScore * ((100 - dblReduction) / 100))

        End Select

    End Sub

    Private Sub ctmSuggestACell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSuggestACell.Click

        If flgDisableSuDoku = True Then

            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False

        Else

            If Flags.GameFinishedSuDokuComplete = True Then

                Flags.DeactivateCausedByMessageBox = True
                MsgBox("This SuDoku is over. Please either create a new one or else enter your own.", MsgBoxStyle.Exclamation, "SuDoku")
                Flags.DeactivateCausedByMessageBox = False

            Else

                ' The hint penalty is charged before any suggestion is made, so the score is
                ' zeroed whatever SuggestCellOrNumber then does.
                AHintOrWizardWasUsed("Hint", 0)
                ' The busy flag is held True only for the duration of the SuggestCellOrNumber
                ' call.
                flgCurrentlyBusySoIgnoreUserRequest = True
                SuggestCellOrNumber("CELL")
                flgCurrentlyBusySoIgnoreUserRequest = False

            End If

        End If

    End Sub

End Class
