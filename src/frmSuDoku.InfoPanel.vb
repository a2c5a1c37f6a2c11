' Draws the game form's per-cell candidate markers and its info panel, which shows the timer, the
' score and a rank shield, or a result counter while a flash hint runs. ShowWorking finds a cell's
' pixel origin from CellSize plus a box-border offset from AdjustedDispVal, then copies one sprite
' tile for each flagged candidate into a 3x3 layout. RefreshTimerDisplay clears the info bitmap
' through Timer_CLS, which also recreates the objDisplay_INFO Graphics, then calls either
' Display_Timer or Display_MediaPanel, and each of these hands the bitmap to picInfo.
' FormatDispTime and FormatGameScore build the zero-padded text drawn there and keep their working
' values in form-level fields.
Option Strict Off
Option Explicit On

Imports hssNET.CPPC.UI

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region "Fields and Properties"

    ' *** MEDIA BAR

    ' *** FLASH HINT TIMER

#End Region

#Region "Methods and Properties"

#Region " Grid Cells Working"

    ''' <summary>
    ''' With Option Strict Off the coordinates are untyped and expected in 1..9. The origin is
    ''' (n-1)*CellSize plus AdjustedDispVal(n), so column 5 starts at 4*CellSize+1. Each candidate n
    ''' flagged 1 in GridCellsCandidates gets a marker at grid column (n-1) Mod 3 and row (n-1)\3 of
    ''' the cell.
    ''' </summary>
    Private Sub ShowWorking(ByVal xxxxx, ByVal yyyyy)
        ' shows the player which cells already have this value in it

        ixxxxx = ((xxxxx - 1) * (CellSize)) + (AdjustedDispVal(xxxxx))            ' GridCellStartX

        ' Same formula as the X origin, so rows and columns share the extra pixel for each crossed
        ' box boundary.
        iyyyyy = ((yyyyy - 1) * (CellSize)) + (AdjustedDispVal(yyyyy))            ' GridCellStartY

        WorkingBrush.Color = Color.Black

        ' Landscape QVGA uses 5x5 tiles taken every 6 pixels along the Marker strip and placed at
        ' cell offsets 2, 8 and 14. The default view uses 7x7 tiles every 8 pixels at offsets 2,
        ' 10 and 18.
        If Orientation.LandscapeQVGA Then

            If GridCellsCandidates(xxxxx, yyyyy, 1) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 2, iyyyyy + 2, 5, 5), 0, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 2) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 8, iyyyyy + 2, 5, 5), 6, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 3) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 14, iyyyyy + 2, 5, 5), 12, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 4) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 2, iyyyyy + 8, 5, 5), 18, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 5) = 1 Then
                ' Worked example: candidate 5 takes source X (5-1)*6 = 24 and lands at (+8,+8),
                ' the centre of the cell.
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 8, iyyyyy + 8, 5, 5), 24, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 6) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 14, iyyyyy + 8, 5, 5), 30, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 7) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 2, iyyyyy + 14, 5, 5), 36, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 8) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 8, iyyyyy + 14, 5, 5), 42, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 9) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 14, iyyyyy + 14, 5, 5), 48, 0, 5, 5, GraphicsUnit.Pixel, attr)
            End If

        Else
            ' Default View
            If GridCellsCandidates(xxxxx, yyyyy, 1) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 2, iyyyyy + 2, 7, 7), 0, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 2) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 10, iyyyyy + 2, 7, 7), 8, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 3) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 18, iyyyyy + 2, 7, 7), 16, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 4) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 2, iyyyyy + 10, 7, 7), 24, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 5) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 10, iyyyyy + 10, 7, 7), 32, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 6) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 18, iyyyyy + 10, 7, 7), 40, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 7) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 2, iyyyyy + 18, 7, 7), 48, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 8) = 1 Then
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 10, iyyyyy + 18, 7, 7), 56, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If
            If GridCellsCandidates(xxxxx, yyyyy, 9) = 1 Then
                ' Candidate 9 in the default view takes source X (9-1)*8 = 64 and sits at
                ' (+18,+18), the bottom-right slot.
                objDisplay_Grid.DrawImage(Marker, New Rectangle(ixxxxx + 18, iyyyyy + 18, 7, 7), 64, 0, 7, 7, GraphicsUnit.Pixel, attr)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns how many 3x3 box boundaries lie before the cell: 1-3 give 0, 4-6 give 1 and 7-9 give
    ''' 2. Any other value matches no case and returns the Integer default 0.
    ''' </summary>
    Private Function AdjustedDispVal(ByVal iCell As Integer) As Integer
        Select Case iCell
            Case 1, 2, 3
                AdjustedDispVal = 0
            Case 4, 5, 6
                AdjustedDispVal = 1
            Case 7, 8, 9
                AdjustedDispVal = 2
        End Select
    End Function

