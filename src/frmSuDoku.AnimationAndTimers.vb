' Animates the 9x9 grid, feeds candidate digits to a solver, picks the screen layout, runs the
' game clock and scores finished games for the SuDoku form. The rotate and flip animations redraw
' every filled cell into objDisplay_Grid frame by frame, using the CellSize chosen by the resize
' handler. While they run they raise flgBusySoDontDoTimerCalculations so that timRandom_Tick skips
' its work. FillEntries walks the cur grid and calls GotCandidate, which reads the class-level i,
' j and f and hands leftover digits to CollectRemainder. timSolvedIt_Tick scores a solved game,
' stores counters with a ReadPseudoDatabase/WritePseudoDatabase read-modify-write pair and then
' locks the grid; Close_SuDoku stops the timers before it saves.
Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Summary: ImageAttributes for transparent drawaing of sprites

    '9x9

    'Public as in declarations

    'Public variables for speed improvements

#End Region

    ''' <summary>
    ''' Clears both counters, then runs GotCandidate for each cell whose cur entry is "-" and skips
    ''' cells that are already filled.
    ''' </summary>
    Private Sub FillEntries()
        'New routine to improve speed when (i,j)=""

        'Public bubbling loop
        EntriesMade = 0

        'Public bubbling loop
        EntriesLeft = 0    'New routine to solve "error at start bug"
        ' i and j are not declared here, so this loop drives the shared class-level variables.
        ' GotCandidate and CollectRemainder read these same i and j to know which cell they are
        ' working on.
        For i = 1 To 9
            For j = 1 To 9
                If cur(i, j) = "-" Then GotCandidate()
            Next j
        Next i

    End Sub
    ''' <summary>
    ''' Turns every cell into polar coordinates around the centre cell (5,5), then sweeps an angle
    ''' in frames and redraws the sprites. Only the display changes; the grid arrays are not
    ''' touched. "RIGHT" sweeps from 0 to 90 degrees and "LEFT" from 0 to -90; any other string
    ''' leaves iStart, iFinish and iStep at their earlier values.
    ''' </summary>
    Private Sub AnimateRotate(ByVal strLeftOrRight As String)
        'Summary: Rotates the grid 90 degrees left or right
        flgBusySoDontDoTimerCalculations = True
        Dim ChartRadius(,) As Double
        Dim ChartRadAngleActual As Double
        Dim ChartRadAngleMaxActual(,) As Double

        Dim SURx As Integer
        Dim SURy As Integer
        Dim Hypotenuse As Double
        Dim Opposite As Double
        Dim Adjacent As Double
        Dim CellValue As Integer
        Dim i, j As Integer

        ' Pivot point: the centre cell's position, offset so that at angle zero each sprite lands
        ' exactly on its home cell.
        SURx = (CellSize * 4) + 7
        SURy = (CellSize * 4) + 1

        ReDim ChartRadius(9, 9)
        ReDim ChartRadAngleMaxActual(9, 9)

        For i = 1 To 9
            For j = 1 To 9
                ' The first index i sets the horizontal position and j sets the vertical one, so
                ' Opposite is the horizontal distance from the centre column and Adjacent the
                ' vertical one.
                Opposite = (5 - i) * CellSize
                Adjacent = (5 - j) * CellSize

                Hypotenuse = Math.Sqrt(((Opposite) ^ 2) + ((Adjacent) ^ 2))
                ChartRadius(i, j) = Hypotenuse
                ' When i is 5, Opposite is 0 and the Double division gives plus or minus infinity,
                ' so Atan returns a quarter turn, which is the correct direction for that row.
                ChartRadAngleMaxActual(i, j) = Math.Atan(Adjacent / Opposite)

                ' Atan only returns angles within a quarter turn either side of zero. Adding 3.141
                ' (about pi) moves the cells with i below 6 into the opposite half-plane. Example
                ' with CellSize 18, cell (1,1): Opposite = Adjacent = 72, radius ≈ 101.8, angle ≈
                ' 0.785 + 3.141 = 3.926. At zero rotation x = 79 + 101.8·cos(3.926) ≈ 7, and
                ' subtracting 4 gives 3, the same left edge AnimateFlip uses for i = 1.
                If i < 6 Then
                    ChartRadAngleMaxActual(i, j) = ChartRadAngleMaxActual(i, j) + 3.141
                End If

            Next j
        Next i

        ' The centre cell divides 0 by 0, which gives an angle of NaN. Zeroing its radius and
        ' angle pins it to the pivot, so it does not move while the rest turn around it.
        ChartRadAngleMaxActual(5, 5) = 0
        ChartRadius(5, 5) = 0

        Select Case strLeftOrRight
            Case "RIGHT"
                iStart = 0
                iFinish = 90
                ' The step depends on how many cells are filled. The last frame is the largest
                ' multiple of the step that does not pass 90; for example, step 4 ends at 88.
                iStep = CalculateRotateStepBasedOnHowManyNumbers()
            Case "LEFT"
                iStart = 0
                iFinish = -90
                iStep = 0 - CalculateRotateStepBasedOnHowManyNumbers()
        End Select

        ' Each frame clears the drawing surface with GridObject_CLS and redraws every filled cell
        ' from its own radius and angle.
        For ChartRadAngleActual = iStart To iFinish Step iStep
            GridObject_CLS()
            ' RADConv scales the degree counter into the radians that Math.Cos and Math.Sin take.
            ChartRadAngle = RADConv * ChartRadAngleActual

            For i = 1 To 9
                For j = 1 To 9
                    CellValue = GridCells(i, j)

                    Select Case CellValue
                        ' A zero cell is empty and draws nothing.
                        Case Is = 0
                        Case Else
                            ' Landscape sprites are 17 pixels square, one less than the 18-pixel
                            ' CellSize; portrait sprites are 25 against 26. The offsets (-4/+2 in
                            ' landscape, -5/+1 in portrait) put the zero-angle position at
                            ' (i−1)·CellSize+3 and (j−1)·CellSize+3 (+2 in portrait), matching
                            ' AnimateFlip's fixed coordinates.
                            If Orientation.LandscapeQVGA = True Then
                                Dim SURxx, SURyy As Integer
                                SURxx = CInt(SURx + ChartRadius(i, j) * Math.Cos(ChartRadAngle + ChartRadAngleMaxActual(i, j))) - 4
                                SURyy = CInt(SURy + ChartRadius(i, j) * Math.Sin(ChartRadAngle + ChartRadAngleMaxActual(i, j))) + 2

                                objDisplay_Grid.DrawImage(PSuDoku(CellValue, GridCellsColor(i, j)), New Rectangle(SURxx, SURyy, 17, 17), 0, 0, 17, 17, GraphicsUnit.Pixel, attr)
                            Else
                                Dim SURxx, SURyy As Integer
                                SURxx = CInt(SURx + ChartRadius(i, j) * Math.Cos(ChartRadAngle + ChartRadAngleMaxActual(i, j))) - 5
                                SURyy = CInt(SURy + ChartRadius(i, j) * Math.Sin(ChartRadAngle + ChartRadAngleMaxActual(i, j))) + 1

                                objDisplay_Grid.DrawImage(PSuDoku(CellValue, GridCellsColor(i, j)), New Rectangle(SURxx, SURyy, 25, 25), 0, 0, 25, 25, GraphicsUnit.Pixel, attr)
                            End If
                    End Select
                Next j
            Next i
            ' Refresh paints the new frame at once. The loop never returns to the message loop
            ' between frames, so without it only the final frame would appear.
            picSuDokuGrid.Image = objDisplayBitmap_Grid
            picSuDokuGrid.Refresh()

        Next ChartRadAngleActual
        ' Clearing the flag lets timRandom_Tick work again. Seconds that passed during the
        ' animation are still counted, because datTimeBefore was not advanced while the flag was
        ' set.
        flgBusySoDontDoTimerCalculations = False
    End Sub
    ''' <summary>
    ''' Counts the non-zero cells and returns a step in degrees: more sprites per frame means a
    ''' larger step and fewer frames. Example: 35 filled cells give 6, so the rotation draws 0, 6,
    ''' …, 90, which is 16 frames. AnimateFlip doubles this to 12, so 180 to 360 is also 16 frames.
    ''' The cases cover 0 to 81, every possible count.
    ''' </summary>
    Private Function CalculateRotateStepBasedOnHowManyNumbers() As Integer
        Dim iNumberOfCells As Integer
        Dim i, j As Integer

        For i = 1 To 9
            For j = 1 To 9

                Select Case GridCells(i, j)
                    Case Is = 0
                    Case Else
                        iNumberOfCells = iNumberOfCells + 1
                End Select
            Next j
        Next i

        Select Case iNumberOfCells
            Case 0 To 9
                Return 2
            Case 10 To 19
                Return 4
            Case 20 To 29
                Return 5
            Case 30 To 39
                Return 6
            Case 40 To 49
                Return 7
            Case 50 To 59
                Return 8
            Case 60 To 69
                Return 9
            Case 70 To 81
                Return 10
        End Select

    End Function
    ''' <summary>
    ''' Each cell gets one moving coordinate: pivot + offset·cos(angle), with the angle going from
    ''' 180 to 360 degrees. At 180 the cosine is −1 and every cell sits at home. At 270 all cells
    ''' collapse onto the centre line. At 360 each cell lands at index 10−j ("FLIP", the vertical
    ''' axis) or 10−i ("MIRROR", the horizontal axis).
    ''' </summary>
    Private Sub AnimateFlip(ByVal strFlipOrMirror As String)
        'Sumamry: Will flip the grid vertically or horizontally
        flgBusySoDontDoTimerCalculations = True
        Dim ChartRadAngleActual As Double
        Dim ChartRadAngleMaxActual(,) As Double

        Dim SURx, SURy As Integer
        Dim Opposite As Double
        Dim Adjacent As Double
        Dim CellValue As Integer
        Dim RowMove, ColMove As Integer
        Dim i, j As Integer

        SURx = (CellSize * 4) + 7
        SURy = (CellSize * 4) + 1
        ReDim ChartRadAngleMaxActual(9, 9)

        'Choose flip
        Select Case strFlipOrMirror
            Case Is = "FLIP"
                For i = 1 To 9
                    For j = 1 To 9
                        Opposite = (5 - i) * CellSize
                        Adjacent = (5 - j) * CellSize
                        ' FLIP stores only the vertical offset from the second index; MIRROR below
                        ' stores only the horizontal offset from the first.
                        ChartRadAngleMaxActual(i, j) = Adjacent
                    Next j
                Next i
            Case Is = "MIRROR"
                For i = 1 To 9
                    For j = 1 To 9
                        Opposite = (5 - i) * CellSize
                        Adjacent = (5 - j) * CellSize
                        ChartRadAngleMaxActual(i, j) = Opposite
                    Next j
                Next i
        End Select

        iStart = 180
        iFinish = 360
        ' Doubled because this sweep covers 180 degrees, twice the rotation's 90.
        iStep = CalculateRotateStepBasedOnHowManyNumbers() * 2

        For ChartRadAngleActual = iStart To iFinish Step iStep
            GridObject_CLS()
            ChartRadAngle = RADConv * ChartRadAngleActual

            For i = 1 To 9
                For j = 1 To 9
                    CellValue = GridCells(i, j)

                    Select Case CellValue
                        Case Is = 0
                        Case Else
                            If Orientation.LandscapeQVGA = True Then
                                Select Case strFlipOrMirror
                                    Case Is = "FLIP"
                                        RowMove = ((i - 1) * CellSize) + 3
                                        ' Example in landscape with j = 1: the stored offset is
                                        ' 72. At 180 degrees ColMove = 73 − 72 + 2 = 3; at 360
                                        ' degrees it is 73 + 72 + 2 = 147 = (9−1)·18+3, the place
                                        ' of j = 9.
                                        ColMove = CInt(SURy + ChartRadAngleMaxActual(i, j) * Math.Cos(ChartRadAngle)) + 2
                                    Case Is = "MIRROR"
                                        RowMove = CInt(SURx + ChartRadAngleMaxActual(i, j) * Math.Cos(ChartRadAngle)) - 4
                                        ColMove = ((j - 1) * CellSize) + 3
                                End Select

                                objDisplay_Grid.DrawImage(PSuDoku(CellValue, GridCellsColor(i, j)), New Rectangle(RowMove, ColMove, 17, 17), 0, 0, 17, 17, GraphicsUnit.Pixel, attr)
                            Else
                                Select Case strFlipOrMirror
                                    Case Is = "FLIP"
                                        RowMove = ((i - 1) * CellSize) + 2
                                        ColMove = CInt(SURy + ChartRadAngleMaxActual(i, j) * Math.Cos(ChartRadAngle)) + 1
                                    Case Is = "MIRROR"
                                        RowMove = CInt(SURx + ChartRadAngleMaxActual(i, j) * Math.Cos(ChartRadAngle)) - 5
                                        ColMove = ((j - 1) * CellSize) + 2
                                End Select

                                objDisplay_Grid.DrawImage(PSuDoku(CellValue, GridCellsColor(i, j)), New Rectangle(RowMove, ColMove, 25, 25), 0, 0, 25, 25, GraphicsUnit.Pixel, attr)
                            End If
                    End Select
                Next j
            Next i
            picSuDokuGrid.Image = objDisplayBitmap_Grid
            picSuDokuGrid.Refresh()

        Next ChartRadAngleActual
        flgBusySoDontDoTimerCalculations = False
    End Sub

    ''' <summary>
    ''' The local arrays share names with the form's fields. An unqualified name is a local snapshot
    ''' and Me. is the live field. Each swap reads from a snapshot, so overwriting one side never
    ''' loses the value the other side needs. All five parallel arrays move together, so each cell's
    ''' value, fixed flag, original, colour and candidates stay aligned.
    ''' </summary>
    Private Sub DeSymmetrize()
        'Swaps the last two column bands, then the last two row bands, then columns 5 and 6
        Dim iIncrement, x, y As Integer
        Dim i, a As Integer
        Dim GridCells(9, 9) As Integer
        Dim GridCellsFixed(9, 9) As Integer
        Dim OriginalSuDoku(9, 9) As Integer
        Dim GridCellsColor(9, 9) As Integer
        Dim GridCellsCandidates(9, 9, 9) As Byte

        For x = 1 To 9
            For y = 1 To 9
                GridCells(x, y) = Me.GridCells(x, y)
                GridCellsFixed(x, y) = Me.GridCellsFixed(x, y)
                OriginalSuDoku(x, y) = Me.OriginalSuDoku(x, y)
                GridCellsColor(x, y) = Me.GridCellsColor(x, y)
                For iIncrement = 1 To 9
                    GridCellsCandidates(x, y, iIncrement) = Me.GridCellsCandidates(x, y, iIncrement)
                Next iIncrement
            Next y
        Next x

        ' Stage one swaps second-index positions 4–6 with 7–9, a whole band for a whole band.
        For a = 0 To 2
            For i = 1 To 9
                Me.GridCells(i, 7 + a) = GridCells(i, 4 + a)
                Me.GridCells(i, 4 + a) = GridCells(i, 7 + a)
                Me.GridCellsFixed(i, 7 + a) = GridCellsFixed(i, 4 + a)
                Me.GridCellsFixed(i, 4 + a) = GridCellsFixed(i, 7 + a)
                Me.OriginalSuDoku(i, 7 + a) = OriginalSuDoku(i, 4 + a)
                Me.OriginalSuDoku(i, 4 + a) = OriginalSuDoku(i, 7 + a)
                Me.GridCellsColor(i, 7 + a) = GridCellsColor(i, 4 + a)
                Me.GridCellsColor(i, 4 + a) = GridCellsColor(i, 7 + a)
                For iIncrement = 1 To 9
                    Me.GridCellsCandidates(i, 7 + a, iIncrement) = GridCellsCandidates(i, 4 + a, iIncrement)
                    Me.GridCellsCandidates(i, 4 + a, iIncrement) = GridCellsCandidates(i, 7 + a, iIncrement)
                Next iIncrement
            Next i
        Next a

        ' Snapshot retaken so stage two starts from the grid as stage one left it.
        For x = 1 To 9
            For y = 1 To 9
                GridCells(x, y) = Me.GridCells(x, y)
                GridCellsFixed(x, y) = Me.GridCellsFixed(x, y)
                OriginalSuDoku(x, y) = Me.OriginalSuDoku(x, y)
                GridCellsColor(x, y) = Me.GridCellsColor(x, y)
                For iIncrement = 1 To 9
                    GridCellsCandidates(x, y, iIncrement) = Me.GridCellsCandidates(x, y, iIncrement)
                Next iIncrement
            Next y
        Next x

        ' Stage two makes the same band swap on the first index.
        For a = 0 To 2
            For i = 1 To 9
                Me.GridCells(7 + a, i) = GridCells(4 + a, i)
                Me.GridCells(4 + a, i) = GridCells(7 + a, i)
                Me.GridCellsFixed(7 + a, i) = GridCellsFixed(4 + a, i)
                Me.GridCellsFixed(4 + a, i) = GridCellsFixed(7 + a, i)
                Me.OriginalSuDoku(7 + a, i) = OriginalSuDoku(4 + a, i)
                Me.OriginalSuDoku(4 + a, i) = OriginalSuDoku(7 + a, i)
                Me.GridCellsColor(7 + a, i) = GridCellsColor(4 + a, i)
                Me.GridCellsColor(4 + a, i) = GridCellsColor(7 + a, i)
                For iIncrement = 1 To 9
                    Me.GridCellsCandidates(7 + a, i, iIncrement) = GridCellsCandidates(4 + a, i, iIncrement)
                    Me.GridCellsCandidates(4 + a, i, iIncrement) = GridCellsCandidates(7 + a, i, iIncrement)
                Next iIncrement
            Next i
        Next a

        For x = 1 To 9
            For y = 1 To 9
                GridCells(x, y) = Me.GridCells(x, y)
                GridCellsFixed(x, y) = Me.GridCellsFixed(x, y)
                OriginalSuDoku(x, y) = Me.OriginalSuDoku(x, y)
                GridCellsColor(x, y) = Me.GridCellsColor(x, y)
                For iIncrement = 1 To 9
                    GridCellsCandidates(x, y, iIncrement) = Me.GridCellsCandidates(x, y, iIncrement)
                Next iIncrement
            Next y
        Next x

        ' Stage three swaps second-index positions 5 and 6. Both lie in the 4–6 band, so every
        ' row, column and box keeps the same set of digits.
        For i = 1 To 9
            Me.GridCells(i, 6) = GridCells(i, 5)
            Me.GridCells(i, 5) = GridCells(i, 6)
            Me.GridCellsFixed(i, 6) = GridCellsFixed(i, 5)
            Me.GridCellsFixed(i, 5) = GridCellsFixed(i, 6)
            Me.OriginalSuDoku(i, 6) = OriginalSuDoku(i, 5)
            Me.OriginalSuDoku(i, 5) = OriginalSuDoku(i, 6)
            Me.GridCellsColor(i, 6) = GridCellsColor(i, 5)
            Me.GridCellsColor(i, 5) = GridCellsColor(i, 6)
            For iIncrement = 1 To 9
                Me.GridCellsCandidates(i, 6, iIncrement) = GridCellsCandidates(i, 5, iIncrement)
                Me.GridCellsCandidates(i, 5, iIncrement) = GridCellsCandidates(i, 6, iIncrement)
            Next iIncrement
        Next i

    End Sub
    ''' <summary>
    ''' Needs i and j set by the caller. f becomes the flag(i,j) group. A digit is a candidate only
    ''' if it appears in all three strings Li(i), Ljsplit(j) and Lf(f).
    ''' </summary>
    Private Sub GotCandidate()
        'New bugFix_Errorcode 1 in subroutine gotcandidate
        Entries = ""
        f = flag(i, j)

        For x = 1 To 9
            ' Chr(48 + x) gives the characters "1" to "9" in ascending order, so Entries is always
            ' built in ascending order.
            c = Chr(48 + x)
            If InStr(Li(i), c) > 0 AndAlso InStr(Ljsplit(j), c) > 0 AndAlso InStr(Lf(f), c) > 0 Then
                Entries = Entries & c
            End If
        Next x

        ' No digit fits the cell, so the grid is contradictory. BadSolution becomes -1 and
        ' EntriesLeft is set to the full 81 cells; the sub exits before anything is collected.
        If Len(Entries) = 0 Then
            BadSolution = -1
            EntriesLeft = 81
            Exit Sub
        End If

        ' GuessType 1 or 2 forces a choice at the first cell with exactly two candidates.
        Select Case GuessType
            Case Is = 0
            Case Is = 1
                ' Example: Entries "37" keeps "3" and sends "7" to the collectors; GuessType 2
                ' keeps "7" and collects "3".
                If Len(Entries) = 2 Then
                    Remainder = Strings.Right(Entries, 1)
                    Entries = Strings.Left(Entries, 1)
                    CollectRemainder()
                    ' Reset so that only one cell per pass is guessed.
                    GuessType = 0
                End If
            Case Is = 2
                If Len(Entries) = 2 Then
                    Remainder = Strings.Left(Entries, 1)
                    Entries = Strings.Right(Entries, 1)
                    CollectRemainder()
                    GuessType = 0
                End If
        End Select

        ' A single candidate is placed through AddEntry using p and q. Otherwise the cell counts
        ' as still open and all of its candidates go to the collectors.
        If Len(Entries) = 1 Then
            p = i
            q = j
            AddEntry()
        Else
            EntriesLeft = EntriesLeft + 1
            Remainder = Entries
            CollectRemainder()
        End If
    End Sub
    ''' <summary>
    ''' Uses the i, j and f left by GotCandidate and appends Remainder to the row, column and group
    ''' collectors. Nothing is removed, so repeated digits pile up: collecting "37" then "3" into
    ''' the same row gives "373".
    ''' </summary>
    Private Sub CollectRemainder()

        collectorX(i) = collectorX(i) + Remainder
        collectorY(j) = collectorY(j) + Remainder
        collectorF(f) = collectorF(f) + Remainder

    End Sub
    ''' <summary>
    ''' Wider than tall, or square, means landscape. Taller means portrait, except exactly 176x220,
    ''' which is treated as landscape with the Tiny flag set. The three comparisons cover every
    ''' case, so exactly one of LandscapeQVGA and PortraitQVGA ends up true.
    ''' </summary>
    Private Sub frmSuDoku_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'Change in screen properties
        strProgramDirectory = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        'Mode initialization
        Orientation.Tiny176x220 = False
        If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
            Orientation.LandscapeQVGA = True
            Orientation.PortraitQVGA = False
            Orientation.Tiny176x220 = False
        ElseIf System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
            Orientation.LandscapeQVGA = False
            Orientation.PortraitQVGA = True
            If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = 176 And System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height = 220 Then
                Orientation.LandscapeQVGA = True
                Orientation.Tiny176x220 = True
                Orientation.PortraitQVGA = False
            End If
        ElseIf System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
            Orientation.LandscapeQVGA = True
            Orientation.PortraitQVGA = False
            Orientation.Tiny176x220 = False
        End If

        ' The animations read CellSize for their pivot and offsets. The tiny mode differs from the
        ' 320x240 mode only in where the picture box sits.
        If Orientation.LandscapeQVGA = True Then
            If Orientation.Tiny176x220 = True Then
                CellSize = 18
                picSuDokuGrid.Width = 167
                picSuDokuGrid.Height = 167
                picSuDokuGrid.Left = 4
                picSuDokuGrid.Top = 6
            Else    '320x240
                CellSize = 18
                picSuDokuGrid.Width = 167
                picSuDokuGrid.Height = 167
                picSuDokuGrid.Left = 9
                picSuDokuGrid.Top = 9
            End If
        End If
        If Orientation.PortraitQVGA = True Then
            ' A CellSize of 26 pairs with the 25-pixel sprites drawn in portrait mode.
            CellSize = 26
            picSuDokuGrid.Width = 237
            picSuDokuGrid.Height = 237
            picSuDokuGrid.Left = 1
            picSuDokuGrid.Top = 1
        End If
    End Sub

    ''' <summary>
    ''' Skips the whole tick while an animation runs, including the update of datTimeBefore.
    ''' </summary>
    Private Sub timRandom_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timRandom.Tick
        If flgBusySoDontDoTimerCalculations = True Then
            Exit Sub
        End If
        ' New random values are drawn only on every other tick. Because Rnd returns values in
        ' [0,1), the expressions lie in [1,9), [1,300) and [1,5) before they are assigned.
        If flgFlipFlop = False Then
            iRandom1 = 1 + (Rnd() * 8)
            iRandom2 = 1 + (Rnd() * 8)
            iRandomBase = 1 + (Rnd() * 299)
            iTransform = 1 + (Rnd() * 4)
            flgFlipFlop = True
        Else
            flgFlipFlop = False
        End If

        datTimeNow = Now

        'Finished?????
        If Flags.TimerIsStopped = False And Flags.FormActivated = True And Flags.GameFinishedSuDokuComplete = False Then
            ' Time is only counted while the clock runs, the form is active and the game is
            ' unfinished. Each counted tick takes one point off the game score, down to a floor of
            ' 0. datTimeBefore moves forward either way, so paused time is never added later.
            dblTIME = dblTIME + (DateDiff(DateInterval.Second, datTimeBefore, datTimeNow))
            If dblGAMEScore > 0 Then
                dblGAMEScore = dblGAMEScore - 1
            End If
        End If

        datTimeBefore = datTimeNow

        RefreshTimerDisplay()
    End Sub

    ''' <summary>
    ''' Disables itself first so that it acts once per solve. Only an original puzzle solved without
    ''' hints changes the rating.
    ''' </summary>
    Private Sub timSolvedIt_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSolvedIt.Tick
        Dim dblGamesCompleted As Double
        Dim strOutputMessage As String
        timSolvedIt.Enabled = False
        If flgORIGINAL = True And Flags.UsedAHintInThisGame = False Then
            timRandom.Enabled = False
            ' The gain is whatever dblGAMEScore has left after its one-point-per-tick decay.
            dblGamesCompleted = dblGAMEScore
            dblPlayerScore = dblPlayerScore + dblGamesCompleted
            Flags.TimerIsStopped = True
            Select Case Flags.LevelSelected
                Case 0
                    Flags.GamesCompleted0 += 1
                    ' Each level reads the stored data before writing it, so the other stored
                    ' fields are kept. A level outside 0–5 updates no counter, but the message is
                    ' still shown.
                    ReadPseudoDatabase()    'Read the database to preserve values
                    PseudoDB.f071_opt60 = CStr(Flags.GamesCompleted0)
                    WritePseudoDatabase()
                    ProcessStatistics(0, dblTIME, dblGamesCompleted)
                Case 1
                    Flags.GamesCompleted1 += 1
                    ReadPseudoDatabase()    'Read the database to preserve values
                    PseudoDB.f072_opt61 = CStr(Flags.GamesCompleted1)
                    WritePseudoDatabase()
                    ProcessStatistics(1, dblTIME, dblGamesCompleted)
                Case 2
                    Flags.GamesCompleted2 += 1
                    ReadPseudoDatabase()    'Read the database to preserve values
                    PseudoDB.f073_opt62 = CStr(Flags.GamesCompleted2)
                    WritePseudoDatabase()
                    ProcessStatistics(2, dblTIME, dblGamesCompleted)
                Case 3
                    Flags.GamesCompleted3 += 1
                    ReadPseudoDatabase()    'Read the database to preserve values
                    PseudoDB.f074_opt63 = CStr(Flags.GamesCompleted3)
                    WritePseudoDatabase()
                    ProcessStatistics(3, dblTIME, dblGamesCompleted)
                Case 4
                    Flags.GamesCompleted4 += 1
                    ReadPseudoDatabase()    'Read the database to preserve values
                    PseudoDB.f075_opt64 = CStr(Flags.GamesCompleted4)
                    WritePseudoDatabase()
                    ProcessStatistics(4, dblTIME, dblGamesCompleted)
                Case 5
                    Flags.GamesCompleted5 += 1
                    ReadPseudoDatabase()    'Read the database to preserve values
                    PseudoDB.f076_opt65 = CStr(Flags.GamesCompleted5)
                    WritePseudoDatabase()
                    ProcessStatistics(5, dblTIME, dblGamesCompleted)
            End Select
            ' Each line of the message ends with vbLf & vbCr.
            strOutputMessage = strOutputMessage & "Congratulations!" & vbLf & vbCr
            strOutputMessage = strOutputMessage & "Your score has increased by " & dblGamesCompleted & vbLf & vbCr
            strOutputMessage = strOutputMessage & "Your score is now " & dblPlayerScore & vbLf & vbCr
            strOutputMessage = strOutputMessage & "Rating: " & UserRatingBasedOnScore(dblPlayerScore) & vbLf & vbCr
            strOutputMessage = strOutputMessage & "You have completed: " & vbLf & vbCr
            strOutputMessage = strOutputMessage & Flags.GamesCompleted0 & " Simple SuDoku(s)" & vbLf & vbCr
            strOutputMessage = strOutputMessage & Flags.GamesCompleted1 & " Easy SuDoku(s)" & vbLf & vbCr
            strOutputMessage = strOutputMessage & Flags.GamesCompleted2 & " Medium SuDoku(s)" & vbLf & vbCr
            strOutputMessage = strOutputMessage & Flags.GamesCompleted3 & " Hard SuDoku(s)" & vbLf & vbCr
            strOutputMessage = strOutputMessage & Flags.GamesCompleted4 & " Very Hard SuDoku(s)" & vbLf & vbCr
            strOutputMessage = strOutputMessage & Flags.GamesCompleted5 & " Master SuDoku(s)" & vbLf & vbCr

            ' The flag is true only while the dialog is open.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox(strOutputMessage, MsgBoxStyle.Information, "SuDoku Completed")
            Flags.DeactivateCausedByMessageBox = False

            ' Zeroing the game score and clearing flgORIGINAL keep the same puzzle from being
            ' scored twice; both values are then stored.
            dblGAMEScore = 0
            flgORIGINAL = False
            ReadPseudoDatabase()    'Read the database to preserve values
            PseudoDB.f019_opt8 = CStr(dblPlayerScore)
            PseudoDB.f017_opt6 = CStr(dblGAMEScore)
            WritePseudoDatabase()
            timRandom.Enabled = True
        Else
            ' Unrated path: the clock stops but no score or counter changes.
            timRandom.Enabled = False
            If flgORIGINAL = False Then
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("You solved it! However only the inbuilt SuDokus affect your rating.")
                Flags.DeactivateCausedByMessageBox = False
            Else
                Flags.DeactivateCausedByMessageBox = True
                MsgBox("You solved it! Try solving without using hints to improve your rating.")
                Flags.DeactivateCausedByMessageBox = False
            End If

            flgORIGINAL = False
            Flags.TimerIsStopped = True
            timRandom.Enabled = True
        End If

        ' Both paths end by clearing the undo history and locking the grid.
        ResetUndo()
        LockTheGridToStopFurtherEntries()

    End Sub
    ''' <summary>
    ''' The timers stop before saving, so no tick changes dblTIME or the scores in the middle of the
    ''' save.
    ''' </summary>
    Private Sub Close_SuDoku()
        'Summary: Saves all the vars to thepseudo line, used on closedown

        If mnuSoundsOnOrOff.Checked = True And Flags.CloseDownSoundOn = True Then
            Speaker1.playSound(sfxClose)
        End If

        'Shutdown
        timRandom.Enabled = False
        timHighlight.Enabled = False
        timSolvedIt.Enabled = False
        timFlashHint.Enabled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        SaveState()

        ' Any exception from the database calls or GC.Collect is caught and ignored, so the cursor
        ' is still reset afterwards.
        Try
            ReadPseudoDatabase()    'Read the database to preserve values
            'Rating 
            PseudoDB.f032_opt21 = CStr(dblTIME)
            PseudoDB.f017_opt6 = CStr(dblGAMEScore)
            PseudoDB.f019_opt8 = CStr(dblPlayerScore)
            WritePseudoDatabase()

            System.GC.Collect()

        Catch exp As Exception
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Disabling the picture box stops input to the grid. Setting GameFinishedSuDokuComplete stops
    ''' timRandom_Tick's time and score accounting, and "1" is stored through the same
    ''' read-modify-write pair.
    ''' </summary>
    Private Sub LockTheGridToStopFurtherEntries()
        picSuDokuGrid.Enabled = False
        Flags.GameFinishedSuDokuComplete = True
        'Save the Completed Globals, Rating 
        ReadPseudoDatabase()    'Read the database to preserve values
        PseudoDB.f026_opt15 = "1"
        WritePseudoDatabase()
    End Sub

End Class
