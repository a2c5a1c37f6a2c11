' Generates a new game at the chosen level and solves it in the same call, so the puzzle is ready
' to play. CreateNewOriginalSuDokuUsingSelectedLevel checks the trial state and resets game state.
' It then draws random values, and CreateNewPuzzle uses them to relabel and reorient a base grid
' into GridCells and OriginalSuDoku. ReadProblem copies that grid into the string grid cur.
' SolveProblem then fills it by propagation (TryToSolve, MakeAPass and the Doooo routines) and by
' backtracking (WalkTree, WalkTree2), with per-level snapshots. The solver routines pass data
' through shared fields (i, j, k, x, y, p, q, f, w, m, z, Entries) rather than parameters, so the
' order of calls and assignments matters.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Drawing.Imaging.ImageFormat
Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    'NEW
    Private Sub CreateNewOriginalSuDokuUsingSelectedLevel(ByVal intLevel As Integer)
        ' If flgDisableSuDoku is True after Is_Registered, the method returns before any game
        ' state changes. Flags.DeactivateCausedByMessageBox is True only while the message box is
        ' shown.
        Is_Registered()
        If flgDisableSuDoku = True Then
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Your trial of SuDoku is over. Please register to continue playing!", MsgBoxStyle.Information, "Trial Over")
            Flags.DeactivateCausedByMessageBox = False
            Exit Sub
        End If

        System.GC.Collect()

        Flags.TimerIsStopped = True


        Call ResetUndo()

        ' A request that arrives while another is running returns here, after the timer has
        ' already been stopped and the undo history reset. The flag is cleared again only near the
        ' end of a full run.
        If flgCurrentlyBusySoIgnoreUserRequest = True Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True

        '##################################################
        Flags.LevelSelected = intLevel
        '##################################################
        Flags.UsedAHintInThisGame = False
        ' Each ReadPseudoDatabase/WritePseudoDatabase pair reloads PseudoDB before changing it.
        ' Here it turns candidate autocomplete off and stores the chosen level.
        Call ReadPseudoDatabase()
        PseudoDB.f037_opt26 = "0"
        PseudoDB.f129_AutoCand = "0"
        Flags.AutocompleteCandidates = False
        PseudoDB.f023_opt12 = Flags.LevelSelected
        Call WritePseudoDatabase()

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call ResetColors()
        Call ResetWorking() 'Reset Candidates to zero
        ' Randomize with no argument seeds Rnd from the system timer, so each new game draws
        ' different values.
        Call Randomize()

        'Get 4 Random variables for the next Sudoku
        iRandom1 = 1 + Rnd() * 8
        ' Each expression 1 + Rnd() * n covers 1 up to just under 1 + n. CreateNewPuzzle uses
        ' iRandom1 and iRandom2 as digits to swap and iTransform to choose one of five orientation
        ' cases.
        iRandom2 = 1 + Rnd() * 8
        iRandomBase = 1 + Rnd() * 299
        iTransform = 1 + Rnd() * 4


        ' The solver arrays must be re-dimensioned and the candidate strings refilled before
        ' ReadProblem writes into opd and cur.
        Call InitialiseSolverVariables()

        'Changes below require that variable highlighting becomes removed - use starting grid and compare
        '==========================================================================================
        Call CreateNewPuzzle() 'Create a new puzzle in GridCells

        ' ReadProblem copies the puzzle into the solver grid, and SolveProblem completes it there.
        ' UpdateOriginalFromSolver then takes the solver's result into the form's arrays.
        Call ReadProblem()

        Call SolveProblem()
        'If no solution then sometimes the solver struggles and makes bad guesses !!

        Call UpdateOriginalFromSolver() 'originalsudoku in the solver becomes the fixed array
        Call RefreshGridDisplay()
        Windows.Forms.Cursor.Current = Cursors.Default
        flgCurrentlyBusySoIgnoreUserRequest = False
        flgORIGINAL = True

        ' The maximum score scales with level: level 2 gives (2 + 1) * 3600 = 10800.
        dblGAMEScore = (Flags.LevelSelected + 1) * 3600
        Flags.MaxGameScoreAvailable = dblGAMEScore

        Call ReadPseudoDatabase()
        PseudoDB.f017_opt6 = dblGAMEScore
        PseudoDB.f034_opt23 = Flags.MaxGameScoreAvailable
        PseudoDB.f013_opt2 = "0"
        Call WritePseudoDatabase()

        ' The elapsed time restarts from now, and the timer resumes only after the new grid is
        ' displayed.
        datTimeBefore = Now
        dblTIME = 0
        Flags.TimerIsStopped = False

        Call EnableTheGridToAllowGameplay()
        Flags.GameFinishedSuDokuComplete = False

        Call ReadPseudoDatabase()
        PseudoDB.f026_opt15 = "0"
        Call WritePseudoDatabase()
    End Sub

    ''' <summary>
    ''' Only indices 1 to 9 are cleared; the grids are used 1-based throughout.
    ''' </summary>
    Private Sub ResetColors()
        Dim w, x As Integer

        For w = 1 To 9
            For x = 1 To 9
                GridCellsColor(w, x) = 0
            Next x
        Next w
    End Sub

    ''' <summary>
    ''' Clears all nine candidate slots of every cell so no pencil marks carry over from the
    ''' previous game.
    ''' </summary>
    Private Sub ResetWorking()
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        For x = 1 To 9
            For y = 1 To 9
                For z = 1 To 9
                    GridCellsCandidates(x, y, z) = 0
                Next z
            Next y
        Next x
    End Sub

    ''' <summary>
    ''' ReDim discards every earlier value. The sv, sLi, sLjsplit and sLf arrays get a third index
    ''' sized by maxLevels, one snapshot slot per backtracking depth.
    ''' </summary>
    Private Sub InitialiseSolverVariables()
        ExceededProgramLimits = 0
        ReDim Li(9)
        ReDim Ljsplit(9)
        ReDim Lf(9)
        msg = ""
        f = 0
        c = ""
        Entries = ""
        Remainder = ""
        BadSolution = 0
        Did1 = False
        Level = 0
        i = 0
        j = 0
        k = 0
        x = 0
        y = 0
        p = 0
        q = 0
        ReDim opd(9, 9)
        ReDim cur(9, 9)
        MyErr = 0
        HighWater = 0
        ReDim flag(9, 9)
        EntriesLeft = 81
        ReDim collectorX(9)
        ReDim collectorY(9)
        ReDim collectorF(9)
        ReDim Counter(9)
        GuessType = 0
        ReDim sv(9, 9, maxLevels)
        ReDim sLi(9, maxLevels)
        ReDim sLjsplit(9, maxLevels)
        ReDim sLf(9, maxLevels)
        w = ""
        m = ""
        z = ""

        ' Li (rows by first index), Ljsplit (second index) and Lf (boxes) each start with the full
        ' DDD string, so every symbol is still allowed everywhere.
        For i = 1 To 9
            Li(i) = DDD
        Next i

        For i = 1 To 9
            Ljsplit(i) = DDD
        Next i

        For i = 1 To 9
            Lf(i) = DDD
        Next i

        EntriesMade = 0
    End Sub

    ''' <summary>
    ''' Builds the new grid from BaseSuDoku. It relabels two pairs of digits and applies one
    ''' rotation or reflection; both keep a valid Sudoku valid. The result is copied into GridCells
    ''' and OriginalSuDoku.
    ''' </summary>
    Private Sub CreateNewPuzzle()
        Call GetBaseSuDoku()

        Dim NewGrid(9, 9) As Integer
        Dim xx, yy As Integer
        Dim sCell As String
        Dim x As Integer
        Dim y As Integer
        Dim iSwapA, iSwapB As Integer
        Dim iPass As Integer
        Dim iBlanks As Integer

        'Read the base puzzle into a temp grid
        For x = 1 To 9
            For y = 1 To 9
                ' The string is read with x varying fastest: character 10 lands in cell (1,2) and
                ' character 81 in cell (9,9). A "-" becomes 0.
                sCell = Mid(BaseSuDoku, x + (y - 1) * 9, 1)
                If sCell <> "-" Then
                    NewGrid(x, y) = CInt(sCell)
                Else
                    NewGrid(x, y) = 0
                End If
            Next y
        Next x

        ' This loop body runs exactly once.
        For iPass = 1 To 1
            If iPass = 1 Then
                'The base puzzle must be complete
                iBlanks = 0
                For xx = 1 To 9
                    For yy = 1 To 9
                        If NewGrid(xx, yy) = 0 Then
                            iBlanks = iBlanks + 1
                        End If
                    Next yy
                Next xx
                ' A base grid with any blank cell ends the method here, leaving GridCells and
                ' OriginalSuDoku unchanged.
                If iBlanks > 0 Then Exit Sub
            End If

            ' The shared field i holds the first digit to swap; a value of 0 is replaced by 5. The
            ' second pair is derived from the first, with 10 mapped back into range. For example,
            ' iRandom1 = 9 and i = 2 give iSwapA = 7 and iSwapB = 3.
            i = iRandom2
            If i = 0 Then i = 5
            iSwapA = iRandom1 + 1
            iSwapB = i + 1
            If iSwapA = 10 Then iSwapA = 7
            If iSwapB = 10 Then iSwapB = 3

            'Swap two digits
            For xx = 1 To 9
                For yy = 1 To 9
                    ' Values 1001 and 1002 mark cells that were already changed, so the second
                    ' loop cannot swap them back. For example, with i = 3 and iRandom1 = 7, every
                    ' 3 becomes 7 and every 7 becomes 3. If the two digits are equal, the grid is
                    ' unchanged.
                    If NewGrid(xx, yy) = i Then NewGrid(xx, yy) = 1001
                    If NewGrid(xx, yy) = iRandom1 Then NewGrid(xx, yy) = 1002
                Next yy
            Next xx

            For xx = 1 To 9
                For yy = 1 To 9
                    If NewGrid(xx, yy) = 1001 Then NewGrid(xx, yy) = iRandom1
                    If NewGrid(xx, yy) = 1002 Then NewGrid(xx, yy) = i
                Next yy
            Next xx

            'Swap two more digits
            For xx = 1 To 9
                For yy = 1 To 9
                    ' The same two-phase swap as above, using markers 1003 and 1004 for the second
                    ' pair.
                    If NewGrid(xx, yy) = iSwapA Then NewGrid(xx, yy) = 1003
                    If NewGrid(xx, yy) = iSwapB Then NewGrid(xx, yy) = 1004
                Next yy
            Next xx

            For xx = 1 To 9
                For yy = 1 To 9
                    If NewGrid(xx, yy) = 1003 Then NewGrid(xx, yy) = iSwapB
                    If NewGrid(xx, yy) = 1004 Then NewGrid(xx, yy) = iSwapA
                Next yy
            Next xx

            For x = 1 To 9
                For y = 1 To 9
                    GridCells(x, y) = NewGrid(x, y)
                Next y
            Next x
        Next iPass

        ' GetMaskSoDuko runs on the complete relabelled grid already in GridCells.
        Call GetMaskSoDuko()

        Select Case Flags.SymmetryType
            Case "1"
            Case "2"
                ' Symmetry type "1" keeps the mask as is and "3" always calls DeSymmetrize. Type
                ' "2" calls it only when a random number from 0 to 100 exceeds maxLevels.
                If CInt(Rnd() * 100) > maxLevels Then
                    Call DeSymmetrize()
                End If
            Case "3"
                Call DeSymmetrize()
        End Select

        ' Case 1 rotates right twice, a 180-degree turn in which cell (a,b) takes the value of
        ' (10-a,10-b). Any iTransform outside 1 to 5 leaves the orientation unchanged.
        Select Case iTransform
            Case 1
                Call RightCells(False)
                Call RightCells(False)
            Case 2
                Call MirrorCells(False)
            Case 3
                Call LeftCells(False)
            Case 4
                Call FlipCells(False)
            Case 5
                Call RightCells(False)
        End Select

        ' The rotations above also moved OriginalSuDoku, but it is overwritten here with the final
        ' GridCells.
        For x = 1 To 9
            For y = 1 To 9
                OriginalSuDoku(x, y) = GridCells(x, y)
            Next y
        Next x
    End Sub


    ''' <summary>
    ''' Reverses the second index of every cell array together: cell (2,1) moves to (2,9). Separate
    ''' temporary arrays are needed because copying in place would overwrite cells that have not
    ''' been read yet.
    ''' </summary>
    Private Sub FlipCells(ByVal flgAnimate As Boolean)
        'Used *WORKING* gridcells
        Dim y As Integer
        Dim xx As Integer
        Dim xxArr(9, 9) As Integer
        Dim FlipFixedArr(9, 9) As Integer
        Dim FlipOriginalSuDoku(9, 9) As Integer
        Dim FlipGridColoursCandidate(9, 9) As Integer
        Dim FlipGrid(9, 9, 9) As Byte
        Dim zz As Integer
        Dim dum As Integer

        'Move grid to temp array
        For xx = 1 To 9
            For y = 1 To 9
                dum = 10 - y
                xxArr(xx, dum) = GridCells(xx, y)
                FlipFixedArr(xx, dum) = GridCellsFixed(xx, y)
                FlipOriginalSuDoku(xx, dum) = OriginalSuDoku(xx, y)
                FlipGridColoursCandidate(xx, dum) = GridCellsColor(xx, y)
                For zz = 1 To 9
                    FlipGrid(xx, dum, zz) = GridCellsCandidates(xx, y, zz)
                Next zz
            Next y
        Next xx

        ' The animation runs between copy-out and copy-back, so it still sees the grid as it was
        ' before the flip.
        If flgAnimate = True Then
            Call AnimateFlip("FLIP")
        End If

        'Now put back
        For xx = 1 To 9
            For y = 1 To 9
                GridCells(xx, y) = xxArr(xx, y)
                GridCellsFixed(xx, y) = FlipFixedArr(xx, y)
                OriginalSuDoku(xx, y) = FlipOriginalSuDoku(xx, y)
                GridCellsColor(xx, y) = FlipGridColoursCandidate(xx, y)
                For zz = 1 To 9
                    GridCellsCandidates(xx, y, zz) = FlipGrid(xx, y, zz)
                Next zz

            Next y
        Next xx

    End Sub

    ''' <summary>
    ''' Reverses the first index of every cell array together: cell (1,5) moves to (9,5).
    ''' </summary>
    Private Sub MirrorCells(ByVal flgAnimate As Boolean)
        Dim y As Integer
        Dim xx As Integer
        Dim xxArr(9, 9) As Integer
        Dim FlipFixedArr(9, 9) As Integer
        Dim FlipOriginalSuDoku(9, 9) As Integer
        Dim FlipGridColoursCandidate(9, 9) As Integer
        Dim FlipGrid(9, 9, 9) As Byte
        Dim zz As Integer
        Dim dum As Integer


        'Move grid to temp array
        For xx = 1 To 9
            For y = 1 To 9
                dum = 10 - xx
                xxArr(dum, y) = GridCells(xx, y)
                FlipFixedArr(dum, y) = GridCellsFixed(xx, y)
                FlipOriginalSuDoku(dum, y) = OriginalSuDoku(xx, y)
                FlipGridColoursCandidate(dum, y) = GridCellsColor(xx, y)
                For zz = 1 To 9
                    FlipGrid(dum, y, zz) = GridCellsCandidates(xx, y, zz)
                Next zz
            Next y
        Next xx

        If flgAnimate = True Then
            Call AnimateFlip("MIRROR")
        End If

        'Now put back
        For xx = 1 To 9
            For y = 1 To 9
                GridCells(xx, y) = xxArr(xx, y)
                GridCellsFixed(xx, y) = FlipFixedArr(xx, y)
                OriginalSuDoku(xx, y) = FlipOriginalSuDoku(xx, y)
                GridCellsColor(xx, y) = FlipGridColoursCandidate(xx, y)
                For zz = 1 To 9
                    GridCellsCandidates(xx, y, zz) = FlipGrid(xx, y, zz)
                Next zz
            Next y
        Next xx

    End Sub

    ''' <summary>
    ''' Turns all cell arrays a quarter in one direction. New (x,y) takes old (10-y,x), so new (1,1)
    ''' comes from old (9,1) and new (1,9) from old (1,1).
    ''' </summary>
    Private Sub LeftCells(ByVal flgShowAnimation As Boolean)
        '------------------------------
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer

        Dim xx As Integer
        Dim xxArr(9, 9) As Integer
        Dim FlipFixedArr(9, 9) As Integer
        Dim FlipOriginalSuDoku(9, 9) As Integer
        Dim FlipGridColoursCandidate(9, 9) As Integer
        Dim FlipGrid(9, 9, 9) As Byte
        Dim zz As Integer

        'Move grid to temp array
        For xx = 1 To 9
            For y = 1 To 9
                xxArr(xx, y) = GridCells(xx, y)
                FlipFixedArr(xx, y) = GridCellsFixed(xx, y)
                FlipOriginalSuDoku(xx, y) = OriginalSuDoku(xx, y)
                FlipGridColoursCandidate(xx, y) = GridCellsColor(xx, y)
                For zz = 1 To 9
                    FlipGrid(xx, y, zz) = GridCellsCandidates(xx, y, zz)
                Next zz
            Next y
        Next xx

        If flgShowAnimation = True Then
            Call AnimateRotate("LEFT")
        End If

        For x = 1 To 9
            For y = 1 To 9
                ' This mapping is the inverse of the one in RightCells, so one LeftCells followed
                ' by one RightCells restores the grid.
                GridCells(x, y) = xxArr(10 - y, x)
                GridCellsFixed(x, y) = FlipFixedArr(10 - y, x)
                OriginalSuDoku(x, y) = FlipOriginalSuDoku(10 - y, x)
                GridCellsColor(x, y) = FlipGridColoursCandidate(10 - y, x)
                For z = 1 To 9
                    GridCellsCandidates(x, y, z) = FlipGrid(10 - y, x, z)
                Next z
            Next y
        Next x

        ' The display is refreshed only when animating; callers passing False must refresh the
        ' display themselves.
        If flgShowAnimation = True Then
            Call RefreshGridDisplay()
        End If

    End Sub

    ''' <summary>
    ''' Turns all cell arrays a quarter the other way. New (a,b) takes old (b,10-a), so new (1,1)
    ''' comes from old (1,9).
    ''' </summary>
    Private Sub RightCells(ByVal flgShowAnimation As Boolean)
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer

        Dim xx As Integer
        Dim xxArr(9, 9) As Integer
        Dim FlipFixedArr(9, 9) As Integer
        Dim FlipOriginalSuDoku(9, 9) As Integer
        Dim FlipGridColoursCandidate(9, 9) As Integer
        Dim FlipGrid(9, 9, 9) As Byte
        Dim zz As Integer

        'Move grid to temp array
        For xx = 1 To 9
            For y = 1 To 9
                xxArr(xx, y) = GridCells(xx, y)
                FlipFixedArr(xx, y) = GridCellsFixed(xx, y)
                FlipOriginalSuDoku(xx, y) = OriginalSuDoku(xx, y)
                FlipGridColoursCandidate(xx, y) = GridCellsColor(xx, y)
                For zz = 1 To 9
                    FlipGrid(xx, y, zz) = GridCellsCandidates(xx, y, zz)
                Next zz
            Next y
        Next xx

        If flgShowAnimation = True Then
            Call AnimateRotate("RIGHT")
        End If

        For x = 1 To 9
            For y = 1 To 9
                GridCells(y, x) = xxArr(x, 10 - y)
                GridCellsFixed(y, x) = FlipFixedArr(x, 10 - y)
                OriginalSuDoku(y, x) = FlipOriginalSuDoku(x, 10 - y)
                GridCellsColor(y, x) = FlipGridColoursCandidate(x, 10 - y)
                For z = 1 To 9
                    GridCellsCandidates(y, x, z) = FlipGrid(x, 10 - y, z)
                Next z
            Next y
        Next x

        If flgShowAnimation = True Then
            Call RefreshGridDisplay()
        End If

    End Sub

    ''' <summary>
    ''' Copies GridCells into both opd and cur, with 0 written as "-". The solver treats "-" as an
    ''' empty cell and any other value as a placed digit.
    ''' </summary>
    Private Sub ReadProblem()
        Dim x As Integer
        Dim y As Integer

        For x = 1 To 9
            For y = 1 To 9
                Select Case GridCells(x, y)
                    Case 0
                        opd(x, y) = "-"
                    Case Else
                        opd(x, y) = GridCells(x, y)
                End Select
                cur(x, y) = opd(x, y)
            Next y
        Next x
    End Sub

    ''' <summary>
    ''' Marks every given digit as used in its row, column and box list, then fills the grid by
    ''' propagation. Only if that stalls does it backtrack. ExceededProgramLimits ends at 1 when the
    ''' tree search returns without a solution or a contradiction, and at -1 after a depth or time
    ''' abort.
    ''' </summary>
    Private Sub SolveProblem()
        datTimeStartOfSolve = Now()
        flgSolveTakingForever = False


        Dim dummy As String
        dummy = " "
        Call FlagVals()

        For i = 1 To 9 'redefine Li to all possible digits
            Li(i) = DDD
        Next i

        For i = 1 To 9
            Ljsplit(i) = DDD
        Next i

        For i = 1 To 9
            Lf(i) = DDD
        Next i

        'Scan In Puzzle
        For x = 1 To 9
            For y = 1 To 9
                dummy = cur(x, y)
                If dummy <> "-" Then
                    If InStr(DDD, dummy) = 0 Then
                        MsgBox(Asc(dummy))
                        Stop
                    End If
                    ' Each given is removed from its row list by turning its character into a
                    ' space. If the digit is already gone, it was given twice in the same row, so
                    ' MyErr is set and solving stops.
                    w = Li(x)
                    k = InStr(w, dummy)
                    If k = 0 Then
                        MyErr = 1
                        GoTo 70
                    Else
                        Mid(w, k, 1) = " "
                        Li(x) = w
                    End If
                    w = Ljsplit(y)
                    k = InStr(w, dummy)
                    If k = 0 Then
                        MyErr = 1
                        GoTo 70
                    Else
                        Mid(w, k, 1) = " "
                        Ljsplit(y) = w
                    End If
                    ' flag(x,y) from FlagVals chooses which box list the given is removed from.
                    w = Lf(flag(x, y))
                    k = InStr(w, dummy)
                    If k = 0 Then
                        MyErr = 1
                        GoTo 70
                    Else
                        Mid(w, k, 1) = " "
                        Lf(flag(x, y)) = w
                    End If
                End If
            Next y
        Next x

        ' The spaces left by the scan are stripped out. For example, "4 59" becomes "459", so each
        ' list holds only the digits still missing from its unit.
        For i = 1 To 9
            m = Li(i)
            Call ZapSpace()
            Li(i) = w
            m = Ljsplit(i)
            Call ZapSpace()
            Ljsplit(i) = w
            m = Lf(i)
            Call ZapSpace()
            Lf(i) = w
        Next i

        'OK, we got some figures for each cell, say, the left column had 459, then
        'the way we progress is... cell by cell check each number

        'NEW

        GuessType = 0

        ' Propagation alone may finish the grid or find a contradiction; either way, no tree
        ' search is needed.
        Call TryToSolve()

        If EntriesLeft = 0 Then GoTo 70

        If BadSolution <> 0 Then
            GoTo 70
        End If


        ' Level 0 means the first WalkTree call saves its snapshot at depth 1.
        Level = 0
        Call WalkTree()


        If EntriesLeft = 0 Then GoTo 70

        If BadSolution <> 0 Then
            'OK, maybe we should just dump it
            GoTo 70
        End If

        ExceededProgramLimits = 1


