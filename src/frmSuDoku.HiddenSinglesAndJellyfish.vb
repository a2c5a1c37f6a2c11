' Searches the candidate grid for two solving patterns and either reports at once that one exists
' or collects every match into the FlashHint array for a flashing hint. One pattern is a digit
' that fits only one open cell of a row, column or box; the other is a digit that appears exactly
' twice in each of four rows, or four columns, with positions that link into a closed chain. Both
' searches rebuild candidates one cell at a time through GetCellCandidates, which fills the shared
' CellValueTaken array, so each read of CellValueTaken must follow the call for the cell it refers
' to. Each search empties FlashHint and zeroes iFlashNoOfResults, then appends entries from index
' 1 upward. HighlightJellyfish runs the four-row search in display mode and, on success,
' StartHintFlasher starts the timer that shows what was collected.
Option Strict Off
Option Explicit On
Imports hssNET.GeneralFunctions
Imports hssNET.DAO_Interop
Imports System.Drawing.Color
Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Finds a digit that can go in only one open cell of a row, column or 3x3 box while that cell
	''' still has other candidates. With flgDisplayThem False it returns True at the first find and
	''' builds no hints. With True it scans all 27 units and records every find, so a cell that is
	''' the only place for a digit in more than one unit gets one entry per unit. The function
	''' returns True when anything was recorded.
	''' </summary>
	Private Function HiddenSinglesExist(ByVal flgDisplayThem As Boolean) As Boolean


		' Indexed by digit 1 to 9, with element 0 unused; for the unit being scanned, holds how
		' many open cells list that digit as a candidate.
		Dim cntCellValue() As Integer
		Dim row, col As Integer
		Dim x, y As Integer
		Dim cntMatchPoint, z As Integer
		Dim flgSuccess As Boolean
		ReDim cntCellValue(9)

		' Clearing both here keeps hints from an earlier search from being shown with these
		' results.
		iFlashNoOfResults = 0
		ResetFlashHint()


		' Every way out of the function restores the default cursor, including the three early
		' returns.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


		' Row pass: count each digit's candidate cells in the row, then locate the cells for
		' digits counted exactly once.
		For row = 1 To 9
			For z = 1 To 9
				cntCellValue(z) = 0
			Next z
			For col = 1 To 9
				' Only cells that are neither givens nor already filled are counted;
				' GetCellCandidates then leaves CellValueTaken(z) False for each digit still
				' possible there.
				If GridCellsFixed(col, row) = 0 Then
					If GridCells(col, row) = 0 Then
						Call GetCellCandidates(col, row)
						For z = 1 To 9
							If CellValueTaken(z) = False Then
								cntCellValue(z) = cntCellValue(z) + 1
							End If
						Next z
					End If
				End If
			Next col
			For z = 1 To 9
				' A count of one means the digit has a single possible cell in this row. The row
				' is scanned again to find it, and candidates are fetched again because the
				' counting loop overwrote CellValueTaken with each later cell's values.
				If cntCellValue(z) = 1 Then
					For col = 1 To 9
						If GridCellsFixed(col, row) = 0 Then
							If GridCells(col, row) = 0 Then
								Call GetCellCandidates(col, row)
								If CellValueTaken(z) = False Then
									' A cell whose only candidate is this digit is skipped, so
									' only cells that still show other candidates are reported.
									' Example: if 7 fits only the cell at column 3 of row 2 and
									' that cell's candidates are 3 and 7, it has two candidates
									' and is reported.
									If GetNoOfCandidates(col, row) > 1 Then
										If flgDisplayThem = False Then
											System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
											HiddenSinglesExist = True
											Exit Function
										End If
										iFlashNoOfResults = iFlashNoOfResults + 1
										' Each find is a one-cell hint; blue marks a find made in
										' a row, and the digit is passed on for candidate
										' highlighting.
										FlashHint(iFlashNoOfResults).Coord1_On = True
										FlashHint(iFlashNoOfResults).Coord1_X = col
										FlashHint(iFlashNoOfResults).Coord1_Y = row
										FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"
										Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, z)
										flgSuccess = True
									End If
								End If
							End If
						End If
					Next col
				End If
			Next z
		Next row

		' Column pass, the same two steps as the row pass with row and column swapped; finds are
		' marked orange.
		For col = 1 To 9
			For z = 1 To 9
				cntCellValue(z) = 0
			Next z
			For row = 1 To 9
				If GridCellsFixed(col, row) = 0 Then
					If GridCells(col, row) = 0 Then
						Call GetCellCandidates(col, row)
						For z = 1 To 9
							If CellValueTaken(z) = False Then
								cntCellValue(z) = cntCellValue(z) + 1
							End If
						Next z
					End If
				End If
			Next row
			For z = 1 To 9
				If cntCellValue(z) = 1 Then
					For row = 1 To 9
						If GridCellsFixed(col, row) = 0 Then
							If GridCells(col, row) = 0 Then
								Call GetCellCandidates(col, row)
								If CellValueTaken(z) = False Then
									If GetNoOfCandidates(col, row) > 1 Then
										If flgDisplayThem = False Then
											System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
											HiddenSinglesExist = True
											Exit Function
										End If
										iFlashNoOfResults = iFlashNoOfResults + 1
										FlashHint(iFlashNoOfResults).Coord1_On = True
										FlashHint(iFlashNoOfResults).Coord1_X = col
										FlashHint(iFlashNoOfResults).Coord1_Y = row
										FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"
										Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, z)
										flgSuccess = True
									End If
								End If
							End If
						End If
					Next row
				End If
			Next z
		Next col

		' Box pass: the Select maps cntMatchPoint 1 to 9 to each box's top-left cell, left to
		' right then top to bottom. For example, 6 gives x = 7 and y = 4, so the box covers
		' columns 7 to 9 and rows 4 to 6.
		For cntMatchPoint = 1 To 9
			Select Case cntMatchPoint
				Case 1 : x = 1 : y = 1
				Case 2 : x = 4 : y = 1
				Case 3 : x = 7 : y = 1
				Case 4 : x = 1 : y = 4
				Case 5 : x = 4 : y = 4
				Case 6 : x = 7 : y = 4
				Case 7 : x = 1 : y = 7
				Case 8 : x = 4 : y = 7
				Case 9 : x = 7 : y = 7
			End Select
			For z = 1 To 9
				cntCellValue(z) = 0
			Next z
			For col = x To x + 2
				For row = y To y + 2
					If GridCellsFixed(col, row) = 0 Then
						If GridCells(col, row) = 0 Then
							Call GetCellCandidates(col, row)
							For z = 1 To 9
								If CellValueTaken(z) = False Then
									cntCellValue(z) = cntCellValue(z) + 1
								End If
							Next z
						End If
					End If
				Next row
			Next col
			' Same locate step as for rows and columns, limited to the nine cells of the current
			' box.
			For z = 1 To 9
				If cntCellValue(z) = 1 Then
					For col = x To x + 2
						For row = y To y + 2
							If GridCellsFixed(col, row) = 0 Then
								If GridCells(col, row) = 0 Then
									Call GetCellCandidates(col, row)
									If CellValueTaken(z) = False Then
										If GetNoOfCandidates(col, row) > 1 Then
											If flgDisplayThem = False Then
												System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
												HiddenSinglesExist = True
												Exit Function
											End If
											iFlashNoOfResults = iFlashNoOfResults + 1
											FlashHint(iFlashNoOfResults).Coord1_On = True
											FlashHint(iFlashNoOfResults).Coord1_X = col
											FlashHint(iFlashNoOfResults).Coord1_Y = row
											' Yellow marks a find made in a box.
											FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Yellow"
											Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, z)
											flgSuccess = True
										End If
									End If
								End If
							End If
						Next row
					Next col
				End If
			Next z
		Next cntMatchPoint

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		' flgSuccess can only become True in display mode, because in test mode the first find
		' returns straight away.
		If flgSuccess = True Then
			HiddenSinglesExist = True
		Else
			HiddenSinglesExist = False
		End If
	End Function
	''' <summary>
	''' ReDim without Preserve discards every earlier entry and gives fresh default elements 0 to
	''' 1000; both searches write from index 1, leaving element 0 unused.
	''' </summary>
	Private Sub ResetFlashHint()

		ReDim FlashHint(1000)

	End Sub
	''' <summary>
	''' Runs the four-row and four-column search in display mode and either starts the flashing hint
	''' or tells the user nothing matched.
	''' </summary>
	Private Sub HighlightJellyfish()
		If JellyfishExists(True) = True Then
			' The busy flag is cleared on both branches, after the flasher has been started or
			' after the message box closes.
			flgCurrentlyBusySoIgnoreUserRequest = False
			Call StartHintFlasher()
		Else
			Call RefreshGridDisplay()
			' Flags.DeactivateCausedByMessageBox is True only while the modal MsgBox call is open.
			Flags.DeactivateCausedByMessageBox = True
			MsgBox("No Jellyfish were found.", MsgBoxStyle.Exclamation, "Hint")
			Flags.DeactivateCausedByMessageBox = False
			flgCurrentlyBusySoIgnoreUserRequest = False
		End If
	End Sub
	''' <summary>
	''' For one digit, finds four rows, or four columns, in which it is a candidate in exactly two
	''' cells, where those eight positions link row to row into a closed chain. Rows are taken in
	''' increasing order, so each set of four is tried once. With flgDisplayThem False it returns
	''' True at the first match; otherwise it records every match as an eight-cell hint. Unlike the
	''' single-cell search, cells are tested only for being empty, not for being givens.
	''' </summary>
	Private Function JellyfishExists(ByVal flgDisplayThem As Boolean) As Boolean


		' Each nesting level has its own counter array, so an inner row's counts never overwrite
		' the counts an outer loop is still stepping through.
		Dim cntCellValue1(9) As Integer
		Dim cntCellValue2(9) As Integer
		Dim cntCellValue3(9) As Integer
		Dim cntCellValue4(9) As Integer

		Dim row, col As Integer
		Dim rowB, rowC, rowD As Integer
		Dim colB, colC, colD As Integer
		Dim z, zB, zC, zD As Integer

		Dim valA, valB, valC, valD As Integer
		Dim xA, xB, xC, xD As Integer
		Dim yA, yB, yC, yD As Integer
		Dim xA1, xA2, xB1, xB2 As Integer
		Dim xC1, xC2, xD1, xD2 As Integer
		Dim yA1, yA2, yB1, yB2 As Integer
		Dim yC1, yC2, yD1, yD2 As Integer

		Dim flgResult, flgSuccess As Boolean

		Dim flgAlreadyFound As Boolean

		iFlashNoOfResults = 0
		ResetFlashHint()

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' Row pass: the outer row supplies the first of the four rows and the digit under test.
		For row = 1 To 9
			For z = 1 To 9
				cntCellValue1(z) = 0
			Next z
			For col = 1 To 9
				If GridCells(col, row) = 0 Then
					Call GetCellCandidates(col, row)
					For z = 1 To 9
						If CellValueTaken(z) = False Then
							cntCellValue1(z) = cntCellValue1(z) + 1
						End If
					Next z
				End If
			Next col
			For z = 1 To 9
				' Exactly two candidate cells are required, so each row contributes one pair of
				' columns.
				If cntCellValue1(z) = 2 Then
					valA = z
					yA = row
					flgAlreadyFound = False
					' The first cell holding the digit sets xA1 and any later one sets xA2; with a
					' count of two, xA1 is always the smaller column.
					For col = 1 To 9
						If GridCells(col, row) = 0 Then
							Call GetCellCandidates(col, row)
							If flgAlreadyFound = False Then
								If CellValueTaken(z) = False Then
									xA1 = col
									flgAlreadyFound = True
								End If
							Else
								If CellValueTaken(z) = False Then
									xA2 = col
									flgAlreadyFound = True
								End If
							End If
						End If
					Next col
					' Row 9 cannot start a set because no later rows remain, so the search moves
					' on to the next digit.
					If row = 9 Then GoTo Jellyfish_FinishB
					' Later rows start after the current one, keeping the four rows in increasing
					' order A, B, C, D.
					For rowB = row + 1 To 9
						For zB = 1 To 9
							cntCellValue2(zB) = 0
						Next zB
						For colB = 1 To 9
							If GridCells(colB, rowB) = 0 Then
								Call GetCellCandidates(colB, rowB)
								For zB = 1 To 9
									If CellValueTaken(zB) = False Then
										cntCellValue2(zB) = cntCellValue2(zB) + 1
									End If
								Next zB
							End If
						Next colB
						For zB = 1 To 9
							' Only the same digit as the first row is accepted, again with exactly
							' two cells.
							If cntCellValue2(zB) = 2 And zB = valA Then
								valB = zB
								yB = rowB
								flgAlreadyFound = False
								For colB = 1 To 9
									If GridCells(colB, rowB) = 0 Then
										Call GetCellCandidates(colB, rowB)
										If flgAlreadyFound = False Then
											If CellValueTaken(zB) = False Then
												xB1 = colB
												flgAlreadyFound = True
											End If
										Else
											If CellValueTaken(zB) = False Then
												xB2 = colB
												flgAlreadyFound = True
											End If
										End If
									End If
								Next colB
								' When the second row is row 9 there is no room for a third, so
								' the next digit is tried.
								If rowB = 9 Then GoTo Jellyfish_FinishC
								For rowC = rowB + 1 To 9
									For zC = 1 To 9
										cntCellValue3(zC) = 0
									Next zC
									For colC = 1 To 9
										If GridCells(colC, rowC) = 0 Then
											Call GetCellCandidates(colC, rowC)
											For zC = 1 To 9
												If CellValueTaken(zC) = False Then
													cntCellValue3(zC) = cntCellValue3(zC) + 1
												End If
											Next zC
										End If
									Next colC
									For zC = 1 To 9
										If cntCellValue3(zC) = 2 And zC = valB Then
											valC = zC
											yC = rowC
											flgAlreadyFound = False
											For colC = 1 To 9
												If GridCells(colC, rowC) = 0 Then
													Call GetCellCandidates(colC, rowC)
													If flgAlreadyFound = False Then
														If CellValueTaken(zC) = False Then
															xC1 = colC
															flgAlreadyFound = True
														End If
													Else
														If CellValueTaken(zC) = False Then
															xC2 = colC
															flgAlreadyFound = True
														End If
													End If
												End If
											Next colC
											' When the third row is row 9 there is no room for a
											' fourth, so the next digit is tried.
											If rowC = 9 Then GoTo Jellyfish_FinishD
											For rowD = rowC + 1 To 9
												For zD = 1 To 9
													cntCellValue4(zD) = 0
												Next zD
												For colD = 1 To 9
													If GridCells(colD, rowD) = 0 Then
														Call GetCellCandidates(colD, rowD)
														For zD = 1 To 9
															If CellValueTaken(zD) = False Then
																cntCellValue4(zD) = cntCellValue4(zD) + 1
															End If
														Next zD
													End If
												Next colD
												For zD = 1 To 9
													If cntCellValue4(zD) = 2 And zD = valC Then
														valD = zD
														yD = rowD
														flgAlreadyFound = False
														For colD = 1 To 9
															If GridCells(colD, rowD) = 0 Then
																Call GetCellCandidates(colD, rowD)
																If flgAlreadyFound = False Then
																	If CellValueTaken(zD) = False Then
																		xD1 = colD
																		flgAlreadyFound = True
																	End If
																Else
																	If CellValueTaken(zD) = False Then
																		xD2 = colD
																		flgAlreadyFound = True
																	End If
																End If
															End If
														Next colD
														' Every level has already required the same digit,
														' so this test holds whenever it is reached.
														If valA = valB And valB = valC And valC = valD Then
															' Each test below checks one way of pairing the
															' eight columns so every row shares one column with
															' one other row and the four rows close into a loop
															' over four columns. Example: A at columns 1 and 5,
															' B at 5 and 7, C at 7 and 9, D at 1 and 9 give xA1
															' = xD1, xA2 = xB1, xB2 = xC1 and xC2 = xD2, so the
															' first test sets flgResult. Later tests can only
															' set it, never clear it.
															flgResult = False
															If xA1 = xD1 Then
																If xA2 = xB1 Then
																	If xB2 = xC1 Then
																		If xC2 = xD2 Then flgResult = True
																	End If
																End If
															End If
															If xA1 = xD1 Then
																If xA2 = xB2 Then
																	If xB1 = xC2 Then
																		If xC1 = xD2 Then flgResult = True
																	End If
																End If
															End If
															If xA2 = xD2 Then
																If xA1 = xB1 Then
																	If xB2 = xC1 Then
																		If xC2 = xD1 Then flgResult = True
																	End If
																End If
															End If
															If xA2 = xD2 Then
																If xA1 = xB2 Then
																	If xB1 = xC2 Then
																		If xC1 = xD1 Then flgResult = True
																	End If
																End If
															End If
															If xA2 = xD2 Then
																If xA1 = xB2 Then
																	If xB1 = xC1 Then
																		If xC2 = xD1 Then flgResult = True
																	End If
																End If
															End If
															If xA2 = xC1 Then
																If xC2 = xD2 AndAlso xD1 = xB1 AndAlso xB2 = xA1 Then flgResult = True
															End If
															If xA2 = xB1 Then
																If xB2 = xC2 AndAlso xC1 = xD2 AndAlso xD1 = xA1 Then flgResult = True
															End If
															If xA2 = xC2 Then
																If xC1 = xD2 AndAlso xD1 = xB2 AndAlso xB1 = xA1 Then flgResult = True
															End If
															If xA2 = xB2 Then
																If xB1 = xC1 AndAlso xC2 = xD2 AndAlso xD1 = xA1 Then flgResult = True
															End If
															If xA2 = xD1 Then
																If xD2 = xB2 AndAlso xB1 = xC1 AndAlso xC2 = xA1 Then flgResult = True
															End If
															If xA2 = xD2 Then
																If xD1 = xC1 AndAlso xC2 = xB2 AndAlso xB1 = xA1 Then flgResult = True
															End If
															If xA2 = xD1 Then
																If xD2 = xB1 AndAlso xB2 = xC2 AndAlso xC1 = xA1 Then flgResult = True
															End If
															If flgResult = True Then
																' Test mode: the cursor is restored here because the
																' jump goes past the normal reset at the end.
																If flgDisplayThem = False Then
																	System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
																	JellyfishExists = True
																	GoTo Jellyfish_Finish
																End If
																' The hint lists the eight cells in order A1, A2,
																' B1, B2, C1, C2, D1, D2, all blue for a row match.
																iFlashNoOfResults = iFlashNoOfResults + 1
																FlashHint(iFlashNoOfResults).Coord1_On = True
																FlashHint(iFlashNoOfResults).Coord1_X = xA1
																FlashHint(iFlashNoOfResults).Coord1_Y = yA
																FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Blue"

																FlashHint(iFlashNoOfResults).Coord2_On = True
																FlashHint(iFlashNoOfResults).Coord2_X = xA2
																FlashHint(iFlashNoOfResults).Coord2_Y = yA
																FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Blue"

																FlashHint(iFlashNoOfResults).Coord3_On = True
																FlashHint(iFlashNoOfResults).Coord3_X = xB1
																FlashHint(iFlashNoOfResults).Coord3_Y = yB
																FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Blue"

																FlashHint(iFlashNoOfResults).Coord4_On = True
																FlashHint(iFlashNoOfResults).Coord4_X = xB2
																FlashHint(iFlashNoOfResults).Coord4_Y = yB
																FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Blue"

																FlashHint(iFlashNoOfResults).Coord5_On = True
																FlashHint(iFlashNoOfResults).Coord5_X = xC1
																FlashHint(iFlashNoOfResults).Coord5_Y = yC
																FlashHint(iFlashNoOfResults).Coord5_BackgroundColor = "Blue"

																FlashHint(iFlashNoOfResults).Coord6_On = True
																FlashHint(iFlashNoOfResults).Coord6_X = xC2
																FlashHint(iFlashNoOfResults).Coord6_Y = yC
																FlashHint(iFlashNoOfResults).Coord6_BackgroundColor = "Blue"

																FlashHint(iFlashNoOfResults).Coord7_On = True
																FlashHint(iFlashNoOfResults).Coord7_X = xD1
																FlashHint(iFlashNoOfResults).Coord7_Y = yD
																FlashHint(iFlashNoOfResults).Coord7_BackgroundColor = "Blue"

																FlashHint(iFlashNoOfResults).Coord8_On = True
																FlashHint(iFlashNoOfResults).Coord8_X = xD2
																FlashHint(iFlashNoOfResults).Coord8_Y = yD
																FlashHint(iFlashNoOfResults).Coord8_BackgroundColor = "Blue"

																' One digit is highlighted for the whole hint, since
																' all four rows share valA.
																Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, valA)
																flgSuccess = True
															End If
														End If
													End If
												Next zD
											Next rowD
										End If
