' Sets up this SuDoku form's orientation-dependent pictures and layout, loads stored options into
' Flags and menu check marks, records undo snapshots of the 9*9 grid, and redraws the grid bitmap.
' InitialiseSuDokuImages builds the bitmaps and places controls from Orientation alone. GetOptions
' calls ReadPseudoDatabase first and then copies PseudoDB fields into Flags, menu items and game
' variables. ResetUndo and UpdateUndoHistory share the Undo array and intUndoPointer: each call
' fills the entry at the pointer and then moves the pointer on. RefreshGridDisplay clears the grid
' bitmap with GridObject_CLS and then redraws every cell with Display_GridObject, which sets the
' shared CellBrush and CellPen through GetCellBrushColor before each digit.
Option Strict On


Imports hssNET
Imports hssNET.Win32.SyncStatus

Imports System.Threading
Imports System.IO
Imports System.Xml

Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Reflection

Imports System.Collections.Generic


Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the embedded selector images, sizes the four selector picture boxes, creates the grid
    ''' and info bitmaps, and places fraInfo, fraRegister and picInfo. Every choice depends only on
    ''' Orientation.LandscapeQVGA, plus Orientation.Tiny176x220 for the register layout.
    ''' </summary>
    Private Sub InitialiseSuDokuImages()

        ' Any failure in this block shows a message and ends the application. For example, a
        ' resource name that matches nothing makes GetManifestResourceStream return Nothing, and
        ' the Bitmap constructor then throws.
        Try

            'NOTE 110901 This code is to be executed BEFORE the PseudoDB has been created.
            'So the best way to obtain the screen orientation is from the Screen object.

            'First set up the selector bitmaps.
            '----------------------------------
            Dim inAssembly = Assembly.GetExecutingAssembly()
            ' One stream variable is reused for all eight resources. A Bitmap built from a stream
            ' relies on that stream for the bitmap's whole life, so none of these streams should
            ' be closed while the bitmaps are in use.
            Dim sa As System.IO.Stream
            ' Both branches fill the same eight fields, and the landscape resource names only add
            ' a "Landscape" suffix. Later code can therefore use SelH1, SelV1, SelMemoH1 and the
            ' others without checking the orientation again.
            If Orientation.LandscapeQVGA Then
                'Landscape
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelH1Landscape.gif")
                SelH1 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelH2Landscape.gif")
                SelH2 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelV1Landscape.gif")
                SelV1 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelV2Landscape.gif")
                SelV2 = New Bitmap(sa)
                '
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelMemoH1Landscape.gif")
                ' A second set of four images, named with "Memo", is loaded alongside the plain
                ' set so the selector images can be swapped without reading resources again.
                SelMemoH1 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelMemoH2Landscape.gif")
                SelMemoH2 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelMemoV1Landscape.gif")
                SelMemoV1 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelMemoV2Landscape.gif")
                SelMemoV2 = New Bitmap(sa)
                'Landscape
            Else
                'Portrait
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelH1.gif")
                SelH1 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelH2.gif")
                SelH2 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelV1.gif")
                SelV1 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelV2.gif")
                SelV2 = New Bitmap(sa)
                '
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelMemoH1.gif")
                SelMemoH1 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelMemoH2.gif")
                SelMemoH2 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelMemoV1.gif")
                SelMemoV1 = New Bitmap(sa)
                sa = inAssembly.GetManifestResourceStream("SuDoku.SelMemoV2.gif")
                SelMemoV2 = New Bitmap(sa)
                'Portrait
            End If

            'Portrait & Landscape
            picSelectorL.Image = SelV1
            picSelectorR.Image = SelV1
            picSelectorT.Image = SelH1
            picSelectorB.Image = SelH1
            picSelectorL.Left = 1
            picSelectorL.Top = 1
            picSelectorT.Left = 2
            picSelectorT.Top = 1
            picSelectorR.Left = 27
            picSelectorR.Top = 2
            picSelectorB.Left = 1
            picSelectorB.Top = 27
            '
            If Orientation.LandscapeQVGA Then
                'Landscape
                picSelectorL.Height = 21
                picSelectorR.Height = 21
                picSelectorT.Width = 21
                picSelectorB.Width = 21
            Else
                'Portrait
                picSelectorL.Height = 29
                picSelectorR.Height = 29
                picSelectorT.Width = 29
                picSelectorB.Width = 29
            End If
            'Portrait & Landscape

            'Now set up the SuDoku GridBitmap image that will contain 9*9 cells.
            '-------------------------------------------------------------------
            'Portrait QVGA & Smartphone & Professional 240*320.
            objDisplayBitmap_Grid = New Bitmap(240, 240)
            PersistentGridBackgroundBitmap = New Bitmap(240, 240)

            'Set up the GameStatus Memory bitmap holder
            objDisplayBitmap_INFO = New Bitmap(240, 125)

            'Now position the frame in the main form.
            If Orientation.LandscapeQVGA Then
                'Landscape
                fraInfo.Left = 188
                fraInfo.Top = 10
                fraInfo.Width = 125
                fraInfo.Height = 125
            Else
                'Portrait
                fraInfo.Left = 2
                fraInfo.Top = 242
                fraInfo.Width = 240
                fraInfo.Height = 32
            End If

            'Done above fraInfo.

            If Orientation.LandscapeQVGA Then
                'LANDSCAPE
                If Orientation.Tiny176x220 = False Then
                    'VGA Landscape 320*240
                    fraRegister.Width = 320
                    fraRegister.Height = 240
                    'Now position the register frame inside fraRegister.
                    lblRegInstructions.Left = 55
                    lblRegInstructions.Top = 6
                    lblRegInstructions.Width = 198
                    lblRegInstructions.Height = 66
                    lblSerial.Left = 43
                    lblSerial.Top = 79
                    lblSerial.Width = 226
                    lblSerial.Height = 30
                    lblRegInstructions2.Left = 51
                    lblRegInstructions2.Top = 118
                    lblRegInstructions2.Width = 204
                    lblRegInstructions2.Height = 36
                    txtRegistrationCode.Left = 73
                    txtRegistrationCode.Top = 161
                    txtRegistrationCode.Width = 164
                    txtRegistrationCode.Height = 22
                Else
                    'Tiny Landscape 176*220
                    fraRegister.Width = 176
                    fraRegister.Height = 220
                    'Now position the register frame inside fraRegister
                    lblRegInstructions.Left = 8
                    lblRegInstructions.Top = 6
                    lblRegInstructions.Width = 160
                    lblRegInstructions.Height = 66
                    '
                    lblSerial.Left = 8
                    lblSerial.Top = 69
                    lblSerial.Width = 160
                    lblSerial.Height = 30
                    lblRegInstructions2.Left = 8
                    lblRegInstructions2.Top = 105
                    lblRegInstructions2.Width = 160
                    lblRegInstructions2.Height = 36
                    '
                    txtRegistrationCode.Left = 8
                    txtRegistrationCode.Top = 148
                    txtRegistrationCode.Width = 160
                    txtRegistrationCode.Height = 22
                End If
            Else
                'PORTRAIT
                'QVGA portrait 240*320
                fraRegister.Width = 240
                fraRegister.Height = 304
                'Now position the register frame inside fraRegister.
                lblRegInstructions.Left = 20
                lblRegInstructions.Top = 12
                lblRegInstructions.Width = 198
                lblRegInstructions.Height = 66
                lblSerial.Left = 8
                lblSerial.Top = 86
                lblSerial.Width = 226
                lblSerial.Height = 30
                lblRegInstructions2.Left = 16
                lblRegInstructions2.Top = 130
                lblRegInstructions2.Width = 204
                lblRegInstructions2.Height = 36
                txtRegistrationCode.Left = 38
                txtRegistrationCode.Top = 187
                txtRegistrationCode.Width = 164
                txtRegistrationCode.Height = 22
            End If

            'Position and size the picInfo picture.
            '--------------------------------------

            If Orientation.LandscapeQVGA Then
                'LANDSCAPE
                picInfo.Width = 125
                picInfo.Height = 125
            Else
                'PORTRAIT
                picInfo.Width = 240
                picInfo.Height = 32
            End If

        Catch ex As Exception
            'Initial code.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox("Error: Initialise SuDoku Images: " & ex.Message)
            Flags.DeactivateCausedByMessageBox = False
            ' Application.Exit returns to this method, so the alternate branding step below still
            ' runs after an error.
            Application.Exit()
        End Try

        'Implement Alternative branding
        If flgAlternateBranding Then
            lblRegInstructions.Text = strAlternate
        End If

    End Sub

    ''' <summary>
    ''' ReadPseudoDatabase runs before the Try, so its exceptions reach the caller. After it, each
    ''' PseudoDB string field is mapped to Flags and menu check marks. A string field equal to "1"
    ''' means on and any other value means off. A CDbl or CInt on text that is not numeric, such as
    ''' an empty string, jumps to the Catch and leaves every later setting unapplied.
    ''' </summary>
    Private Sub GetOptions()
        ReadPseudoDatabase()
        Try
            'Get FG setting from database.

            Dim strTempFG As String
            strTempFG = PseudoDB.f030_optFGStyle
            ' The skin path is the program directory, "/Skins/", and the stored file name. The
            ' name goes into Flags only after SetupForegroundStyle returns, so a failing setup
            ' leaves the previous name in place.
            SetupForegroundStyle(strProgramDirectory & "/Skins/" & strTempFG)
            Flags.ForegroundFileName = strTempFG

            'Get BG setting from database.
            Dim strTempBG As String
            strTempBG = PseudoDB.f018_optBGStyle
            SetupBackgroundStyle(strProgramDirectory & "/Skins/" & strTempBG)
            Flags.BackgroundFileName = strTempBG
            '


            'sound on / off setting
            If PseudoDB.f012_opt1 = "1" Then
                'Initialise to SOUND ON.
                mnuSoundsOnOrOff.Checked = True
                Flags.SoundsOn = True
            Else
                mnuSoundsOnOrOff.Checked = False
                Flags.SoundsOn = False
            End If
            '
            If PseudoDB.f085_opt74 = "E" Then
                Application.Exit()
            End If
            '
            'Code to implement Landscape warning.
            If PseudoDB.f066_opt55 = "1" Then
                Flags.ShowLandscapeWarning = True
            Else
                Flags.ShowLandscapeWarning = False
            End If
            '
            Select Case PseudoDB.f005_Volume
                Case "1"
                    SetVolume(7)
                Case "30"
                    SetVolume(30)
                Case "60"
                    SetVolume(60)
                Case "90"
                    SetVolume(90)
            End Select
            '
            'Default is DAYS off!
            If PseudoDB.f084_opt73 = "1" Then
                Flags.TimerShowsDays = True
                mnuTimerShowsDays.Checked = True
            Else
                Flags.TimerShowsDays = False
                mnuTimerShowsDays.Checked = False
            End If

            If PseudoDB.f033_opt22 = "1" Then
                mnuColorCodeGameScore.Checked = True
                Flags.ColorCodeScore = True
            Else
                mnuColorCodeGameScore.Checked = False
                Flags.ColorCodeScore = False
            End If
            ' The maximum score is converted with CDbl, so this field must hold numeric text or
            ' the remaining options are skipped.
            Flags.MaxGameScoreAvailable = CDbl(PseudoDB.f034_opt23)
            '
            If PseudoDB.f028_opt17 = "1" Then
                'Show timer on the top info display.
                mnuShowTimer.Checked = True
                Flags.ShowTimer = True
            Else
                mnuShowTimer.Checked = False
                Flags.ShowTimer = False
            End If
            '
            If PseudoDB.f029_opt18 = "1" Then
                'Show score and rating in top info display.
                mnuShowScoreAndRating.Checked = True
                Flags.ShowScore = True
            Else
                mnuShowScoreAndRating.Checked = False
                Flags.ShowScore = False
            End If
            '
            If PseudoDB.f041_opt30 = "1" Then
                Flags.FirstTimePlayed = True
            Else
                Flags.FirstTimePlayed = False
            End If
            '
            If PseudoDB.f129_AutoCand = "1" Then
                Flags.AutocompleteCandidates = True
            Else
                Flags.AutocompleteCandidates = False
            End If
            '
            Flags.GamesCompleted0 = CDbl(PseudoDB.f071_opt60)
            Flags.GamesCompleted1 = CDbl(PseudoDB.f072_opt61)
            Flags.GamesCompleted2 = CDbl(PseudoDB.f073_opt62)
            Flags.GamesCompleted3 = CDbl(PseudoDB.f074_opt63)
            Flags.GamesCompleted4 = CDbl(PseudoDB.f075_opt64)
            Flags.GamesCompleted5 = CDbl(PseudoDB.f076_opt65)

            'Temporary fix until GetFromDB has the correct values.
            dblTIME = CDbl(PseudoDB.f032_opt21)
            dblGAMEScore = CDbl(PseudoDB.f017_opt6)
            dblPlayerScore = CDbl(PseudoDB.f019_opt8)
            dblFileSaveCounter = CDbl(PseudoDB.f022_opt11)
            '
            If PseudoDB.f061_opt50 = "1" Then
                mnuStartupSound.Checked = True
                Flags.StartUpSoundOn = True
            Else
                mnuStartupSound.Checked = False
                Flags.StartUpSoundOn = False
            End If
            '
            If PseudoDB.f062_opt51 = "1" Then
                mnuCloseSound.Checked = True
                Flags.CloseDownSoundOn = True
            Else
                mnuCloseSound.Checked = False
                Flags.CloseDownSoundOn = False
            End If
            '
            If PseudoDB.f064_opt53 = "1" Then
                mnuTransformSound.Checked = True
                Flags.TransformSoundOn = True
            Else
                mnuTransformSound.Checked = False
                Flags.TransformSoundOn = False
            End If
            '
            If PseudoDB.f065_opt54 = "1" Then
                mnuGridClickSound.Checked = True
                Flags.GridClickSoundOn = True
            Else
                mnuGridClickSound.Checked = False
                Flags.GridClickSoundOn = False
            End If
            '
            If PseudoDB.f088_opt77 = "1" Then
                mnuHintControlsSound.Checked = True
                Flags.HintControlsSoundOn = True
            Else
                mnuHintControlsSound.Checked = False
                Flags.HintControlsSoundOn = False
            End If
            '
            If PseudoDB.f067_opt56 = "1" Then
                mnuUndoSound.Checked = True
                Flags.UndoSoundOn = True
            Else
                mnuUndoSound.Checked = False
                Flags.UndoSoundOn = False
            End If
            '
            If PseudoDB.f028_opt17 = "1" Then
                Flags.ShowTimer = True
                mnuShowTimer.Checked = True
            Else
                Flags.ShowTimer = False
                mnuShowTimer.Checked = False
            End If
            '
            If PseudoDB.f029_opt18 = "1" Then
                Flags.ShowScore = True
                mnuShowScoreAndRating.Checked = True
            Else
                Flags.ShowScore = False
                mnuShowScoreAndRating.Checked = False
            End If
            '
            intPenColorSelected = CInt(PseudoDB.f014_opt3)
            'Default intPenColorSelected = 4.
            SetToCheckedPenColorMenu()
            'Start up SuDoku the default is completed SuDokus
            If CInt(PseudoDB.f026_opt15) = 1 Then
                Flags.GameFinishedSuDokuComplete = True
            Else
                Flags.GameFinishedSuDokuComplete = False
            End If
            'The Autocorrect set up section if used will be part of the XML file.
            If CInt(PseudoDB.f025_opt14) = 1 Then
                flgORIGINAL = True
            Else
                flgORIGINAL = False
            End If
            '
            Flags.LevelSelected = CInt(PseudoDB.f023_opt12)
            'Default level chosen will be 0 zero.

            If PseudoDB.f133_backlight = "1" Then
                mnuBacklightAlwaysOn.Checked = True
                SuDokuBacklight.Activate()
            Else
                mnuBacklightAlwaysOn.Checked = False
                SuDokuBacklight.Release()
            End If

            ' The three symmetry menu items behave like radio buttons: each listed case checks
            ' exactly one. Any other stored value leaves both the menus and Flags.SymmetryType
            ' unchanged.
            Select Case PseudoDB.f089_opt78
                Case "1"
                    mnuAlwaysSymmetrical.Checked = True
                    mnuSymANDAsym.Checked = False
                    mnuAlwaysAsymmetrical.Checked = False
                    Flags.SymmetryType = "1"
                Case "2"
                    mnuAlwaysSymmetrical.Checked = False
                    mnuSymANDAsym.Checked = True
                    mnuAlwaysAsymmetrical.Checked = False
                    Flags.SymmetryType = "2"
                Case "3"
                    mnuAlwaysSymmetrical.Checked = False
                    mnuSymANDAsym.Checked = False
                    mnuAlwaysAsymmetrical.Checked = True
                    Flags.SymmetryType = "3"
                Case Else
            End Select

        Catch ex As Exception
            MsgBox("GetOptions Error:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' ReDim with 3000 gives entries 0 to 3000 and discards all earlier history. The pointer
    ''' returns to 0, and an "ALL" snapshot is written into entry 0 at once, leaving the pointer at
    ''' 1.
    ''' </summary>
    Private Sub ResetUndo()
        ReDim Undo(3000)
        intUndoPointer = 0
        UpdateUndoHistory("", "ALL")
    End Sub

    ''' <summary>
    ''' Writes one snapshot into Undo(intUndoPointer) and advances the pointer, except for an
    ''' unknown type. Each grid is stored as a string with one entry per cell, in the order (1,1),
    ''' (1,2) ... (1,9), (2,1) and so on. When each value converts to one character, zero-based
    ''' position k is cell x = k \ 9 + 1, y = k Mod 9 + 1; for example k=10 is cell (2,2).
    ''' </summary>
    Private Sub UpdateUndoHistory(ByVal strTransformIfAny As String, ByVal strType As String)

        ' The flag stays True for the whole snapshot and is cleared only at the end of this
        ' method.
        flgBusySoDontDoTimerCalculations = True

        Dim ixxxxx As Integer
        Dim iyyyyy As Integer
        Dim strGridCellsColor As String = ""
        Dim strFixed As String = ""
        Dim strGridCells As String = ""
        Dim strOriginal As String = ""
        ' The array has indices 0 to 9, and only 1 to 9 are used, one string per candidate digit.
        ' Elements start as Nothing, which the & operator treats as an empty string when the first
        ' value is appended.
        Dim strWork(9) As String

        'To explain:
        'The best behaviour for the SuDoku game is to NOT
        'decrement the Stack Pointer when we hit the boundary condition 
        '(to undo ALL the moves you  have made),
        'so if we hit the boundary we stay at zero and do not erase the undo history.
        '

        'strType 
        '(1)"ALL"          Transform & Undo & AutoCorrect.
        '(2)"STANDARD"     Transform & Undo. Used when the user presses the "NEW" Button.
        '(3)"CANDIDATE"    Just stores the 9*9 candidates.
        '---------------------------------------
        '-------------
        'Set the strUndoType variable (strType) to the fields that you want to save.

        Undo(intUndoPointer).uType = strType

        Select Case strType
            ' "ALL" stores cells, colours, fixed marks, originals, all nine candidate strings and
            ' the transform.
            Case "ALL"
                For ixxxxx = 1 To 9
                    For iyyyyy = 1 To 9
                        strGridCells = strGridCells & GridCells(ixxxxx, iyyyyy).ToString()
                        strGridCellsColor = strGridCellsColor & CStr(GridCellsColor(ixxxxx, iyyyyy))
                        strOriginal = strOriginal & CStr(OriginalSuDoku(ixxxxx, iyyyyy))
                        strFixed = strFixed & CStr(GridCellsFixed(ixxxxx, iyyyyy))
                        strWork(1) = strWork(1) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 1))
                        strWork(2) = strWork(2) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 2))
                        strWork(3) = strWork(3) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 3))
                        strWork(4) = strWork(4) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 4))
                        strWork(5) = strWork(5) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 5))
                        strWork(6) = strWork(6) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 6))
                        strWork(7) = strWork(7) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 7))
                        strWork(8) = strWork(8) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 8))
                        strWork(9) = strWork(9) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, 9))
                    Next iyyyyy
                Next ixxxxx
                '
                Undo(intUndoPointer).Work1 = CStr(strWork(1))
                Undo(intUndoPointer).Work2 = CStr(strWork(2))
                Undo(intUndoPointer).Work3 = CStr(strWork(3))
                Undo(intUndoPointer).Work4 = CStr(strWork(4))
                Undo(intUndoPointer).Work5 = CStr(strWork(5))
                Undo(intUndoPointer).Work6 = CStr(strWork(6))
                Undo(intUndoPointer).Work7 = CStr(strWork(7))
                Undo(intUndoPointer).Work8 = CStr(strWork(8))
                Undo(intUndoPointer).Work9 = CStr(strWork(9))
                '
                Undo(intUndoPointer).Transform = strTransformIfAny
                Undo(intUndoPointer).Cells = strGridCells
                Undo(intUndoPointer).Fixed = strFixed
                Undo(intUndoPointer).Colors = strGridCellsColor
                'Code to maintain autocorrect during undo moves.
                Undo(intUndoPointer).Original = strOriginal
                intUndoPointer = intUndoPointer + 1
                '
            Case "STANDARD"
                'The major case being the  NEW button has been pressed.
                '---------------------------
                For ixxxxx = 1 To 9
                    For iyyyyy = 1 To 9
                        strGridCells = strGridCells & GridCells(ixxxxx, iyyyyy).ToString()
                        strGridCellsColor = strGridCellsColor & CStr(GridCellsColor(ixxxxx, iyyyyy))
                    Next iyyyyy
                Next ixxxxx
                '
                Undo(intUndoPointer).Transform = strTransformIfAny
                Undo(intUndoPointer).Cells = strGridCells
                Undo(intUndoPointer).Colors = strGridCellsColor
                intUndoPointer = intUndoPointer + 1
                '
            Case "CANDIDATE"
                'The major case being the HINTS button has been pressed.
                '------------------------------------------------------
                Dim intCntr As Integer
                '
                For ixxxxx = 1 To 9
                    For iyyyyy = 1 To 9
                        For intCntr = 1 To 9
                            strWork(intCntr) = strWork(intCntr) & CStr(GridCellsCandidates(ixxxxx, iyyyyy, intCntr))

                        Next intCntr
                    Next iyyyyy
                Next ixxxxx
                '
                Undo(intUndoPointer).Work1 = CStr(strWork(1))
                Undo(intUndoPointer).Work2 = CStr(strWork(2))
                Undo(intUndoPointer).Work3 = CStr(strWork(3))
                Undo(intUndoPointer).Work4 = CStr(strWork(4))
                Undo(intUndoPointer).Work5 = CStr(strWork(5))
                Undo(intUndoPointer).Work6 = CStr(strWork(6))
                Undo(intUndoPointer).Work7 = CStr(strWork(7))
                Undo(intUndoPointer).Work8 = CStr(strWork(8))
                Undo(intUndoPointer).Work9 = CStr(strWork(9))
                Undo(intUndoPointer).Transform = strTransformIfAny
                intUndoPointer = intUndoPointer + 1
            ' For an unknown type only a message is shown and the pointer does not move, so the
            ' next call overwrites this same entry.
            Case Else
                MsgBox("Error:UndoHistory")
        End Select

        'Reset moved here.
        flgIgnoreBallOfStringTrackerValueChange = True
        Undo(intUndoPointer).BallOfStringFlagSet = False
        flgIgnoreBallOfStringTrackerValueChange = False

        flgBusySoDontDoTimerCalculations = False
    End Sub

    ''' <summary>
    ''' The order matters: the bitmap is cleared first and the digits are then drawn on top of it.
    ''' </summary>
    Private Sub RefreshGridDisplay()
        GridObject_CLS()
        Display_GridObject()
    End Sub

    ''' <summary>
    ''' Any earlier Graphics object is disposed before a new one is made over the same grid bitmap.
    ''' The 480*480 white fill is clipped to the 240*240 bitmap, so it covers the whole bitmap
    ''' before the persistent background is copied onto it.
    ''' </summary>
    Private Sub GridObject_CLS()
        If objDisplay_Grid IsNot Nothing Then
            objDisplay_Grid.Dispose()
        End If
        objDisplay_Grid = Graphics.FromImage(objDisplayBitmap_Grid)
        '
        objDisplay_Grid.FillRectangle(WhiteBrush, 0, 0, 480, 480)
        objDisplay_Grid.DrawImage(PersistentGridBackgroundBitmap, 0, 0)
    End Sub

    ''' <summary>
    ''' For each cell, a value of 0 is passed to ShowWorking; any other value draws the digit image
    ''' for that value and the cell's colour. ixxxxx and iyyyyy are not declared in this method, so
    ''' they are shared members and are left holding the position of the last digit drawn.
    ''' </summary>
    Private Sub Display_GridObject()
        'This sub displays the 81 cells one by one.

        For cX = 1 To 9
            For cY = 1 To 9
                Dim intValue As Integer
                intValue = GridCells(cX, cY)
                If intValue = 0 Then
                    ShowWorking(cX, cY)
                Else
                    'Handle Screen Orientation
                    ixxxxx = (cX - 1) * CellSize
                    iyyyyy = (cY - 1) * CellSize
                    Select Case cX
                        Case 4, 5, 6
                            ixxxxx += 1
                        Case 7, 8, 9
                            ixxxxx += 2
                    End Select
                    '
                    Select Case cY
                        Case 4, 5, 6
                            iyyyyy += 1
                        Case 7, 8, 9
                            iyyyyy += 2
                    End Select
                    '
                    'Handle Screen Orientation
                    GetCellBrushColor(cX, cY)
                    ' The source and destination rectangles are the same size, 17*17 at offset +2
                    ' in landscape and 25*25 at offset +1 in portrait, so the digit image is
                    ' copied without scaling.
                    If Orientation.LandscapeQVGA Then
                        'LANDSCAPE QVGA
                        objDisplay_Grid.DrawImage(PSuDoku(GridCells(cX, cY), GridCellsColor(cX, cY)), New Rectangle(ixxxxx + 2, iyyyyy + 2, 17, 17), 0, 0, 17, 17, GraphicsUnit.Pixel, attr)
                    Else
                        'PORTRAIT
                        objDisplay_Grid.DrawImage(PSuDoku(GridCells(cX, cY), GridCellsColor(cX, cY)), New Rectangle(ixxxxx + 1, iyyyyy + 1, 25, 25), 0, 0, 25, 25, GraphicsUnit.Pixel, attr)
                    End If

                End If
            Next cY
        Next cX

        ' The same bitmap object is given to the picture box on every refresh. It is redrawn in
        ' place by GridObject_CLS and this method.
        picSuDokuGrid.Image = objDisplayBitmap_Grid
    End Sub

    ''' <summary>
    ''' Sets the shared CellBrush and CellPen to the colour for the cell's colour code, 0 to 6. Any
    ''' other code leaves both as they were, so such a cell takes the colour of whichever cell was
    ''' handled before it.
    ''' </summary>
    Private Sub GetCellBrushColor(ByVal xxxxx As Integer, ByVal yyyyy As Integer)
        'Set up the black on white for the cell.
        'If the gridcellcolor is zero then we have a black on white cell
        '(because the background is white compatible with paper)
        '----------------------------------------------------------------
        Select Case GridCellsColor(xxxxx, yyyyy)
            Case 0
                CellBrush.Color = BlackBrush.Color
                CellPen.Color = BlackBrush.Color
            Case 1
                CellBrush.Color = DarkUserCellBrush.Color
                CellPen.Color = DarkUserCellBrush.Color
            Case 2
                CellBrush.Color = Color.Red
                CellPen.Color = Color.Red
            Case 3
                CellBrush.Color = Color.Orange
                CellPen.Color = Color.Orange
            Case 4
                CellBrush.Color = Color.Yellow
                CellPen.Color = Color.Yellow
            Case 5
                CellBrush.Color = Color.Green
                CellPen.Color = Color.Green
            Case 6
                CellBrush.Color = Color.Blue
                CellPen.Color = Color.Blue
        End Select
    End Sub

End Class
