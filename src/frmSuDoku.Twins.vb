' Searches the grid for twins: two unsolved cells in the same row, column or 3x3 box that each
' have exactly two candidates, and the same two. TwinsExist scans rows, then columns, then boxes.
' For each unit it collects the qualifying cells into a local Combo list, using GetNoOfCandidates,
' GetCellCandidates and the shared CellValueTaken flags, and then compares every unordered pair of
' them. In test mode it stops at the first twin; in display mode it writes one FlashHint entry per
' twin, counted by iFlashNoOfResults and coloured by the kind of unit.
' SetAFlashHintCandidateHighlightFlag marks one candidate as highlighted on all eight coordinate
' slots of a chosen FlashHint entry.
#Region " Option Statements "

Option Explicit On 

#End Region

Imports System
Imports System.Data.OleDb
Imports Microsoft.Win32


Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " Classes "








#End Region

#Region " Variables "






#End Region

#Region "  FlashHint "

    ''' <summary>
    ''' Both parameters are Object, so the Select Case compares them late-bound. A candidate outside
    ''' 1 to 9 matches no case and leaves the entry unchanged. For example, iCand = 4 sets
    ''' Cand4_Highlighted on Coord1 through Coord8 of FlashHint(iFlashNumber), whether or not those
    ''' coordinates are switched on. Flags are only ever set to True here and never cleared.
    ''' </summary>
    Private Sub SetAFlashHintCandidateHighlightFlag(ByVal iFlashNumber As Object, ByVal iCand As Object)
        Select Case iCand
            Case Is = 1
                FlashHint(iFlashNumber).Coord1_Cand1_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand1_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand1_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand1_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand1_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand1_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand1_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand1_Highlighted = True
            Case Is = 2
                FlashHint(iFlashNumber).Coord1_Cand2_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand2_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand2_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand2_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand2_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand2_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand2_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand2_Highlighted = True
            Case Is = 3
                FlashHint(iFlashNumber).Coord1_Cand3_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand3_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand3_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand3_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand3_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand3_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand3_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand3_Highlighted = True
            Case Is = 4
                FlashHint(iFlashNumber).Coord1_Cand4_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand4_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand4_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand4_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand4_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand4_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand4_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand4_Highlighted = True
            Case Is = 5
                FlashHint(iFlashNumber).Coord1_Cand5_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand5_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand5_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand5_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand5_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand5_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand5_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand5_Highlighted = True
            Case Is = 6
                FlashHint(iFlashNumber).Coord1_Cand6_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand6_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand6_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand6_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand6_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand6_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand6_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand6_Highlighted = True
            Case Is = 7
                FlashHint(iFlashNumber).Coord1_Cand7_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand7_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand7_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand7_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand7_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand7_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand7_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand7_Highlighted = True
            Case Is = 8
                FlashHint(iFlashNumber).Coord1_Cand8_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand8_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand8_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand8_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand8_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand8_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand8_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand8_Highlighted = True
            Case Is = 9
                FlashHint(iFlashNumber).Coord1_Cand9_Highlighted = True
                FlashHint(iFlashNumber).Coord2_Cand9_Highlighted = True
                FlashHint(iFlashNumber).Coord3_Cand9_Highlighted = True
                FlashHint(iFlashNumber).Coord4_Cand9_Highlighted = True
                FlashHint(iFlashNumber).Coord5_Cand9_Highlighted = True
                FlashHint(iFlashNumber).Coord6_Cand9_Highlighted = True
                FlashHint(iFlashNumber).Coord7_Cand9_Highlighted = True
                FlashHint(iFlashNumber).Coord8_Cand9_Highlighted = True
        End Select
    End Sub

#End Region

