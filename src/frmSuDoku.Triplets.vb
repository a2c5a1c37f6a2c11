' Detects naked triples in a Sudoku grid: three unsolved cells in one line or 3x3 box whose
' candidates, taken together, hold exactly three values. TripletsExist runs three passes in turn:
' one with y1 held fixed, one with x held fixed, then the nine boxes. Each pass repeats the same
' collect-then-compare routine. For each unit it gathers the cells with two or three candidates
' into a local array, then tests every unordered group of three of them by taking the union of
' their candidate flags. In display mode every match is appended to the shared FlashHint array,
' counted by iFlashNoOfResults, with one colour per pass; otherwise the first match ends the
' search at once.
Option Strict Off
Option Explicit On

Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns True when at least one triple is found. With flgDisplayThem False it stops at the
	''' first triple and never writes to FlashHint. With True it scans all 27 units and records
	''' every triple before returning. It relies on GridCells, GetNoOfCandidates and
	''' GetCellCandidates describing the current board.
	''' </summary>
	Private Function TripletsExist(ByVal flgDisplayThem As Boolean) As Boolean
		'Find three Cells that share the same three values in their Candidates.
		'Can set or not set the background colour of the cells
		'Return TRUE if exist (or in the case of not displaying them, what you wish)
		'Return FALSE otherwise
		
		'****************
		' ROWS
		'***************
		iFlashNoOfResults = 0
		' The hint list is cleared and the counter zeroed before any pass, so FlashHint entries 1
		' to iFlashNoOfResults belong to this call only, even in query mode where nothing is
		' added.
		ResetFlashHint()
		' The wait cursor is set back to the default on each way out: at the three early returns
		' and at the end.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Dim lR As Integer
		Dim y1 As Integer
		Dim lC1 As Integer
		Dim lC2 As Integer
		Dim lC3 As Integer
		Dim lGrid As Integer
		' Holds the qualifying cells of the unit being scanned, in slots 1 to Count; slot 0 is not
		' used. A unit has nine cells, so Count can reach 9, which is the top index.
		Dim arCandidates(9) As Candidate
		Dim x As Integer
		'UPGRADE_NOTE: NoOfCandidates was upgraded to NoOfCandidates_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Dim NoOfCandidates_Renamed As Integer
		' Number of cells collected for the current unit; it is also the upper bound of the triple
		' loops.
		Dim Count As Integer
		' Scratch record holding the union of the candidate flags of the three cells under test;
		' only its c1 to c9 fields are used.
		Dim arNewCell As Candidate
		' Set in display mode whenever a triple is recorded; it alone decides the final return
		' value.
		Dim HintWasFound As Boolean
		
		' Pass labelled ROWS: y1 stays fixed while x runs 1 to 9 across the cells.
		For y1 = 1 To 9
			
			' ReDim without Preserve gives a fresh all-False array, so marks left by the previous
			' unit cannot hide triples in this one. Indices run 0 to 9, covering Count up to 9.
			ReDim ComboTested3(9, 9, 9)
			Count = 0
			
			'initialise the array as false for non-existent candidates
			For lC1 = 1 To 9
				' Only the candidate flags need clearing. The fill below only ever sets flags to
				' True, and X and Y are overwritten for each slot that is filled, so stale slots
				' beyond Count are never read.
				arCandidates(lC1).c1 = False
				arCandidates(lC1).c2 = False
				arCandidates(lC1).c3 = False
				arCandidates(lC1).c4 = False
				arCandidates(lC1).c5 = False
				arCandidates(lC1).c6 = False
				arCandidates(lC1).c7 = False
				arCandidates(lC1).c8 = False
				arCandidates(lC1).c9 = False
			Next lC1
			
			For x = 1 To 9
				' Solved cells (non-zero value) are skipped; only empty cells can take part.
				If GridCells(x, y1) = 0 Then
					NoOfCandidates_Renamed = GetNoOfCandidates(x, y1)
					' A cell with four or more candidates cannot belong to a group whose union is
					' three values, and single-candidate cells are left out, so only cells with
					' two or three candidates are kept.
					If NoOfCandidates_Renamed >= 2 And NoOfCandidates_Renamed <= 3 Then
						'start filling the array with the x coordinates that are true for
						Count = Count + 1
						' GetCellCandidates fills CellValueTaken for this cell. A False entry for
						' n is read as n still being a candidate, and that sets flag cN.
						GetCellCandidates(x, y1)
						arCandidates(Count).X = x
						arCandidates(Count).Y = y1
						If Not CellValueTaken(1) Then
							arCandidates(Count).c1 = True
						End If
						If Not CellValueTaken(2) Then
							arCandidates(Count).c2 = True
						End If
						If Not CellValueTaken(3) Then
							arCandidates(Count).c3 = True
						End If
						If Not CellValueTaken(4) Then
							arCandidates(Count).c4 = True
						End If
						If Not CellValueTaken(5) Then
							arCandidates(Count).c5 = True
						End If
						If Not CellValueTaken(6) Then
							arCandidates(Count).c6 = True
						End If
						If Not CellValueTaken(7) Then
							arCandidates(Count).c7 = True
						End If
						If Not CellValueTaken(8) Then
							arCandidates(Count).c8 = True
						End If
						If Not CellValueTaken(9) Then
							arCandidates(Count).c9 = True
						End If
					End If
				End If
			Next x
			
			'deal with this value of y1
			If Count >= 3 Then
				'systematically compare them to
				'see if candidates found are the same. If so return a line.
				For lC1 = 1 To Count
					' The three nested loops visit every ordered triple of slots; ComboTested3
					' collapses the six orderings of one group into a single test.
					For lC2 = 1 To Count
						For lC3 = 1 To Count
							' Discards triples that reuse a slot, so three different cells are
							' always compared.
							If lC1 <> lC2 And lC2 <> lC3 And lC1 <> lC3 Then
								If ComboTested3(lC1, lC2, lC3) = False Then
									'In the case of 1, 2, 3, this cell need never be checked with the others
									ComboTested3(lC1, lC2, lC3) = True
									' Marking all six permutations means that, once slots 1,2,3
									' are tested, the orders 1,3,2 and 2,1,3 and the rest are
									' skipped when the loops reach them later.
									ComboTested3(lC1, lC3, lC2) = True
									ComboTested3(lC2, lC3, lC1) = True
									ComboTested3(lC2, lC1, lC3) = True
									ComboTested3(lC3, lC1, lC2) = True
									ComboTested3(lC3, lC2, lC1) = True
									' arNewCell is reused across triples, so it must be cleared
									' before each union.
									arNewCell.c1 = False
									arNewCell.c2 = False
									arNewCell.c3 = False
									arNewCell.c4 = False
									arNewCell.c5 = False
									arNewCell.c6 = False
									arNewCell.c7 = False
									arNewCell.c8 = False
									arNewCell.c9 = False
									
									' Each value is set if any of the three cells lists it, which
									' builds the union of their candidates.
									If arCandidates(lC1).c1 Then arNewCell.c1 = True
									If arCandidates(lC2).c1 Then arNewCell.c1 = True
									If arCandidates(lC3).c1 Then arNewCell.c1 = True
									If arCandidates(lC1).c2 Then arNewCell.c2 = True
									If arCandidates(lC2).c2 Then arNewCell.c2 = True
									If arCandidates(lC3).c2 Then arNewCell.c2 = True
									If arCandidates(lC1).c3 Then arNewCell.c3 = True
									If arCandidates(lC2).c3 Then arNewCell.c3 = True
									If arCandidates(lC3).c3 Then arNewCell.c3 = True
									If arCandidates(lC1).c4 Then arNewCell.c4 = True
									If arCandidates(lC2).c4 Then arNewCell.c4 = True
									If arCandidates(lC3).c4 Then arNewCell.c4 = True
									If arCandidates(lC1).c5 Then arNewCell.c5 = True
									If arCandidates(lC2).c5 Then arNewCell.c5 = True
									If arCandidates(lC3).c5 Then arNewCell.c5 = True
									If arCandidates(lC1).c6 Then arNewCell.c6 = True
									If arCandidates(lC2).c6 Then arNewCell.c6 = True
									If arCandidates(lC3).c6 Then arNewCell.c6 = True
									If arCandidates(lC1).c7 Then arNewCell.c7 = True
									If arCandidates(lC2).c7 Then arNewCell.c7 = True
									If arCandidates(lC3).c7 Then arNewCell.c7 = True
									If arCandidates(lC1).c8 Then arNewCell.c8 = True
									If arCandidates(lC2).c8 Then arNewCell.c8 = True
									If arCandidates(lC3).c8 Then arNewCell.c8 = True
									If arCandidates(lC1).c9 Then arNewCell.c9 = True
									If arCandidates(lC2).c9 Then arNewCell.c9 = True
									If arCandidates(lC3).c9 Then arNewCell.c9 = True
									
									' Counts how many distinct values the union holds. Example:
									' cells {1,2}, {2,3} and {1,3} give a union of 1,2,3 and a
									' count of 3, so they form a triple. Cells {1,2}, {1,2} and
									' {4,5} give 4 and are rejected.
									NoOfCandidates_Renamed = 0
									If arNewCell.c1 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c2 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c3 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c4 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c5 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c6 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c7 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c8 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c9 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									
									' Exactly three is required, so a union of two values, such as
									' three copies of {1,2}, is rejected here as well.
									If NoOfCandidates_Renamed = 3 Then
										If flgDisplayThem Then
											' Hints are appended from index 1 upward. Each entry
											' stores all three coordinates so the cells can be
											' highlighted together.
											iFlashNoOfResults = iFlashNoOfResults + 1
											FlashHint(iFlashNoOfResults).Coord1_On = True
											FlashHint(iFlashNoOfResults).Coord1_X = arCandidates(lC1).X
											FlashHint(iFlashNoOfResults).Coord1_Y = arCandidates(lC1).Y
											' Blue marks triples from the y1-fixed pass; the
											' x-fixed pass uses Orange and the box pass uses
											' Yellow.
											FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"
											FlashHint(iFlashNoOfResults).Coord2_On = True
											FlashHint(iFlashNoOfResults).Coord2_X = arCandidates(lC2).X
											FlashHint(iFlashNoOfResults).Coord2_Y = arCandidates(lC2).Y
											FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"
											FlashHint(iFlashNoOfResults).Coord3_On = True
											FlashHint(iFlashNoOfResults).Coord3_X = arCandidates(lC3).X
											FlashHint(iFlashNoOfResults).Coord3_Y = arCandidates(lC3).Y
											FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Blue"
											HintWasFound = True
										Else
											' In query mode the first triple is enough, so the
											' cursor is restored and the function returns at once
											' without recording anything.
											System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
											TripletsExist = True
											Exit Function
										End If
									End If
								End If
							End If
						Next lC3
					Next lC2
				Next lC1
			End If
		Next y1
		
		'****************
		' COLUMNS
		'***************
		For x = 1 To 9
			
			' Pass labelled COLUMNS: x now stays fixed and y1 runs through the cells. Otherwise
			' the steps mirror the first pass, and the array is cleared again for the same reason.
			ReDim ComboTested3(9, 9, 9)
			Count = 0
			
			'initialise the array as false for non-existent candidates
			For lC1 = 1 To 9
				arCandidates(lC1).c1 = False
				arCandidates(lC1).c2 = False
				arCandidates(lC1).c3 = False
				arCandidates(lC1).c4 = False
				arCandidates(lC1).c5 = False
				arCandidates(lC1).c6 = False
				arCandidates(lC1).c7 = False
				arCandidates(lC1).c8 = False
				arCandidates(lC1).c9 = False
			Next lC1
			
			' The inner loop varies y1, so the collected slots hold the cells that share this x.
			For y1 = 1 To 9
				If GridCells(x, y1) = 0 Then
					NoOfCandidates_Renamed = GetNoOfCandidates(x, y1)
					If NoOfCandidates_Renamed >= 2 And NoOfCandidates_Renamed <= 3 Then
						'start filling the array with the x coordinates that are true for
						Count = Count + 1
						GetCellCandidates(x, y1)
						arCandidates(Count).X = x
						arCandidates(Count).Y = y1
						If Not CellValueTaken(1) Then
							arCandidates(Count).c1 = True
						End If
						If Not CellValueTaken(2) Then
							arCandidates(Count).c2 = True
						End If
						If Not CellValueTaken(3) Then
							arCandidates(Count).c3 = True
						End If
						If Not CellValueTaken(4) Then
							arCandidates(Count).c4 = True
						End If
						If Not CellValueTaken(5) Then
							arCandidates(Count).c5 = True
						End If
						If Not CellValueTaken(6) Then
							arCandidates(Count).c6 = True
						End If
						If Not CellValueTaken(7) Then
							arCandidates(Count).c7 = True
						End If
						If Not CellValueTaken(8) Then
							arCandidates(Count).c8 = True
						End If
						If Not CellValueTaken(9) Then
							arCandidates(Count).c9 = True
						End If
					End If
				End If
			Next y1
			
			'deal with this value of x
			If Count >= 3 Then
				'systematically compare them to
				'see if candidates found are the same. If so return a line.
				For lC1 = 1 To Count
					For lC2 = 1 To Count
						For lC3 = 1 To Count
							' Same distinct-slot and permutation rule as in the first pass.
							If lC1 <> lC2 And lC2 <> lC3 And lC1 <> lC3 Then
								If ComboTested3(lC1, lC2, lC3) = False Then
									'In the case of 1, 2, 3, this cell need never be checked with the others
									ComboTested3(lC1, lC2, lC3) = True
									ComboTested3(lC1, lC3, lC2) = True
									ComboTested3(lC2, lC3, lC1) = True
									ComboTested3(lC2, lC1, lC3) = True
									ComboTested3(lC3, lC1, lC2) = True
									ComboTested3(lC3, lC2, lC1) = True
									arNewCell.c1 = False
									arNewCell.c2 = False
									arNewCell.c3 = False
									arNewCell.c4 = False
									arNewCell.c5 = False
									arNewCell.c6 = False
									arNewCell.c7 = False
									arNewCell.c8 = False
									arNewCell.c9 = False
									
									If arCandidates(lC1).c1 Then arNewCell.c1 = True
									If arCandidates(lC2).c1 Then arNewCell.c1 = True
									If arCandidates(lC3).c1 Then arNewCell.c1 = True
									If arCandidates(lC1).c2 Then arNewCell.c2 = True
									If arCandidates(lC2).c2 Then arNewCell.c2 = True
									If arCandidates(lC3).c2 Then arNewCell.c2 = True
									If arCandidates(lC1).c3 Then arNewCell.c3 = True
									If arCandidates(lC2).c3 Then arNewCell.c3 = True
									If arCandidates(lC3).c3 Then arNewCell.c3 = True
									If arCandidates(lC1).c4 Then arNewCell.c4 = True
									If arCandidates(lC2).c4 Then arNewCell.c4 = True
									If arCandidates(lC3).c4 Then arNewCell.c4 = True
									If arCandidates(lC1).c5 Then arNewCell.c5 = True
									If arCandidates(lC2).c5 Then arNewCell.c5 = True
									If arCandidates(lC3).c5 Then arNewCell.c5 = True
									If arCandidates(lC1).c6 Then arNewCell.c6 = True
									If arCandidates(lC2).c6 Then arNewCell.c6 = True
									If arCandidates(lC3).c6 Then arNewCell.c6 = True
									If arCandidates(lC1).c7 Then arNewCell.c7 = True
									If arCandidates(lC2).c7 Then arNewCell.c7 = True
									If arCandidates(lC3).c7 Then arNewCell.c7 = True
									If arCandidates(lC1).c8 Then arNewCell.c8 = True
									If arCandidates(lC2).c8 Then arNewCell.c8 = True
									If arCandidates(lC3).c8 Then arNewCell.c8 = True
									If arCandidates(lC1).c9 Then arNewCell.c9 = True
									If arCandidates(lC2).c9 Then arNewCell.c9 = True
									If arCandidates(lC3).c9 Then arNewCell.c9 = True
									
									NoOfCandidates_Renamed = 0
									If arNewCell.c1 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c2 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c3 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c4 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c5 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c6 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c7 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c8 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c9 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									
									If NoOfCandidates_Renamed = 3 Then
										If flgDisplayThem Then
											iFlashNoOfResults = iFlashNoOfResults + 1
											FlashHint(iFlashNoOfResults).Coord1_On = True
											FlashHint(iFlashNoOfResults).Coord1_X = arCandidates(lC1).X
											FlashHint(iFlashNoOfResults).Coord1_Y = arCandidates(lC1).Y
											' Orange marks triples found with x fixed.
											FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"
											FlashHint(iFlashNoOfResults).Coord2_On = True
											FlashHint(iFlashNoOfResults).Coord2_X = arCandidates(lC2).X
											FlashHint(iFlashNoOfResults).Coord2_Y = arCandidates(lC2).Y
											FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"
											FlashHint(iFlashNoOfResults).Coord3_On = True
											FlashHint(iFlashNoOfResults).Coord3_X = arCandidates(lC3).X
											FlashHint(iFlashNoOfResults).Coord3_Y = arCandidates(lC3).Y
											FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Orange"
											HintWasFound = True
										Else
											' Early exit for query mode, as in the first pass.
											System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
											TripletsExist = True
											Exit Function
										End If
									End If
								End If
							End If
						Next lC3
					Next lC2
				Next lC1
			End If
		Next x
		
		'****************
		' GRIDS
		'***************
		
		For lGrid = 1 To 9
			' Maps the box number to its top-left corner: lR is the starting x and lC2 the
			' starting y1. Boxes 1 to 3 step x through 1, 4 and 7 at y1 = 1, then boxes 4 to 6 and
			' 7 to 9 repeat this at y1 = 4 and y1 = 7. Example: box 6 starts at x 7, y1 4 and
			' covers x 7-9, y1 4-6.
			Select Case lGrid
				Case 1
					lR = 1
					lC2 = 1
				Case 2
					lR = 4
					lC2 = 1
				Case 3
					lR = 7
					lC2 = 1
				Case 4
					lR = 1
					lC2 = 4
				Case 5
					lR = 4
					lC2 = 4
				Case 6
					lR = 7
					lC2 = 4
				Case 7
					lR = 1
					lC2 = 7
				Case 8
					lR = 4
					lC2 = 7
				Case 9
					lR = 7
					lC2 = 7
			End Select
			
			' Cleared for each box, as in the line passes.
			ReDim ComboTested3(9, 9, 9)
			
			Count = 0
			
			'initialise the array as false for non-existent candidates
			For lC1 = 1 To 9
				arCandidates(lC1).c1 = False
				arCandidates(lC1).c2 = False
				arCandidates(lC1).c3 = False
				arCandidates(lC1).c4 = False
				arCandidates(lC1).c5 = False
				arCandidates(lC1).c6 = False
				arCandidates(lC1).c7 = False
				arCandidates(lC1).c8 = False
				arCandidates(lC1).c9 = False
			Next lC1
			
			' The box scan reads lC2 as the y1 origin. It must finish before the comparison loop
			' below reuses lC2 as a slot index.
			For x = lR To lR + 2
				For y1 = lC2 To lC2 + 2
					If GridCells(x, y1) = 0 Then
						NoOfCandidates_Renamed = GetNoOfCandidates(x, y1)
						If NoOfCandidates_Renamed >= 2 And NoOfCandidates_Renamed <= 3 Then
							'start filling the array with the x coordinates that are true for
							Count = Count + 1
							GetCellCandidates(x, y1)
							arCandidates(Count).X = x
							arCandidates(Count).Y = y1
							If Not CellValueTaken(1) Then
								arCandidates(Count).c1 = True
							End If
							If Not CellValueTaken(2) Then
								arCandidates(Count).c2 = True
							End If
							If Not CellValueTaken(3) Then
								arCandidates(Count).c3 = True
							End If
							If Not CellValueTaken(4) Then
								arCandidates(Count).c4 = True
							End If
							If Not CellValueTaken(5) Then
								arCandidates(Count).c5 = True
							End If
							If Not CellValueTaken(6) Then
								arCandidates(Count).c6 = True
							End If
							If Not CellValueTaken(7) Then
								arCandidates(Count).c7 = True
							End If
							If Not CellValueTaken(8) Then
								arCandidates(Count).c8 = True
							End If
							If Not CellValueTaken(9) Then
								arCandidates(Count).c9 = True
							End If
						End If
					End If
				Next y1
			Next x
			
			'deal with this grid
			If Count >= 3 Then
				'systematically compare them to
				'see if candidates found are the same. If so return a line.
				For lC1 = 1 To Count
					' From here lC2 is a slot index. Its box-origin value is no longer needed
					' because the box's cells are already in arCandidates.
					For lC2 = 1 To Count
						For lC3 = 1 To Count
							If lC1 <> lC2 And lC2 <> lC3 And lC1 <> lC3 Then
								If ComboTested3(lC1, lC2, lC3) = False Then
									'In the case of 1, 2, 3, this cell need never be checked with the others
									ComboTested3(lC1, lC2, lC3) = True
									ComboTested3(lC1, lC3, lC2) = True
									ComboTested3(lC2, lC3, lC1) = True
									ComboTested3(lC2, lC1, lC3) = True
									ComboTested3(lC3, lC1, lC2) = True
									ComboTested3(lC3, lC2, lC1) = True
									
									arNewCell.c1 = False
									arNewCell.c2 = False
									arNewCell.c3 = False
									arNewCell.c4 = False
									arNewCell.c5 = False
									arNewCell.c6 = False
									arNewCell.c7 = False
									arNewCell.c8 = False
									arNewCell.c9 = False
									
									If arCandidates(lC1).c1 Then arNewCell.c1 = True
									If arCandidates(lC2).c1 Then arNewCell.c1 = True
									If arCandidates(lC3).c1 Then arNewCell.c1 = True
									If arCandidates(lC1).c2 Then arNewCell.c2 = True
									If arCandidates(lC2).c2 Then arNewCell.c2 = True
									If arCandidates(lC3).c2 Then arNewCell.c2 = True
									If arCandidates(lC1).c3 Then arNewCell.c3 = True
									If arCandidates(lC2).c3 Then arNewCell.c3 = True
									If arCandidates(lC3).c3 Then arNewCell.c3 = True
									If arCandidates(lC1).c4 Then arNewCell.c4 = True
									If arCandidates(lC2).c4 Then arNewCell.c4 = True
									If arCandidates(lC3).c4 Then arNewCell.c4 = True
									If arCandidates(lC1).c5 Then arNewCell.c5 = True
									If arCandidates(lC2).c5 Then arNewCell.c5 = True
									If arCandidates(lC3).c5 Then arNewCell.c5 = True
									If arCandidates(lC1).c6 Then arNewCell.c6 = True
									If arCandidates(lC2).c6 Then arNewCell.c6 = True
									If arCandidates(lC3).c6 Then arNewCell.c6 = True
									If arCandidates(lC1).c7 Then arNewCell.c7 = True
									If arCandidates(lC2).c7 Then arNewCell.c7 = True
									If arCandidates(lC3).c7 Then arNewCell.c7 = True
									If arCandidates(lC1).c8 Then arNewCell.c8 = True
									If arCandidates(lC2).c8 Then arNewCell.c8 = True
									If arCandidates(lC3).c8 Then arNewCell.c8 = True
									If arCandidates(lC1).c9 Then arNewCell.c9 = True
									If arCandidates(lC2).c9 Then arNewCell.c9 = True
									If arCandidates(lC3).c9 Then arNewCell.c9 = True
									
									NoOfCandidates_Renamed = 0
									If arNewCell.c1 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c2 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c3 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c4 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c5 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c6 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c7 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c8 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									If arNewCell.c9 Then NoOfCandidates_Renamed = NoOfCandidates_Renamed + 1
									
									' Triples within one box are highlighted in Yellow.
									If NoOfCandidates_Renamed = 3 Then
										If flgDisplayThem Then
											iFlashNoOfResults = iFlashNoOfResults + 1
											FlashHint(iFlashNoOfResults).Coord1_On = True
											FlashHint(iFlashNoOfResults).Coord1_X = arCandidates(lC1).X
											FlashHint(iFlashNoOfResults).Coord1_Y = arCandidates(lC1).Y
											FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Yellow"
											FlashHint(iFlashNoOfResults).Coord2_On = True
											FlashHint(iFlashNoOfResults).Coord2_X = arCandidates(lC2).X
											FlashHint(iFlashNoOfResults).Coord2_Y = arCandidates(lC2).Y
											FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Yellow"
											FlashHint(iFlashNoOfResults).Coord3_On = True
											FlashHint(iFlashNoOfResults).Coord3_X = arCandidates(lC3).X
											FlashHint(iFlashNoOfResults).Coord3_Y = arCandidates(lC3).Y
											FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Yellow"
											HintWasFound = True
										Else
											' Last early exit for query mode.
											System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
											TripletsExist = True
											Exit Function
										End If
									End If
								End If
							End If
						Next lC3
					Next lC2
				Next lC1
			End If
		Next lGrid
		
		' Reached only when no early return happened. In query mode this means no triple exists,
		' so HintWasFound is still False. In display mode HintWasFound reports whether any hint
		' was recorded.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		If HintWasFound Then
			TripletsExist = True
		Else
			TripletsExist = False
		End If
	End Function
End Class