#End Region

#End Region

#Region "Timer Panel"

    ' *** TIMER PANE FUNCTIONALITY

    Private Sub RefreshTimerDisplay()
        ' Must run first, because it creates the Graphics object that both display routines draw
        ' on.
        Timer_CLS()
        If timFlashHint.Enabled Then
            ' The counter panel replaces the timer only when a flash hint is running and has more
            ' than one result to step through. A single result or no active hint shows the timer.
            If iFlashNoOfResults <= 1 Then
                Display_Timer()
            Else
                Display_MediaPanel()
            End If
        Else
            Display_Timer()
        End If
    End Sub

    Private Sub Timer_CLS()
        ' Disposes the previous Graphics before wrapping the same bitmap again, so repeated
        ' refreshes do not pile up undisposed Graphics objects.
        If objDisplay_INFO IsNot Nothing Then objDisplay_INFO.Dispose()
        objDisplay_INFO = System.Drawing.Graphics.FromImage(objDisplayBitmap_INFO)
        ' Blanks a fixed 240x125 area in white, which erases the last frame before anything is
        ' redrawn.
        objDisplay_INFO.FillRectangle(WhiteBrush, 0, 0, 240, 125)
        objDisplay_INFO.DrawImage(objDisplayBitmap_INFO, 0, 0)
    End Sub

    Private Sub Display_Timer()
        ' When neither the timer nor the score is enabled, nothing is drawn and picInfo.Image is
        ' not reassigned.
        If Flags.ShowTimer Or Flags.ShowScore Then

            If Flags.ShowTimer Then
                If Orientation.LandscapeQVGA Then
                    ' The time text sits at the same place in both orientations. Only the stopped
                    ' or running icon moves, to (4,4) in landscape and (2,2) otherwise.
                    objDisplay_INFO.DrawString(FormatDispTime(dblTIME), GeneralFont12, GreyBrush, 25, 0)

                    If Flags.TimerIsStopped Then
                        objDisplay_INFO.DrawImage(TimerPause, 4, 4)
                    Else
                        objDisplay_INFO.DrawImage(TimerOn, 4, 4)
                    End If
                Else
                    objDisplay_INFO.DrawString(FormatDispTime(dblTIME), GeneralFont12, GreyBrush, 25, 0)

                    If Flags.TimerIsStopped Then
                        objDisplay_INFO.DrawImage(TimerPause, 2, 2)
                    Else
                        objDisplay_INFO.DrawImage(TimerOn, 2, 2)
                    End If

                End If
            End If


            ' *** DISPLAY GAMESCORE
            If Flags.ShowScore Then

                ' Landscape stacks the score on a second row (icon at y 29, text at y 24). The
                ' default layout puts it to the right of the timer on the same row (icon at x 122,
                ' text at x 147, shield at x 221).
                If Orientation.LandscapeQVGA Then
                    objDisplay_INFO.DrawImage(Yang, 4, 29)

                    ' Select Case takes the first match, so the thresholds run from highest to
                    ' lowest. Each shield is a 12-pixel tile: a score at or above the hard
                    ' threshold but below very hard picks source X 36. A negative score matches no
                    ' case and draws no shield.
                    Select Case dblPlayerScore
                        Case Is >= RequiredToEnableMasterLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(95, 29, 12, 14), New Rectangle(60, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= RequiredToEnableVeryHardLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(95, 29, 12, 14), New Rectangle(48, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= RequiredToEnableHardLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(95, 29, 12, 14), New Rectangle(36, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= RequiredToEnableMediumLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(95, 29, 12, 14), New Rectangle(24, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= RequiredToEnableEasyLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(95, 29, 12, 14), New Rectangle(12, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= 0
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(95, 29, 12, 14), New Rectangle(0, 0, 12, 14), GraphicsUnit.Pixel)
                    End Select
                Else
                    objDisplay_INFO.DrawImage(Yang, 122, 4)

                    Select Case dblPlayerScore
                        Case Is >= RequiredToEnableMasterLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(221, 4, 12, 14), New Rectangle(60, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= RequiredToEnableVeryHardLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(221, 4, 12, 14), New Rectangle(48, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= RequiredToEnableHardLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(221, 4, 12, 14), New Rectangle(36, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= RequiredToEnableMediumLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(221, 4, 12, 14), New Rectangle(24, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= RequiredToEnableEasyLevels
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(221, 4, 12, 14), New Rectangle(12, 0, 12, 14), GraphicsUnit.Pixel)
                        Case Is >= 0
                            objDisplay_INFO.DrawImage(Shields, New Rectangle(221, 4, 12, 14), New Rectangle(0, 0, 12, 14), GraphicsUnit.Pixel)
                    End Select
                End If

                ' *** COLOR CODE SCORE
                dblGameScorePercent = dblGAMEScore / Flags.MaxGameScoreAvailable
                ' The percentage is the game score over Flags.MaxGameScoreAvailable and is worked
                ' out even when colour coding is off.
                If Flags.ColorCodeScore Then    ' User has chosen to color code score
                    If dblGameScorePercent = 0 Then
                        GameScoreBrush.Color = Color.Red
                    Else

                        ' Bands: below 0.25 red, below 0.5 orange, below 0.75 light green, and
                        ' 0.75 to 1 dark grey. For example 0.6 gives light green. A value above 1
                        ' matches nothing and keeps whatever colour the brush had from the
                        ' previous draw.
                        Select Case dblGameScorePercent
                            Case Is < 0.25
                                GameScoreBrush.Color = Color.Red
                            Case Is < 0.5
                                GameScoreBrush.Color = Color.Orange
                            Case Is < 0.75
                                GameScoreBrush.Color = Color.LightGreen
                            Case 0.75 To 1
                                GameScoreBrush.Color = Color.DarkGray
                        End Select

                    End If

                Else        ' User has chosen NOT to color code score
                    GameScoreBrush.Color = Color.DarkGray
                End If
                If Orientation.LandscapeQVGA Then
                    objDisplay_INFO.DrawString(FormatGameScore(), GeneralFont12, GameScoreBrush, 25, 24)
                Else
                    objDisplay_INFO.DrawString(FormatGameScore(), GeneralFont12, GameScoreBrush, 147, 0)
                End If

            End If
            ' The bitmap is handed back to the picture box only after drawing ends, so the control
            ' shows the finished frame.
            picInfo.Image = objDisplayBitmap_INFO
        End If
    End Sub

    ''' <summary>
    ''' Reads the embedded GIF from the assembly on every call, draws it over the cleared panel, and
    ''' disposes the bitmap and stream straight away. It then writes the current result index and
    ''' the total.
    ''' </summary>
    Private Sub Display_MediaPanel()
        ' *** ONLY DISPLAY WHEN MORE THAN ONE RESULT - ONLY USED WITH CROSS WORD SOLVE
        Dim objAssembly As System.Reflection.Assembly
        Dim objImageStream As System.IO.Stream
        Dim imgIcon As Bitmap

        objAssembly = System.Reflection.Assembly.GetExecutingAssembly()
        objImageStream = objAssembly.GetManifestResourceStream("SuDoku.MediaQVGA.gif")
        imgIcon = New Bitmap(objImageStream)
        objDisplay_INFO.DrawImage(imgIcon, 0, 0)
        imgIcon.Dispose()
        objImageStream.Dispose()

        Select Case strMediaStatus
            Case "PLAY"
            Case "PAUSE"
        End Select

        If Orientation.LandscapeQVGA Then
            ' The counter text sits at (4,4) in landscape and at (113,1) otherwise, placed over
            ' the media image.
            objDisplay_INFO.DrawString("Result " & iFlashCounter & "/" & iFlashNoOfResults, GeneralFont12, GreyBrush, 4, 4)
        Else
            objDisplay_INFO.DrawString("Result " & iFlashCounter & "/" & iFlashNoOfResults, GeneralFont12, GreyBrush, 113, 1)
        End If

        picInfo.Image = objDisplayBitmap_INFO

    End Sub

#Region " Format Display Time "

    ''' <summary>
    ''' Splits a seconds count by repeated Fix division and subtraction into 365-day years, days,
    ''' hours, minutes and seconds. Years never reach the output. Example: 90061 gives 1 day, 1 h, 1
    ''' min, 1 s, shown as "01:01:01:01" with days on or "01:01:01" with days off. The day is then
    ''' dropped, not added to the hours.
    ''' </summary>
    Private Function FormatDispTime(dblTimeValue As Double) As String
        dblResult = dblTimeValue

        intY = Fix(dblResult / 31536000)
        dblResult = dblResult - (intY * 31536000)

        intD = Fix(dblResult / 86400)
        dblResult = dblResult - (intD * 86400)

        intH = Fix(dblResult / 3600)
        dblResult = dblResult - (intH * 3600)

        intM = Fix(dblResult / 60)
        dblResult = dblResult - (intM * 60)

        ' Fix truncates, so fractional seconds are discarded and not rounded.
        intS = Fix(dblResult)

        ' Pads each part to at least two digits. Values of 10 or more are used as they are, so
        ' days can show three digits.
        If intD < 10 Then
            dispD = "0" & intD
        Else
            dispD = intD
        End If

        If intH < 10 Then
            dispH = "0" & intH
        Else
            dispH = intH
        End If

        If intM < 10 Then
            dispM = "0" & intM
        Else
            dispM = intM
        End If

        If intS < 10 Then
            dispS = "0" & intS
        Else
            dispS = intS
        End If

        ' Flags.TimerShowsDays only chooses whether the day field is shown. The hour field never
        ' goes above 23 in either case.
        If Flags.TimerShowsDays Then
            Return dispD & ":" & dispH & ":" & dispM & ":" & dispS
        Else
            Return dispH & ":" & dispM & ":" & dispS
        End If

    End Function

    ''' <summary>
    ''' Left-pads CStr(dblGAMEScore) with zeros to seven characters, so 1234 becomes "0001234". A
    ''' fractional score keeps its decimal point and counts it in the length, so 12.5 becomes
    ''' "00012.5". Strings of length 0 or longer than 7 match no case and are returned unchanged.
    ''' </summary>
    Private Function FormatGameScore() As String
        strGameScore = CStr(dblGAMEScore)

        intGameScoreLength = Len(strGameScore)

        Select Case intGameScoreLength
            Case 1
                strGameScore = "000000" & strGameScore
            Case 2
                strGameScore = "00000" & strGameScore
            Case 3
                strGameScore = "0000" & strGameScore
            Case 4
                strGameScore = "000" & strGameScore
            Case 5
                strGameScore = "00" & strGameScore
            Case 6
                strGameScore = "0" & strGameScore
            Case 7
                strGameScore = strGameScore
        End Select
        Return strGameScore

    End Function

#End Region ' *** FORMAT DISPLAY TIME ***

#End Region

#Region " Calculations "


#End Region

End Class