#Region " Twins Exist "




    ''' <summary>
    ''' Returns True when at least one twin exists anywhere on the grid. With flgDisplayThem False
    ''' it returns at the first match without filling FlashHint. With True it scans all 27 units and
    ''' records every matching pair, so three cells in one unit that share the same two candidates
    ''' give three entries. In display mode the function's own name holds the result, which stays
    ''' False when nothing matches.
    ''' </summary>
    Private Function TwinsExist(ByVal flgDisplayThem As Boolean) As Boolean

        Dim i3 As Integer
        ' Slots 1 to i3 hold the qualifying cells of the current unit. A unit has nine cells, so
        ' slot 9 is the highest one used and slot 0 is never filled.
        Dim Combo(9) As Candidate

        ' The counter is zeroed and ResetFlashHint is called in both modes, before any test or
        ' display work begins.
        iFlashNoOfResults = 0
        ResetFlashHint()

        ' Every exit below puts the default cursor back: each of the three early returns and the
        ' final return.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Row pass: iCover2 is the Y coordinate held fixed while iX runs along the row.
        For iCover2 As Integer = 1 To 9

            '----- "2" horizontal cells (iCover2), "2" possible candidates -----
            ComboTested2 = New Boolean(9, 9) {}
            ' This loop walks Combo slots, not candidates. The clearing is needed because the
            ' flags below are only ever set to True. Without it, a slot would keep flags from the
            ' previous unit and two cells could compare wrongly. X and Y need no clearing, because
            ' they are overwritten whenever a slot is filled and slots above i3 are never read.
            For iCand As Integer = 1 To 9
                Combo(iCand).c1 = False
                Combo(iCand).c2 = False
                Combo(iCand).c3 = False
                Combo(iCand).c4 = False
                Combo(iCand).c5 = False
                Combo(iCand).c6 = False
                Combo(iCand).c7 = False
                Combo(iCand).c8 = False
                Combo(iCand).c9 = False
            Next iCand
            ' i3 counts the qualifying cells found so far in this unit, and it is also the slot
            ' the next one goes into.
            i3 = 0
            For iX As Integer = 1 To 9
                ' A cell qualifies only if it is unsolved (0 in GridCells) and has exactly two
                ' candidates. Solved cells, and cells with one or with three or more candidates,
                ' are skipped.
                If GridCells(iX, iCover2) = 0 AndAlso GetNoOfCandidates(iX, iCover2) = 2 Then
                    i3 += 1
                    ' GetCellCandidates fills the shared CellValueTaken array for this cell. A
                    ' value that is not taken counts as a candidate, and the c1 to c9 flags copy
                    ' that onto the slot.
                    GetCellCandidates(iX, iCover2)
                    Combo(i3).X = iX
                    Combo(i3).Y = iCover2
                    If Not CellValueTaken(1) Then Combo(i3).c1 = True
                    If Not CellValueTaken(2) Then Combo(i3).c2 = True
                    If Not CellValueTaken(3) Then Combo(i3).c3 = True
                    If Not CellValueTaken(4) Then Combo(i3).c4 = True
                    If Not CellValueTaken(5) Then Combo(i3).c5 = True
                    If Not CellValueTaken(6) Then Combo(i3).c6 = True
                    If Not CellValueTaken(7) Then Combo(i3).c7 = True
                    If Not CellValueTaken(8) Then Combo(i3).c8 = True
                    If Not CellValueTaken(9) Then Combo(i3).c9 = True
                End If
            Next iX
            ' Fewer than two qualifying cells cannot form a pair, so the comparison is skipped.
            If i3 > 1 Then
                For i1 As Integer = 1 To i3
                    For i2 As Integer = 1 To i3
                        If i2 <> i1 Then
                            ' Marking both orders means each unordered pair is compared once.
                            ' Without it, (1,2) and later (2,1) would both be recorded, doubling
                            ' every hint.
                            If Not ComboTested2(i1, i2) Then
                                ComboTested2(i1, i2) = True
                                ComboTested2(i2, i1) = True
                                ' Twins match when all nine candidate flags agree. Example: cells
                                ' at X=2 and X=5 of row 4 with candidates 3 and 7 both have c3 and
                                ' c7 True and the rest False. They match, and the entry gets
                                ' Coord1 (2,4) and Coord2 (5,4).
                                If Combo(i1).c1 = Combo(i2).c1 AndAlso Combo(i1).c2 = Combo(i2).c2 AndAlso Combo(i1).c3 = Combo(i2).c3 AndAlso Combo(i1).c4 = Combo(i2).c4 AndAlso Combo(i1).c5 = Combo(i2).c5 AndAlso Combo(i1).c6 = Combo(i2).c6 AndAlso Combo(i1).c7 = Combo(i2).c7 AndAlso Combo(i1).c8 = Combo(i2).c8 AndAlso Combo(i1).c9 = Combo(i2).c9 Then
                                    ' Test mode needs only a yes or no, so the first match ends
                                    ' the whole search.
                                    If flgDisplayThem = False Then
                                        System.Windows.Forms.Cursor.Current = Cursors.Default
                                        Return True
                                    Else
                                        ' Each twin takes the next FlashHint entry, starting at 1.
                                        ' Both cells of a row twin are coloured Blue.
                                        iFlashNoOfResults += 1
                                        FlashHint(iFlashNoOfResults).Coord1_On = True
                                        FlashHint(iFlashNoOfResults).Coord1_X = Combo(i1).X
                                        FlashHint(iFlashNoOfResults).Coord1_Y = Combo(i1).Y
                                        FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"
                                        FlashHint(iFlashNoOfResults).Coord2_On = True
                                        FlashHint(iFlashNoOfResults).Coord2_X = Combo(i2).X
                                        FlashHint(iFlashNoOfResults).Coord2_Y = Combo(i2).Y
                                        FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"
                                        ' Setting the function's name records success while the
                                        ' scan goes on to find more twins.
                                        TwinsExist = True
                                    End If
                                End If
                            End If
                        End If
                    Next i2
                Next i1
            End If

        Next iCover2

        ' Column pass: iCover2 is now the fixed X while iY runs down the column. The steps match
        ' the row pass.
        For iCover2 As Integer = 1 To 9

            '----- "2" vertical cells (iCover2), "2" possible candidates -----

            ComboTested2 = New Boolean(9, 9) {}
            For iCand As Integer = 1 To 9
                Combo(iCand).c1 = False
                Combo(iCand).c2 = False
                Combo(iCand).c3 = False
                Combo(iCand).c4 = False
                Combo(iCand).c5 = False
                Combo(iCand).c6 = False
                Combo(iCand).c7 = False
                Combo(iCand).c8 = False
                Combo(iCand).c9 = False
            Next iCand
            i3 = 0
            For iY As Integer = 1 To 9
                If GridCells(iCover2, iY) = 0 AndAlso GetNoOfCandidates(iCover2, iY) = 2 Then
                    i3 += 1
                    GetCellCandidates(iCover2, iY)
                    Combo(i3).X = iCover2
                    Combo(i3).Y = iY
                    If Not CellValueTaken(1) Then Combo(i3).c1 = True
                    If Not CellValueTaken(2) Then Combo(i3).c2 = True
                    If Not CellValueTaken(3) Then Combo(i3).c3 = True
                    If Not CellValueTaken(4) Then Combo(i3).c4 = True
                    If Not CellValueTaken(5) Then Combo(i3).c5 = True
                    If Not CellValueTaken(6) Then Combo(i3).c6 = True
                    If Not CellValueTaken(7) Then Combo(i3).c7 = True
                    If Not CellValueTaken(8) Then Combo(i3).c8 = True
                    If Not CellValueTaken(9) Then Combo(i3).c9 = True
                End If
            Next iY
            ' As in the row pass, a pair needs at least two qualifying cells in the column.
            If i3 > 1 Then
                For i1 As Integer = 1 To i3
                    For i2 As Integer = 1 To i3
                        If i2 <> i1 Then
                            If Not ComboTested2(i1, i2) Then
                                ComboTested2(i1, i2) = True
                                ComboTested2(i2, i1) = True
                                If Combo(i1).c1 = Combo(i2).c1 AndAlso Combo(i1).c2 = Combo(i2).c2 AndAlso Combo(i1).c3 = Combo(i2).c3 AndAlso Combo(i1).c4 = Combo(i2).c4 AndAlso Combo(i1).c5 = Combo(i2).c5 AndAlso Combo(i1).c6 = Combo(i2).c6 AndAlso Combo(i1).c7 = Combo(i2).c7 AndAlso Combo(i1).c8 = Combo(i2).c8 AndAlso Combo(i1).c9 = Combo(i2).c9 Then
                                    If flgDisplayThem = False Then
                                        System.Windows.Forms.Cursor.Current = Cursors.Default
                                        Return True
                                    Else
                                        iFlashNoOfResults += 1
                                        FlashHint(iFlashNoOfResults).Coord1_On = True
                                        FlashHint(iFlashNoOfResults).Coord1_X = Combo(i1).X
                                        FlashHint(iFlashNoOfResults).Coord1_Y = Combo(i1).Y
                                        ' Orange marks column twins, so they can be told apart
                                        ' from row twins (Blue) and box twins (Yellow).
                                        FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"
                                        FlashHint(iFlashNoOfResults).Coord2_On = True
                                        FlashHint(iFlashNoOfResults).Coord2_X = Combo(i2).X
                                        FlashHint(iFlashNoOfResults).Coord2_Y = Combo(i2).Y
                                        FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"
                                        TwinsExist = True
                                    End If
                                End If
                            End If
                        End If
                    Next i2
                Next i1
            End If

        Next iCover2

        ' i5 and i6 are the X and Y of the top-left cell of the current box.
        Dim i5 As Integer
        Dim i6 As Integer

        ' Box pass: boxes are numbered left to right, then top to bottom. i5 cycles 1, 4, 7
        ' across, and i6 steps 1, 4, 7 down every three boxes. For box 6, i5 = 7 and i6 = 4, so
        ' the box covers X 7 to 9 and Y 4 to 6.
        For iCover2 As Integer = 1 To 9

            '----- grid boxes, "2" possible candidates -----
            Select Case iCover2
                Case Is = 1
                    i5 = 1
                    i6 = 1
                Case Is = 2
                    i5 = 4
                    i6 = 1
                Case Is = 3
                    i5 = 7
                    i6 = 1
                Case Is = 4
                    i5 = 1
                    i6 = 4
                Case Is = 5
                    i5 = 4
                    i6 = 4
                Case Is = 6
                    i5 = 7
                    i6 = 4
                Case Is = 7
                    i5 = 1
                    i6 = 7
                Case Is = 8
                    i5 = 4
                    i6 = 7
                Case Is = 9
                    i5 = 7
                    i6 = 7
            End Select
            ' The tested-pair table is recreated for each unit because slot numbers restart at 1
            ' in every unit.
            ComboTested2 = New Boolean(9, 9) {}
            For iCand As Integer = 1 To 9
                Combo(iCand).c1 = False
                Combo(iCand).c2 = False
                Combo(iCand).c3 = False
                Combo(iCand).c4 = False
                Combo(iCand).c5 = False
                Combo(iCand).c6 = False
                Combo(iCand).c7 = False
                Combo(iCand).c8 = False
                Combo(iCand).c9 = False
            Next iCand
            i3 = 0
            ' The nested loops visit the box one column at a time, going down each column before
            ' moving right. Slots therefore follow that order.
            For iX As Integer = i5 To i5 + 2
                For iY As Integer = i6 To i6 + 2
                    If GridCells(iX, iY) = 0 AndAlso GetNoOfCandidates(iX, iY) = 2 Then
                        i3 += 1
                        GetCellCandidates(iX, iY)
                        Combo(i3).X = iX
                        Combo(i3).Y = iY
                        If Not CellValueTaken(1) Then Combo(i3).c1 = True
                        If Not CellValueTaken(2) Then Combo(i3).c2 = True
                        If Not CellValueTaken(3) Then Combo(i3).c3 = True
                        If Not CellValueTaken(4) Then Combo(i3).c4 = True
                        If Not CellValueTaken(5) Then Combo(i3).c5 = True
                        If Not CellValueTaken(6) Then Combo(i3).c6 = True
                        If Not CellValueTaken(7) Then Combo(i3).c7 = True
                        If Not CellValueTaken(8) Then Combo(i3).c8 = True
                        If Not CellValueTaken(9) Then Combo(i3).c9 = True
                    End If
                Next iY
            Next iX
            ' The pair search is the same as in the row and column passes; only the colour
            ' differs.
            If i3 > 1 Then
                For i1 As Integer = 1 To i3
                    For i2 As Integer = 1 To i3
                        If i2 <> i1 Then
                            If Not ComboTested2(i1, i2) Then
                                ComboTested2(i1, i2) = True
                                ComboTested2(i2, i1) = True
                                If Combo(i1).c1 = Combo(i2).c1 AndAlso Combo(i1).c2 = Combo(i2).c2 AndAlso Combo(i1).c3 = Combo(i2).c3 AndAlso Combo(i1).c4 = Combo(i2).c4 AndAlso Combo(i1).c5 = Combo(i2).c5 AndAlso Combo(i1).c6 = Combo(i2).c6 AndAlso Combo(i1).c7 = Combo(i2).c7 AndAlso Combo(i1).c8 = Combo(i2).c8 AndAlso Combo(i1).c9 = Combo(i2).c9 Then
                                    If flgDisplayThem = False Then
                                        System.Windows.Forms.Cursor.Current = Cursors.Default
                                        Return True
                                    Else
                                        iFlashNoOfResults += 1
                                        FlashHint(iFlashNoOfResults).Coord1_On = True
                                        FlashHint(iFlashNoOfResults).Coord1_X = Combo(i1).X
                                        FlashHint(iFlashNoOfResults).Coord1_Y = Combo(i1).Y
                                        ' Yellow marks box twins. A pair lying in both a row and a
                                        ' box is therefore recorded twice, once in each colour.
                                        FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Yellow"
                                        FlashHint(iFlashNoOfResults).Coord2_On = True
                                        FlashHint(iFlashNoOfResults).Coord2_X = Combo(i2).X
                                        FlashHint(iFlashNoOfResults).Coord2_Y = Combo(i2).Y
                                        FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Yellow"
                                        TwinsExist = True
                                    End If
                                End If
                            End If
                        End If
                    Next i2
                Next i1
            End If

        Next iCover2

        ' Reached in display mode, or in test mode when no twin was found. The function's own
        ' value then decides the result.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If TwinsExist = True Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region


End Class