70:     Exit Sub
    End Sub

    ''' <summary>
    ''' The loops produce flag(x,y) = 3*((x-1)\3) + (y-1)\3 + 1. For example, cell (5,8) is reached
    ''' with i = 4 and j = 7, which gives box 6.
    ''' </summary>
    Private Sub FlagVals()
        'Precalculates which "flag" group each cell belongs to.
        'Flag groups run from top left as 1 running down and across as 9.

        Dim dum As Integer

        dum = 0

        For i = 1 To 9 Step 3
            For j = 1 To 9 Step 3
                dum = dum + 1
                For k = 0 To 2
                    flag(i, j + k) = dum
                    flag(i + 1, j + k) = dum
                    flag(i + 2, j + k) = dum
                Next k
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Places Entries at cur(p,q) and removes that digit from row list Li(p), column list
    ''' Ljsplit(q) and box list Lf(f). The caller must set p, q, f and Entries first.
    ''' </summary>
    Private Sub AddEntry()
        EntriesMade = EntriesMade + 1

        cur(p, q) = Entries

        w = Li(p)
        Call Zapit()
        Li(p) = w

        w = Ljsplit(q)
        Call Zapit()
        Ljsplit(q) = w

        w = Lf(f)
        Call Zapit()
        Lf(f) = w

    End Sub

    ''' <summary>
    ''' Removes the character Entries from the shared string w. A one-character list is emptied
    ''' without checking which character it holds.
    ''' </summary>
    Private Sub Zapit()
        Dim iLen As Integer

        iLen = Len(w)

        If iLen = 1 Then
            w = ""
            Exit Sub
        End If

        z = CStr(InStr(w, Entries))


        If z = 0 Then
            Stop
            Exit Sub
        End If

        ' Example: w = "4597" with Entries "5" gives z = 2, so the result is Left(w,1) &
        ' Right(w,2) = "497". A match in the first or last position uses the shorter branches.
        Select Case z
            Case 1
                w = VB.Right(w, iLen - 1)

            Case iLen
                w = VB.Left(w, iLen - 1)

            Case Else
                w = VB.Left(w, CDbl(z) - 1) & VB.Right(w, iLen - CDbl(z))

        End Select
    End Sub

    ''' <summary>
    ''' Builds w from m without its spaces. It uses the shared field j as its loop counter, so
    ''' callers must not rely on j afterwards.
    ''' </summary>
    Private Sub ZapSpace()
        w = ""
        For j = 1 To Len(m)
            If Mid(m, j, 1) <> " " Then
                w = w & Mid(m, j, 1)
            End If
        Next j
    End Sub

    ''' <summary>
    ''' Stops the search at depth maxLevels or after a timeout. It sets BadSolution and
    ''' ExceededProgramLimits to -1 and EntriesLeft back to 81 so that every caller sees an unsolved
    ''' failure.
    ''' </summary>
    Private Sub WalkTree()
        'walks tree to solve

        If Level = maxLevels Or flgSolveTakingForever Then
            'Maybe it's taking forever - so let's stop it
            BadSolution = -1
            EntriesLeft = 81
            ExceededProgramLimits = -1
            Exit Sub
        End If

        ' HighWater records the deepest level reached. Level is restored on the way out, so
        ' ProgressSave and ProgressRestore in the caller use the caller's slot.
        Level = Level + 1
        If Level > HighWater Then HighWater = Level

        Call WalkTree2()

        'Move back a level
        Level = Level - 1

    End Sub

    ''' <summary>
    ''' At each depth, tries GuessType 1 from a saved state. If that leads to a contradiction, here
    ''' or deeper, it restores the snapshot and tries GuessType 2, recursing through WalkTree each
    ''' time.
    ''' </summary>
    Private Sub WalkTree2()
        Const sngTimeAllowed = 35 'seconds

        ' Every path leaves this loop in its first pass, either by an Exit Sub or by the Exit Do.
        Do While True


            ' The 35-second limit is measured from datTimeStartOfSolve, set in SolveProblem, so it
            ' covers the whole solve and not just this level.
            If DateDiff(DateInterval.Second, datTimeStartOfSolve, Now()) > sngTimeAllowed Then
                flgSolveTakingForever = True
                BadSolution = -1
                EntriesLeft = 81
                ExceededProgramLimits = -1
                Exit Sub
            End If
            ' The snapshot must be taken before the first attempt so that the second attempt
            ' starts from the same grid and candidate lists.
            Call ProgressSave()
            GuessType = 1
            Call TryToSolve()
            If EntriesLeft = 0 Then Exit Sub
            ' The first attempt failed at this level, so the second is tried from the restored
            ' state. If it also fails, the contradiction is passed up unchanged.
            If BadSolution <> 0 Then
                Call ProgressRestore()
                GuessType = 2
                Call TryToSolve()
                If EntriesLeft = 0 Then Exit Sub
                If BadSolution <> 0 Then
                    Exit Sub
                End If
                Call WalkTree()
            Else
                ' After the deeper search returns, BadSolution being set means that path failed,
                ' so this level's snapshot is restored for the second attempt.
                Call WalkTree()
                If EntriesLeft = 0 Then Exit Sub
                If BadSolution <> 0 Then
                    Call ProgressRestore()
                    GuessType = 2
                    Call TryToSolve()
                    If EntriesLeft = 0 Then Exit Sub
                    If BadSolution <> 0 Then
                        'OK, maybe we should just dump it
                        Exit Sub
                    End If
                    Call WalkTree()
                Else
                    ' The deeper search returned with neither a solution nor a contradiction,
                    ' which is recorded as exceeding the program's limits.
                    ExceededProgramLimits = 1
                End If
                Exit Sub
            End If
            Exit Do
        Loop


    End Sub

    ''' <summary>
    ''' Saves cur and the three candidate lists into the slot for the current Level. The slot stays
    ''' valid until another call at the same depth overwrites it.
    ''' </summary>
    Private Sub ProgressSave()
        For i = 1 To 9
            For j = 1 To 9
                sv(i, j, Level) = cur(i, j)
            Next
        Next


        For i = 1 To 9
            sLi(i, Level) = Li(i)
        Next

        For i = 1 To 9
            sLjsplit(i, Level) = Ljsplit(i)
        Next

        For i = 1 To 9
            sLf(i, Level) = Lf(i)
        Next
    End Sub

    ''' <summary>
    ''' The exact reverse of ProgressSave for the same Level, so a second guess starts from the same
    ''' grid and candidate lists as the first.
    ''' </summary>
    Private Sub ProgressRestore()
        For i = 1 To 9
            For j = 1 To 9
                cur(i, j) = sv(i, j, Level)

            Next
        Next

        For i = 1 To 9
            Li(i) = sLi(i, Level)
        Next

        For i = 1 To 9
            Ljsplit(i) = sLjsplit(i, Level)
        Next

        For i = 1 To 9
            Lf(i) = sLf(i, Level)
        Next
    End Sub

    ''' <summary>
    ''' Clears BadSolution and EntriesMade, then repeats passes until the grid is full or a pass
    ''' leaves EntriesMade at zero.
    ''' </summary>
    Private Sub TryToSolve()
        BadSolution = 0
        EntriesMade = 0

        Do
            Call MakeAPass()
        Loop Until ((EntriesLeft <= 0) Or (EntriesMade <= 0))
    End Sub

    ''' <summary>
    ''' The inner loop refreshes the collectors and calls FillEntries for as long as EntriesMade
    ''' stays positive. After that, one placement step is tried by rows, then columns, then boxes,
    ''' stopping at the first that places something.
    ''' </summary>
    Private Sub MakeAPass()
        Do
            For i = 1 To 9
                collectorX(i) = ""
            Next i
            For i = 1 To 9
                collectorY(i) = ""
            Next i
            For i = 1 To 9
                collectorF(i) = ""
            Next i
            Call FillEntries()
        Loop While EntriesMade > 0

        ' Did1 is set by a Doooo routine whenever a digit occurs exactly once in one of its
        ' collectors.
        Did1 = False
        Call DooooX()

        If Did1 = True Then GoTo 80

        Did1 = False
        Call DooooY()

        If Did1 = True Then GoTo 80

        Did1 = False
        Call DooooF()

80:     Exit Sub
    End Sub

    ''' <summary>
    ''' For each first-index line x, counts how often each digit occurs in collectorX(x). A count of
    ''' exactly 1 means the digit has a single place in that line, and GotUniqueX places it there.
    ''' </summary>
    Private Sub DooooX()
        For x = 1 To 9
            For y = 1 To 9
                Counter(y) = 0
            Next y

            c = collectorX(x)

            For y = 1 To Len(c)
                ' The character's digit value is used directly as the index into Counter.
                k = Val(Mid(c, y, 1))
                Counter(k) = Counter(k) + 1
            Next y

            For y = 1 To 9
                If Counter(y) = 1 Then
                    Did1 = True
                    Entries = Mid(DDD, y, 1)
                    p = x
                    q = y
                    Call GotUniqueX()
                End If
            Next y
        Next x
    End Sub
    ''' <summary>
    ''' Works like DooooX along the second index. Here p is set to the digit and then overwritten by
    ''' the loop in GotUniqueY; only q carries the column.
    ''' </summary>
    Private Sub DooooY()
        For y = 1 To 9
            For x = 1 To 9
                Counter(x) = 0
            Next x

            c = collectorY(y)

            For x = 1 To Len(c)
                k = Val(Mid(c, x, 1))
                Counter(k) = Counter(k) + 1
            Next x

            For x = 1 To 9
                If Counter(x) = 1 Then
                    Did1 = True
                    Entries = Mid(DDD, x, 1)
                    p = x
                    q = y
                    Call GotUniqueY()
                End If
            Next x
        Next y
    End Sub

    ''' <summary>
    ''' Works like DooooX for boxes. GotUniqueF reads the loop fields x (box) and y (digit)
    ''' directly, so these loops must not use local variables.
    ''' </summary>
    Private Sub DooooF()
        For x = 1 To 9
            For y = 1 To 9
                Counter(y) = 0
            Next y
            c = collectorF(x)
            For y = 1 To Len(c)
                k = Val(Mid(c, y, 1))
                Counter(k) = Counter(k) + 1
            Next y

            For y = 1 To 9
                If Counter(y) = 1 Then
                    Did1 = True
                    Call GotUniqueF()
                End If
            Next y
        Next x
    End Sub

    ''' <summary>
    ''' Places Entries in the first empty cell of row p whose column and box lists still allow it.
    ''' The search stops after one placement.
    ''' </summary>
    Private Sub GotUniqueX()
        For q = 1 To 9
            c = cur(p, q)

            If c = "-" Then
                f = flag(p, q)
                If InStr(Ljsplit(q), Entries) > 0 And InStr(Lf(f), Entries) > 0 Then
                    Call AddEntry()
                    Exit For
                End If
            End If
        Next q
    End Sub

    ''' <summary>
    ''' Places Entries in the first empty cell of column q whose row and box lists still allow it.
    ''' </summary>
    Private Sub GotUniqueY()
        For p = 1 To 9
            c = cur(p, q)

            If c = "-" Then
                f = flag(p, q)
                If InStr(Li(p), Entries) > 0 And InStr(Lf(f), Entries) > 0 Then
                    Call AddEntry()
                    Exit For
                End If
            End If
        Next p
    End Sub

    ''' <summary>
    ''' Scans the whole grid for empty cells in box f that allow the digit. There is no early exit,
    ''' but AddEntry removes the digit from Lf(f), so later cells fail the test and at most one
    ''' placement is made per call.
    ''' </summary>
    Private Sub GotUniqueF()
        Entries = Mid(DDD, y, 1)
        f = x
        For p = 1 To 9
            For q = 1 To 9
                If cur(p, q) = "-" AndAlso flag(p, q) = f AndAlso InStr(Li(p), Entries) > 0 AndAlso InStr(Ljsplit(q), Entries) > 0 AndAlso InStr(Lf(f), Entries) > 0 Then
                    Call AddEntry()
                End If
            Next q
        Next p
    End Sub
End Class
