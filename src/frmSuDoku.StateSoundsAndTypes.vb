' Saves and restores a game of SuDoku through the PseudoDB record, sets up the sound effects and
' the volume menu, and declares the form's data structures plus a backlight helper. SaveState and
' LoadState flatten the 9x9 grid arrays into 81-character strings and back. Both call
' ReadPseudoDatabase first, and SaveState ends with WritePseudoDatabase. Initialise_Sounds must
' run before SetVolume or any volume menu handler, because both use the Speaker1 object it
' creates. The volume handlers apply a level through SetVolume, then refresh the record, store a
' value in its volume field and write it back.
Option Strict Off
Option Explicit On

Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Reflection
Imports System.runtime.interopservices
Imports System.io

'My Speaker Class
Imports hssNET


Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    'My Speaker

    'My Sound Objects

    'Main Program Variables

    'Volume menu

    'This sub saves the game state
    Private Sub SaveState()

        Dim intCand As Integer
        Dim strFixed As String
        Dim strCell As String
        Dim strOriginalCell As String

        ' strWork(1) to strWork(9) each collect one candidate digit across all 81 cells; index 0
        ' is left unused.
        Dim strWork(9) As String

        Dim objColor As String
        Dim objFixed As String

        Dim game As String, backupslot1 As String, backupslot2 As String, i As Integer, j As Integer

        ' The loops run j outer and i inner, so the value for cell (i, j) lands at position i + (j
        ' - 1) * 9, the same formula LoadState reads with; for example cell (3, 2) is character 3
        ' + 9 = 12. Each value must render as exactly one character, or every later cell shifts
        ' and LoadState's fixed-width reads go wrong.
        For j = 1 To 9
            For i = 1 To 9

                'Save this cell of SuDoku
                strCell = strCell & GridCells(i, j)

                'Save this cell of the original SuDoku
                strOriginalCell = strOriginalCell & OriginalSuDoku(i, j)

                'Save Color
                objColor = objColor & GridCellsColor(i, j)

                'Save Fixed
                objFixed = objFixed & GridCellsFixed(i, j)

                ' GridCellsCandidates(i, j, n) is appended to strWork(n), giving nine strings of
                ' 81 characters, one per candidate digit, in the same cell order as the grid
                ' strings.
                For intCand = 1 To 9
                    strWork(intCand) = strWork(intCand) & GridCellsCandidates(i, j, intCand)
                Next

            Next
        Next

        ' Refreshes PseudoDB from storage first, so fields this sub does not set keep their stored
        ' values when WritePseudoDatabase writes the record back.
        ReadPseudoDatabase()

        PseudoDB.f020_opt9 = objFixed                   'Fixed
        PseudoDB.f021_opt10 = strCell                   'Grid values, i.e Current SuDoku
        PseudoDB.f024_opt13 = strOriginalCell           'Original SuDoku

        ' The nine candidate strings go to the consecutive fields f051 to f059 in candidate order;
        ' LoadState reads the same fields back into the same strWork slots.
        PseudoDB.f051_opt40 = strWork(1)
        PseudoDB.f052_opt41 = strWork(2)
        PseudoDB.f053_opt42 = strWork(3)
        PseudoDB.f054_opt43 = strWork(4)
        PseudoDB.f055_opt44 = strWork(5)
        PseudoDB.f056_opt45 = strWork(6)
        PseudoDB.f057_opt46 = strWork(7)
        PseudoDB.f058_opt47 = strWork(8)
        PseudoDB.f059_opt48 = strWork(9)

        PseudoDB.f016_opt5 = objColor                   'Color
        ' Level is stored as text and turned back into an Integer with CInt in LoadState.
        PseudoDB.f023_opt12 = CStr(Flags.LevelSelected) 'Level
        ' Booleans are stored as "1" or "0"; LoadState treats only a stored 1 as True.
        If flgORIGINAL Then
            PseudoDB.f025_opt14 = "1"
        Else
            PseudoDB.f025_opt14 = "0"
        End If

        If Flags.GameFinishedSuDokuComplete Then
            PseudoDB.f026_opt15 = "1"
        Else
            PseudoDB.f026_opt15 = "0"
        End If

        If Flags.UsedAHintInThisGame Then
            PseudoDB.f037_opt26 = "1"
        Else
            PseudoDB.f037_opt26 = "0"
        End If

        ' Nothing above reaches storage until this call writes the whole record.
        WritePseudoDatabase()
    End Sub

    'This sub loads a saved game
    Private Sub LoadState()

        Dim intCand As Integer
        Dim strFixed As String
        Dim strCell As String
        Dim strOriginalCell As String
        Dim strWork(9) As String

        Dim objColor As String
        Dim objFixed As String

        Dim i As Integer, j As Integer

        ' Every value below comes from the record as last written by WritePseudoDatabase.
        ReadPseudoDatabase()                        'read the config file

        'build our sudoku

        objFixed = PseudoDB.f020_opt9               'Retrieves fixed values
        strCell = PseudoDB.f021_opt10               'retrieves current SuDoku
        strOriginalCell = PseudoDB.f024_opt13       'retrieves original SuDoku

        strWork(1) = PseudoDB.f051_opt40
        strWork(2) = PseudoDB.f052_opt41
        strWork(3) = PseudoDB.f053_opt42
        strWork(4) = PseudoDB.f054_opt43
        strWork(5) = PseudoDB.f055_opt44
        strWork(6) = PseudoDB.f056_opt45
        strWork(7) = PseudoDB.f057_opt46
        strWork(8) = PseudoDB.f058_opt47
        strWork(9) = PseudoDB.f059_opt48

        ' The level field must hold a number: CInt throws on empty or non-numeric text, and with
        ' no Try here the exception goes to the caller.
        Flags.LevelSelected = CInt(PseudoDB.f023_opt12)                  'Retrieves Level
        objColor = PseudoDB.f016_opt5                                    'Retrieves color of grid
        ' Only a stored value of 1 sets the flag; 0 or any other number clears it.
        If CInt(PseudoDB.f025_opt14) = 1 Then
            flgORIGINAL = True
        Else
            flgORIGINAL = False
        End If

        If CInt(PseudoDB.f037_opt26) = 1 Then
            Flags.UsedAHintInThisGame = True
        Else
            Flags.UsedAHintInThisGame = False
        End If

        ' The loop order differs from SaveState, with i outer here, but that does not matter
        ' because every read uses the same position formula; for cell (9, 9) it gives 9 + 8 * 9 =
        ' 81, the last character.
        For i = 1 To 9                                                  'This loop builds the grids from strCell, objFixed and objColor
            For j = 1 To 9
                'Build our SuDoku
                GridCells(i, j) = CInt(Mid(strCell, i + ((j - 1) * 9), 1))              '1 is its length
                GridCellsFixed(i, j) = CInt(Mid(objFixed, i + ((j - 1) * 9), 1))        '1 is its length
                OriginalSuDoku(i, j) = CInt(Mid(strOriginalCell, i + ((j - 1) * 9), 1))

                GridCellsColor(i, j) = CInt(Mid(objColor, i + ((j - 1) * 9), 1))
                ' Candidate n of cell (i, j) comes from strWork(n) at the same position, undoing
                ' the split that SaveState made.
                For intCand = 1 To 9
                    GridCellsCandidates(i, j, intCand) = CInt(Mid(strWork(intCand), i + ((j - 1) * 9), 1))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Creates the sound objects, opens Speaker1 and loads .wav files from the folder that holds
    ''' the running assembly.
    ''' </summary>
    Private Sub Initialise_Sounds()

        Dim Sound1 As Music

        'Instantiate Sounds
        Sound1 = New Music()
        ' These objects are created outside the Try, so they exist even when opening the speaker
        ' or loading a file fails.
        sfxStartup = New Sound()
        sfxClose = New Sound()
        sfxUndo = New Sound()
        sfxClearGrid = New Sound()
        sfxClickGrid = New Sound()
        sfxTransform = New Sound()
        sfxSolvedIt = New Sound()
        sfxPressedDown = New Sound()
        sfxMenuPop = New Sound()
        sfxSolve = New Sound()
        sfxClickItem = New Sound()
        sfxPressDown = New Sound()

        'Lets get them under my control
        Try
            ' Speaker1 is shared with SetVolume, which calls volumeSounds on it, so SetVolume
            ' relies on this line having run.
            Speaker1 = New hssNET.Speaker()

            Dim strPath As String
            Dim uint_numberOfBuffers, uint_freq, uint_numberOfChannels, uint_defaultVolume, uint_loops As UInteger

            uint_loops = Convert.ToUInt32(22050)
            uint_freq = Convert.ToUInt32(16)
            uint_numberOfChannels = Convert.ToUInt32(0)
            uint_defaultVolume = Convert.ToUInt32(8)
            uint_numberOfBuffers = Convert.ToUInt32(1)

            ' open receives its arguments by position in the order uint_loops, uint_freq, False,
            ' uint_numberOfChannels, uint_defaultVolume; the parameter each value fills is set by
            ' that order and not by the variable names.
            Speaker1.open(uint_loops, uint_freq, False, uint_numberOfChannels, uint_defaultVolume)

            ' Location gives the path of the executing assembly, and its directory is where the
            ' .wav files are expected.
            strProgramDirectory = System.IO.Path.GetDirectoryName([Assembly].GetExecutingAssembly().Location)

            ' Each path is strProgramDirectory joined to a file name with a forward slash;
            ' strProgramDirectory is set just above and stays set on the form.
            strPath = strProgramDirectory + "/MenuPop.wav"
            sfxMenuPop.load(strPath, uint_numberOfBuffers)

            ' The same file is loaded twice, once into sfxClickItem and once into sfxClickGrid, so
            ' each object does its own load.
            strPath = strProgramDirectory + "/hwandsw.wav"
            sfxClickItem.load(strPath, uint_numberOfBuffers)

            strPath = strProgramDirectory + "/hwandsw.wav"
            sfxClickGrid.load(strPath, uint_numberOfBuffers)

            strPath = strProgramDirectory + "/Startup.wav"
            sfxStartup.load(strPath, uint_numberOfBuffers)

            strPath = strProgramDirectory + "/Close.wav"
            sfxClose.load(strPath, uint_numberOfBuffers)


            strPath = strProgramDirectory + "/Solve.wav"
            sfxSolve.load(strPath, uint_numberOfBuffers)

            strPath = strProgramDirectory + "/PencilShort1.wav"
            sfxUndo.load(strPath, uint_numberOfBuffers)

            strPath = strProgramDirectory + "/ClearGrid.wav"
            sfxClearGrid.load(strPath, uint_numberOfBuffers)

            strPath = strProgramDirectory + "/Transform.wav"
            sfxTransform.load(strPath, uint_numberOfBuffers)

            strPath = strProgramDirectory + "/SolvedIt.wav"
            sfxSolvedIt.load(strPath, uint_numberOfBuffers)

            strPath = strProgramDirectory + "/PressDown.wav"
            sfxPressDown.load(strPath, uint_numberOfBuffers)

        Catch ex As Exception
            ' Any failure shows its message and ends the sub, so every sound after the failing
            ' load stays unloaded, and Speaker1 stays unset if its constructor failed.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each volume handler applies its level to the speaker and the menu checks, then reads,
    ''' updates and rewrites the record so the chosen level is kept.
    ''' </summary>
    Private Sub mnuVolumeWhisper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVolumeWhisper.Click
        SetVolume(7)
        ' Reading before writing keeps the record's other fields as stored.
        ReadPseudoDatabase()
        PseudoDB.f005_Volume = CStr(1)
        WritePseudoDatabase()

    End Sub

    Private Sub mnuVolumeLow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVolumeLow.Click
        SetVolume(30)
        ReadPseudoDatabase()
        PseudoDB.f005_Volume = CStr(30)
        WritePseudoDatabase()
    End Sub

    Private Sub mnuVolumeMedium_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVolumeMedium.Click
        SetVolume(60)
        ReadPseudoDatabase()
        PseudoDB.f005_Volume = CStr(60)
        WritePseudoDatabase()
    End Sub

    Private Sub mnuVolumeHigh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVolumeHigh.Click
        SetVolume(90)
        ReadPseudoDatabase()
        PseudoDB.f005_Volume = CStr(90)
        WritePseudoDatabase()
    End Sub

    ''' <summary>
    ''' Sets the speaker volume and checks the one menu item matching the level. A negative level
    ''' makes Convert.ToUInt32 throw an OverflowException before anything changes.
    ''' </summary>
    Private Sub SetVolume(ByVal intVolume As Integer)
        Dim uint_newVolume As UInteger

        uint_newVolume = Convert.ToUInt32(intVolume)
        Speaker1.volumeSounds(uint_newVolume)

        ' All four checks are cleared first so that at most one ends up checked; a level other
        ' than 7, 30, 60 or 90, say 45, leaves none checked.
        mnuVolumeWhisper.Checked = False
        mnuVolumeLow.Checked = False
        mnuVolumeMedium.Checked = False
        mnuVolumeHigh.Checked = False
        Select Case intVolume
            Case 7
                mnuVolumeWhisper.Checked = True
            Case 30
                mnuVolumeLow.Checked = True
            Case 60
                mnuVolumeMedium.Checked = True
            Case 90
                mnuVolumeHigh.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Exits the application on the first tick of timClose, so the delay before closing is the
    ''' timer's interval.
    ''' </summary>
    Private Sub timClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timClose.Tick
        Application.Exit()

    End Sub

    ''' <summary>
    ''' Pairs a cell position X, Y with nine flags, c1 to c9, one for each candidate digit.
    ''' </summary>
    Public Structure Candidate
        Public X As Integer
        Public Y As Integer
        Public c1 As Boolean
        Public c2 As Boolean
        Public c3 As Boolean
        Public c4 As Boolean
        Public c5 As Boolean
        Public c6 As Boolean
        Public c7 As Boolean
        Public c8 As Boolean
        Public c9 As Boolean
    End Structure

    ''' <summary>
    ''' Holds eight cell slots, each with an on flag, a background color kept as text, X and Y, and
    ''' nine per-candidate highlight flags, plus IsAnXWing for the whole set.
    ''' </summary>
    Public Structure Flash
        Public IsAnXWing As Boolean
        Public Coord1_On As Boolean
        Public Coord1_BackgroundColor As String
        Public Coord1_X As Integer
        Public Coord1_Y As Integer
        Public Coord1_Cand1_Highlighted As Boolean
        Public Coord1_Cand2_Highlighted As Boolean
        Public Coord1_Cand3_Highlighted As Boolean
        Public Coord1_Cand4_Highlighted As Boolean
        Public Coord1_Cand5_Highlighted As Boolean
        Public Coord1_Cand6_Highlighted As Boolean
        Public Coord1_Cand7_Highlighted As Boolean
        Public Coord1_Cand8_Highlighted As Boolean
        Public Coord1_Cand9_Highlighted As Boolean
        Public Coord2_On As Boolean
        Public Coord2_BackgroundColor As String
        Public Coord2_X As Integer
        Public Coord2_Y As Integer
        Public Coord2_Cand1_Highlighted As Boolean
        Public Coord2_Cand2_Highlighted As Boolean
        Public Coord2_Cand3_Highlighted As Boolean
        Public Coord2_Cand4_Highlighted As Boolean
        Public Coord2_Cand5_Highlighted As Boolean
        Public Coord2_Cand6_Highlighted As Boolean
        Public Coord2_Cand7_Highlighted As Boolean
        Public Coord2_Cand8_Highlighted As Boolean
        Public Coord2_Cand9_Highlighted As Boolean
        Public Coord3_On As Boolean
        Public Coord3_BackgroundColor As String
        Public Coord3_X As Integer
        Public Coord3_Y As Integer
        Public Coord3_Cand1_Highlighted As Boolean
        Public Coord3_Cand2_Highlighted As Boolean
        Public Coord3_Cand3_Highlighted As Boolean
        Public Coord3_Cand4_Highlighted As Boolean
        Public Coord3_Cand5_Highlighted As Boolean
        Public Coord3_Cand6_Highlighted As Boolean
        Public Coord3_Cand7_Highlighted As Boolean
        Public Coord3_Cand8_Highlighted As Boolean
        Public Coord3_Cand9_Highlighted As Boolean
        Public Coord4_On As Boolean
        Public Coord4_BackgroundColor As String
        Public Coord4_X As Integer
        Public Coord4_Y As Integer
        Public Coord4_Cand1_Highlighted As Boolean
        Public Coord4_Cand2_Highlighted As Boolean
        Public Coord4_Cand3_Highlighted As Boolean
        Public Coord4_Cand4_Highlighted As Boolean
        Public Coord4_Cand5_Highlighted As Boolean
        Public Coord4_Cand6_Highlighted As Boolean
        Public Coord4_Cand7_Highlighted As Boolean
        Public Coord4_Cand8_Highlighted As Boolean
        Public Coord4_Cand9_Highlighted As Boolean
        Public Coord5_On As Boolean
        Public Coord5_BackgroundColor As String
        Public Coord5_X As Integer
        Public Coord5_Y As Integer
        Public Coord5_Cand1_Highlighted As Boolean
        Public Coord5_Cand2_Highlighted As Boolean
        Public Coord5_Cand3_Highlighted As Boolean
        Public Coord5_Cand4_Highlighted As Boolean
        Public Coord5_Cand5_Highlighted As Boolean
        Public Coord5_Cand6_Highlighted As Boolean
        Public Coord5_Cand7_Highlighted As Boolean
        Public Coord5_Cand8_Highlighted As Boolean
        Public Coord5_Cand9_Highlighted As Boolean
        Public Coord6_On As Boolean
        Public Coord6_BackgroundColor As String
        Public Coord6_X As Integer
        Public Coord6_Y As Integer
        Public Coord6_Cand1_Highlighted As Boolean
        Public Coord6_Cand2_Highlighted As Boolean
        Public Coord6_Cand3_Highlighted As Boolean
        Public Coord6_Cand4_Highlighted As Boolean
        Public Coord6_Cand5_Highlighted As Boolean
        Public Coord6_Cand6_Highlighted As Boolean
        Public Coord6_Cand7_Highlighted As Boolean
        Public Coord6_Cand8_Highlighted As Boolean
        Public Coord6_Cand9_Highlighted As Boolean
        Public Coord7_On As Boolean
        Public Coord7_BackgroundColor As String
        Public Coord7_X As Integer
        Public Coord7_Y As Integer
        Public Coord7_Cand1_Highlighted As Boolean
        Public Coord7_Cand2_Highlighted As Boolean
        Public Coord7_Cand3_Highlighted As Boolean
        Public Coord7_Cand4_Highlighted As Boolean
        Public Coord7_Cand5_Highlighted As Boolean
        Public Coord7_Cand6_Highlighted As Boolean
        Public Coord7_Cand7_Highlighted As Boolean
        Public Coord7_Cand8_Highlighted As Boolean
        Public Coord7_Cand9_Highlighted As Boolean
        Public Coord8_On As Boolean
        Public Coord8_BackgroundColor As String
        Public Coord8_X As Integer
        Public Coord8_Y As Integer
        Public Coord8_Cand1_Highlighted As Boolean
        Public Coord8_Cand2_Highlighted As Boolean
        Public Coord8_Cand3_Highlighted As Boolean
        Public Coord8_Cand4_Highlighted As Boolean
        Public Coord8_Cand5_Highlighted As Boolean
        Public Coord8_Cand6_Highlighted As Boolean
        Public Coord8_Cand7_Highlighted As Boolean
        Public Coord8_Cand8_Highlighted As Boolean
        Public Coord8_Cand9_Highlighted As Boolean
    End Structure

    ''' <summary>
    ''' Pairs a position with two text fields, Cell and Type; Type is bracketed because Type is a
    ''' reserved word in Visual Basic.
    ''' </summary>
    Public Structure Hig
        Public X As Integer
        Public Y As Integer
        Public Cell As String
        Public [Type] As String
    End Structure

    ''' <summary>
    ''' Holds a font together with two integer coordinates.
    ''' </summary>
    Public Structure High
        Public HFont As System.Drawing.Font
        Public HXX As Integer
        Public HYY As Integer
    End Structure

    ''' <summary>
    ''' Two independent flags; nothing in the structure makes them exclusive.
    ''' </summary>
    Public Structure HintF
        Public WhatGoesInThisCell_BaseSuDoku As Boolean
        Public WhatGoesInThisCell_AsIs As Boolean
    End Structure

    ''' <summary>
    ''' Three layout flags; the structure itself does not stop more than one being True.
    ''' </summary>
    Public Structure Orient
        Public PortraitQVGA As Boolean
        Public LandscapeQVGA As Boolean
        Public Tiny176x220 As Boolean
    End Structure

    ''' <summary>
    ''' Every field of the record is a String, so numbers and flags are converted on the way in and
    ''' out, as SaveState and LoadState do with CStr, CInt and "1" or "0". The number in each prefix
    ''' orders the fields, and f005 appears twice with different suffixes.
    ''' </summary>
    Public Structure PSEUDO
        Public f001_Ber As String
        Public f002_Blng As String
        Public f003_Tris As String
        Public f004_intSem As String
        Public f005_Volume As String
        Public f005_F4 As String
        Public f006_F5 As String
        Public f007_F6 As String
        Public f008_F7 As String
        Public f009_F8 As String
        Public f010_F9 As String
        Public f011_flgDisableSuDoku As String
        Public f012_opt1 As String
        Public f013_opt2 As String
        Public f014_opt3 As String
        Public f015_opt4 As String
        Public f016_opt5 As String
        Public f017_opt6 As String
        Public f018_optBGStyle As String
        Public f019_opt8 As String
        Public f020_opt9 As String
        Public f021_opt10 As String
        Public f022_opt11 As String
        Public f023_opt12 As String
        Public f024_opt13 As String
        Public f025_opt14 As String
        Public f026_opt15 As String
        Public f027_opt16 As String
        Public f028_opt17 As String
        Public f029_opt18 As String
        Public f030_optFGStyle As String
        Public f031_opt20 As String
        Public f032_opt21 As String
        Public f033_opt22 As String
        Public f034_opt23 As String
        Public f035_opt24 As String
        Public f036_opt25 As String
        Public f037_opt26 As String
        Public f038_opt27 As String
        Public f039_opt28 As String
        Public f040_opt29 As String
        Public f041_opt30 As String
        Public f042_opt31 As String
        Public f043_opt32 As String
        Public f044_opt33 As String
        Public f045_opt34 As String
        Public f046_opt35 As String
        Public f047_opt36 As String
        Public f048_opt37 As String
        Public f049_opt38 As String
        Public f050_opt39 As String
        Public f051_opt40 As String
        Public f052_opt41 As String
        Public f053_opt42 As String
        Public f054_opt43 As String
        Public f055_opt44 As String
        Public f056_opt45 As String
        Public f057_opt46 As String
        Public f058_opt47 As String
        Public f059_opt48 As String
        Public f060_opt49 As String
        Public f061_opt50 As String
        Public f062_opt51 As String
        Public f063_opt52 As String
        Public f064_opt53 As String
        Public f065_opt54 As String
        Public f066_opt55 As String
        Public f067_opt56 As String
        Public f068_opt57 As String
        Public f069_opt58 As String
        Public f070_opt59 As String
        Public f071_opt60 As String
        Public f072_opt61 As String
        Public f073_opt62 As String
        Public f074_opt63 As String
        Public f075_opt64 As String
        Public f076_opt65 As String
        Public f077_opt66 As String
        Public f078_opt67 As String
        Public f079_opt68 As String
        Public f080_opt69 As String
        Public f081_opt70 As String
        Public f082_opt71 As String
        Public f083_opt72 As String
        Public f084_opt73 As String
        Public f085_opt74 As String
        Public f086_opt75 As String
        Public f087_opt76 As String
        Public f088_opt77 As String
        Public f089_opt78 As String
        Public f090_opt79 As String
        Public f091_opt80 As String
        Public f092_atsl As String
        Public f093_assl As String
        Public f094_minssl As String
        Public f095_maxssl As String
        Public f096_mintsl As String
        Public f097_maxtsl As String
        Public f098_atel As String
        Public f099_asel As String
        Public f100_minsel As String
        Public f101_maxsel As String
        Public f102_mintel As String
        Public f103_maxtel As String
        Public f104_atml As String
        Public f105_asml As String
        Public f106_minsml As String
        Public f107_maxsml As String
        Public f108_mintml As String
        Public f109_maxtml As String
        Public f110_athl As String
        Public f111_ashl As String
        Public f112_minshl As String
        Public f113_maxshl As String
        Public f114_minthl As String
        Public f115_maxthl As String
        Public f116_atvhl As String
        Public f117_asvhl As String
        Public f118_minsvhl As String
        Public f119_backlight As String
        Public f120_maxtmasl As String
        Public f121_mintmasl As String
        Public f122_maxsmasl As String
        Public f123_minsmasl As String
        Public f124_atmasl As String
        Public f125_asmasl As String
        Public f126_maxsvhl As String
        Public f127_mintvhl As String
        Public f128_maxtvhl As String
        Public f129_AutoCand As String
        Public f130_psw1 As String
        Public f131_psw2 As String
        Public f132_pswset As String
        Public f133_backlight As String
    End Structure

    ''' <summary>
    ''' Runtime flags of the form; LevelSelected and UsedAHintInThisGame are carried through
    ''' PseudoDB by SaveState and LoadState, and SaveState also writes GameFinishedSuDokuComplete.
    ''' </summary>
    Public Structure ProgramFlags
        Public TimerShowsDays As Boolean
        Public ShowLandscapeWarning As Boolean
        Public SymmetryType As String
        Public ClearRequiresConfirmation As Boolean
        Public AutocompleteCandidates As Boolean
        Public TapAndHoldSpeed As Integer
        Public ForegroundFileName As String
        Public BackgroundFileName As String
        Public UsedAHintInThisGame As Boolean
        Public GridNeedsARefresh As Boolean
        Public KeypadIsHeavy As Boolean
        Public OkAlwaysClosesKeypad As Boolean
        Public AutohideKeypad As Boolean
        Public KeypadIsSticky As Boolean
        Public KeypadIsDraggable As Boolean
        Public TapAndHoldOn As Boolean
        Public GameFinishedSuDokuComplete As Boolean
        Public DeactivateCausedByMessageBox As Boolean
        Public ColorCodeScore As Boolean
        Public GamesCompleted0 As Double
        Public GamesCompleted1 As Double
        Public GamesCompleted2 As Double
        Public GamesCompleted3 As Double
        Public GamesCompleted4 As Double
        Public GamesCompleted5 As Double
        Public MaxGameScoreAvailable As Double
        Public DisablePicInfoExceptForTimerButton As Boolean
        Public FirstTimePlayed As Boolean
        Public PuzzleCreatedAtLevelSuDokuMaster As Boolean
        Public LevelSelected As Integer
        Public SoundsOn As Boolean
        Public ShowWorking As Boolean
        Public ShowTimer As Boolean
        Public ShowScore As Boolean
        Public TimerIsStopped As Boolean
        Public EditCandidateMode As Boolean
        Public StartUpSoundOn As Boolean
        Public CloseDownSoundOn As Boolean
        Public PauseSoundOn As Boolean
        Public TransformSoundOn As Boolean
        Public GridClickSoundOn As Boolean
        Public HintControlsSoundOn As Boolean
        Public UndoSoundOn As Boolean
        Public InfoPanelIsVisible As Boolean
        Public FormActivated As Boolean
    End Structure

    ''' <summary>
    ''' Has a string for each grid string that SaveState builds (Cells, Original, Fixed, Colors and
    ''' Work1 to Work9), plus a Score and two further flag fields.
    ''' </summary>
    Public Structure Und
        Public uType As String
        Public Colors As String
        Public Cells As String
        Public Transform As String
        Public Fixed As String
        Public Original As String
        Public Score As Double
        Public Work1 As String
        Public Work2 As String
        Public Work3 As String
        Public Work4 As String
        Public Work5 As String
        Public Work6 As String
        Public Work7 As String
        Public Work8 As String
        Public Work9 As String
        Public BallOfStringFlagSet As Boolean
        Public BallOfStringFlagColor As Integer
    End Structure

    ''' <summary>
    ''' A bare X, Y pair.
    ''' </summary>
    Public Structure sele
        Public X As Integer
        Public Y As Integer
    End Structure

