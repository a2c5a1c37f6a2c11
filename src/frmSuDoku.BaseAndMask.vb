Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    'here we declare the RANDOM suduko base
    ' currently each BASE is constructed
    ' Level 0 = toy sudoku, one of each row, column and 3 x 3 child grid
    ' Level 1 = novice
    ' Level 2 = apprentice
    ' Level 3 = soldier
    ' Level 4 = general
    ' Level 5 = expert
#Region "Windows Form Designer generated code "

#End Region
    '
    ' Modifications to update the originalsudoku from the solver
    '
    Private Sub UpdateOriginalFromSolver()
        Dim x, y As Integer
        For x = 1 To 9
            For y = 1 To 9
                ' A "-" stores Nothing, which is 0 in a Byte and means an empty cell. Any other
                ' text converts implicitly to Byte.
                Select Case cur(x, y)
                    Case "-"
                        OriginalSuDoku(x, y) = Nothing
                    Case Else
                        OriginalSuDoku(x, y) = cur(x, y)
                End Select
            Next
        Next

    End Sub

    Private Sub EnableTheGridToAllowGameplay()
        'enable the grid so it can be played
        picSuDokuGrid.Enabled = True

        ' set the suduko completed flag to FALSE so we can play
        Flags.GameFinishedSuDokuComplete = False


        ' make the software thing we are NOT solving
        ReadPseudoDatabase()
        PseudoDB.f026_opt15 = "0"
        WritePseudoDatabase()

    End Sub

    '
    ' New routine that will create the base suduko depending on level selected
    '
    Private Sub GetBaseSuDoku()
        ' used to select base
        iBaseSelected = iRandomBase

        BaseSuDoku = UnscrambleBase(GetBaseSuDoku(iBaseSelected, Flags.LevelSelected))

    End Sub


    '
    ' Now the get mask routine that will blank the required numbers
    '

    Private Sub GetMaskSoDuko()
        Dim i As Integer

        ' This reads iBaseSelected, so GetBaseSuDoku must run first or the mask will not match the
        ' base.
        Dim strMask As String = GetMaskSuDoku(iBaseSelected, Flags.LevelSelected)

        Dim x As Integer = 1
        Dim y As Integer = 1

        ' Character i goes to x = ((i - 1) Mod 9) + 1 and y = (i - 1) \ 9 + 1, so i = 10 gives (1,
        ' 2). If the mask is shorter than 81, Mid returns "" past its end and those cells are
        ' marked fixed.
        For i = 1 To 9 * 9
            If Mid(strMask, i, 1) = "-" Then
                GridCells(x, y) = 0
                ' this is realy just boiler plate code - make all original suduod squares modifyable
                GridCellsFixed(x, y) = 0
            Else
                ' Fixed cells keep whatever value GridCells already holds.
                GridCellsFixed(x, y) = 1
            End If
            x += 1
            If x = 10 Then
                x = 1
                y += 1
            End If
        Next

    End Sub
    Private Function GetBaseSuDoku(ByVal i As Integer, ByVal L As Integer) As String
        Dim s As String
        ' A level outside 0 to 5 leaves s as Nothing.
        Select Case L
            Case 0
                s = GetBase0(i)
            Case 1
                s = GetBase1(i)
            Case 2
                s = GetBase2(i)
            Case 3
                s = GetBase3(i)
            Case 4
                s = GetBase4(i)
            Case 5
                s = GetBase5(i)
        End Select
        GetBaseSuDoku = s
    End Function


End Class
