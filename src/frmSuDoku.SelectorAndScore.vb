' Positions the four-bar cell selector on the grid, decodes the character-packed strings of the
' built-in puzzle, clears a cell or its candidates from the keypad, and shows the score and rating
' in modal message boxes. Selector placement reads the shared Selector coordinates and the
' Orientation flags. Keypad clearing acts on the cell at intKeypadXCoord/intKeypadYCoord, records
' undo first and ends by refreshing the grid display. The score and rating menu handlers stop the
' hint flash and redraw the grid before their box opens, and each box is bracketed by the
' DeactivateCausedByMessageBox flag.
Imports hssNET
Partial Public Class frmSuDoku
   Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Arrays"
#End Region

   ''' <summary>
   ''' Moves the four bars (left, top, right, bottom) so they frame the cell at Selector, whose
   ''' coordinates are 1-based because of the (n - 1) step multiplier. Each bar's position is a base
   ''' offset, plus AdjustedDispVal for that index, plus one cell step per preceding cell. If
   ''' neither orientation flag is set, the bars are not moved.
   ''' </summary>
   Private Sub PositionSelector()
       ' Landscape uses an 18-pixel cell step. For example, in the non-tiny layout Selector.X = 3
       ' puts the left bar at 9 + 36 + AdjustedDispVal(3) = 45 + AdjustedDispVal(3).
       If Orientation.LandscapeQVGA Then
           ' The 176x220 layout uses the same formula, moved 5 pixels left and 3 pixels up.
           If Orientation.Tiny176x220 Then
               picSelectorL.Left = 9 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 18) - 5
               picSelectorL.Top = 9 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 18) - 3
               picSelectorT.Left = 9 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 18) - 5
               picSelectorT.Top = 9 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 18) - 3
               ' The right and bottom bars start 19 pixels further along (28 instead of 9), which
               ' places them on the far edge of the same cell.
               picSelectorR.Left = 28 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 18) - 5
               picSelectorR.Top = 9 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 18) - 3
               picSelectorB.Left = 9 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 18) - 5
               picSelectorB.Top = 28 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 18) - 3
           Else
               picSelectorL.Left = 9 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 18)
               picSelectorL.Top = 9 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 18)
               picSelectorT.Left = 9 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 18)
               picSelectorT.Top = 9 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 18)
               picSelectorR.Left = 28 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 18)
               picSelectorR.Top = 9 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 18)
               picSelectorB.Left = 9 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 18)
               picSelectorB.Top = 28 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 18)
           End If
       End If
       ' This check is separate from the landscape block, so it runs whatever the landscape result
       ' was. Portrait uses a 26-pixel step, and the far bars sit 27 pixels past the near ones.
       If Orientation.PortraitQVGA Then
           'Portrait
           picSelectorL.Left = 0 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 26)
           picSelectorL.Top = 0 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 26)
           picSelectorT.Left = 0 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 26)
           picSelectorT.Top = 0 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 26)
           picSelectorR.Left = 27 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 26)
           picSelectorR.Top = 0 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 26)
           picSelectorB.Left = 0 + AdjustedDispVal(Selector.X) + ((Selector.X - 1) * 26)
           picSelectorB.Top = 27 + AdjustedDispVal(Selector.Y) + ((Selector.Y - 1) * 26)
       End If
   End Sub

   ''' <summary>
   ''' Only the Tools menu is switched. The grid and the other menus are left as they are.
   ''' </summary>
   Private Sub DisableMenus()
       mnuTools.Enabled = False
   End Sub

   Private Sub EnableMenus()
       mnuTools.Enabled = True
   End Sub

#Region "Programmatic Built-in SuDoku"

   ''' <summary>
   ''' Expands each packed symbol into a fixed two-digit string. The outputs contain only digits,
   ''' and digits are never replaced, so no later Replace can change an earlier output and the order
   ''' of the calls does not affect the result. Any character not listed, including digits, passes
   ''' through unchanged. Replace compares in binary mode by default, so lower-case and upper-case
   ''' letters map to different pairs. For example, "a" becomes "43" and "A" becomes "12".
   ''' </summary>
   Private Function UnscrambleBase(ByVal strString As String) As String
       strString = Replace(strString, "=", "95")
       strString = Replace(strString, "!", "94")
       strString = Replace(strString, ",", "93")
       strString = Replace(strString, "}", "92")
       strString = Replace(strString, "{", "91")
       strString = Replace(strString, "]", "89")
       strString = Replace(strString, "[", "87")
       strString = Replace(strString, ")", "86")
       strString = Replace(strString, "(", "85")
       strString = Replace(strString, "*", "84")
       strString = Replace(strString, "$", "83")
       strString = Replace(strString, "#", "82")
       strString = Replace(strString, "+", "81")
       strString = Replace(strString, "-", "79")
       strString = Replace(strString, "<", "78")
       strString = Replace(strString, ">", "76")
       strString = Replace(strString, ".", "75")
       strString = Replace(strString, "z", "74")
       strString = Replace(strString, "y", "73")
       strString = Replace(strString, "x", "72")
       strString = Replace(strString, "w", "71")
       strString = Replace(strString, "v", "69")
       strString = Replace(strString, "u", "68")
       strString = Replace(strString, "t", "67")
       strString = Replace(strString, "s", "65")
       strString = Replace(strString, "r", "64")
       strString = Replace(strString, "q", "63")
       strString = Replace(strString, "p", "62")
       strString = Replace(strString, "o", "61")
       strString = Replace(strString, "n", "59")
       strString = Replace(strString, "m", "58")
       strString = Replace(strString, "l", "57")
       strString = Replace(strString, "k", "56")
       strString = Replace(strString, "j", "54")
       strString = Replace(strString, "i", "53")
       strString = Replace(strString, "h", "52")
       strString = Replace(strString, "g", "51")
       strString = Replace(strString, "f", "49")
       strString = Replace(strString, "e", "48")
       strString = Replace(strString, "d", "47")
       strString = Replace(strString, "c", "46")
       strString = Replace(strString, "b", "45")
       strString = Replace(strString, "a", "43")
       strString = Replace(strString, "Z", "42")
       strString = Replace(strString, "Y", "41")
       strString = Replace(strString, "X", "39")
       strString = Replace(strString, "W", "38")
       strString = Replace(strString, "V", "37")
       strString = Replace(strString, "U", "36")
       strString = Replace(strString, "T", "35")
       strString = Replace(strString, "S", "34")
       strString = Replace(strString, "R", "32")
       strString = Replace(strString, "Q", "31")
       strString = Replace(strString, "P", "29")
       strString = Replace(strString, "O", "28")
       strString = Replace(strString, "N", "27")
       strString = Replace(strString, "M", "26")
       strString = Replace(strString, "L", "25")
       strString = Replace(strString, "K", "24")
       strString = Replace(strString, "J", "23")
       strString = Replace(strString, "I", "21")
       strString = Replace(strString, "H", "19")
       strString = Replace(strString, "G", "18")
       strString = Replace(strString, "F", "17")
       strString = Replace(strString, "E", "16")
       strString = Replace(strString, "D", "15")
       strString = Replace(strString, "C", "14")
       strString = Replace(strString, "B", "13")
       strString = Replace(strString, "A", "12")
       Return strString
   End Function

   ''' <summary>
   ''' Uses the same symbol-to-pair mapping as UnscrambleBase for every symbol down to "L". The
   ''' upper-case letters "K" to "A" are instead expanded into runs of dashes, and "-" itself is not
   ''' replaced, so those dashes stay in the result.
   ''' </summary>
   Private Function UnscrambleMask(ByVal strString As String) As String

       strString = Replace(strString, "=", "95")
       strString = Replace(strString, "!", "94")
       strString = Replace(strString, ",", "93")
       strString = Replace(strString, "}", "92")
       strString = Replace(strString, "{", "91")
       strString = Replace(strString, "]", "89")
       strString = Replace(strString, "[", "87")
       strString = Replace(strString, ")", "86")
       strString = Replace(strString, "(", "85")
       strString = Replace(strString, "*", "84")
       strString = Replace(strString, "$", "83")
       strString = Replace(strString, "#", "82")
       strString = Replace(strString, "+", "81")
       strString = Replace(strString, "<", "78")
       strString = Replace(strString, ">", "76")
       strString = Replace(strString, ".", "75")
       strString = Replace(strString, "z", "74")
       strString = Replace(strString, "y", "73")
       strString = Replace(strString, "x", "72")
       strString = Replace(strString, "w", "71")
       strString = Replace(strString, "v", "69")
       strString = Replace(strString, "u", "68")
       strString = Replace(strString, "t", "67")
       strString = Replace(strString, "s", "65")
       strString = Replace(strString, "r", "64")
       strString = Replace(strString, "q", "63")
       strString = Replace(strString, "p", "62")
       strString = Replace(strString, "o", "61")
       strString = Replace(strString, "n", "59")
       strString = Replace(strString, "m", "58")
       strString = Replace(strString, "l", "57")
       strString = Replace(strString, "k", "56")
       strString = Replace(strString, "j", "54")
       strString = Replace(strString, "i", "53")
       strString = Replace(strString, "h", "52")
       strString = Replace(strString, "g", "51")
       strString = Replace(strString, "f", "49")
       strString = Replace(strString, "e", "48")
       strString = Replace(strString, "d", "47")
       strString = Replace(strString, "c", "46")
       strString = Replace(strString, "b", "45")
       strString = Replace(strString, "a", "43")
       strString = Replace(strString, "Z", "42")
       strString = Replace(strString, "Y", "41")
       strString = Replace(strString, "X", "39")
       strString = Replace(strString, "W", "38")
       strString = Replace(strString, "V", "37")
       strString = Replace(strString, "U", "36")
       strString = Replace(strString, "T", "35")
       strString = Replace(strString, "S", "34")
       strString = Replace(strString, "R", "32")
       strString = Replace(strString, "Q", "31")
       strString = Replace(strString, "P", "29")
       strString = Replace(strString, "O", "28")
       strString = Replace(strString, "N", "27")
       strString = Replace(strString, "M", "26")
       strString = Replace(strString, "L", "25")

       ' Each letter from K down to A adds one more dash to the run, from two dashes for "K" to
       ' twelve for "A". For example, "aK" decodes to "43--". The dashes come after every pair
       ' substitution, so none of the earlier Replace calls can touch them.
       strString = Replace(strString, "K", "--")
       strString = Replace(strString, "J", "---")
       strString = Replace(strString, "I", "----")
       strString = Replace(strString, "H", "-----")
       strString = Replace(strString, "G", "------")
       strString = Replace(strString, "F", "-------")
       strString = Replace(strString, "E", "--------")
       strString = Replace(strString, "D", "---------")
       strString = Replace(strString, "C", "----------")
       strString = Replace(strString, "B", "-----------")
       strString = Replace(strString, "A", "------------")
       Return strString
   End Function

#End Region

   ''' <summary>
   ''' Clears the keypad's target cell in one of two ways, depending on the mode. In normal mode it
   ''' clears the placed value and its colour and closes the keypad. In candidate mode it clears all
   ''' nine pencil marks and leaves the keypad open. In both modes the undo snapshot is taken before
   ''' anything is changed, so undo can restore the previous state.
   ''' </summary>
   Private Sub Keypad_CLR()

       ' The click sound plays only when both the menu option and the grid-click flag are on.
       If mnuSoundsOnOrOff.Checked = True And Flags.GridClickSoundOn = True Then
           Speaker1.playSound(sfxClickGrid)
       End If

       ' In normal mode, the value and the colour are both reset to 0 for the cell.
       If Flags.EditCandidateMode = False Then
           UpdateUndoHistory("", "STANDARD")
           HideKeypad()
           GridCells(intKeypadXCoord, intKeypadYCoord) = 0
           GridCellsColor(intKeypadXCoord, intKeypadYCoord) = 0
           ' When candidate autocompletion is on, clearing a value can bring back candidates in
           ' its row, column and box, so all of them are recalculated before the redraw.
           If Flags.AutocompleteCandidates = True Then
               CalculateAllCandidatesAndFillThemIn()
           End If
           RefreshGridDisplay()
       Else
           UpdateUndoHistory("", "CANDIDATE")
           ' The candidate slots use indices 1 to 9, one for each digit, and each one is set back
           ' to 0.
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 1) = 0
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 2) = 0
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 3) = 0
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 4) = 0
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 5) = 0
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 6) = 0
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 7) = 0
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 8) = 0
           GridCellsCandidates(intKeypadXCoord, intKeypadYCoord, 9) = 0
           If Flags.AutocompleteCandidates = True Then
               CalculateAllCandidatesAndFillThemIn()
           End If
           RefreshGridDisplay()
       End If

   End Sub

   ''' <summary>
   ''' Builds the score text from dblPlayerScore and the six completed-game counters, one line for
   ''' each difficulty from Simple to Master, and shows it in a modal information box.
   ''' </summary>
   Private Sub MyScore()
       Dim strMsg As String
       strMsg += "Score: " & CStr(dblPlayerScore)
       strMsg += vbLf & vbCr
       strMsg += "You have completed: " & vbLf & vbCr
       strMsg += Flags.GamesCompleted0 & " Simple SuDoku(s)" & vbLf & vbCr
       strMsg += Flags.GamesCompleted1 & " Easy SuDoku(s)" & vbLf & vbCr
       strMsg += Flags.GamesCompleted2 & " Medium SuDoku(s)" & vbLf & vbCr
       strMsg += Flags.GamesCompleted3 & " Hard SuDoku(s)" & vbLf & vbCr
       strMsg += Flags.GamesCompleted4 & " Very Hard SuDoku(s)" & vbLf & vbCr
       strMsg += Flags.GamesCompleted5 & " Master SuDoku(s)" & vbLf & vbCr
       strMsg += vbLf & vbCr
       ' The flag is true only while the modal box is open, so code that reads it can tell that
       ' the box caused the form to lose focus. It is set back to false as soon as MsgBox returns.
       Flags.DeactivateCausedByMessageBox = True
       MsgBox(strMsg, MsgBoxStyle.Information, "Score")
       Flags.DeactivateCausedByMessageBox = False
   End Sub

   ''' <summary>
   ''' Shows the label that UserRatingBasedOnScore returns for the current score. It uses the same
   ''' flag bracketing around the modal box as MyScore.
   ''' </summary>
   Private Sub MyRating()
       Dim strMsg As String
       strMsg += "Rating: "
       strMsg += UserRatingBasedOnScore(dblPlayerScore) & vbLf & vbCr
       Flags.DeactivateCausedByMessageBox = True
       MsgBox(strMsg, MsgBoxStyle.Information, "Rating")
       Flags.DeactivateCausedByMessageBox = False
   End Sub

   ''' <summary>
   ''' Stops the hint flashing and enables timRandom, then redraws the grid so that no flashed hint
   ''' stays on screen behind the modal box.
   ''' </summary>
   Private Sub mnuMyScore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMyScore.Click
       timFlashHint.Enabled = False
       timRandom.Enabled = True
       RefreshGridDisplay()
       MyScore()
   End Sub

   ''' <summary>
   ''' Follows the same order as the score handler (stop the flash, enable timRandom, redraw the
   ''' grid) before showing the rating.
   ''' </summary>
   Private Sub mnuMyRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMyRating.Click
       timFlashHint.Enabled = False
       timRandom.Enabled = True
       RefreshGridDisplay()
       MyRating()
   End Sub

#Region "Own SuDoku"
   ''' <summary>
   ''' Prepares the form for the player to type in their own puzzle. The grid stays clickable while
   ''' the Tools menu is locked.
   ''' </summary>
   Private Sub DisableMenusForOwnSuDokuEntry()
       picSuDokuGrid.Enabled = True
       ' This flag is set here and is not cleared anywhere in this file.
       Flags.DisablePicInfoExceptForTimerButton = True
       mnuTools.Enabled = False
   End Sub
#End Region

End Class