End Class

''' <summary>
''' Holds one device power requirement on the device named BKL1: through the coredll.dll power
''' functions; Activate registers it and stores its handle, and Release frees it.
''' </summary>
Public Class Backlight

    ''' <summary>
    ''' Keeps the named device at the given power state or higher until the returned handle is
    ''' released; a zero handle means the request was not granted.
    ''' </summary>
    Private Declare Function SetPowerRequirement Lib "coredll.dll" ( _
      ByVal pvDevice As String, _
      ByVal DeviceState As PowerState, _
      ByVal DeviceFlags As Integer, _
      ByVal pvSystemState As IntPtr, _
      ByVal StateFlags As Integer _
      ) As IntPtr

    Private Declare Function ReleasePowerRequirement Lib "coredll.dll" ( _
        ByVal handle As IntPtr) As Integer

    Public Sub Activate()
        ' Passing Nothing for the Integer StateFlags argument sends 0, and IntPtr.Zero leaves
        ' pvSystemState unset.
        Dim pName As String = "BKL1:"
        ' A second Activate without a Release replaces the stored handle, so pair each call with
        ' Release.
        handle = SetPowerRequirement(pName, PowerState.D0, _
                                     1, IntPtr.Zero, Nothing)
    End Sub

    Public Sub Release()

        ' Skips the call when no handle is held, so Release after a failed Activate, or a second
        ' Release, does nothing.
        If handle.ToInt32 <> 0 Then

            Dim RetVal As Integer
            RetVal = ReleasePowerRequirement(handle)
            ' Zeroing the handle marks it freed, so a later Release does not free it again.
            handle = IntPtr.Zero

        End If

    End Sub

    ''' <summary>
    ''' Zero while no requirement is held; set only by Activate and cleared only by Release.
    ''' </summary>
    Private handle As IntPtr

    ''' <summary>
    ''' D0 is the full-power state and higher D numbers mean less power; only D0 is used here.
    ''' </summary>
    Private Enum PowerState
        PwrDeviceUnspecified = -1
        D0 = 0
        D1 = 1
        D2 = 2
        D3 = 3
        D4 = 4
        PwrDeviceMaximum = 5
    End Enum

End Class
