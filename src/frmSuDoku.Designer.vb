Option Explicit On 
Option Strict Off

Imports System
Imports System.Threading
Imports Microsoft.VisualBasic
Imports System.Windows
Imports hssNET

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuVARIOUS = New System.Windows.Forms.MenuItem()
        Me.mnuTools = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuSimple = New System.Windows.Forms.MenuItem()
        Me.mnuEasy = New System.Windows.Forms.MenuItem()
        Me.mnuMedium = New System.Windows.Forms.MenuItem()
        Me.mnuHard = New System.Windows.Forms.MenuItem()
        Me.mnuVeryHard = New System.Windows.Forms.MenuItem()
        Me.mnuSuDokuMaster = New System.Windows.Forms.MenuItem()
        Me.mnuMoreTools = New System.Windows.Forms.MenuItem()
        Me.MenuItem67 = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllUserEnteredNumbers = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllPencilMarks = New System.Windows.Forms.MenuItem()
        Me.MenuItem71 = New System.Windows.Forms.MenuItem()
        Me.MenuItem72 = New System.Windows.Forms.MenuItem()
        Me.mnuClearDarkGreyEntries = New System.Windows.Forms.MenuItem()
        Me.mnuClearRedEntries = New System.Windows.Forms.MenuItem()
        Me.mnuClearOrangeEntries = New System.Windows.Forms.MenuItem()
        Me.mnuClearYellowEntries = New System.Windows.Forms.MenuItem()
        Me.mnuClearGreenEntries = New System.Windows.Forms.MenuItem()
        Me.mnuClearBlueEntries = New System.Windows.Forms.MenuItem()
        Me.MenuItem73 = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber1s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber2s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber3s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber4s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber5s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber6s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber7s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber8s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllNumber9s = New System.Windows.Forms.MenuItem()
        Me.MenuItem74 = New System.Windows.Forms.MenuItem()
        Me.MenuItem75 = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo1s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo2s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo3s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo4s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo5s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo6s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo7s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo8s = New System.Windows.Forms.MenuItem()
        Me.mnuClearAllMemo9s = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.mnuTransformRotateRight = New System.Windows.Forms.MenuItem()
        Me.mnuTransformRotateLeft = New System.Windows.Forms.MenuItem()
        Me.mnuTransformRotateFlip = New System.Windows.Forms.MenuItem()
        Me.mnuTransformRotateMirror = New System.Windows.Forms.MenuItem()
        Me.mnuUndoLastMove = New System.Windows.Forms.MenuItem()
        Me.MenuItem68 = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf1s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor1toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor1toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor1toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor1toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor1toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor1toBlue = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf2s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor2toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor2toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor2toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor2toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor2toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor2toBlue = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf3s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor3toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor3toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor3toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor3toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor3toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor3toBlue = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf4s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor4toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor4toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor4toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor4toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor4toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor4toBlue = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf5s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor5toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor5toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor5toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor5toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor5toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor5toBlue = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf6s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor6toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor6toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor6toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor6toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor6toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor6toBlue = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf7s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor7toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor7toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor7toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor7toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor7toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor7toBlue = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf8s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor8toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor8toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor8toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor8toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor8toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor8toBlue = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColorOf9s = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor9toGray = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor9toRed = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor9toOrange = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor9toYellow = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor9toGreen = New System.Windows.Forms.MenuItem()
        Me.mnuChangeColor9toBlue = New System.Windows.Forms.MenuItem()
        Me.MenuItem66 = New System.Windows.Forms.MenuItem()
        Me.mnuLoadSuDokuFile = New System.Windows.Forms.MenuItem()
        Me.mnuSaveSuDokuFile = New System.Windows.Forms.MenuItem()
        Me.MenuItem145 = New System.Windows.Forms.MenuItem()
        Me.mnuImportSuDokuTextFile = New System.Windows.Forms.MenuItem()
        Me.mnuExportTextFile = New System.Windows.Forms.MenuItem()
        Me.mnuExportCSVFile = New System.Windows.Forms.MenuItem()
        Me.mnuSolveIt = New System.Windows.Forms.MenuItem()
        Me.mnuEnterNewSuDoku = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightWrongValues = New System.Windows.Forms.MenuItem()
        Me.ctmSuggestACell = New System.Windows.Forms.MenuItem()
        Me.ctmSuggestAValue = New System.Windows.Forms.MenuItem()
        Me.MenuItem32 = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightSinglesCells = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightTwins = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightTriplets = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightQuadruplets = New System.Windows.Forms.MenuItem()
        Me.MenuItem33 = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightHiddenSingleCells = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightHiddenTwins = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightHiddenTriplets = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightHiddenQuadruplets = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightXWing = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightSwordFish = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightJellyfish = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.ctmWhatGoesInThisCell = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue1 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue2 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue3 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue4 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue5 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue6 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue7 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue8 = New System.Windows.Forms.MenuItem()
        Me.ctmPossibleCellsForValue9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue1 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue2 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue3 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue4 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue5 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue6 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue7 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue8 = New System.Windows.Forms.MenuItem()
        Me.ctmImPossibleCellsForValue9 = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightDuplicates = New System.Windows.Forms.MenuItem()
        Me.ctmHighlightDuplicateCells = New System.Windows.Forms.MenuItem()
        Me.ctmShowAllCandidatesHint = New System.Windows.Forms.MenuItem()
        Me.ctmCalculateAllCandidatesHint = New System.Windows.Forms.MenuItem()
        Me.ctmSuggestATechnique = New System.Windows.Forms.MenuItem()
        Me.ctmAutoCandidatesOnOrOff = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuNumbersAreGray = New System.Windows.Forms.MenuItem()
        Me.mnuNumbersAreRed = New System.Windows.Forms.MenuItem()
        Me.mnuNumbersAreOrange = New System.Windows.Forms.MenuItem()
        Me.mnuNumbersAreYellow = New System.Windows.Forms.MenuItem()
        Me.mnuNumbersAreGreen = New System.Windows.Forms.MenuItem()
        Me.mnuNumbersAreBlue = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuMyScore = New System.Windows.Forms.MenuItem()
        Me.mnuMyRating = New System.Windows.Forms.MenuItem()
        Me.mnuAdvancedStats = New System.Windows.Forms.MenuItem()
        Me.mnuASSimple = New System.Windows.Forms.MenuItem()
        Me.mnuASEasy = New System.Windows.Forms.MenuItem()
        Me.mnuASMedium = New System.Windows.Forms.MenuItem()
        Me.mnuASHard = New System.Windows.Forms.MenuItem()
        Me.mnuASVeryHard = New System.Windows.Forms.MenuItem()
        Me.mnuASMaster = New System.Windows.Forms.MenuItem()
        Me.MenuItem155 = New System.Windows.Forms.MenuItem()
        Me.mnuResetStatistics = New System.Windows.Forms.MenuItem()
        Me.MenuItem63 = New System.Windows.Forms.MenuItem()
        Me.mnuNumberStyles = New System.Windows.Forms.MenuItem()
        Me.mnuPictureStyles = New System.Windows.Forms.MenuItem()
        Me.mnuBackgroundStyles = New System.Windows.Forms.MenuItem()
        Me.mnuSkinPresets = New System.Windows.Forms.MenuItem()
        Me.MenuItem161 = New System.Windows.Forms.MenuItem()
        Me.mnuAlwaysSymmetrical = New System.Windows.Forms.MenuItem()
        Me.mnuSymANDAsym = New System.Windows.Forms.MenuItem()
        Me.mnuAlwaysAsymmetrical = New System.Windows.Forms.MenuItem()
        Me.MenuItem162 = New System.Windows.Forms.MenuItem()
        Me.mnuSoundsOnOrOff = New System.Windows.Forms.MenuItem()
        Me.MenuItem170 = New System.Windows.Forms.MenuItem()
        Me.mnuStartupSound = New System.Windows.Forms.MenuItem()
        Me.mnuCloseSound = New System.Windows.Forms.MenuItem()
        Me.mnuTransformSound = New System.Windows.Forms.MenuItem()
        Me.mnuGridClickSound = New System.Windows.Forms.MenuItem()
        Me.mnuHintControlsSound = New System.Windows.Forms.MenuItem()
        Me.mnuUndoSound = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuVolumeWhisper = New System.Windows.Forms.MenuItem()
        Me.mnuVolumeLow = New System.Windows.Forms.MenuItem()
        Me.mnuVolumeMedium = New System.Windows.Forms.MenuItem()
        Me.mnuVolumeHigh = New System.Windows.Forms.MenuItem()
        Me.mnuInfoPanelOptions = New System.Windows.Forms.MenuItem()
        Me.mnuColorCodeGameScore = New System.Windows.Forms.MenuItem()
        Me.mnuShowTimer = New System.Windows.Forms.MenuItem()
        Me.mnuShowScoreAndRating = New System.Windows.Forms.MenuItem()
        Me.mnuTimerShowsDays = New System.Windows.Forms.MenuItem()
        Me.mnuAdvanced = New System.Windows.Forms.MenuItem()
        Me.mnuBacklightAlwaysOn = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.mnuHelpMain = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.mnuCredits = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.MenuItem160 = New System.Windows.Forms.MenuItem()
        Me.mnuOtherTitles = New System.Windows.Forms.MenuItem()
        Me.MenuItem167 = New System.Windows.Forms.MenuItem()
        Me.mnuRegister = New System.Windows.Forms.MenuItem()
        Me.fraRegister = New System.Windows.Forms.Panel()
        Me.lblRegInstructions2 = New System.Windows.Forms.Label()
        Me.lblRegInstructions = New System.Windows.Forms.Label()
        Me.txtRegistrationCode = New System.Windows.Forms.TextBox()
        Me.lblSerial = New System.Windows.Forms.Label()
        Me.picSplash = New System.Windows.Forms.PictureBox()
        Me.picSuDokuGrid = New System.Windows.Forms.PictureBox()
        Me.fraInfo = New System.Windows.Forms.Panel()
        Me.picInfo = New System.Windows.Forms.PictureBox()
        Me.timRandom = New System.Windows.Forms.Timer()
        Me.timTapAndHold = New System.Windows.Forms.Timer()
        Me.timFlashHint = New System.Windows.Forms.Timer()
        Me.timHighlight = New System.Windows.Forms.Timer()
        Me.timSolvedIt = New System.Windows.Forms.Timer()
        Me.picSelectorL = New System.Windows.Forms.PictureBox()
        Me.picSelectorR = New System.Windows.Forms.PictureBox()
        Me.picSelectorT = New System.Windows.Forms.PictureBox()
        Me.picSelectorB = New System.Windows.Forms.PictureBox()
        Me.timSelector = New System.Windows.Forms.Timer()
        Me.timClose = New System.Windows.Forms.Timer()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuVARIOUS)
        Me.MainMenu1.MenuItems.Add(Me.mnuTools)
        '
        'mnuVARIOUS
        '
        Me.mnuVARIOUS.Text = "Exit"
        '
        'mnuTools
        '
        Me.mnuTools.MenuItems.Add(Me.MenuItem5)
        Me.mnuTools.MenuItems.Add(Me.mnuMoreTools)
        Me.mnuTools.MenuItems.Add(Me.MenuItem6)
        Me.mnuTools.MenuItems.Add(Me.MenuItem1)
        Me.mnuTools.MenuItems.Add(Me.MenuItem2)
        Me.mnuTools.MenuItems.Add(Me.MenuItem63)
        Me.mnuTools.MenuItems.Add(Me.MenuItem10)
        Me.mnuTools.MenuItems.Add(Me.mnuHelpMain)
        Me.mnuTools.Text = "Menu"
        '
        'MenuItem5
        '
        Me.MenuItem5.MenuItems.Add(Me.mnuSimple)
        Me.MenuItem5.MenuItems.Add(Me.mnuEasy)
        Me.MenuItem5.MenuItems.Add(Me.mnuMedium)
        Me.MenuItem5.MenuItems.Add(Me.mnuHard)
        Me.MenuItem5.MenuItems.Add(Me.mnuVeryHard)
        Me.MenuItem5.MenuItems.Add(Me.mnuSuDokuMaster)
        Me.MenuItem5.Text = "Create New SuDoku"
        '
        'mnuSimple
        '
        Me.mnuSimple.Text = "Simple"
        '
        'mnuEasy
        '
        Me.mnuEasy.Text = "Easy"
        '
        'mnuMedium
        '
        Me.mnuMedium.Text = "Medium"
        '
        'mnuHard
        '
        Me.mnuHard.Text = "Hard"
        '
        'mnuVeryHard
        '
        Me.mnuVeryHard.Text = "Very Hard"
        '
        'mnuSuDokuMaster
        '
        Me.mnuSuDokuMaster.Text = "Master!"
        '
        'mnuMoreTools
        '
        Me.mnuMoreTools.MenuItems.Add(Me.MenuItem67)
        Me.mnuMoreTools.MenuItems.Add(Me.MenuItem24)
        Me.mnuMoreTools.MenuItems.Add(Me.mnuUndoLastMove)
        Me.mnuMoreTools.MenuItems.Add(Me.MenuItem68)
        Me.mnuMoreTools.MenuItems.Add(Me.MenuItem66)
        Me.mnuMoreTools.MenuItems.Add(Me.mnuSolveIt)
        Me.mnuMoreTools.MenuItems.Add(Me.mnuEnterNewSuDoku)
        Me.mnuMoreTools.Text = "Tools"
        '
        'MenuItem67
        '
        Me.MenuItem67.MenuItems.Add(Me.mnuClearAllUserEnteredNumbers)
        Me.MenuItem67.MenuItems.Add(Me.mnuClearAllPencilMarks)
        Me.MenuItem67.MenuItems.Add(Me.MenuItem71)
        Me.MenuItem67.MenuItems.Add(Me.MenuItem72)
        Me.MenuItem67.MenuItems.Add(Me.MenuItem73)
        Me.MenuItem67.MenuItems.Add(Me.MenuItem74)
        Me.MenuItem67.MenuItems.Add(Me.MenuItem75)
        Me.MenuItem67.Text = "Clear Numbers or Candidates"
        '
        'mnuClearAllUserEnteredNumbers
        '
        Me.mnuClearAllUserEnteredNumbers.Text = "Clear All Numbers"
        '
        'mnuClearAllPencilMarks
        '
        Me.mnuClearAllPencilMarks.Text = "Clear All Candidates"
        '
        'MenuItem71
        '
        Me.MenuItem71.Text = "-"
        '
        'MenuItem72
        '
        Me.MenuItem72.MenuItems.Add(Me.mnuClearDarkGreyEntries)
        Me.MenuItem72.MenuItems.Add(Me.mnuClearRedEntries)
        Me.MenuItem72.MenuItems.Add(Me.mnuClearOrangeEntries)
        Me.MenuItem72.MenuItems.Add(Me.mnuClearYellowEntries)
        Me.MenuItem72.MenuItems.Add(Me.mnuClearGreenEntries)
        Me.MenuItem72.MenuItems.Add(Me.mnuClearBlueEntries)
        Me.MenuItem72.Text = "Clear Numbers by Color"
        '
        'mnuClearDarkGreyEntries
        '
        Me.mnuClearDarkGreyEntries.Text = "Clear All DARK GRAY Entries"
        '
        'mnuClearRedEntries
        '
        Me.mnuClearRedEntries.Text = "Clear All RED Entries"
        '
        'mnuClearOrangeEntries
        '
        Me.mnuClearOrangeEntries.Text = "Clear All ORANGE Entries"
        '
        'mnuClearYellowEntries
        '
        Me.mnuClearYellowEntries.Text = "Clear All YELLOW Entries"
        '
        'mnuClearGreenEntries
        '
        Me.mnuClearGreenEntries.Text = "Clear All GREEN Entries"
        '
        'mnuClearBlueEntries
        '
        Me.mnuClearBlueEntries.Text = "Clear All BLUE Entries"
        '
        'MenuItem73
        '
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber1s)
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber2s)
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber3s)
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber4s)
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber5s)
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber6s)
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber7s)
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber8s)
        Me.MenuItem73.MenuItems.Add(Me.mnuClearAllNumber9s)
        Me.MenuItem73.Text = "Clear Numbers by Value"
        '
        'mnuClearAllNumber1s
        '
        Me.mnuClearAllNumber1s.Text = "Clear All 1s"
        '
        'mnuClearAllNumber2s
        '
        Me.mnuClearAllNumber2s.Text = "Clear All 2s"
        '
        'mnuClearAllNumber3s
        '
        Me.mnuClearAllNumber3s.Text = "Clear All 3s"
        '
        'mnuClearAllNumber4s
        '
        Me.mnuClearAllNumber4s.Text = "Clear All 4s"
        '
        'mnuClearAllNumber5s
        '
        Me.mnuClearAllNumber5s.Text = "Clear All 5s"
        '
        'mnuClearAllNumber6s
        '
        Me.mnuClearAllNumber6s.Text = "Clear All 6s"
        '
        'mnuClearAllNumber7s
        '
        Me.mnuClearAllNumber7s.Text = "Clear All 7s"
        '
        'mnuClearAllNumber8s
        '
        Me.mnuClearAllNumber8s.Text = "Clear All 8s"
        '
        'mnuClearAllNumber9s
        '
        Me.mnuClearAllNumber9s.Text = "Clear All 9s"
        '
        'MenuItem74
        '
        Me.MenuItem74.Text = "-"
        '
        'MenuItem75
        '
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo1s)
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo2s)
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo3s)
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo4s)
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo5s)
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo6s)
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo7s)
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo8s)
        Me.MenuItem75.MenuItems.Add(Me.mnuClearAllMemo9s)
        Me.MenuItem75.Text = "Clear Candidates by Value"
        '
        'mnuClearAllMemo1s
        '
        Me.mnuClearAllMemo1s.Text = "Clear All 1s"
        '
        'mnuClearAllMemo2s
        '
        Me.mnuClearAllMemo2s.Text = "Clear All 2s"
        '
        'mnuClearAllMemo3s
        '
        Me.mnuClearAllMemo3s.Text = "Clear All 3s"
        '
        'mnuClearAllMemo4s
        '
        Me.mnuClearAllMemo4s.Text = "Clear All 4s"
        '
        'mnuClearAllMemo5s
        '
        Me.mnuClearAllMemo5s.Text = "Clear All 5s"
        '
        'mnuClearAllMemo6s
        '
        Me.mnuClearAllMemo6s.Text = "Clear All 6s"
        '
        'mnuClearAllMemo7s
        '
        Me.mnuClearAllMemo7s.Text = "Clear All 7s"
        '
        'mnuClearAllMemo8s
        '
        Me.mnuClearAllMemo8s.Text = "Clear All 8s"
        '
        'mnuClearAllMemo9s
        '
        Me.mnuClearAllMemo9s.Text = "Clear All 9s"
        '
        'MenuItem24
        '
        Me.MenuItem24.MenuItems.Add(Me.mnuTransformRotateRight)
        Me.MenuItem24.MenuItems.Add(Me.mnuTransformRotateLeft)
        Me.MenuItem24.MenuItems.Add(Me.mnuTransformRotateFlip)
        Me.MenuItem24.MenuItems.Add(Me.mnuTransformRotateMirror)
        Me.MenuItem24.Text = "Transform"
        '
        'mnuTransformRotateRight
        '
        Me.mnuTransformRotateRight.Text = "Rotate Right"
        '
        'mnuTransformRotateLeft
        '
        Me.mnuTransformRotateLeft.Text = "Rotate Left"
        '
        'mnuTransformRotateFlip
        '
        Me.mnuTransformRotateFlip.Text = "Flip"
        '
        'mnuTransformRotateMirror
        '
        Me.mnuTransformRotateMirror.Text = "Mirror"
        '
        'mnuUndoLastMove
        '
        Me.mnuUndoLastMove.Text = "Undo"
        '
        'MenuItem68
        '
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf1s)
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf2s)
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf3s)
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf4s)
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf5s)
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf6s)
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf7s)
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf8s)
        Me.MenuItem68.MenuItems.Add(Me.mnuChangeColorOf9s)
        Me.MenuItem68.Text = "Change Number Color"
        '
        'mnuChangeColorOf1s
        '
        Me.mnuChangeColorOf1s.MenuItems.Add(Me.mnuChangeColor1toGray)
        Me.mnuChangeColorOf1s.MenuItems.Add(Me.mnuChangeColor1toRed)
        Me.mnuChangeColorOf1s.MenuItems.Add(Me.mnuChangeColor1toOrange)
        Me.mnuChangeColorOf1s.MenuItems.Add(Me.mnuChangeColor1toYellow)
        Me.mnuChangeColorOf1s.MenuItems.Add(Me.mnuChangeColor1toGreen)
        Me.mnuChangeColorOf1s.MenuItems.Add(Me.mnuChangeColor1toBlue)
        Me.mnuChangeColorOf1s.Text = "All Number 1s"
        '
        'mnuChangeColor1toGray
        '
        Me.mnuChangeColor1toGray.Text = "Gray"
        '
        'mnuChangeColor1toRed
        '
        Me.mnuChangeColor1toRed.Text = "Red"
        '
        'mnuChangeColor1toOrange
        '
        Me.mnuChangeColor1toOrange.Text = "Orange"
        '
        'mnuChangeColor1toYellow
        '
        Me.mnuChangeColor1toYellow.Text = "Yellow"
        '
        'mnuChangeColor1toGreen
        '
        Me.mnuChangeColor1toGreen.Text = "Green"
        '
        'mnuChangeColor1toBlue
        '
        Me.mnuChangeColor1toBlue.Text = "Blue"
        '
        'mnuChangeColorOf2s
        '
        Me.mnuChangeColorOf2s.MenuItems.Add(Me.mnuChangeColor2toGray)
        Me.mnuChangeColorOf2s.MenuItems.Add(Me.mnuChangeColor2toRed)
        Me.mnuChangeColorOf2s.MenuItems.Add(Me.mnuChangeColor2toOrange)
        Me.mnuChangeColorOf2s.MenuItems.Add(Me.mnuChangeColor2toYellow)
        Me.mnuChangeColorOf2s.MenuItems.Add(Me.mnuChangeColor2toGreen)
        Me.mnuChangeColorOf2s.MenuItems.Add(Me.mnuChangeColor2toBlue)
        Me.mnuChangeColorOf2s.Text = "All Number 2s"
        '
        'mnuChangeColor2toGray
        '
        Me.mnuChangeColor2toGray.Text = "Gray"
        '
        'mnuChangeColor2toRed
        '
        Me.mnuChangeColor2toRed.Text = "Red"
        '
        'mnuChangeColor2toOrange
        '
        Me.mnuChangeColor2toOrange.Text = "Orange"
        '
        'mnuChangeColor2toYellow
        '
        Me.mnuChangeColor2toYellow.Text = "Yellow"
        '
        'mnuChangeColor2toGreen
        '
        Me.mnuChangeColor2toGreen.Text = "Green"
        '
        'mnuChangeColor2toBlue
        '
        Me.mnuChangeColor2toBlue.Text = "Blue"
        '
        'mnuChangeColorOf3s
        '
        Me.mnuChangeColorOf3s.MenuItems.Add(Me.mnuChangeColor3toGray)
        Me.mnuChangeColorOf3s.MenuItems.Add(Me.mnuChangeColor3toRed)
        Me.mnuChangeColorOf3s.MenuItems.Add(Me.mnuChangeColor3toOrange)
        Me.mnuChangeColorOf3s.MenuItems.Add(Me.mnuChangeColor3toYellow)
        Me.mnuChangeColorOf3s.MenuItems.Add(Me.mnuChangeColor3toGreen)
        Me.mnuChangeColorOf3s.MenuItems.Add(Me.mnuChangeColor3toBlue)
        Me.mnuChangeColorOf3s.Text = "All Number 3s"
        '
        'mnuChangeColor3toGray
        '
        Me.mnuChangeColor3toGray.Text = "Gray"
        '
        'mnuChangeColor3toRed
        '
        Me.mnuChangeColor3toRed.Text = "Red"
        '
        'mnuChangeColor3toOrange
        '
        Me.mnuChangeColor3toOrange.Text = "Orange"
        '
        'mnuChangeColor3toYellow
        '
        Me.mnuChangeColor3toYellow.Text = "Yellow"
        '
        'mnuChangeColor3toGreen
        '
        Me.mnuChangeColor3toGreen.Text = "Green"
        '
        'mnuChangeColor3toBlue
        '
        Me.mnuChangeColor3toBlue.Text = "Blue"
        '
        'mnuChangeColorOf4s
        '
        Me.mnuChangeColorOf4s.MenuItems.Add(Me.mnuChangeColor4toGray)
        Me.mnuChangeColorOf4s.MenuItems.Add(Me.mnuChangeColor4toRed)
        Me.mnuChangeColorOf4s.MenuItems.Add(Me.mnuChangeColor4toOrange)
        Me.mnuChangeColorOf4s.MenuItems.Add(Me.mnuChangeColor4toYellow)
        Me.mnuChangeColorOf4s.MenuItems.Add(Me.mnuChangeColor4toGreen)
        Me.mnuChangeColorOf4s.MenuItems.Add(Me.mnuChangeColor4toBlue)
        Me.mnuChangeColorOf4s.Text = "All Number 4s"
        '
        'mnuChangeColor4toGray
        '
        Me.mnuChangeColor4toGray.Text = "Gray"
        '
        'mnuChangeColor4toRed
        '
        Me.mnuChangeColor4toRed.Text = "Red"
        '
        'mnuChangeColor4toOrange
        '
        Me.mnuChangeColor4toOrange.Text = "Orange"
        '
        'mnuChangeColor4toYellow
        '
        Me.mnuChangeColor4toYellow.Text = "Yellow"
        '
        'mnuChangeColor4toGreen
        '
        Me.mnuChangeColor4toGreen.Text = "Green"
        '
        'mnuChangeColor4toBlue
        '
        Me.mnuChangeColor4toBlue.Text = "Blue"
        '
        'mnuChangeColorOf5s
        '
        Me.mnuChangeColorOf5s.MenuItems.Add(Me.mnuChangeColor5toGray)
        Me.mnuChangeColorOf5s.MenuItems.Add(Me.mnuChangeColor5toRed)
        Me.mnuChangeColorOf5s.MenuItems.Add(Me.mnuChangeColor5toOrange)
        Me.mnuChangeColorOf5s.MenuItems.Add(Me.mnuChangeColor5toYellow)
        Me.mnuChangeColorOf5s.MenuItems.Add(Me.mnuChangeColor5toGreen)
        Me.mnuChangeColorOf5s.MenuItems.Add(Me.mnuChangeColor5toBlue)
        Me.mnuChangeColorOf5s.Text = "All Number 5s"
        '
        'mnuChangeColor5toGray
        '
        Me.mnuChangeColor5toGray.Text = "Gray"
        '
        'mnuChangeColor5toRed
        '
        Me.mnuChangeColor5toRed.Text = "Red"
        '
        'mnuChangeColor5toOrange
        '
        Me.mnuChangeColor5toOrange.Text = "Orange"
        '
        'mnuChangeColor5toYellow
        '
        Me.mnuChangeColor5toYellow.Text = "Yellow"
        '
        'mnuChangeColor5toGreen
        '
        Me.mnuChangeColor5toGreen.Text = "Green"
        '
        'mnuChangeColor5toBlue
        '
        Me.mnuChangeColor5toBlue.Text = "Blue"
        '
        'mnuChangeColorOf6s
        '
        Me.mnuChangeColorOf6s.MenuItems.Add(Me.mnuChangeColor6toGray)
        Me.mnuChangeColorOf6s.MenuItems.Add(Me.mnuChangeColor6toRed)
        Me.mnuChangeColorOf6s.MenuItems.Add(Me.mnuChangeColor6toOrange)
        Me.mnuChangeColorOf6s.MenuItems.Add(Me.mnuChangeColor6toYellow)
        Me.mnuChangeColorOf6s.MenuItems.Add(Me.mnuChangeColor6toGreen)
        Me.mnuChangeColorOf6s.MenuItems.Add(Me.mnuChangeColor6toBlue)
        Me.mnuChangeColorOf6s.Text = "All Number 6s"
        '
        'mnuChangeColor6toGray
        '
        Me.mnuChangeColor6toGray.Text = "Gray"
        '
        'mnuChangeColor6toRed
        '
        Me.mnuChangeColor6toRed.Text = "Red"
        '
        'mnuChangeColor6toOrange
        '
        Me.mnuChangeColor6toOrange.Text = "Orange"
        '
        'mnuChangeColor6toYellow
        '
        Me.mnuChangeColor6toYellow.Text = "Yellow"
        '
        'mnuChangeColor6toGreen
        '
        Me.mnuChangeColor6toGreen.Text = "Green"
        '
        'mnuChangeColor6toBlue
        '
        Me.mnuChangeColor6toBlue.Text = "Blue"
        '
        'mnuChangeColorOf7s
        '
        Me.mnuChangeColorOf7s.MenuItems.Add(Me.mnuChangeColor7toGray)
        Me.mnuChangeColorOf7s.MenuItems.Add(Me.mnuChangeColor7toRed)
        Me.mnuChangeColorOf7s.MenuItems.Add(Me.mnuChangeColor7toOrange)
        Me.mnuChangeColorOf7s.MenuItems.Add(Me.mnuChangeColor7toYellow)
        Me.mnuChangeColorOf7s.MenuItems.Add(Me.mnuChangeColor7toGreen)
        Me.mnuChangeColorOf7s.MenuItems.Add(Me.mnuChangeColor7toBlue)
        Me.mnuChangeColorOf7s.Text = "All Number 7s"
        '
        'mnuChangeColor7toGray
        '
        Me.mnuChangeColor7toGray.Text = "Gray"
        '
        'mnuChangeColor7toRed
        '
        Me.mnuChangeColor7toRed.Text = "Red"
        '
        'mnuChangeColor7toOrange
        '
        Me.mnuChangeColor7toOrange.Text = "Orange"
        '
        'mnuChangeColor7toYellow
        '
        Me.mnuChangeColor7toYellow.Text = "Yellow"
        '
        'mnuChangeColor7toGreen
        '
        Me.mnuChangeColor7toGreen.Text = "Green"
        '
        'mnuChangeColor7toBlue
        '
        Me.mnuChangeColor7toBlue.Text = "Blue"
        '
        'mnuChangeColorOf8s
        '
        Me.mnuChangeColorOf8s.MenuItems.Add(Me.mnuChangeColor8toGray)
        Me.mnuChangeColorOf8s.MenuItems.Add(Me.mnuChangeColor8toRed)
        Me.mnuChangeColorOf8s.MenuItems.Add(Me.mnuChangeColor8toOrange)
        Me.mnuChangeColorOf8s.MenuItems.Add(Me.mnuChangeColor8toYellow)
        Me.mnuChangeColorOf8s.MenuItems.Add(Me.mnuChangeColor8toGreen)
        Me.mnuChangeColorOf8s.MenuItems.Add(Me.mnuChangeColor8toBlue)
        Me.mnuChangeColorOf8s.Text = "All Number 8s"
        '
        'mnuChangeColor8toGray
        '
        Me.mnuChangeColor8toGray.Text = "Gray"
        '
        'mnuChangeColor8toRed
        '
        Me.mnuChangeColor8toRed.Text = "Red"
        '
        'mnuChangeColor8toOrange
        '
        Me.mnuChangeColor8toOrange.Text = "Orange"
        '
        'mnuChangeColor8toYellow
        '
        Me.mnuChangeColor8toYellow.Text = "Yellow"
        '
        'mnuChangeColor8toGreen
        '
        Me.mnuChangeColor8toGreen.Text = "Green"
        '
        'mnuChangeColor8toBlue
        '
        Me.mnuChangeColor8toBlue.Text = "Blue"
        '
        'mnuChangeColorOf9s
        '
        Me.mnuChangeColorOf9s.MenuItems.Add(Me.mnuChangeColor9toGray)
        Me.mnuChangeColorOf9s.MenuItems.Add(Me.mnuChangeColor9toRed)
        Me.mnuChangeColorOf9s.MenuItems.Add(Me.mnuChangeColor9toOrange)
        Me.mnuChangeColorOf9s.MenuItems.Add(Me.mnuChangeColor9toYellow)
        Me.mnuChangeColorOf9s.MenuItems.Add(Me.mnuChangeColor9toGreen)
        Me.mnuChangeColorOf9s.MenuItems.Add(Me.mnuChangeColor9toBlue)
        Me.mnuChangeColorOf9s.Text = "All Number 9s"
        '
        'mnuChangeColor9toGray
        '
        Me.mnuChangeColor9toGray.Text = "Gray"
        '
        'mnuChangeColor9toRed
        '
        Me.mnuChangeColor9toRed.Text = "Red"
        '
        'mnuChangeColor9toOrange
        '
        Me.mnuChangeColor9toOrange.Text = "Orange"
        '
        'mnuChangeColor9toYellow
        '
        Me.mnuChangeColor9toYellow.Text = "Yellow"
        '
        'mnuChangeColor9toGreen
        '
        Me.mnuChangeColor9toGreen.Text = "Green"
        '
        'mnuChangeColor9toBlue
        '
        Me.mnuChangeColor9toBlue.Text = "Blue"
        '
        'MenuItem66
        '
        Me.MenuItem66.MenuItems.Add(Me.mnuLoadSuDokuFile)
        Me.MenuItem66.MenuItems.Add(Me.mnuSaveSuDokuFile)
        Me.MenuItem66.MenuItems.Add(Me.MenuItem145)
        Me.MenuItem66.MenuItems.Add(Me.mnuImportSuDokuTextFile)
        Me.MenuItem66.MenuItems.Add(Me.mnuExportTextFile)
        Me.MenuItem66.MenuItems.Add(Me.mnuExportCSVFile)
        Me.MenuItem66.Text = "SuDoku Data"
        '
        'mnuLoadSuDokuFile
        '
        Me.mnuLoadSuDokuFile.Text = "Load Norlarix SuDoku File"
        '
        'mnuSaveSuDokuFile
        '
        Me.mnuSaveSuDokuFile.Text = "Save Norlarix SuDoku File"
        '
        'MenuItem145
        '
        Me.MenuItem145.Text = "-"
        '
        'mnuImportSuDokuTextFile
        '
        Me.mnuImportSuDokuTextFile.Text = "Import Simple Text File"
        '
        'mnuExportTextFile
        '
        Me.mnuExportTextFile.Text = "Export Simple Text File"
        '
        'mnuExportCSVFile
        '
        Me.mnuExportCSVFile.Text = "Export Simple CSV File"
        '
        'mnuSolveIt
        '
        Me.mnuSolveIt.Text = "Solve!"
        '
        'mnuEnterNewSuDoku
        '
        Me.mnuEnterNewSuDoku.Text = "Enter Own SuDoku"
        '
        'MenuItem6
        '
        Me.MenuItem6.MenuItems.Add(Me.MenuItem8)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem6.Text = "Hints and Wizards"
        '
        'MenuItem8
        '
        Me.MenuItem8.MenuItems.Add(Me.ctmHighlightWrongValues)
        Me.MenuItem8.MenuItems.Add(Me.ctmSuggestACell)
        Me.MenuItem8.MenuItems.Add(Me.ctmSuggestAValue)
        Me.MenuItem8.MenuItems.Add(Me.MenuItem32)
        Me.MenuItem8.MenuItems.Add(Me.MenuItem33)
        Me.MenuItem8.MenuItems.Add(Me.ctmHighlightXWing)
        Me.MenuItem8.MenuItems.Add(Me.ctmHighlightSwordFish)
        Me.MenuItem8.MenuItems.Add(Me.ctmHighlightJellyfish)
        Me.MenuItem8.Text = "Hints"
        '
        'ctmHighlightWrongValues
        '
        Me.ctmHighlightWrongValues.Text = "Wrong Values"
        '
        'ctmSuggestACell
        '
        Me.ctmSuggestACell.Text = "Suggest a Cell"
        '
        'ctmSuggestAValue
        '
        Me.ctmSuggestAValue.Text = "Suggest a Value"
        '
        'MenuItem32
        '
        Me.MenuItem32.MenuItems.Add(Me.ctmHighlightSinglesCells)
        Me.MenuItem32.MenuItems.Add(Me.ctmHighlightTwins)
        Me.MenuItem32.MenuItems.Add(Me.ctmHighlightTriplets)
        Me.MenuItem32.MenuItems.Add(Me.ctmHighlightQuadruplets)
        Me.MenuItem32.Text = "Naked Subset"
        '
        'ctmHighlightSinglesCells
        '
        Me.ctmHighlightSinglesCells.Text = "Highlight Singles"
        '
        'ctmHighlightTwins
        '
        Me.ctmHighlightTwins.Text = "Highlight Twins"
        '
        'ctmHighlightTriplets
        '
        Me.ctmHighlightTriplets.Text = "Highlight Triplets"
        '
        'ctmHighlightQuadruplets
        '
        Me.ctmHighlightQuadruplets.Text = "Highlight Quadruplets"
        '
        'MenuItem33
        '
        Me.MenuItem33.MenuItems.Add(Me.ctmHighlightHiddenSingleCells)
        Me.MenuItem33.MenuItems.Add(Me.ctmHighlightHiddenTwins)
        Me.MenuItem33.MenuItems.Add(Me.ctmHighlightHiddenTriplets)
        Me.MenuItem33.MenuItems.Add(Me.ctmHighlightHiddenQuadruplets)
        Me.MenuItem33.Text = "Hidden Subset"
        '
        'ctmHighlightHiddenSingleCells
        '
        Me.ctmHighlightHiddenSingleCells.Text = "Highlight Hidden Singles"
        '
        'ctmHighlightHiddenTwins
        '
        Me.ctmHighlightHiddenTwins.Text = "Highlight Hidden Twins"
        '
        'ctmHighlightHiddenTriplets
        '
        Me.ctmHighlightHiddenTriplets.Text = "Highlight Hidden Triplets"
        '
        'ctmHighlightHiddenQuadruplets
        '
        Me.ctmHighlightHiddenQuadruplets.Text = "Highlight Hidden Quadruplets"
        '
        'ctmHighlightXWing
        '
        Me.ctmHighlightXWing.Text = "Highlight X-Wings"
        '
        'ctmHighlightSwordFish
        '
        Me.ctmHighlightSwordFish.Text = "Highlight Swordfish"
        '
        'ctmHighlightJellyfish
        '
        Me.ctmHighlightJellyfish.Text = "Highlight Jellyfish"
        '
        'MenuItem3
        '
        Me.MenuItem3.MenuItems.Add(Me.ctmWhatGoesInThisCell)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem7)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem17)
        Me.MenuItem3.MenuItems.Add(Me.ctmHighlightDuplicates)
        Me.MenuItem3.MenuItems.Add(Me.ctmHighlightDuplicateCells)
        Me.MenuItem3.MenuItems.Add(Me.ctmShowAllCandidatesHint)
        Me.MenuItem3.MenuItems.Add(Me.ctmCalculateAllCandidatesHint)
        Me.MenuItem3.MenuItems.Add(Me.ctmSuggestATechnique)
        Me.MenuItem3.MenuItems.Add(Me.ctmAutoCandidatesOnOrOff)
        Me.MenuItem3.Text = "Wizards"
        '
        'ctmWhatGoesInThisCell
        '
        Me.ctmWhatGoesInThisCell.Text = "Possible Values (10%)"
        '
        'MenuItem7
        '
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue1)
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue2)
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue3)
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue4)
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue5)
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue6)
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue7)
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue8)
        Me.MenuItem7.MenuItems.Add(Me.ctmPossibleCellsForValue9)
        Me.MenuItem7.Text = "Possible Cells (10%)"
        '
        'ctmPossibleCellsForValue1
        '
        Me.ctmPossibleCellsForValue1.Text = "1 / Red"
        '
        'ctmPossibleCellsForValue2
        '
        Me.ctmPossibleCellsForValue2.Text = "2 / Orange"
        '
        'ctmPossibleCellsForValue3
        '
        Me.ctmPossibleCellsForValue3.Text = "3 / Yellow"
        '
        'ctmPossibleCellsForValue4
        '
        Me.ctmPossibleCellsForValue4.Text = "4 / Green"
        '
        'ctmPossibleCellsForValue5
        '
        Me.ctmPossibleCellsForValue5.Text = "5 / Blue"
        '
        'ctmPossibleCellsForValue6
        '
        Me.ctmPossibleCellsForValue6.Text = "6 / Indigo"
        '
        'ctmPossibleCellsForValue7
        '
        Me.ctmPossibleCellsForValue7.Text = "7 / Violet"
        '
        'ctmPossibleCellsForValue8
        '
        Me.ctmPossibleCellsForValue8.Text = "8 / Black"
        '
        'ctmPossibleCellsForValue9
        '
        Me.ctmPossibleCellsForValue9.Text = "9 / White"
        '
        'MenuItem17
        '
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue1)
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue2)
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue3)
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue4)
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue5)
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue6)
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue7)
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue8)
        Me.MenuItem17.MenuItems.Add(Me.ctmImPossibleCellsForValue9)
        Me.MenuItem17.Text = "Impossible Cells (10%)"
        '
        'ctmImPossibleCellsForValue1
        '
        Me.ctmImPossibleCellsForValue1.Text = "1 / Red"
        '
        'ctmImPossibleCellsForValue2
        '
        Me.ctmImPossibleCellsForValue2.Text = "2 / Orange"
        '
        'ctmImPossibleCellsForValue3
        '
        Me.ctmImPossibleCellsForValue3.Text = "3 / Yellow"
        '
        'ctmImPossibleCellsForValue4
        '
        Me.ctmImPossibleCellsForValue4.Text = "4 / Green"
        '
        'ctmImPossibleCellsForValue5
        '
        Me.ctmImPossibleCellsForValue5.Text = "5 / Blue"
        '
        'ctmImPossibleCellsForValue6
        '
        Me.ctmImPossibleCellsForValue6.Text = "6 / Indigo"
        '
        'ctmImPossibleCellsForValue7
        '
        Me.ctmImPossibleCellsForValue7.Text = "7 / Violet"
        '
        'ctmImPossibleCellsForValue8
        '
        Me.ctmImPossibleCellsForValue8.Text = "8 / Black"
        '
        'ctmImPossibleCellsForValue9
        '
        Me.ctmImPossibleCellsForValue9.Text = "9 / White"
        '
        'ctmHighlightDuplicates
        '
        Me.ctmHighlightDuplicates.Text = "Duplicate Row/Col/Box (10%)"
        '
        'ctmHighlightDuplicateCells
        '
        Me.ctmHighlightDuplicateCells.Text = "Duplicate Values (10%)"
        '
        'ctmShowAllCandidatesHint
        '
        Me.ctmShowAllCandidatesHint.Text = "Show Candidates (10%)"
        '
        'ctmCalculateAllCandidatesHint
        '
        Me.ctmCalculateAllCandidatesHint.Text = "Calculate Candidates (25%)"
        '
        'ctmSuggestATechnique
        '
        Me.ctmSuggestATechnique.Text = "Suggest a Technique (35%)"
        '
        'ctmAutoCandidatesOnOrOff
        '
        Me.ctmAutoCandidatesOnOrOff.Text = "Auto Candidates (75%)"
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.mnuNumbersAreGray)
        Me.MenuItem1.MenuItems.Add(Me.mnuNumbersAreRed)
        Me.MenuItem1.MenuItems.Add(Me.mnuNumbersAreOrange)
        Me.MenuItem1.MenuItems.Add(Me.mnuNumbersAreYellow)
        Me.MenuItem1.MenuItems.Add(Me.mnuNumbersAreGreen)
        Me.MenuItem1.MenuItems.Add(Me.mnuNumbersAreBlue)
        Me.MenuItem1.Text = "Number Color"
        '
        'mnuNumbersAreGray
        '
        Me.mnuNumbersAreGray.Text = "Dark Gray"
        '
        'mnuNumbersAreRed
        '
        Me.mnuNumbersAreRed.Text = "Red"
        '
        'mnuNumbersAreOrange
        '
        Me.mnuNumbersAreOrange.Text = "Orange"
        '
        'mnuNumbersAreYellow
        '
        Me.mnuNumbersAreYellow.Text = "Yellow"
        '
        'mnuNumbersAreGreen
        '
        Me.mnuNumbersAreGreen.Text = "Green"
        '
        'mnuNumbersAreBlue
        '
        Me.mnuNumbersAreBlue.Text = "Blue"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.mnuMyScore)
        Me.MenuItem2.MenuItems.Add(Me.mnuMyRating)
        Me.MenuItem2.MenuItems.Add(Me.mnuAdvancedStats)
        Me.MenuItem2.Text = "Game Information"
        '
        'mnuMyScore
        '
        Me.mnuMyScore.Text = "Score"
        '
        'mnuMyRating
        '
        Me.mnuMyRating.Text = "Rating"
        '
        'mnuAdvancedStats
        '
        Me.mnuAdvancedStats.MenuItems.Add(Me.mnuASSimple)
        Me.mnuAdvancedStats.MenuItems.Add(Me.mnuASEasy)
        Me.mnuAdvancedStats.MenuItems.Add(Me.mnuASMedium)
        Me.mnuAdvancedStats.MenuItems.Add(Me.mnuASHard)
        Me.mnuAdvancedStats.MenuItems.Add(Me.mnuASVeryHard)
        Me.mnuAdvancedStats.MenuItems.Add(Me.mnuASMaster)
        Me.mnuAdvancedStats.MenuItems.Add(Me.MenuItem155)
        Me.mnuAdvancedStats.MenuItems.Add(Me.mnuResetStatistics)
        Me.mnuAdvancedStats.Text = "Advanced Statistics"
        '
        'mnuASSimple
        '
        Me.mnuASSimple.Text = "Simple"
        '
        'mnuASEasy
        '
        Me.mnuASEasy.Text = "Easy"
        '
        'mnuASMedium
        '
        Me.mnuASMedium.Text = "Medium"
        '
        'mnuASHard
        '
        Me.mnuASHard.Text = "Hard"
        '
        'mnuASVeryHard
        '
        Me.mnuASVeryHard.Text = "Very Hard"
        '
        'mnuASMaster
        '
        Me.mnuASMaster.Text = "SuDoku Master!"
        '
        'MenuItem155
        '
        Me.MenuItem155.Text = "-"
        '
        'mnuResetStatistics
        '
        Me.mnuResetStatistics.Text = "Reset Statistics"
        '
        'MenuItem63
        '
        Me.MenuItem63.MenuItems.Add(Me.mnuNumberStyles)
        Me.MenuItem63.MenuItems.Add(Me.mnuPictureStyles)
        Me.MenuItem63.MenuItems.Add(Me.mnuBackgroundStyles)
        Me.MenuItem63.MenuItems.Add(Me.mnuSkinPresets)
        Me.MenuItem63.MenuItems.Add(Me.MenuItem161)
        Me.MenuItem63.MenuItems.Add(Me.MenuItem162)
        Me.MenuItem63.MenuItems.Add(Me.mnuInfoPanelOptions)
        Me.MenuItem63.MenuItems.Add(Me.mnuAdvanced)
        Me.MenuItem63.Text = "Options"
        '
        'mnuNumberStyles
        '
        Me.mnuNumberStyles.Text = "Number Styles"
        '
        'mnuPictureStyles
        '
        Me.mnuPictureStyles.Text = "Picture Styles"
        '
        'mnuBackgroundStyles
        '
        Me.mnuBackgroundStyles.Text = "Background Styles"
        '
        'mnuSkinPresets
        '
        Me.mnuSkinPresets.Text = "Skin Presets"
        '
        'MenuItem161
        '
        Me.MenuItem161.MenuItems.Add(Me.mnuAlwaysSymmetrical)
        Me.MenuItem161.MenuItems.Add(Me.mnuSymANDAsym)
        Me.MenuItem161.MenuItems.Add(Me.mnuAlwaysAsymmetrical)
        Me.MenuItem161.Text = "Symmetry"
        '
        'mnuAlwaysSymmetrical
        '
        Me.mnuAlwaysSymmetrical.Text = "Always Symmetrical"
        '
        'mnuSymANDAsym
        '
        Me.mnuSymANDAsym.Text = "Symmetrical and Asymmetrical"
        '
        'mnuAlwaysAsymmetrical
        '
        Me.mnuAlwaysAsymmetrical.Text = "Always Asymmetrical"
        '
        'MenuItem162
        '
        Me.MenuItem162.MenuItems.Add(Me.mnuSoundsOnOrOff)
        Me.MenuItem162.MenuItems.Add(Me.MenuItem170)
        Me.MenuItem162.MenuItems.Add(Me.mnuStartupSound)
        Me.MenuItem162.MenuItems.Add(Me.mnuCloseSound)
        Me.MenuItem162.MenuItems.Add(Me.mnuTransformSound)
        Me.MenuItem162.MenuItems.Add(Me.mnuGridClickSound)
        Me.MenuItem162.MenuItems.Add(Me.mnuHintControlsSound)
        Me.MenuItem162.MenuItems.Add(Me.mnuUndoSound)
        Me.MenuItem162.MenuItems.Add(Me.MenuItem9)
        Me.MenuItem162.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem162.Text = "Audio"
        '
        'mnuSoundsOnOrOff
        '
        Me.mnuSoundsOnOrOff.Text = "Sounds On"
        '
        'MenuItem170
        '
        Me.MenuItem170.Text = "-"
        '
        'mnuStartupSound
        '
        Me.mnuStartupSound.Text = "Startup"
        '
        'mnuCloseSound
        '
        Me.mnuCloseSound.Text = "Close"
        '
        'mnuTransformSound
        '
        Me.mnuTransformSound.Text = "Transform"
        '
        'mnuGridClickSound
        '
        Me.mnuGridClickSound.Text = "Click"
        '
        'mnuHintControlsSound
        '
        Me.mnuHintControlsSound.Text = "Hint Controls"
        '
        'mnuUndoSound
        '
        Me.mnuUndoSound.Text = "Eraser (Undo)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.MenuItems.Add(Me.mnuVolumeWhisper)
        Me.MenuItem4.MenuItems.Add(Me.mnuVolumeLow)
        Me.MenuItem4.MenuItems.Add(Me.mnuVolumeMedium)
        Me.MenuItem4.MenuItems.Add(Me.mnuVolumeHigh)
        Me.MenuItem4.Text = "Volume"
        '
        'mnuVolumeWhisper
        '
        Me.mnuVolumeWhisper.Text = "Whisper"
        '
        'mnuVolumeLow
        '
        Me.mnuVolumeLow.Text = "Low"
        '
        'mnuVolumeMedium
        '
        Me.mnuVolumeMedium.Text = "Medium"
        '
        'mnuVolumeHigh
        '
        Me.mnuVolumeHigh.Text = "High"
        '
        'mnuInfoPanelOptions
        '
        Me.mnuInfoPanelOptions.MenuItems.Add(Me.mnuColorCodeGameScore)
        Me.mnuInfoPanelOptions.MenuItems.Add(Me.mnuShowTimer)
        Me.mnuInfoPanelOptions.MenuItems.Add(Me.mnuShowScoreAndRating)
        Me.mnuInfoPanelOptions.MenuItems.Add(Me.mnuTimerShowsDays)
        Me.mnuInfoPanelOptions.Text = "Info Panel"
        '
        'mnuColorCodeGameScore
        '
        Me.mnuColorCodeGameScore.Text = "Color Code Game Score"
        '
        'mnuShowTimer
        '
        Me.mnuShowTimer.Text = "Show Timer"
        '
        'mnuShowScoreAndRating
        '
        Me.mnuShowScoreAndRating.Text = "Show Game Score and Rating"
        '
        'mnuTimerShowsDays
        '
        Me.mnuTimerShowsDays.Text = "Timer Shows Days"
        '
        'mnuAdvanced
        '
        Me.mnuAdvanced.MenuItems.Add(Me.mnuBacklightAlwaysOn)
        Me.mnuAdvanced.Text = "Advanced"
        '
        'mnuBacklightAlwaysOn
        '
        Me.mnuBacklightAlwaysOn.Text = "Backlight Always On"
        '
        'MenuItem10
        '
        Me.MenuItem10.Text = "-"
        '
        'mnuHelpMain
        '
        Me.mnuHelpMain.MenuItems.Add(Me.mnuAbout)
        Me.mnuHelpMain.MenuItems.Add(Me.mnuCredits)
        Me.mnuHelpMain.MenuItems.Add(Me.mnuHelp)
        Me.mnuHelpMain.MenuItems.Add(Me.MenuItem160)
        Me.mnuHelpMain.MenuItems.Add(Me.mnuOtherTitles)
        Me.mnuHelpMain.MenuItems.Add(Me.MenuItem167)
        Me.mnuHelpMain.MenuItems.Add(Me.mnuRegister)
        Me.mnuHelpMain.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Text = "About"
        '
        'mnuCredits
        '
        Me.mnuCredits.Text = "Credits"
        '
        'mnuHelp
        '
        Me.mnuHelp.Text = "Help"
        '
        'MenuItem160
        '
        Me.MenuItem160.Text = "-"
        '
        'mnuOtherTitles
        '
        Me.mnuOtherTitles.Text = "Other Titles"
        '
        'MenuItem167
        '
        Me.MenuItem167.Text = "-"
        '
        'mnuRegister
        '
        Me.mnuRegister.Text = "Register"
        '
        'fraRegister
        '
        Me.fraRegister.Controls.Add(Me.lblRegInstructions2)
        Me.fraRegister.Controls.Add(Me.lblRegInstructions)
        Me.fraRegister.Controls.Add(Me.txtRegistrationCode)
        Me.fraRegister.Controls.Add(Me.lblSerial)
        Me.fraRegister.Location = New System.Drawing.Point(524, 26)
        Me.fraRegister.Size = New System.Drawing.Size(320, 220)
        Me.fraRegister.Visible = False
        '
        'lblRegInstructions2
        '
        Me.lblRegInstructions2.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRegInstructions2.Location = New System.Drawing.Point(51, 118)
        Me.lblRegInstructions2.Size = New System.Drawing.Size(204, 36)
        Me.lblRegInstructions2.Text = "Please enter the unlock key you received below:"
        Me.lblRegInstructions2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRegInstructions
        '
        Me.lblRegInstructions.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRegInstructions.Location = New System.Drawing.Point(55, 6)
        Me.lblRegInstructions.Size = New System.Drawing.Size(198, 66)
        Me.lblRegInstructions.Text = "Your Unique Norlarix Smartphone SuDoku Serial number is shown below:"
        Me.lblRegInstructions.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRegistrationCode
        '
        Me.txtRegistrationCode.Font = New System.Drawing.Font("Nina", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtRegistrationCode.Location = New System.Drawing.Point(73, 161)
        Me.txtRegistrationCode.Size = New System.Drawing.Size(164, 22)
        Me.txtRegistrationCode.Text = ""
        '
        'lblSerial
        '
        Me.lblSerial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), System.Byte), CType(CType(0, Byte), System.Byte), CType(CType(192, Byte), System.Byte))
        Me.lblSerial.Location = New System.Drawing.Point(43, 79)
        Me.lblSerial.Size = New System.Drawing.Size(224, 30)
        Me.lblSerial.Text = "00000000"
        Me.lblSerial.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picSplash
        '
        Me.picSplash.Location = New System.Drawing.Point(288, 142)
        Me.picSplash.Size = New System.Drawing.Size(220, 147)
        Me.picSplash.Visible = False
        '
        'picSuDokuGrid
        '
        Me.picSuDokuGrid.Location = New System.Drawing.Point(2, 2)
        Me.picSuDokuGrid.Size = New System.Drawing.Size(238, 236)
        '
        'fraInfo
        '
        Me.fraInfo.Controls.Add(Me.picInfo)
        Me.fraInfo.Location = New System.Drawing.Point(242, 2)
        Me.fraInfo.Size = New System.Drawing.Size(104, 104)
        '
        'picInfo
        '
        Me.picInfo.Size = New System.Drawing.Size(100, 100)
        '
        'timRandom
        '
        Me.timRandom.Interval = 1000
        '
        'timTapAndHold
        '
        Me.timTapAndHold.Interval = 30
        '
        'timFlashHint
        '
        Me.timFlashHint.Interval = 2000
        '
        'timHighlight
        '
        Me.timHighlight.Interval = 500
        '
        'timSolvedIt
        '
        Me.timSolvedIt.Interval = 1000
        '
        'picSelectorL
        '
        Me.picSelectorL.Location = New System.Drawing.Point(526, 148)
        Me.picSelectorL.Size = New System.Drawing.Size(2, 29)
        '
        'picSelectorR
        '
        Me.picSelectorR.Location = New System.Drawing.Point(498, 78)
        Me.picSelectorR.Size = New System.Drawing.Size(2, 29)
        '
        'picSelectorT
        '
        Me.picSelectorT.Location = New System.Drawing.Point(496, 6)
        Me.picSelectorT.Size = New System.Drawing.Size(29, 2)
        '
        'picSelectorB
        '
        Me.picSelectorB.Location = New System.Drawing.Point(524, 88)
        Me.picSelectorB.Size = New System.Drawing.Size(29, 2)
        '
        'timSelector
        '
        Me.timSelector.Interval = 250
        '
        'timClose
        '
        Me.timClose.Interval = 2000
        '
        'frmSuDoku
        '
        Me.ClientSize = New System.Drawing.Size(708, 264)
        Me.Controls.Add(Me.picSelectorL)
        Me.Controls.Add(Me.picSelectorB)
        Me.Controls.Add(Me.picSelectorT)
        Me.Controls.Add(Me.picSelectorR)
        Me.Controls.Add(Me.fraRegister)
        Me.Controls.Add(Me.picSplash)
        Me.Controls.Add(Me.picSuDokuGrid)
        Me.Controls.Add(Me.fraInfo)
        Me.Menu = Me.MainMenu1
        Me.Text = "Norlarix SuDoku"

    End Sub

#End Region

End Class