' Landing points for the early jumps; each sits just before the Next of the digit loop one level
' out, so only that digit is abandoned.
Jellyfish_FinishD:
									Next zC
								Next rowC
							End If
Jellyfish_FinishC:
						Next zB
					Next rowB
				End If
Jellyfish_FinishB:
			Next z
		Next row

		' Column pass, a mirror of the row pass: xA to xD hold the four columns, and yA1 to yD2
		' hold the two rows within each.
		For col = 1 To 9
			For z = 1 To 9
				cntCellValue1(z) = 0
			Next z
			For row = 1 To 9
				If GridCells(col, row) = 0 Then
					Call GetCellCandidates(col, row)
					For z = 1 To 9
						If CellValueTaken(z) = False Then
							cntCellValue1(z) = cntCellValue1(z) + 1
						End If
					Next z
				End If
			Next row
			For z = 1 To 9
				If cntCellValue1(z) = 2 Then
					valA = z
					xA = col
					flgAlreadyFound = False
					' As in the row pass, the first matching row sets yA1 and any later one yA2,
					' so yA1 is the smaller row.
					For row = 1 To 9
						If GridCells(col, row) = 0 Then
							Call GetCellCandidates(col, row)
							If flgAlreadyFound = False Then
								If CellValueTaken(z) = False Then
									yA1 = row
									flgAlreadyFound = True
								End If
							Else
								If CellValueTaken(z) = False Then
									yA2 = row
									flgAlreadyFound = True
								End If
							End If
						End If
					Next row
					' Column 9 cannot start a set of four columns, so the next digit is tried.
					If col = 9 Then GoTo Jellyfish_Finish2B
					For colB = col + 1 To 9
						For zB = 1 To 9
							cntCellValue2(zB) = 0
						Next zB
						For rowB = 1 To 9
							If GridCells(colB, rowB) = 0 Then
								Call GetCellCandidates(colB, rowB)
								For zB = 1 To 9
									If CellValueTaken(zB) = False Then
										cntCellValue2(zB) = cntCellValue2(zB) + 1
									End If
								Next zB
							End If
						Next rowB
						For zB = 1 To 9
							If cntCellValue2(zB) = 2 And zB = valA Then
								valB = zB
								xB = colB
								flgAlreadyFound = False
								For rowB = 1 To 9
									If GridCells(colB, rowB) = 0 Then
										Call GetCellCandidates(colB, rowB)
										If flgAlreadyFound = False Then
											If CellValueTaken(zB) = False Then
												yB1 = rowB
												flgAlreadyFound = True
											End If
										Else
											If CellValueTaken(zB) = False Then
												yB2 = rowB
												flgAlreadyFound = True
											End If
										End If
									End If
								Next rowB
								' A second column of 9 leaves no room for a third.
								If colB = 9 Then GoTo Jellyfish_Finish2C
								For colC = colB + 1 To 9
									For zC = 1 To 9
										cntCellValue3(zC) = 0
									Next zC
									For rowC = 1 To 9
										If GridCells(colC, rowC) = 0 Then
											Call GetCellCandidates(colC, rowC)
											For zC = 1 To 9
												If CellValueTaken(zC) = False Then
													cntCellValue3(zC) = cntCellValue3(zC) + 1
												End If
											Next zC
										End If
									Next rowC
									For zC = 1 To 9
										If cntCellValue3(zC) = 2 And zC = valB Then
											valC = zC
											xC = colC
											flgAlreadyFound = False
											For rowC = 1 To 9
												If GridCells(colC, rowC) = 0 Then
													Call GetCellCandidates(colC, rowC)
													If flgAlreadyFound = False Then
														If CellValueTaken(zC) = False Then
															yC1 = rowC
															flgAlreadyFound = True
														End If
													Else
														If CellValueTaken(zC) = False Then
															yC2 = rowC
															flgAlreadyFound = True
														End If
													End If
												End If
											Next rowC
											' A third column of 9 leaves no room for a fourth.
											If colC = 9 Then GoTo Jellyfish_Finish2D
											For colD = colC + 1 To 9
												For zD = 1 To 9
													cntCellValue4(zD) = 0
												Next zD
												For rowD = 1 To 9
													If GridCells(colD, rowD) = 0 Then
														Call GetCellCandidates(colD, rowD)
														For zD = 1 To 9
															If CellValueTaken(zD) = False Then
																cntCellValue4(zD) = cntCellValue4(zD) + 1
															End If
														Next zD
													End If
												Next rowD
												For zD = 1 To 9
													If cntCellValue4(zD) = 2 And zD = valC Then
														valD = zD
														xD = colD
														flgAlreadyFound = False
														For rowD = 1 To 9
															If GridCells(colD, rowD) = 0 Then
																Call GetCellCandidates(colD, rowD)
																If flgAlreadyFound = False Then
																	If CellValueTaken(zD) = False Then
																		yD1 = rowD
																		flgAlreadyFound = True
																	End If
																Else
																	If CellValueTaken(zD) = False Then
																		yD2 = rowD
																		flgAlreadyFound = True
																	End If
																End If
															End If
														Next rowD
														If valA = valB And valB = valC And valC = valD Then
															' The same loop tests as the row pass, applied to
															' rows. Example: column A at rows 2 and 6, B at 6
															' and 8, C at 8 and 9, D at 2 and 9 meet the first
															' test.
															flgResult = False
															If yA1 = yD1 Then
																If yA2 = yB1 Then
																	If yB2 = yC1 Then
																		If yC2 = yD2 Then flgResult = True
																	End If
																End If
															End If
															If yA1 = yD1 Then
																If yA2 = yB2 Then
																	If yB1 = yC2 Then
																		If yC1 = yD2 Then flgResult = True
																	End If
																End If
															End If
															If yA2 = yD2 Then
																If yA1 = yB1 Then
																	If yB2 = yC1 Then
																		If yC2 = yD1 Then flgResult = True
																	End If
																End If
															End If
															If yA2 = yD2 Then
																If yA1 = yB2 Then
																	If yB1 = yC2 Then
																		If yC1 = yD1 Then flgResult = True
																	End If
																End If
															End If
															If yA2 = yD2 Then
																If yA1 = yB2 Then
																	If yB1 = yC1 Then
																		If yC2 = yD1 Then flgResult = True
																	End If
																End If
															End If
															If yA2 = yC1 Then
																If yC2 = yD2 AndAlso yD1 = yB1 AndAlso yB2 = yA1 Then flgResult = True
															End If
															If yA2 = yB1 Then
																If yB2 = yC2 AndAlso yC1 = yD2 AndAlso yD1 = yA1 Then flgResult = True
															End If
															If yA2 = yC2 Then
																If yC1 = yD2 AndAlso yD1 = yB2 AndAlso yB1 = yA1 Then flgResult = True
															End If
															If yA2 = yB2 Then
																If yB1 = yC1 AndAlso yC2 = yD2 AndAlso yD1 = yA1 Then flgResult = True
															End If
															If yA2 = yD1 Then
																If yD2 = yB2 AndAlso yB1 = yC1 AndAlso yC2 = yA1 Then flgResult = True
															End If
															If yA2 = yD2 Then
																If yD1 = yC1 AndAlso yC2 = yB2 AndAlso yB1 = yA1 Then flgResult = True
															End If
															If yA2 = yD1 Then
																If yD2 = yB1 AndAlso yB2 = yC2 AndAlso yC1 = yA1 Then flgResult = True
															End If
															If flgResult = True Then
																' Test mode: restore the cursor before jumping past
																' the final reset.
																If flgDisplayThem = False Then
																	System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
																	JellyfishExists = True
																	GoTo Jellyfish_Finish
																End If
																' Same eight-cell layout as the row pass, in orange
																' to mark a column match; Y being set before X has
																' no effect.
																iFlashNoOfResults = iFlashNoOfResults + 1
																FlashHint(iFlashNoOfResults).Coord1_On = True
																FlashHint(iFlashNoOfResults).Coord1_Y = yA1
																FlashHint(iFlashNoOfResults).Coord1_X = xA
																FlashHint(iFlashNoOfResults).Coord1_BackgroundColor = "Orange"

																FlashHint(iFlashNoOfResults).Coord2_On = True
																FlashHint(iFlashNoOfResults).Coord2_Y = yA2
																FlashHint(iFlashNoOfResults).Coord2_X = xA
																FlashHint(iFlashNoOfResults).Coord2_BackgroundColor = "Orange"

																FlashHint(iFlashNoOfResults).Coord3_On = True
																FlashHint(iFlashNoOfResults).Coord3_Y = yB1
																FlashHint(iFlashNoOfResults).Coord3_X = xB
																FlashHint(iFlashNoOfResults).Coord3_BackgroundColor = "Orange"

																FlashHint(iFlashNoOfResults).Coord4_On = True
																FlashHint(iFlashNoOfResults).Coord4_Y = yB2
																FlashHint(iFlashNoOfResults).Coord4_X = xB
																FlashHint(iFlashNoOfResults).Coord4_BackgroundColor = "Orange"

																FlashHint(iFlashNoOfResults).Coord5_On = True
																FlashHint(iFlashNoOfResults).Coord5_Y = yC1
																FlashHint(iFlashNoOfResults).Coord5_X = xC
																FlashHint(iFlashNoOfResults).Coord5_BackgroundColor = "Orange"

																FlashHint(iFlashNoOfResults).Coord6_On = True
																FlashHint(iFlashNoOfResults).Coord6_Y = yC2
																FlashHint(iFlashNoOfResults).Coord6_X = xC
																FlashHint(iFlashNoOfResults).Coord6_BackgroundColor = "Orange"

																FlashHint(iFlashNoOfResults).Coord7_On = True
																FlashHint(iFlashNoOfResults).Coord7_Y = yD1
																FlashHint(iFlashNoOfResults).Coord7_X = xD
																FlashHint(iFlashNoOfResults).Coord7_BackgroundColor = "Orange"

																FlashHint(iFlashNoOfResults).Coord8_On = True
																FlashHint(iFlashNoOfResults).Coord8_Y = yD2
																FlashHint(iFlashNoOfResults).Coord8_X = xD
																FlashHint(iFlashNoOfResults).Coord8_BackgroundColor = "Orange"

																Call SetAFlashHintCandidateHighlightFlag(iFlashNoOfResults, valA)
																flgSuccess = True
															End If
														End If
													End If
												Next zD
											Next colD
										End If
Jellyfish_Finish2D:
									Next zC
								Next colC
							End If
Jellyfish_Finish2C:
						Next zB
					Next colB
				End If
Jellyfish_Finish2B:
			Next z
		Next col


		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		' Reached only after both passes finish in display mode, or in test mode when nothing
		' matched.
		If flgSuccess = True Then
			JellyfishExists = True
		Else
			JellyfishExists = False
		End If
' Target of the test-mode early exit, which has already set the result and restored the cursor.
Jellyfish_Finish:
	End Function
	''' <summary>
	''' Prepares the state the flash timer uses and then enables it, so the counter, status and
	''' refresh flag are set before the first tick.
	''' </summary>
	Private Sub StartHintFlasher()

		' Interval in milliseconds between timer ticks.
		timFlashHint.Interval = 400
		strMediaStatus = "PLAY"
		iFlashCounter = 0
		Flags.GridNeedsARefresh = True
		timFlashHint.Enabled = True

	End Sub
End Class
