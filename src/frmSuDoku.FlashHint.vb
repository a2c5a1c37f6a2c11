' Animates a multi-step hint on the Sudoku grid: each tick of timFlashHint picks one entry of the
' FlashHint array and paints it over a freshly redrawn grid. When strMediaStatus is "PLAY", the
' shared counter iFlashCounter steps through entries 1 to iFlashNoOfResults and wraps around;
' otherwise the same entry is repainted. An entry can light up to eight cells. Each lit cell gets
' a coloured background, its candidates redrawn, and chosen candidates marked red; entries flagged
' as an X-Wing also get two red lines across four of those cells. All drawing goes into
' objDisplay_Grid, and the bitmap objDisplayBitmap_Grid is pushed to picSuDokuGrid only at the
' end, so the steps must stay in this order.
Option Strict On
Option Explicit On

Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Variables"

    'Picture Box

#End Region

    ''' <summary>
    ''' Runs on every tick of timFlashHint and rebuilds the whole picture from scratch, so the entry
    ''' shown depends only on iFlashCounter, strMediaStatus and FlashHint at that moment, not on
    ''' what the previous tick drew. It reads and changes the form-level state iFlashCounter and the
    ''' interval of its own timer.
    ''' </summary>
    Private Sub timFlashHint_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timFlashHint.Tick
        ' The random timer is only switched off when there are at least two entries to cycle
        ' through; with one result (or none) timRandom keeps whatever Enabled state it already
        ' had.
        If iFlashNoOfResults > 1 Then
            timRandom.Enabled = False
        End If

        ' Copies of the first four cells' columns, used only to draw the X-Wing lines; every later
        ' step reads FlashHint(iFlashCounter) again directly.
        Dim iFCoord1_X As Integer
        Dim iFCoord2_X As Integer
        Dim iFCoord3_X As Integer
        Dim iFCoord4_X As Integer

        ' Matching row copies for the same four cells, paired with the column copies above by
        ' their number.
        Dim iFCoord1_Y As Integer
        Dim iFCoord2_Y As Integer
        Dim iFCoord3_Y As Integer
        Dim iFCoord4_Y As Integer

        ' One colour name per lit cell, filled only inside that cell's block; a variable stays
        ' Nothing when its cell is switched off.
        Dim strFCoord1_BackgroundColor As String
        Dim strFCoord2_BackgroundColor As String
        Dim strFCoord3_BackgroundColor As String
        Dim strFCoord4_BackgroundColor As String
        Dim strFCoord5_BackgroundColor As String
        Dim strFCoord6_BackgroundColor As String
        Dim strFCoord7_BackgroundColor As String
        Dim strFCoord8_BackgroundColor As String

        ' Decides whether this tick moves to the next entry; a status other than "PLAY" or "PAUSE"
        ' falls through both cases and, like "PAUSE", leaves the counter alone.
        Select Case strMediaStatus
            Case "PLAY"
                'Start or Resume Media Playing
                iFlashCounter = iFlashCounter + 1
                ' Wraps the 1-based counter after the last entry: with iFlashNoOfResults = 3 the
                ' counter runs 1, 2, 3, then 3 + 1 = 4 equals 3 + 1 and resets to 1. A counter of
                ' 0 steps to 1 on the first playing tick.
                If iFlashCounter = iFlashNoOfResults + 1 Then iFlashCounter = 1
            ' While paused, the tick still runs everything below, so the frozen entry is repainted
            ' every interval rather than left unrefreshed.
            Case "PAUSE"
                'Already Media Paused so do nothing
                'Keep iFlashCounter the same so when button pressed
                'Will pick up on same Flash again
        End Select

        ' The plain grid is redrawn before any highlight, so the highlights of this tick are
        ' painted on top of it instead of being hidden by it.
        RefreshGridDisplay()

        ' Candidates are laid down on white before the hint cells are recoloured, so only the
        ' cells this entry turns on differ from the plain view.
        ShowAllCandidatesWithWhiteBackground()

        ' Redrawn here, before the overlays, alongside the other base layers of the picture.
        Call RefreshTimerDisplay()

        ' The entry index is taken from iFlashCounter after the step above, so on a playing tick
        ' the coordinates belong to the new entry, not the one shown last time.
        iFCoord1_X = FlashHint(iFlashCounter).Coord1_X
        iFCoord2_X = FlashHint(iFlashCounter).Coord2_X
        iFCoord3_X = FlashHint(iFlashCounter).Coord3_X
        iFCoord4_X = FlashHint(iFlashCounter).Coord4_X

        iFCoord1_Y = FlashHint(iFlashCounter).Coord1_Y
        iFCoord2_Y = FlashHint(iFlashCounter).Coord2_Y
        iFCoord3_Y = FlashHint(iFlashCounter).Coord3_Y
        iFCoord4_Y = FlashHint(iFlashCounter).Coord4_Y

        ' The X-Wing lines use the first four cells whether or not their Coord_On flags are set,
        ' so an X-Wing entry needs all four positions filled even if some cells are not
        ' highlighted.
        If FlashHint(iFlashCounter).IsAnXWing = True Then
            With objDisplay_Grid
                ' Each end point is a cell centre in pixels: (column - 1) * CellSize + CellSize /
                ' 2 + 1. With CellSize = 40 and column 3 that is 80 + 20 + 1 = 101. Because / is
                ' floating division, an odd size like 41 with column 1 gives 21.5, which CInt
                ' rounds to the even 22. This line joins cell 1 to cell 4.
                .DrawLine(RedPen, CInt((iFCoord1_X - 1) * CellSize + CellSize / 2 + 1), CInt((iFCoord1_Y - 1) * CellSize + CellSize / 2 + 1), CInt((iFCoord4_X - 1) * CellSize + CellSize / 2 + 1), CInt((iFCoord4_Y - 1) * CellSize + CellSize / 2 + 1))
                ' Second line, joining cell 2 to cell 3 by the same centre formula, so the two
                ' lines cross when the four cells are placed as the corners of a rectangle in that
                ' order.
                .DrawLine(RedPen, CInt((iFCoord2_X - 1) * CellSize + CellSize / 2 + 1), CInt((iFCoord2_Y - 1) * CellSize + CellSize / 2 + 1), CInt((iFCoord3_X - 1) * CellSize + CellSize / 2 + 1), CInt((iFCoord3_Y - 1) * CellSize + CellSize / 2 + 1))
            End With
        End If
        ' Each of the eight cell blocks follows the same order: background fill, then candidates,
        ' then red marks. Each later layer is drawn over the earlier one, so swapping steps would
        ' let the fill cover the digits or the plain candidates cover the red ones.
        If FlashHint(iFlashCounter).Coord1_On = True Then
            strFCoord1_BackgroundColor = FlashHint(iFlashCounter).Coord1_BackgroundColor
            ' The colour is matched as an exact string against four names; any other value,
            ' including Nothing or an empty string, picks no fill, and the cell keeps its white
            ' background while its candidates are still drawn.
            If strFCoord1_BackgroundColor = "Blue" Then
                Call HighlightCell_Blue(FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y)
            ElseIf strFCoord1_BackgroundColor = "Orange" Then
                Call HighlightCell_Orange(FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y)
            ElseIf strFCoord1_BackgroundColor = "Yellow" Then
                Call HighlightCell_Yellow(FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y)
            ElseIf strFCoord1_BackgroundColor = "Green" Then
                Call HighlightCell_Green(FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y)
            End If
            ' Runs just before the draw call for the same cell, with the same coordinates, so the
            ' two calls must stay together and in this order.
            Call GetCellCandidates(FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y)

            '... and then restore its candidates
            Call DrawCellCandidatesForThisCell(FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y)

            'Now Highlight the RED Candidate too
            If FlashHint(iFlashCounter).Coord1_Cand1_Highlighted = True Then
                ' The nine flags are tested independently, so one cell can show several red
                ' candidates, or none if all flags are False. The first argument is the candidate
                ' digit 1 to 9.
                Call HighlightACellCandidate(1, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord1_Cand2_Highlighted = True Then
                Call HighlightACellCandidate(2, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord1_Cand3_Highlighted = True Then
                Call HighlightACellCandidate(3, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord1_Cand4_Highlighted = True Then
                Call HighlightACellCandidate(4, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord1_Cand5_Highlighted = True Then
                Call HighlightACellCandidate(5, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord1_Cand6_Highlighted = True Then
                Call HighlightACellCandidate(6, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord1_Cand7_Highlighted = True Then
                Call HighlightACellCandidate(7, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord1_Cand8_Highlighted = True Then
                Call HighlightACellCandidate(8, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord1_Cand9_Highlighted = True Then
                Call HighlightACellCandidate(9, FlashHint(iFlashCounter).Coord1_X, FlashHint(iFlashCounter).Coord1_Y, "Red")
            End If
        End If
        ' Second cell, identical in pattern to the first; its coordinates also feed the second
        ' X-Wing line above.
        If FlashHint(iFlashCounter).Coord2_On = True Then
            ' Stored per cell so the chain of comparisons below reads the entry once for the
            ' colour.
            strFCoord2_BackgroundColor = FlashHint(iFlashCounter).Coord2_BackgroundColor
            If strFCoord2_BackgroundColor = "Blue" Then
                Call HighlightCell_Blue(FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y)
            ElseIf strFCoord2_BackgroundColor = "Orange" Then
                Call HighlightCell_Orange(FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y)
            ElseIf strFCoord2_BackgroundColor = "Yellow" Then
                Call HighlightCell_Yellow(FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y)
            ElseIf strFCoord2_BackgroundColor = "Green" Then
                Call HighlightCell_Green(FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y)
            End If
            ' As for the first cell, the candidates are reloaded and redrawn after the fill so the
            ' coloured background does not hide them.
            Call GetCellCandidates(FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y)

            '... and then restore its candidates
            Call DrawCellCandidatesForThisCell(FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y)

            'Now Highlight the RED Candidate too
            If FlashHint(iFlashCounter).Coord2_Cand1_Highlighted = True Then
                ' Red marks for the second cell, drawn only after its candidates so they stay
                ' visible on top of them.
                Call HighlightACellCandidate(1, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord2_Cand2_Highlighted = True Then
                Call HighlightACellCandidate(2, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord2_Cand3_Highlighted = True Then
                Call HighlightACellCandidate(3, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord2_Cand4_Highlighted = True Then
                Call HighlightACellCandidate(4, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord2_Cand5_Highlighted = True Then
                Call HighlightACellCandidate(5, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord2_Cand6_Highlighted = True Then
                Call HighlightACellCandidate(6, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord2_Cand7_Highlighted = True Then
                Call HighlightACellCandidate(7, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord2_Cand8_Highlighted = True Then
                Call HighlightACellCandidate(8, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord2_Cand9_Highlighted = True Then
                Call HighlightACellCandidate(9, FlashHint(iFlashCounter).Coord2_X, FlashHint(iFlashCounter).Coord2_Y, "Red")
            End If
        End If
        ' Third cell; in an X-Wing entry this is the far end of the line that starts at cell 2.
        If FlashHint(iFlashCounter).Coord3_On = True Then
            strFCoord3_BackgroundColor = FlashHint(iFlashCounter).Coord3_BackgroundColor
            If strFCoord3_BackgroundColor = "Blue" Then
                Call HighlightCell_Blue(FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y)
            ElseIf strFCoord3_BackgroundColor = "Orange" Then
                Call HighlightCell_Orange(FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y)
            ElseIf strFCoord3_BackgroundColor = "Yellow" Then
                Call HighlightCell_Yellow(FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y)
            ElseIf strFCoord3_BackgroundColor = "Green" Then
                Call HighlightCell_Green(FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y)
            End If
            ' Candidates of the third cell are reloaded and redrawn on top of its new fill, as for
            ' the cells before.
            Call GetCellCandidates(FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y)

            '... and then restore its candidates
            Call DrawCellCandidatesForThisCell(FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y)

            'Now Highlight the RED Candidate too
            If FlashHint(iFlashCounter).Coord3_Cand1_Highlighted = True Then
                Call HighlightACellCandidate(1, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord3_Cand2_Highlighted = True Then
                Call HighlightACellCandidate(2, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord3_Cand3_Highlighted = True Then
                Call HighlightACellCandidate(3, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord3_Cand4_Highlighted = True Then
                Call HighlightACellCandidate(4, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord3_Cand5_Highlighted = True Then
                Call HighlightACellCandidate(5, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord3_Cand6_Highlighted = True Then
                Call HighlightACellCandidate(6, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord3_Cand7_Highlighted = True Then
                Call HighlightACellCandidate(7, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord3_Cand8_Highlighted = True Then
                Call HighlightACellCandidate(8, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord3_Cand9_Highlighted = True Then
                Call HighlightACellCandidate(9, FlashHint(iFlashCounter).Coord3_X, FlashHint(iFlashCounter).Coord3_Y, "Red")
            End If
        End If
        ' Fourth cell; in an X-Wing entry this is the far end of the line that starts at cell 1.
        ' It is the last cell with local coordinate copies.
        If FlashHint(iFlashCounter).Coord4_On = True Then
            strFCoord4_BackgroundColor = FlashHint(iFlashCounter).Coord4_BackgroundColor
            If strFCoord4_BackgroundColor = "Blue" Then
                Call HighlightCell_Blue(FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y)
            ElseIf strFCoord4_BackgroundColor = "Orange" Then
                Call HighlightCell_Orange(FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y)
            ElseIf strFCoord4_BackgroundColor = "Yellow" Then
                Call HighlightCell_Yellow(FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y)
            ElseIf strFCoord4_BackgroundColor = "Green" Then
                Call HighlightCell_Green(FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y)
            End If
            Call GetCellCandidates(FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y)

            '... and then restore its candidates
            Call DrawCellCandidatesForThisCell(FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y)

            'Now Highlight the RED Candidate too
            If FlashHint(iFlashCounter).Coord4_Cand1_Highlighted = True Then
                Call HighlightACellCandidate(1, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord4_Cand2_Highlighted = True Then
                Call HighlightACellCandidate(2, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord4_Cand3_Highlighted = True Then
                Call HighlightACellCandidate(3, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord4_Cand4_Highlighted = True Then
                Call HighlightACellCandidate(4, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord4_Cand5_Highlighted = True Then
                Call HighlightACellCandidate(5, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord4_Cand6_Highlighted = True Then
                Call HighlightACellCandidate(6, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord4_Cand7_Highlighted = True Then
                Call HighlightACellCandidate(7, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord4_Cand8_Highlighted = True Then
                Call HighlightACellCandidate(8, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord4_Cand9_Highlighted = True Then
                Call HighlightACellCandidate(9, FlashHint(iFlashCounter).Coord4_X, FlashHint(iFlashCounter).Coord4_Y, "Red")
            End If
        End If
        ' Cells 5 to 8 are never part of the X-Wing lines and only get fills, candidates and red
        ' marks, read straight from the entry.
        If FlashHint(iFlashCounter).Coord5_On = True Then
            strFCoord5_BackgroundColor = FlashHint(iFlashCounter).Coord5_BackgroundColor
            If strFCoord5_BackgroundColor = "Blue" Then
                Call HighlightCell_Blue(FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y)
            ElseIf strFCoord5_BackgroundColor = "Orange" Then
                Call HighlightCell_Orange(FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y)
            ElseIf strFCoord5_BackgroundColor = "Yellow" Then
                Call HighlightCell_Yellow(FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y)
            ElseIf strFCoord5_BackgroundColor = "Green" Then
                Call HighlightCell_Green(FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y)
            End If
            Call GetCellCandidates(FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y)

            '... and then restore its candidates
            Call DrawCellCandidatesForThisCell(FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y)

            'Now Highlight the RED Candidate too
            If FlashHint(iFlashCounter).Coord5_Cand1_Highlighted = True Then
                Call HighlightACellCandidate(1, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord5_Cand2_Highlighted = True Then
                Call HighlightACellCandidate(2, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord5_Cand3_Highlighted = True Then
                Call HighlightACellCandidate(3, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord5_Cand4_Highlighted = True Then
                Call HighlightACellCandidate(4, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord5_Cand5_Highlighted = True Then
                Call HighlightACellCandidate(5, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord5_Cand6_Highlighted = True Then
                Call HighlightACellCandidate(6, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord5_Cand7_Highlighted = True Then
                Call HighlightACellCandidate(7, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord5_Cand8_Highlighted = True Then
                Call HighlightACellCandidate(8, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord5_Cand9_Highlighted = True Then
                Call HighlightACellCandidate(9, FlashHint(iFlashCounter).Coord5_X, FlashHint(iFlashCounter).Coord5_Y, "Red")
            End If
        End If
        ' Sixth cell, same fill, candidate and red-mark sequence; a cell whose flag is False is
        ' skipped entirely and keeps the plain look from the base redraw.
        If FlashHint(iFlashCounter).Coord6_On = True Then
            strFCoord6_BackgroundColor = FlashHint(iFlashCounter).Coord6_BackgroundColor
            If strFCoord6_BackgroundColor = "Blue" Then
                Call HighlightCell_Blue(FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y)
            ElseIf strFCoord6_BackgroundColor = "Orange" Then
                Call HighlightCell_Orange(FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y)
            ElseIf strFCoord6_BackgroundColor = "Yellow" Then
                Call HighlightCell_Yellow(FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y)
            ElseIf strFCoord6_BackgroundColor = "Green" Then
                Call HighlightCell_Green(FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y)
            End If
            Call GetCellCandidates(FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y)

            '... and then restore its candidates
            Call DrawCellCandidatesForThisCell(FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y)

            'Now Highlight the RED Candidate too
            If FlashHint(iFlashCounter).Coord6_Cand1_Highlighted = True Then
                Call HighlightACellCandidate(1, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord6_Cand2_Highlighted = True Then
                Call HighlightACellCandidate(2, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord6_Cand3_Highlighted = True Then
                Call HighlightACellCandidate(3, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord6_Cand4_Highlighted = True Then
                Call HighlightACellCandidate(4, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord6_Cand5_Highlighted = True Then
                Call HighlightACellCandidate(5, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord6_Cand6_Highlighted = True Then
                Call HighlightACellCandidate(6, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord6_Cand7_Highlighted = True Then
                Call HighlightACellCandidate(7, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord6_Cand8_Highlighted = True Then
                Call HighlightACellCandidate(8, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord6_Cand9_Highlighted = True Then
                Call HighlightACellCandidate(9, FlashHint(iFlashCounter).Coord6_X, FlashHint(iFlashCounter).Coord6_Y, "Red")
            End If
        End If
        ' Seventh cell. If two lit cells share coordinates, the later block repaints that cell, so
        ' its colour and red marks win.
        If FlashHint(iFlashCounter).Coord7_On = True Then
            strFCoord7_BackgroundColor = FlashHint(iFlashCounter).Coord7_BackgroundColor
            If strFCoord7_BackgroundColor = "Blue" Then
                Call HighlightCell_Blue(FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y)
            ElseIf strFCoord7_BackgroundColor = "Orange" Then
                Call HighlightCell_Orange(FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y)
            ElseIf strFCoord7_BackgroundColor = "Yellow" Then
                Call HighlightCell_Yellow(FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y)
            ElseIf strFCoord7_BackgroundColor = "Green" Then
                Call HighlightCell_Green(FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y)
            End If
            Call GetCellCandidates(FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y)

            '... and then restore its candidates
            Call DrawCellCandidatesForThisCell(FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y)

            'Now Highlight the RED Candidate too
            If FlashHint(iFlashCounter).Coord7_Cand1_Highlighted = True Then
                Call HighlightACellCandidate(1, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord7_Cand2_Highlighted = True Then
                Call HighlightACellCandidate(2, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord7_Cand3_Highlighted = True Then
                Call HighlightACellCandidate(3, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord7_Cand4_Highlighted = True Then
                Call HighlightACellCandidate(4, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord7_Cand5_Highlighted = True Then
                Call HighlightACellCandidate(5, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord7_Cand6_Highlighted = True Then
                Call HighlightACellCandidate(6, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord7_Cand7_Highlighted = True Then
                Call HighlightACellCandidate(7, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord7_Cand8_Highlighted = True Then
                Call HighlightACellCandidate(8, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord7_Cand9_Highlighted = True Then
                Call HighlightACellCandidate(9, FlashHint(iFlashCounter).Coord7_X, FlashHint(iFlashCounter).Coord7_Y, "Red")
            End If
        End If
        ' Eighth and last cell an entry can hold; a hint needing more cells cannot be shown by
        ' this handler.
        If FlashHint(iFlashCounter).Coord8_On = True Then
            strFCoord8_BackgroundColor = FlashHint(iFlashCounter).Coord8_BackgroundColor
            If strFCoord8_BackgroundColor = "Blue" Then
                Call HighlightCell_Blue(FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y)
            ElseIf strFCoord8_BackgroundColor = "Orange" Then
                Call HighlightCell_Orange(FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y)
            ElseIf strFCoord8_BackgroundColor = "Yellow" Then
                Call HighlightCell_Yellow(FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y)
            ElseIf strFCoord8_BackgroundColor = "Green" Then
                Call HighlightCell_Green(FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y)
            End If
            Call GetCellCandidates(FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y)

            '... and then restore its candidates
            Call DrawCellCandidatesForThisCell(FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y)

            'Now Highlight the RED Candidate too
            If FlashHint(iFlashCounter).Coord8_Cand1_Highlighted = True Then
                Call HighlightACellCandidate(1, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord8_Cand2_Highlighted = True Then
                Call HighlightACellCandidate(2, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord8_Cand3_Highlighted = True Then
                Call HighlightACellCandidate(3, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord8_Cand4_Highlighted = True Then
                Call HighlightACellCandidate(4, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord8_Cand5_Highlighted = True Then
                Call HighlightACellCandidate(5, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord8_Cand6_Highlighted = True Then
                Call HighlightACellCandidate(6, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord8_Cand7_Highlighted = True Then
                Call HighlightACellCandidate(7, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
            If FlashHint(iFlashCounter).Coord8_Cand8_Highlighted = True Then
                Call HighlightACellCandidate(8, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
            ' The last red-mark check; after it every layer of the entry is in the bitmap but
            ' nothing is on screen yet.
            If FlashHint(iFlashCounter).Coord8_Cand9_Highlighted = True Then
                Call HighlightACellCandidate(9, FlashHint(iFlashCounter).Coord8_X, FlashHint(iFlashCounter).Coord8_Y, "Red")
            End If
        End If

        'Refresh Grid
        Me.picSuDokuGrid.Image = objDisplayBitmap_Grid
        ' Assigning the bitmap and forcing an immediate repaint is what makes all the drawing
        ' above visible; without this step the picture box would keep showing the previous entry.
        Me.picSuDokuGrid.Refresh()

        ' Set on every tick, so whatever interval the timer was started with applies only until
        ' the first tick, and every later entry stays on screen for 1500 ms.
        timFlashHint.Interval = 1500

    End Sub

End Class
