' Builds the game's skin by cutting tile images, keypad buttons, markers, the board, highlight
' squares and status icons out of a foreground and a background sprite sheet. Each piece goes into
' its own bitmap held in a form field, and Orientation.LandscapeQVGA picks one of two coordinate
' sets. Each setup method opens its sheet from a file path and falls back to an embedded default
' GIF when loading throws. It then copies each region into a fresh bitmap through a short-lived
' Graphics and disposes the sheet at the end. SetupBackgroundStyle then calls SetPenColors for a
' ten-step shade ladder and copies chosen shades into grid pens and cell brushes. It finishes by
' repainting the persistent grid background from the new board image.
Imports System.Reflection
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Data.SqlClient

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills PSuDoku, KeypadBtn, Marker and MarkerRed from the foreground sheet, and sets the
    ''' shared attr colour key. The sheet must contain every region read below: in landscape it
    ''' needs at least 508 pixels of width (marker at 455 plus 53) and 468 of height (keypad row 9
    ''' at 307 plus 8 times 18 plus 17).
    ''' </summary>
    Private Sub SetupForegroundStyle(ByVal strForeground As String)
        Dim bmpSource As Bitmap
        Try
            ' Any failure here, such as a missing file, an empty path or data that is not an
            ' image, drops to the embedded default sheet, so a bad skin path never stops setup.
            bmpSource = New Bitmap(strForeground)
        Catch ex As Exception
            ' The fallback stream is kept in the shared STREAM_GENERAL field and read through
            ' ASM_GENERAL.
            STREAM_GENERAL = ASM_GENERAL.GetManifestResourceStream("SuDoku.ForegroundDefault.gif")
            bmpSource = New Bitmap(STREAM_GENERAL)
        End Try
        attr = New ImageAttributes
        ' Pixel (1,1) of the sheet is taken as the transparent colour, both as lower and upper
        ' bound, so exactly that one colour is keyed out wherever attr is applied. The sheet must
        ' therefore be at least 2 by 2 pixels.
        attr.SetColorKey(bmpSource.GetPixel(1, 1), bmpSource.GetPixel(1, 1))

        Dim gr As Graphics
        Dim intIndex As Int32

        ' Both branches fill the same 9 by 7 set of images. Only tile size, source grid and marker
        ' region differ.
        If Orientation.LandscapeQVGA Then

            ' The loop variable b is not declared in this method, so it uses a variable visible at
            ' form level.
            For b = 1 To 9

                For intIndex = 0 To 6
                    ' ------------------------------------------------------------------------------------
                    ' -- S U D O K U   P L A Y E R
                    ' ------------------------------------------------------------------------------------
                    PSuDoku(b, intIndex) = New Bitmap(17, 17)
                    gr = Graphics.FromImage(PSuDoku(b, intIndex))
                    ' Tiles sit on an 18 pixel stride, which is 17 pixels of image plus a 1 pixel
                    ' gap. For b = 3 and intIndex = 2 the source is (377 + 36, 307 + 36) = (413,
                    ' 343).
                    gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(377 + (intIndex * 18), 307 + ((b - 1) * 18), 17, 17), GraphicsUnit.Pixel)
                    gr.Dispose()
                    ' ------------------------------------------------------------------------------------
                    ' -- KEYPAD BUTTON
                    ' ------------------------------------------------------------------------------------
                    KeypadBtn(b, intIndex) = New Bitmap(17, 17)
                    gr = Graphics.FromImage(KeypadBtn(b, intIndex))
                    ' In landscape the keypad button is cut from exactly the same rectangle as the
                    ' player tile, so the two arrays hold identical images.
                    gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(377 + (intIndex * 18), 307 + ((b - 1) * 18), 17, 17), GraphicsUnit.Pixel)
                    gr.Dispose()
                Next intIndex
            Next b

            ' ------------------------------------------------------------------------------------
            ' -- S U D O K U   M A R K E R
            ' ------------------------------------------------------------------------------------
            Marker = New Bitmap(53, 5)
            gr = Graphics.FromImage(Marker)
            ' The two markers are stacked 6 pixels apart (rows 284 and 290), each 53 by 5.
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 53, 5), New Rectangle(455, 284, 53, 5), GraphicsUnit.Pixel)
            gr.Dispose()
            MarkerRed = New Bitmap(53, 5)
            gr = Graphics.FromImage(MarkerRed)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 53, 5), New Rectangle(455, 290, 53, 5), GraphicsUnit.Pixel)
            gr.Dispose()

        Else

            For b = 1 To 9

                For intIndex = 0 To 6
                    ' ------------------------------------------------------------------------------------
                    ' -- S U D O K U   P L A Y E R
                    ' ------------------------------------------------------------------------------------
                    PSuDoku(b, intIndex) = New Bitmap(25, 25)
                    gr = Graphics.FromImage(PSuDoku(b, intIndex))
                    ' Portrait tiles are 25 pixels on a 26 pixel stride starting at row 1. The
                    ' last one, b = 9 and intIndex = 6, reads from (533, 209) to (558, 234), which
                    ' ends above the marker rows at 284.
                    gr.DrawImage(bmpSource, New Rectangle(0, 0, 25, 25), New Rectangle(377 + (intIndex * 26), 1 + ((b - 1) * 26), 25, 25), GraphicsUnit.Pixel)
                    gr.Dispose()
                    ' ------------------------------------------------------------------------------------
                    ' -- KEYPAD BUTTON
                    ' ------------------------------------------------------------------------------------
                    KeypadBtn(b, intIndex) = New Bitmap(17, 17)
                    gr = Graphics.FromImage(KeypadBtn(b, intIndex))
                    ' Keypad buttons stay at the 17 pixel landscape size and position in portrait
                    ' too, so only the player tiles grow.
                    gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(377 + (intIndex * 18), 307 + ((b - 1) * 18), 17, 17), GraphicsUnit.Pixel)
                    gr.Dispose()
                Next intIndex
            Next b

            ' ------------------------------------------------------------------------------------
            ' -- S U D O K U   M A R K E R
            ' ------------------------------------------------------------------------------------
            Marker = New Bitmap(71, 7)
            gr = Graphics.FromImage(Marker)
            ' Portrait markers are 71 by 7 at column 377, with the red one 8 pixels lower at row
            ' 292.
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 71, 7), New Rectangle(377, 284, 71, 7), GraphicsUnit.Pixel)
            gr.Dispose()
            MarkerRed = New Bitmap(71, 7)
            gr = Graphics.FromImage(MarkerRed)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 71, 7), New Rectangle(377, 292, 71, 7), GraphicsUnit.Pixel)
            gr.Dispose()

        End If
        ' Every piece was drawn into its own new bitmap, so the sheet can be released here.
        ' Releasing it also frees the file opened by path.
        bmpSource.Dispose()
    End Sub
    ''' <summary>
    ''' Cuts the board and highlight images per orientation, then the status icons and shield strip,
    ''' which use one layout for both. It then sets pen and brush colours and rebuilds
    ''' PersistentGridBackground. This is the only place in this code that redraws that background,
    ''' so it runs after the board image is replaced.
    ''' </summary>
    Private Sub SetupBackgroundStyle(ByVal strBackground As String)
        Dim bmpSource As Bitmap
        Try
            bmpSource = New Bitmap(strBackground)
        Catch ex As Exception
            ' Same fallback as the foreground sheet, using the embedded default background GIF.
            STREAM_GENERAL = ASM_GENERAL.GetManifestResourceStream("SuDoku.BackgroundDefault.gif")
            bmpSource = New Bitmap(STREAM_GENERAL)
        End Try
        Dim gr As Graphics

        If Orientation.LandscapeQVGA Then
            ' ------------------------------------------------------------------------------------------------
            ' -- B O A R D   I M A G E 
            ' ------------------------------------------------------------------------------------------------
            Persistent3x3Background1 = New Bitmap(167, 167)
            gr = Graphics.FromImage(Persistent3x3Background1)
            ' The landscape board is 167 pixels square and taken from below the 237 pixel portrait
            ' board, which starts at (490, 0).
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 167, 167), New Rectangle(490, 247, 167, 167), GraphicsUnit.Pixel)
            gr.Dispose()
            ' ------------------------------------------------------------------------------------------------
            ' -- B U T T O N   I M A G E 
            ' ------------------------------------------------------------------------------------------------
            HighlightSquareBackgroundRed = New Bitmap(17, 17)
            gr = Graphics.FromImage(HighlightSquareBackgroundRed)
            ' The seven highlight squares lie in one row, 86 pixels apart: 56, 142, 228, 314, 400,
            ' 486 and 572. The landscape row starts at 520 and the portrait row at 491.
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(56, 520, 17, 17), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareBackgroundOrange = New Bitmap(17, 17)
            gr = Graphics.FromImage(HighlightSquareBackgroundOrange)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(142, 520, 17, 17), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareBackgroundYellow = New Bitmap(17, 17)
            gr = Graphics.FromImage(HighlightSquareBackgroundYellow)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(228, 520, 17, 17), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareBackgroundGreen = New Bitmap(17, 17)
            gr = Graphics.FromImage(HighlightSquareBackgroundGreen)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(314, 520, 17, 17), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareBackgroundBlue = New Bitmap(17, 17)
            gr = Graphics.FromImage(HighlightSquareBackgroundBlue)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(400, 520, 17, 17), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareCrossOutRed = New Bitmap(17, 17)
            gr = Graphics.FromImage(HighlightSquareCrossOutRed)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(486, 520, 17, 17), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareCrossOutPurple = New Bitmap(17, 17)
            gr = Graphics.FromImage(HighlightSquareCrossOutPurple)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 17, 17), New Rectangle(572, 520, 17, 17), GraphicsUnit.Pixel)
            gr.Dispose()
        Else
            ' ------------------------------------------------------------------------------------------------
            ' -- B O A R D   I M A G E 
            ' ------------------------------------------------------------------------------------------------
            Persistent3x3Background1 = New Bitmap(237, 237)
            gr = Graphics.FromImage(Persistent3x3Background1)
            ' At 237 pixels the portrait board fits inside the 240 by 240 grid background filled
            ' below.
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 237, 237), New Rectangle(490, 0, 237, 237), GraphicsUnit.Pixel)
            gr.Dispose()
            ' ------------------------------------------------------------------------------------------------
            ' -- B U T T O N   I M A G E 
            ' ------------------------------------------------------------------------------------------------
            HighlightSquareBackgroundRed = New Bitmap(25, 25)
            gr = Graphics.FromImage(HighlightSquareBackgroundRed)
            ' Portrait squares use the same columns as landscape but are 25 pixels and read from
            ' row 491.
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 25, 25), New Rectangle(56, 491, 25, 25), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareBackgroundOrange = New Bitmap(25, 25)
            gr = Graphics.FromImage(HighlightSquareBackgroundOrange)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 25, 25), New Rectangle(142, 491, 25, 25), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareBackgroundYellow = New Bitmap(25, 25)
            gr = Graphics.FromImage(HighlightSquareBackgroundYellow)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 25, 25), New Rectangle(228, 491, 25, 25), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareBackgroundGreen = New Bitmap(25, 25)
            gr = Graphics.FromImage(HighlightSquareBackgroundGreen)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 25, 25), New Rectangle(314, 491, 25, 25), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareBackgroundBlue = New Bitmap(25, 25)
            gr = Graphics.FromImage(HighlightSquareBackgroundBlue)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 25, 25), New Rectangle(400, 491, 25, 25), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareCrossOutRed = New Bitmap(25, 25)
            gr = Graphics.FromImage(HighlightSquareCrossOutRed)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 25, 25), New Rectangle(486, 491, 25, 25), GraphicsUnit.Pixel)
            gr.Dispose()
            HighlightSquareCrossOutPurple = New Bitmap(25, 25)
            gr = Graphics.FromImage(HighlightSquareCrossOutPurple)
            gr.DrawImage(bmpSource, New Rectangle(0, 0, 25, 25), New Rectangle(572, 491, 25, 25), GraphicsUnit.Pixel)
            gr.Dispose()
        End If
        ' ------------------------------------------------------------------------------------------------
        ' -- G A M E   S T A T U S 
        ' ------------------------------------------------------------------------------------------------
        TimerOn = New Bitmap(14, 14)
        gr = Graphics.FromImage(TimerOn)
        ' Status icons are 14 pixels square on row 588, used in both orientations, 38 pixels
        ' apart: Yang at 153, TimerOn at 191, TimerPause at 229.
        gr.DrawImage(bmpSource, New Rectangle(0, 0, 14, 14), New Rectangle(191, 588, 14, 14), GraphicsUnit.Pixel)
        gr.Dispose()
        TimerPause = New Bitmap(14, 14)
        gr = Graphics.FromImage(TimerPause)
        gr.DrawImage(bmpSource, New Rectangle(0, 0, 14, 14), New Rectangle(229, 588, 14, 14), GraphicsUnit.Pixel)
        gr.Dispose()
        Yang = New Bitmap(14, 14)
        gr = Graphics.FromImage(Yang)
        gr.DrawImage(bmpSource, New Rectangle(0, 0, 14, 14), New Rectangle(153, 588, 14, 14), GraphicsUnit.Pixel)
        gr.Dispose()
        ' ------------------------------------------------------------------------------------------------
        ' -- S H I E L D S 
        ' ------------------------------------------------------------------------------------------------
        Shields = New Bitmap(73, 14)
        gr = Graphics.FromImage(Shields)
        ' The shield strip is 73 by 14 from the left edge of the same row, ending at 74, before
        ' the first icon.
        gr.DrawImage(bmpSource, New Rectangle(0, 0, 73, 14), New Rectangle(1, 588, 73, 14), GraphicsUnit.Pixel)
        gr.Dispose()
        ' Everything is copied out by now, so the sheet can be released before the colour work.
        bmpSource.Dispose()

        ' ------------------------------------------------------------------------------------------------
        SetPenColors(0)
        GridPenLight.Color = ColM1
        GridPenMedium.Color = ColM3
        GridPenDark.Color = ColM4
        GridPenVeryDark.Color = ColM5
        ' Unfixed cells share the grey of the medium grid pen.
        CellBrushNotFixed.Color = ColM3

        ' Base 10 is (0,105,255) and overwrites the grey ladder, so the grey pens must be set
        ' before this call. Red stays 0, green stops at 3 after six steps and blue loses 17 per
        ' step, so ColM8 is (0,3,136).
        SetPenColors(10)
        CellBrushFixed.Color = ColM8
        CellBrushFixedShadow.Color = Color.White

        ' The Graphics object is kept in a field rather than disposed, so later code can keep
        ' drawing onto the same bitmap.
        PersistentGridBackground = Graphics.FromImage(PersistentGridBackgroundBitmap)
        ' The white fill clears the old skin first. With the 167 pixel landscape board, everything
        ' right of and below it stays white.
        PersistentGridBackground.FillRectangle(WhiteBrush, 0, 0, 240, 240)
        PersistentGridBackground.DrawImage(Persistent3x3Background1, 0, 0)

    End Sub
    ''' <summary>
    ''' Sets RGB_RED, RGB_GREEN and RGB_BLUE to a base colour chosen by intPen, then derives ten
    ''' shades, ColM1 to ColM10, each darker than the last.
    ''' </summary>
    Private Sub SetPenColors(ByVal intPen As Int32)

        ' The darkening step per shade, applied to each channel separately.
        Dim intDifference As Int32 = 17
        ' Values 1 to 22 and 23 to 44 are paired, n with n + 22, on the same base colour. A value
        ' matching no case leaves the RGB fields as the previous call left them, so the ladder
        ' starts from that call's darkest value.
        Select Case intPen
            Case 0
                RGB_RED = 130
                RGB_GREEN = 130
                RGB_BLUE = 130
            Case 1, 23
                RGB_RED = 255
                RGB_GREEN = 0
                RGB_BLUE = 0
            Case 2, 24
                RGB_RED = 255
                RGB_GREEN = 130
                RGB_BLUE = 0
            Case 3, 25
                RGB_RED = 255
                RGB_GREEN = 255
                RGB_BLUE = 0
            Case 4, 26
                RGB_RED = 0
                RGB_GREEN = 227
                RGB_BLUE = 0
            Case 5, 27
                RGB_RED = 0
                RGB_GREEN = 162
                RGB_BLUE = 0
            Case 6, 28
                RGB_RED = 173
                RGB_GREEN = 166
                RGB_BLUE = 0
            Case 7, 29
                RGB_RED = 231
                RGB_GREEN = 227
                RGB_BLUE = 148
            Case 8, 30
                RGB_RED = 82
                RGB_GREEN = 105
                RGB_BLUE = 148
            Case 9, 31
                RGB_RED = 0
                RGB_GREEN = 255
                RGB_BLUE = 255
            Case 10, 32
                RGB_RED = 0
                RGB_GREEN = 105
                RGB_BLUE = 255
            Case 11, 33
                RGB_RED = 255
                RGB_GREEN = 0
                RGB_BLUE = 255
            Case 12, 34
                RGB_RED = 215
                RGB_GREEN = 0
                RGB_BLUE = 0
            Case 13, 35
                RGB_RED = 215
                RGB_GREEN = 90
                RGB_BLUE = 0
            Case 14, 36
                RGB_RED = 215
                RGB_GREEN = 215
                RGB_BLUE = 0
            Case 15, 37
                RGB_RED = 0
                RGB_GREEN = 187
                RGB_BLUE = 0
            Case 16, 38
                RGB_RED = 0
                RGB_GREEN = 122
                RGB_BLUE = 0
            Case 17, 39
                RGB_RED = 133
                RGB_GREEN = 126
                RGB_BLUE = 0
            Case 18, 40
                RGB_RED = 191
                RGB_GREEN = 187
                RGB_BLUE = 108
            Case 19, 41
                RGB_RED = 42
                RGB_GREEN = 65
                RGB_BLUE = 108
            Case 20, 42
                RGB_RED = 0
                RGB_GREEN = 215
                RGB_BLUE = 215
            Case 21, 43
                RGB_RED = 0
                RGB_GREEN = 65
                RGB_BLUE = 215
            Case 22, 44
                RGB_RED = 215
                RGB_GREEN = 0
                RGB_BLUE = 215
        End Select
        ' ColM1 is the undarkened base colour.
        ColM1 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        ' A channel is lowered only if it stays at or above zero, so any channel under 17 freezes
        ' at its last value rather than going negative. For example, green 105 steps 88, 71, 54,
        ' 37, 20, 3 and then stays at 3.
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ColM2 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ColM3 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ColM4 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ColM5 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ColM6 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ColM7 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ' ColM8 is seven steps below the base, so a channel starting at 255 reaches 136 here.
        ColM8 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ColM9 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
        If (RGB_RED - intDifference) >= 0 Then RGB_RED -= intDifference
        If (RGB_GREEN - intDifference) >= 0 Then RGB_GREEN -= intDifference
        If (RGB_BLUE - intDifference) >= 0 Then RGB_BLUE -= intDifference
        ' ColM10 is nine steps down, and the RGB fields keep this darkest value after the method
        ' returns.
        ColM10 = Color.FromArgb(RGB_RED, RGB_GREEN, RGB_BLUE)
    End Sub

End Class
