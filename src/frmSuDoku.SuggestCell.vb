Option Strict On
Option Explicit On 

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " Suggest Cell (for solving) "
    ''' <summary>
    ''' Type is passed through to the highlighter. "NUMBER" flashes the digit itself, and any other
    ''' value flashes the cell background. If no pass finds a cell, nothing is highlighted, but the
    ''' busy flag is still cleared.
    ''' </summary>
    Private Sub SuggestCellOrNumber(ByVal Type As String)
        ' THE STRATEGY : we look for a cell with only one candidate. If we can't find one, we look
        ' for a cell with a number candidate that only appears in one cell in the same row, column
        ' or box. If we can't find one, we look for a cell with the least amount of candidates and offer
        ' a hint from there. 
        Dim i As Integer
        Dim NoOfCandidates As Integer
        Dim HintFound As Boolean
        Dim TemporaryCounter As Integer = 0
        Dim TempCount() As Integer
        Dim AllZeros As Integer
        Dim SuggestedCellValue As String
        Dim SuggestedCellX As Integer
        Dim SuggestedCellY As Integer
        Dim cX As Integer
        Dim cY As Integer
        Dim BoxX As Integer
        Dim BoxY As Integer
        ReDim TempCount(9)

        Cursor.Current = Cursors.WaitCursor
        ' Look for a cell with only one candidate...
        For cY = 1 To 9
            For cX = 1 To 9
                If GridCells(cX, cY) = 0 Then
                    If GetNoOfCandidates(cX, cY) = 1 Then
                        HintFound = True
                        SuggestedCellX = cX
                        SuggestedCellY = cY
                        ' The suggested value is read from OriginalSuDoku, not from the candidates
                        ' counted here.
                        SuggestedCellValue = OriginalSuDoku(cX, cY).ToString
                        ' Exit For leaves only the cX loop. The cY loop keeps going, so a
                        ' single-candidate cell in a later row replaces an earlier pick.
                        Exit For
                    End If
                End If
            Next
        Next

        ' Look for a cell with a number candidate that only appears in one cell in the same row...
        If Not HintFound Then
            ' Loop through the rows
            For cY = 1 To 9
                ' Clear TempCount()...
                For i = 1 To 9
                    TempCount(i) = 0
                Next
                ' Fill TempCount with number of candidates that appear in cells along the same row...
                For cX = 1 To 9
                    If GridCellsFixed(cX, cY) = 0 AndAlso GridCells(cX, cY) = 0 Then
                        ' The checks below read the form-level CellValueTaken straight after this
                        ' call, so they rely on it describing cell (cX, cY) at that moment.
                        GetCellCandidates(cX, cY)
                        For i = 1 To 9
                            If Not CellValueTaken(i) Then
                                TempCount(i) += 1
                            End If
                        Next
                    End If
                Next
                For i = 1 To 9
                    ' A count of 1 means digit i is a candidate in exactly one open cell of this
                    ' row.
                    If TempCount(i) = 1 Then
                        ' If the above count is 1, then this candidate only appears once in
                        ' this row. This could be our hint...
                        For x As Integer = 1 To 9
                            ' Loop through all cells in this row until we come to our candidate
                            ' in an empty cell...
                            If GridCellsFixed(x, cY) = 0 AndAlso GridCells(x, cY) = 0 Then
                                GetCellCandidates(x, cY)
                                ' If this is the empty cell then...
                                If Not CellValueTaken(i) Then
                                    ' Cells with a single candidate are skipped here and left to
                                    ' the first pass. Only a hidden single in a cell with several
                                    ' candidates is suggested.
                                    If GetNoOfCandidates(x, cY) > 1 Then
                                        ' This candidate appears only once on this row,
                                        ' so lets suggest this cell...
                                        HintFound = True
                                        SuggestedCellX = x
                                        SuggestedCellY = cY
                                        SuggestedCellValue = OriginalSuDoku(x, cY).ToString
                                        ' This leaves only the x loop. The i and cY loops
                                        ' continue, so a later match in this pass replaces the
                                        ' pick.
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            Next
        End If

        ' Look for a cell with a number candidate that only appears in one cell in the same column...
        If Not HintFound Then
            ' Loop through the columns
            For cX = 1 To 9
                ' Clear TempCount()...
                For i = 1 To 9
                    TempCount(i) = 0
                Next
                ' Fill TempCount with number of candidates that appear in cells along
                ' the same column...
                For cY = 1 To 9
                    If GridCellsFixed(cX, cY) = 0 AndAlso GridCells(cX, cY) = 0 Then
                        GetCellCandidates(cX, cY)
                        For i = 1 To 9
                            If Not CellValueTaken(i) Then
                                TempCount(i) += 1
                            End If
                        Next
                    End If
                Next
                For i = 1 To 9
                    If TempCount(i) = 1 Then
                        ' If the above count is 1, then this candidate only appears once in
                        ' this column. This could be our hint...
                        For y As Integer = 1 To 9
                            ' Loop through all cells in the column until we come to our candidate
                            ' in an empty cell...
                            If GridCellsFixed(cX, y) = 0 AndAlso GridCells(cX, y) = 0 Then
                                GetCellCandidates(cX, y)
                                If Not CellValueTaken(i) Then
                                    ' This candidate appears only once on this column,
                                    ' so lets suggest this cell...
                                    If GetNoOfCandidates(cX, y) > 1 Then
                                        HintFound = True
                                        SuggestedCellX = cX
                                        SuggestedCellY = y
                                        SuggestedCellValue = OriginalSuDoku(cX, y).ToString
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            Next
        End If

        ' Look for a cell with a number candidate that only appears in one cell in the same square...
        If Not HintFound Then
            ' i is reused here as the box number 1 to 9, and j walks the digits. The origin is
            ' column 1 + 3 * ((i - 1) Mod 3) and row 1 + 3 * ((i - 1) \ 3); for example, box 6
            ' starts at (7, 4).
            For i = 1 To 9
                Select Case i
                    Case 1 : BoxX = 1 : BoxY = 1
                    Case 2 : BoxX = 4 : BoxY = 1
                    Case 3 : BoxX = 7 : BoxY = 1
                    Case 4 : BoxX = 1 : BoxY = 4
                    Case 5 : BoxX = 4 : BoxY = 4
                    Case 6 : BoxX = 7 : BoxY = 4
                    Case 7 : BoxX = 1 : BoxY = 7
                    Case 8 : BoxX = 4 : BoxY = 7
                    Case 9 : BoxX = 7 : BoxY = 7
                End Select
                ' Clear TempCount()...
                For j As Integer = 1 To 9
                    TempCount(j) = 0
                Next
                ' Fill TempCount with number of candidates that appear in cells in the same square...
                For a As Integer = BoxX To BoxX + 2
                    For b As Integer = BoxY To BoxY + 2
                        If GridCellsFixed(a, b) = 0 AndAlso GridCells(a, b) = 0 Then
                            GetCellCandidates(a, b)
                            For j As Integer = 1 To 9
                                If Not CellValueTaken(j) Then
                                    TempCount(j) += 1
                                End If
                            Next
                        End If
                    Next
                Next
                '** TempCount() now contains the number of each candidate encountered
                ' so the numbers that appear just once could be our hint...
                For j As Integer = 1 To 9
                    If TempCount(j) = 1 Then
                        For a As Integer = BoxX To BoxX + 2
                            For b As Integer = BoxY To BoxY + 2
                                ' If we have just one of this candidate, then try to find
                                ' the actual cell...
                                If GridCellsFixed(a, b) = 0 AndAlso GridCells(a, b) = 0 Then
                                    GetCellCandidates(a, b)
                                    ' If this is the empty cell then...
                                    If Not CellValueTaken(j) Then
                                        If GetNoOfCandidates(a, b) > 1 Then
                                            HintFound = True

                                            SuggestedCellX = a
                                            SuggestedCellY = b
                                            SuggestedCellValue = OriginalSuDoku(a, b).ToString
                                            ' This exits only the b loop, so the a, j and i loops
                                            ' keep running and a later match can overwrite this
                                            ' one.
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    End If
                Next
            Next
        End If

        ' Rnd() is in [0, 1), so the value runs from 1 to just under 9, and CInt rounds it to
        ' 1..9. The ends 1 and 9 come up about half as often as the others. The random start
        ' varies which cell wins among cells with equal counts.
        cX = CInt(Rnd() * 8 + 1)
        cY = CInt(Rnd() * 8 + 1)
        ' NORMAL STRATEGY -- still searching for a suggested cell
        If Not HintFound Then
            ' TemporaryCounter is the candidate count being sought, from 0 up to 9. A cell with no
            ' candidates left is therefore offered before one with the fewest real choices.
            While TemporaryCounter <> 10 And Not HintFound
                ' 729 steps is nine full laps of the 81 cells from the start cell. Because 729 is
                ' a multiple of 81, each round ends back on the same start cell. With no open
                ' cell, all ten rounds run and no hint is set.
                While AllZeros <> 729 And Not HintFound
                    If GridCellsFixed(cX, cY) = 0 Then
                        If GridCells(cX, cY) = 0 Then
                            NoOfCandidates = GetNoOfCandidates(cX, cY)
                            If NoOfCandidates = TemporaryCounter Then
                                HintFound = True
                                SuggestedCellX = cX
                                SuggestedCellY = cY
                                SuggestedCellValue = OriginalSuDoku(cX, cY).ToString
                                ' Exit While leaves only the inner loop. The outer loop then stops
                                ' because HintFound is set.
                                Exit While
                            End If
                        End If
                    End If
                    ' Everything after Then on this line belongs to the If. cY moves only when cX
                    ' wraps, and (9, 9) wraps to (1, 1).
                    cX += 1 : If cX = 10 Then cX = 1 : cY += 1 : If cY = 10 Then cY = 1
                    AllZeros += 1
                End While
                TemporaryCounter += 1 : AllZeros = 0
            End While
        End If
        Cursor.Current = Cursors.Default
        ' The busy flag is cleared before highlighting, and HighlightSuggestedCellOrNumber sets it
        ' again for the whole flash.
        flgCurrentlyBusySoIgnoreUserRequest = False
        If HintFound Then
            Cursor.Current = Cursors.Default
            HighlightSuggestedCellOrNumber(Type, SuggestedCellX, SuggestedCellY, SuggestedCellValue)
        End If
    End Sub

    ''' <summary>
    ''' Counts the digits 1 to 9 not already placed in the cell's row, column or box, giving a
    ''' result from 0 to 9. The arguments are Objects and are converted with CInt, so they must hold
    ''' whole numbers from 1 to 9.
    ''' </summary>
    Private Function GetNoOfCandidates(ByVal cX As Object, ByVal cY As Object) As Integer
        ' Returns the number of candidates for a given cell.
        Dim Ccounter As Integer
        Dim NoOfCandidates As Integer
        Dim j As Integer
        Dim out As Integer
        Dim A As Integer
        Dim z As Integer
        Dim TemporaryCounter As Integer
        Dim AllZeros As Integer
        ' This local array hides the form-level CellValueTaken, so counting here never disturbs
        ' the array that GetCellCandidates callers read. Index 0 is unused, and GridCells values
        ' must stay within 1 to 9 to index it.
        Dim CellValueTaken(9) As Boolean
        ' Go through column
        For AllZeros = 1 To 9
            If GridCells(AllZeros, CInt(cY)) > 0 Then
                CellValueTaken(GridCells(AllZeros, CInt(cY))) = True
            End If
        Next
        ' Go through row
        For TemporaryCounter = 1 To 9
            If GridCells(CInt(cX), TemporaryCounter) > 0 Then
                CellValueTaken(GridCells(CInt(cX), TemporaryCounter)) = True
            End If
        Next
        ' A is the box's first column and j its first row. The mapping is the same one
        ' SuggestCellOrNumber uses for boxes.
        Select Case GetBoxNumber(CInt(cX), CInt(cY))
            Case 1 : A = 1 : j = 1
            Case 2 : A = 4 : j = 1
            Case 3 : A = 7 : j = 1
            Case 4 : A = 1 : j = 4
            Case 5 : A = 4 : j = 4
            Case 6 : A = 7 : j = 4
            Case 7 : A = 1 : j = 7
            Case 8 : A = 4 : j = 7
            Case 9 : A = 7 : j = 7
        End Select
        ' Go through the square
        For z = A To A + 2
            For out = j To j + 2
                If GridCells(z, out) > 0 Then
                    CellValueTaken(GridCells(z, out)) = True
                End If
            Next
        Next
        For Ccounter = 1 To 9
            If CellValueTaken(Ccounter) = False Then
                NoOfCandidates += 1
            End If
        Next
        Return NoOfCandidates
    End Function

    ''' <summary>
    ''' Resetting intNoOfHighlights before the timer is enabled makes every hint start at the first
    ''' flash phase. The busy flag stays set until the last tick.
    ''' </summary>
    Private Sub HighlightSuggestedCellOrNumber(ByVal Type As String, ByVal Hxx As Integer, ByVal Hyy As Integer, ByVal strCellValue As String)
        flgCurrentlyBusySoIgnoreUserRequest = True
        HighlightInfo.Cell = strCellValue
        HighlightInfo.Type = Type
        HighlightInfo.X = Hxx
        HighlightInfo.Y = Hyy
        picSuDokuGrid.Image = objDisplayBitmap_Grid
        intNoOfHighlights = 0
        timHighlight.Enabled = True
    End Sub

    ''' <summary>
    ''' Even phases (0, 2, 4) show the highlight, odd phases (1, 3, 5) hide it, and phase 6 stops
    ''' the timer and redraws. That is seven ticks per hint.
    ''' </summary>
    Private Sub timHighlight_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timHighlight.Tick
        GeneralStringWidth = objDisplay_Grid.MeasureString(HighlightInfo.Cell, CellFont)
        flgCurrentlyBusySoIgnoreUserRequest = True
        Select Case intNoOfHighlights
            Case 0, 2, 4
                If HighlightInfo.Type = "NUMBER" Then
                    If Orientation.LandscapeQVGA = True Then
                        ' The cell's top-left pixel is AdjustedDispVal(X) + (X - 1) * CellSize
                        ' plus an inset. Landscape QVGA uses a 2 pixel inset and a 17 pixel
                        ' square; other layouts use 1 and 25. For example, X = 1 gives
                        ' AdjustedDispVal(1) + 2 in landscape QVGA.
                        objDisplay_Grid.FillRectangle(WhiteBrush, AdjustedDispVal(HighlightInfo.X) + ((HighlightInfo.X - 1) * CellSize) + 2, AdjustedDispVal(HighlightInfo.Y) + ((HighlightInfo.Y - 1) * CellSize) + 2, 17, 17)
                        ' HighlightInfo.Cell must be a numeric string for CInt to pick the digit
                        ' image.
                        objDisplay_Grid.DrawImage(PSuDoku(CInt(HighlightInfo.Cell), 0), New Rectangle(AdjustedDispVal(HighlightInfo.X) + ((HighlightInfo.X - 1) * CellSize) + 2, AdjustedDispVal(HighlightInfo.Y) + ((HighlightInfo.Y - 1) * CellSize) + 2, 17, 17), 0, 0, 17, 17, GraphicsUnit.Pixel, attr)
                    Else
                        ' The square is blanked white first so the digit image is drawn over a
                        ' clean cell.
                        objDisplay_Grid.FillRectangle(WhiteBrush, AdjustedDispVal(HighlightInfo.X) + ((HighlightInfo.X - 1) * CellSize) + 1, AdjustedDispVal(HighlightInfo.Y) + ((HighlightInfo.Y - 1) * CellSize) + 1, 25, 25)
                        objDisplay_Grid.DrawImage(PSuDoku(CInt(HighlightInfo.Cell), 0), New Rectangle(AdjustedDispVal(HighlightInfo.X) + ((HighlightInfo.X - 1) * CellSize) + 1, AdjustedDispVal(HighlightInfo.Y) + ((HighlightInfo.Y - 1) * CellSize) + 1, 25, 25), 0, 0, 25, 25, GraphicsUnit.Pixel, attr)
                    End If
                Else
                    HighlightCell_Green(HighlightInfo.X, HighlightInfo.Y)
                End If
                picSuDokuGrid.Image = objDisplayBitmap_Grid
                picSuDokuGrid.Update()
            Case 1, 3, 5
                If HighlightInfo.Type = "NUMBER" Then
                    If Orientation.LandscapeQVGA = True Then
                        ' On odd phases the square is only blanked, which makes the digit appear
                        ' to blink.
                        objDisplay_Grid.FillRectangle(WhiteBrush, AdjustedDispVal(HighlightInfo.X) + ((HighlightInfo.X - 1) * CellSize) + 2, AdjustedDispVal(HighlightInfo.Y) + ((HighlightInfo.Y - 1) * CellSize) + 2, 17, 17)
                    Else
                        objDisplay_Grid.FillRectangle(WhiteBrush, AdjustedDispVal(HighlightInfo.X) + ((HighlightInfo.X - 1) * CellSize) + 1, AdjustedDispVal(HighlightInfo.Y) + ((HighlightInfo.Y - 1) * CellSize) + 1, 25, 25)
                    End If
                Else
                    ' The background alternates between green (even phases) and yellow (odd
                    ' phases).
                    HighlightCell_Yellow(HighlightInfo.X, HighlightInfo.Y)
                End If
                picSuDokuGrid.Image = objDisplayBitmap_Grid
                picSuDokuGrid.Update()
            Case 6
                timHighlight.Enabled = False
                flgCurrentlyBusySoIgnoreUserRequest = False
                ' The full redraw removes the last highlight and the blank squares drawn during
                ' the flashing.
                RefreshGridDisplay()
        End Select
        intNoOfHighlights += 1
    End Sub

    ''' <summary>
    ''' All the HighlightCell_* routines share this geometry and differ only in the bitmap drawn. A
    ''' change to the inset or the cell offset has to be made in each of them and in the tick
    ''' handler.
    ''' </summary>
    Private Sub HighlightCell_Yellow(ByVal cX As Integer, ByVal cY As Integer)
        If Orientation.LandscapeQVGA = True Then
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundYellow, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 2, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 2)
        Else
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundYellow, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 1, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 1)
        End If
    End Sub

    Private Sub HighlightCell_BlackRed(ByVal cX As Integer, ByVal cY As Integer)
        If Orientation.LandscapeQVGA = True Then
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundRed, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 2, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 2)
        Else
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundRed, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 1, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 1)
        End If
    End Sub

    Private Sub HighlightCell_Blue(ByVal cX As Integer, ByVal cY As Integer)
        If Orientation.LandscapeQVGA = True Then
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundBlue, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 2, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 2)
        Else
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundBlue, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 1, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 1)
        End If
    End Sub

    Private Sub HighlightCell_Green(ByVal cX As Integer, ByVal cY As Integer)
        If Orientation.LandscapeQVGA = True Then
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundGreen, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 2, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 2)
        Else
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundGreen, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 1, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 1)
        End If
    End Sub

    Private Sub HighlightCell_Orange(ByVal cX As Integer, ByVal cY As Integer)
        If Orientation.LandscapeQVGA = True Then
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundOrange, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 2, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 2)
        Else
            objDisplay_Grid.DrawImage(HighlightSquareBackgroundOrange, ((cX - 1) * CellSize) + AdjustedDispVal(cX) + 1, ((cY - 1) * CellSize) + AdjustedDispVal(cY) + 1)
        End If
    End Sub

#End Region

End Class
