' Holds the form-wide state of a Sudoku game window: controls and menu items wired for events,
' Windows Forms timers, sound objects, GDI+ bitmaps, pens, brushes and fonts, the grid arrays,
' score thresholds, many scratch variables, and two native entry points in coredll. No procedure
' here has a body, so the methods of the form share all this state through the same fields instead
' of passing it as arguments, and the values persist from one call to the next. Reference-typed
' fields, arrays included, stay Nothing until something creates, assigns or ReDims them, so each
' must be set up before its first use. The native functions bind to coredll.dll and are resolved
' only when first called.
Imports System.Reflection
Imports System.IO
Imports System.Resources
Imports System.Math
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports hssNET

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    'Declare control
    Friend WithEvents MenuItem162 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Declaring a control WithEvents is what lets a method attach to its events with a Handles
    ''' clause. Assigning a new object to the field moves those handlers from the old object to the
    ''' new one, and setting the field to Nothing detaches them. So the event wiring always follows
    ''' whatever object the field holds at that moment. Friend access lets any code in the same
    ''' assembly reach the item.
    ''' </summary>
    Friend WithEvents mnuNumbersAreOrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNumbersAreYellow As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem161 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNumbersAreGreen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem170 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNumbersAreBlue As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The numbered MenuItem fields carry nothing about their place in the menu. Where each one
    ''' appears depends only on which parent MenuItems collection it is added to, not on its number
    ''' or on where it is declared in this list.
    ''' </summary>
    Friend WithEvents MenuItem155 As System.Windows.Forms.MenuItem
    Friend WithEvents fraRegister As System.Windows.Forms.Panel
    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem145 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnterNewSuDoku As System.Windows.Forms.MenuItem
    Friend WithEvents lblRegInstructions2 As System.Windows.Forms.Label
    Friend WithEvents mnuSolveIt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem75 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents picSelectorL As System.Windows.Forms.PictureBox
    Friend WithEvents lblRegInstructions As System.Windows.Forms.Label
    Friend WithEvents MenuItem74 As System.Windows.Forms.MenuItem
    Friend WithEvents picSelectorR As System.Windows.Forms.PictureBox
    Friend WithEvents picSelectorT As System.Windows.Forms.PictureBox
    Friend WithEvents picSelectorB As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem73 As System.Windows.Forms.MenuItem
    Friend WithEvents txtRegistrationCode As System.Windows.Forms.TextBox
    Friend WithEvents picSuDokuGrid As System.Windows.Forms.PictureBox
    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents MenuItem72 As System.Windows.Forms.MenuItem
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents picSplash As System.Windows.Forms.PictureBox
    Friend WithEvents mnuChangeColor1toGray As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem71 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor1toRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor1toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem68 As System.Windows.Forms.MenuItem
    Friend WithEvents fraInfo As System.Windows.Forms.Panel
    Friend WithEvents mnuChangeColor1toYellow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor1toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem67 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor1toBlue As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem66 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread through the message loop. A Tick
    ''' handler may therefore touch controls directly, but it never runs in the middle of another
    ''' handler. A tick arrives mid-operation only if that operation pumps messages, for example
    ''' with Application.DoEvents. A slow Tick handler freezes the whole form while it runs.
    ''' </summary>
    Friend WithEvents timRandom As System.Windows.Forms.Timer
    Friend WithEvents mnuChangeColor2toGray As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor2toRed As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem63 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor2toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents timTapAndHold As System.Windows.Forms.Timer
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor2toYellow As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MainMenu is shown only after it is assigned to the form's Menu property. Until then it and
    ''' its MenuItem children are ordinary objects with no visible effect.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuChangeColor2toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor2toBlue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor3toGray As System.Windows.Forms.MenuItem
    Friend WithEvents timFlashHint As System.Windows.Forms.Timer
    Friend WithEvents mnuChangeColor3toRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor3toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor3toYellow As System.Windows.Forms.MenuItem
    Friend WithEvents timHighlight As System.Windows.Forms.Timer
    Friend WithEvents mnuChangeColor3toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor3toBlue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor4toGray As System.Windows.Forms.MenuItem
    Friend WithEvents timSolvedIt As System.Windows.Forms.Timer
    Friend WithEvents mnuChangeColor4toRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor4toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor4toYellow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAlwaysSymmetrical As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor4toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor4toBlue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor5toGray As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSymANDAsym As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor5toRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor5toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor5toYellow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAlwaysAsymmetrical As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor5toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor5toBlue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor6toRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowScoreAndRating As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor6toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor6toYellow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor6toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowTimer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor6toBlue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor7toGray As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor7toRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUndoSound As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor7toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor7toYellow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor7toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHintControlsSound As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor7toBlue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor8toGray As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor8toRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGridClickSound As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor8toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor8toYellow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor8toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCloseSound As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor8toBlue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor9toGray As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor9toRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransformSound As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor9toOrange As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor9toYellow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor9toGreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStartupSound As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor9toBlue As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' There are nine mnuChangeColorOfNs parents, for N from 1 to 9, and a full family of 54
    ''' mnuChangeColorNtoX items: Gray, Red, Orange, Yellow, Green and Blue for each N. They are
    ''' declared out of order, so use the name, not the position in this list, to find a given digit
    ''' and colour. Adding a colour means adding nine fields, one for each digit.
    ''' </summary>
    Friend WithEvents mnuChangeColorOf1s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColorOf2s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColorCodeGameScore As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColorOf3s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColorOf4s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColorOf5s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTimerShowsDays As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColorOf6s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColor6toGray As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColorOf7s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSoundsOnOrOff As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColorOf8s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangeColorOf9s As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSkinPresets As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVolumeWhisper As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVolumeLow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVolumeMedium As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBackgroundStyles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVolumeHigh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPictureStyles As System.Windows.Forms.MenuItem
    Friend WithEvents timClose As System.Windows.Forms.Timer
    Friend WithEvents mnuInfoPanelOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNumbersAreRed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNumberStyles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNumbersAreGray As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBacklightAlwaysOn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAdvanced As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpMain As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents timSelector As System.Windows.Forms.Timer
    Friend WithEvents mnuVARIOUS As System.Windows.Forms.MenuItem

    Friend WithEvents MenuItem160 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem167 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSimple As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEasy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMedium As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMyRating As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVeryHard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSuDokuMaster As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoadSuDokuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMyScore As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveSuDokuFile As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The mnuClearAllMemoNs and mnuClearAllNumberNs families each have exactly one field for every
    ''' digit from 1 to 9, declared in scattered order. Keep each set complete when renaming,
    ''' because a missing digit leaves a gap that is not visible from the declarations alone.
    ''' </summary>
    Friend WithEvents mnuClearAllMemo9s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportSuDokuTextFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllMemo8s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllMemo7s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllMemo6s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportTextFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllMemo5s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllMemo4s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportCSVFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMoreTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllMemo3s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransformRotateRight As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllMemo2s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllMemo1s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransformRotateLeft As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransformRotateFlip As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTransformRotateMirror As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUndoLastMove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber9s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAdvancedStats As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber8s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber7s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuASSimple As System.Windows.Forms.MenuItem
    Friend WithEvents mnuASEasy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber6s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuASMedium As System.Windows.Forms.MenuItem
    Friend WithEvents mnuASHard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber5s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuASVeryHard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber4s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber3s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuASMaster As System.Windows.Forms.MenuItem
    Friend WithEvents mnuResetStatistics As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber2s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllNumber1s As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCredits As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOtherTitles As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightWrongValues As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearYellowEntries As System.Windows.Forms.MenuItem
    Friend WithEvents ctmSuggestACell As System.Windows.Forms.MenuItem
    Friend WithEvents ctmSuggestAValue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearOrangeEntries As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightSinglesCells As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightTwins As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearRedEntries As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightTriplets As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightQuadruplets As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightHiddenSingleCells As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearDarkGreyEntries As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightHiddenTwins As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightHiddenTriplets As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightHiddenQuadruplets As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightXWing As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightSwordFish As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightJellyfish As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllPencilMarks As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The ctmPossibleCellsForValueN and ctmImPossibleCellsForValueN families each cover every
    ''' digit from 1 to 9, one field each. As with the other digit families, declaration order says
    ''' nothing about where the items sit in a menu.
    ''' </summary>
    Friend WithEvents ctmImPossibleCellsForValue1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearAllUserEnteredNumbers As System.Windows.Forms.MenuItem
    Friend WithEvents ctmWhatGoesInThisCell As System.Windows.Forms.MenuItem
    Friend WithEvents ctmAutoCandidatesOnOrOff As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearGreenEntries As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue2 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue3 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue4 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmImPossibleCellsForValue2 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmImPossibleCellsForValue3 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue5 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmImPossibleCellsForValue4 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmImPossibleCellsForValue5 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmImPossibleCellsForValue6 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmImPossibleCellsForValue7 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmSuggestATechnique As System.Windows.Forms.MenuItem
    Friend WithEvents ctmImPossibleCellsForValue8 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmImPossibleCellsForValue9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClearBlueEntries As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightDuplicates As System.Windows.Forms.MenuItem
    Friend WithEvents ctmHighlightDuplicateCells As System.Windows.Forms.MenuItem
    Friend WithEvents ctmShowAllCandidatesHint As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue8 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue7 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue6 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmCalculateAllCandidatesHint As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPossibleCellsForValue9 As System.Windows.Forms.MenuItem

    '----------------------------------------------------------------------------------
    '<    >    DECLARATIONS: Sounds, Timers etc
    '----------------------------------------------------------------------------------
    Private strWordExit As String

#Region "SOUNDS"
    '***************************************************************************************
    '*** SOUND
    '***************************************************************************************
    Private Speaker1 As Speaker               'Components for the speaker and channel.
    Private Channel As Channel
    ''' <summary>
    ''' There are twelve Sound fields, each a separate reference that stays Nothing until assigned.
    ''' Code that plays one before it is created gets a NullReferenceException, not silence.
    ''' </summary>
    Private sfxStartup As Sound              'Background sliding music.
    Private sfxPressDown As Sound                'Press down Sound.
    Private sfxClose As Sound
    Private sfxUndo As Sound
    Private sfxClearGrid As Sound
    Private sfxClickGrid As Sound
    Private sfxTransform As Sound
    Private sfxSolvedIt As Sound
    Private sfxPressedDown As Sound
    Private sfxMenuPop As Sound
    Private sfxSolve As Sound
    Private sfxClickItem As Sound

    Private strMediaStatus As String
    Private flgE As Boolean
    Private flgAlternateBranding As Boolean
    Private strAlternate As String
#End Region

#Region "CONSTANTS, ENUMS, STRUCTS"

    Private Orientation As Orient

    Private SuDokuBacklight As Backlight

    'Constants that will be used as codes for the keys on a specific device.
    Private Const KEYCODE_SELECT As Long = &HD
    ''' <summary>
    ''' These match the standard Windows virtual-key values: &amp;HD is 13 (Enter), &amp;H25 is 37
    ''' (Left), &amp;H26 is 38 (Up), &amp;H27 is 39 (Right) and &amp;H28 is 40 (Down). They equal
    ''' the Keys enumeration members of the same names. Because they are declared As Long, comparing
    ''' them with an Integer-based KeyCode widens the key value, so the comparison needs no
    ''' conversion.
    ''' </summary>
    Private Const KEYCODE_UP As Long = &H26
    Private Const KEYCODE_RIGHT As Long = &H27
    Private Const KEYCODE_LEFT As Long = &H25
    Private Const KEYCODE_DOWN As Long = &H28

#End Region

#Region "Class Variables"
    Private flgFlipFlop2 As Boolean
    Private mnuVARIOUSfn As String
    Private Selector As sele
    ''' <summary>
    ''' Multiplying degrees by this constant gives radians, but it is rounded to four significant
    ''' figures. 90 * 0.01745 gives 1.5705 against pi/2 at about 1.5708, and 180 * 0.01745 gives
    ''' 3.141, so results drift from Math.PI / 180 in the fourth decimal place. Being Public, the
    ''' constant is visible outside the form.
    ''' </summary>
    Public Const RADConv As Double = 0.01745  '2*pi/360 in radians
    Private PseudoDB As PSEUDO
    Private BETA As Boolean 'set if not doing the main release version
#End Region

    ''' <summary>
    ''' An array declared with empty parentheses has no elements until ReDim runs. Indexing
    ''' FlashHint, or any other such array here, before that raises NullReferenceException. ReDim
    ''' without Preserve discards the existing contents.
    ''' </summary>
    Private FlashHint() As Flash
    Private iFlashNoOfResults As Integer
    Private iFlashCounter As Integer  'Counts how many times a flash has been made.
    Private iStatementX As Integer    'SuDoku column of cell.
    Private iStatementY As Integer
    Private iTappedFor As Integer

    Private flgWasTapAndHold As Boolean 'True if something provoked a call to a tap_and_hold subroutine (distinguishes it from a mouse_click since otherwise both fire on picturebox click/tap).
    Private flgHintClicked As Boolean 'Set when the user has tapped the screen.

    ''' <summary>
    ''' A Microsoft.VisualBasic.Collection is indexed from 1, and its string keys are compared
    ''' without regard to case. Adding a second item under a key already present raises an
    ''' ArgumentException. The field stays Nothing until a New Collection is assigned.
    ''' </summary>
    Private collNodeKeys As Collection
    Private strInitialDirectory As String

    ''' <summary>
    ''' Each array's rank matches the digit in its name: two, three and four dimensions.
    ''' ComboTested4 grows as the product of four bounds, so its size rises fastest when the bounds
    ''' are set.
    ''' </summary>
    Private ComboTested2(,) As Boolean
    Private ComboTested3(,,) As Boolean
    Private ComboTested4(,,,) As Boolean
    Private flgNasty As Boolean

#Region "Bitmaps"
    '----------------------------------------------------------------------------------
    '<    >    BitMaps
    '----------------------------------------------------------------------------------
    Private HighlightSquareBackgroundRed As Bitmap
    Private HighlightSquareBackgroundOrange As Bitmap
    Private HighlightSquareBackgroundYellow As Bitmap
    Private HighlightSquareBackgroundGreen As Bitmap
    Private HighlightSquareBackgroundBlue As Bitmap
    Private SelH1 As Bitmap
    Private SelH2 As Bitmap
    Private SelV1 As Bitmap
    Private SelV2 As Bitmap
    Private SelMemoH1 As Bitmap 'The body of the Memo selector grid.
    Private SelMemoH2 As Bitmap
    Private SelMemoV1 As Bitmap
    Private SelMemoV2 As Bitmap
    Private HighlightSquareCrossOutRed As Bitmap
    Private HighlightSquareCrossOutPurple As Bitmap
#End Region

#Region "BallOfString"
    '----------------------------------------------------------------------------------
    '<    >    Ball of String Array declarations
    '----------------------------------------------------------------------------------
    Const NoOfBases As Integer = 300 'Stores the number of seeds.
    Private CMatches() As Integer  'Stores the numbers that appear in cells that have 2 possible values.
#End Region

    '----------------------------------------------------------------------------------
    '<    >    Color Declarations
    '----------------------------------------------------------------------------------
    Private CellBrushFixed As SolidBrush
    Private intMouseX As Integer 'Stores the current x position of the pen.
    Private VariablePen As Pen
    Private flgFieldMouseMove As Boolean
    Private tmpColor As Color
    Private iOriginalKeypadLeft As Integer

    ''' <summary>
    ''' Passed to Graphics.DrawImage, an ImageAttributes object can apply settings such as a
    ''' transparent colour key to every image drawn with it. Changing this one shared object
    ''' therefore affects every later draw call that uses it.
    ''' </summary>
    Private attr As System.Drawing.Imaging.ImageAttributes

    Private iHintType As Integer 'Type of hint requested by user.
    Private iOriginalKeypadTop As Integer
    Private CellValueTaken() As Boolean
    ''' <summary>
    ''' These arrays hold references to MenuItem objects, not copies. Checking or enabling an item
    ''' through an array element changes the same item that appears in the menu, which lets a group
    ''' of items be handled by index.
    ''' </summary>
    Private HintMenus() As MenuItem
    Private ForegroundPicturesMenus() As MenuItem
    Private ForegroundNumbersMenus() As MenuItem
    Private BackgroundMenus() As MenuItem
    Private SkinComboMenus() As MenuItem
    Private intMouseY As Integer
    Private CellBrushNotFixed As SolidBrush
    Private CellBrushFixedShadow As SolidBrush
    Private stA As String
    Private flgFlipFlop As Boolean
    Private flgIgnoreBallOfStringTrackerValueChange As Boolean
    Private BoxIsNo As Integer

    Private stU As String
    Private flgBusySoDontDoTimerCalculations As Boolean
    Private stEQ As String
    Private stSP As String
    Private flgClosingSuDoku As Boolean
    Private stS As String
    Private stT As String
    Private KeypadWorkingSelectedBrush As SolidBrush
    Private KeyPadFontLarge As System.Drawing.Font

    Private KeypadBrush As SolidBrush
    Private intNoOfHighlights As Integer

    Private ASM_GENERAL As System.Reflection.Assembly
    ''' <summary>
    ''' A Stream field keeps only the last stream assigned to it. Assigning a new one does not close
    ''' the previous stream, which stays open until Close or Dispose is called on it.
    ''' </summary>
    Private STREAM_GENERAL As System.IO.Stream
    Private GeneralStringWidth As SizeF
    Private stE As String
    Private stH As String

#Region "Brushes"
    '----------------------------------------------------------------------------------
    '    Common brushes and Colors
    '----------------------------------------------------------------------------------
    Private WhiteBrush As SolidBrush
    ''' <summary>
    ''' Pens, brushes, fonts and bitmaps are GDI+ objects that implement IDisposable. Replacing one
    ''' of these fields with a new object does not dispose the old one, so its unmanaged handle is
    ''' released only by an explicit Dispose or by garbage collection.
    ''' </summary>
    Private WhitePen As Pen
    Private GrayBrush As SolidBrush
    Private stF As String
    Private stG As String
    Private RedBrush As SolidBrush
    Private GreenBrush As SolidBrush
    Private BlueBrush As SolidBrush
    Private BlackBrush As SolidBrush
    Private CellBrush As SolidBrush
    Private DarkUserCellBrush As SolidBrush
    Private WorkingPen As Pen   'currently working pen (line width).
    Private MemoPen As Pen  'the pen for memos
    Private stN As String
    Private stO As String
    Private stP As String
    Private stQ As String
    Private CellPen As Pen
    ''' <summary>
    ''' The five thresholds rise steeply and unevenly: 40000 is 8 times 5000, 160000 and 640000 are
    ''' each 4 times the one before, and 2000000 is 3.125 times 640000. They are named after every
    ''' difficulty level in the menus except Simple. Declaring them Double lets them compare
    ''' directly with Double fields such as dblPlayerScore without conversion.
    ''' </summary>
    Private Const RequiredToEnableEasyLevels As Double = 5000
    Private Const RequiredToEnableMediumLevels As Double = 40000
    Private Const RequiredToEnableHardLevels As Double = 160000
    Private Const RequiredToEnableVeryHardLevels As Double = 640000
    Private Const RequiredToEnableMasterLevels As Double = 2000000

#End Region

    Private dblGameScorePercent As Double
    ''' <summary>
    ''' In VB.NET every name in a list like S1, S2 As Integer takes the type that follows, so both
    ''' fields here are Integer. The same holds for iBaseSelected, iA and iB, the four disp fields,
    ''' iStart, iFinish and iStep, and stB, stC and stD.
    ''' </summary>
    Private S1, S2 As Integer
    Private dblTIME As Double
    Private strGameScore As String  'The player's game score in character form.
    'For title screen animations
    Private cX As Integer
    Private cY As Integer
    Private dblPlayerScore As Double
    Private intGameScoreLength As Integer
    Private BigPause As Bitmap  'Pause picture.
    Private intNoOfCredits As Integer
    Private TimerOn As Bitmap
    Private TimerPause As Bitmap
    Private iBaseSelected, iA, iB As Integer
    Private Yang As Bitmap
    Private Shields As Bitmap
    Private PSuDoku(,) As Bitmap
    Private KeypadBtn(,) As Bitmap
    Private Marker As Bitmap
    Private MarkerRed As Bitmap

    Private dblResult As Double
    Private dblGAMEScore As Double 'Acts as interim result holder.
    ''' <summary>
    ''' Date is a structure, so these fields start as Date.MinValue, not Nothing. Subtracting one
    ''' Date from another gives a TimeSpan, and any elapsed time worked out from a field that was
    ''' never set is measured from the year 1.
    ''' </summary>
    Private datTimeNow As Date
    Private datTimeBefore As Date
    Private datTimeStartOfSolve As Date
    Private intKeypadXCoord As Integer
    Private intKeypadYCoord As Integer
    Private intPenColorSelected As Integer   'Tells you which color to draw with.
    ''' <summary>
    ''' Byte elements hold only 0 to 255. While VB integer overflow checks are on, storing a larger
    ''' value raises OverflowException. GridCells is Integer while its sibling arrays are Byte:
    ''' copying into GridCells widens implicitly, but copying from it into a Byte array narrows,
    ''' needing CByte under Option Strict On and failing for values above 255.
    ''' </summary>
    Private GridCellsColor(,) As Byte    'Stores the cells colors.
    Private GridCellsCandidates(,,) As Byte  'Stores the candidates data.
    Private stV As String
    Private OriginalSuDoku(,) As Byte
    Private GridCells(,) As Integer   'Stores the state of all the boxes in the grid.
    Private GridCellsFixed(,) As Byte
    Private dispD, dispH, dispM, dispS As String

    Private a As Integer
    Private b As Integer
    Private s As Integer
    Private stJ As String
    Private stK As String
    Private stL As String

    Private GX As Integer   'Grid X number used for flashing the screen and amending the grid array.
    Private GY As Integer
    Private ixxxxx As Integer
    Private iyyyyy As Integer
    Private strCellValue As String
    Private CellFont As System.Drawing.Font   'For writing in the SuDoku using the current font.
    Private flgORIGINAL As Boolean
    Private dblScore As Double
    Private iGeneral As Integer
    Private iStart, iFinish, iStep As Integer

    Private intUndoPointer As Integer
    Private intUndoMax As Integer
    Private objDisplay_INFO As Graphics
    Private objDisplayBitmap_INFO As Bitmap
    Private HighlightInfo As Hig

    Private HintFlags As HintF
    ''' <summary>
    ''' Undo and BallOfStringArray share the element type Und, so one element can be assigned to the
    ''' other directly. If NoOfBases, which has no modifier and is therefore Private like any class
    ''' Const, serves as a ReDim upper bound, VB's inclusive bounds give 301 slots, 0 to 300.
    ''' </summary>
    Private Undo() As Und
    Private BallOfStringArray() As Und 'Stores the seeds of the Ball of String from which semi-SuDokus are created.
    Private dblFileSaveCounter As Double

    '****************************************************************************
    '*** REGISTRATION and RANDOMSEED()
    '****************************************************************************
    Private flgCurrentlyBusySoIgnoreUserRequest As Boolean 'Tells program to ignore user requests while busy with a process request.
    Private iA1 As Integer
    Private i1 As Integer
    Private i2 As Integer
    Private i4 As Integer
    Private i6 As Integer
    Private dGarbage As Double    'Stores results of unwanted calculations on the way to RANDOMSEEDS.
    Private iRandomMask As Integer
    Private iRandom1 As Integer
    Private iRandom2 As Integer
    Private iRandomBase As Integer    'Stores the base number of the SuDoku that will be grabbed.
    Private iTransform As Integer   'Stores the transform type that will be applied.

    Private flgPlayingForFirstTime As Boolean 'Stores if this is the first time the user instantiates the program.
    Private strProgramDirectory As String
    Private jsplit() As String 'Parsing string.
    Private stB, stC, stD As String
    Private GeneralFont12 As System.Drawing.Font

    Private flgSuDokuIsRegistered As Boolean  'Tells you if the user has put in a registration number.

#Region "TheColors"
    Private RedPen As Pen
    Private PurplePen As Pen
    Private BlackPen As Pen
    Private GridPenVeryDark As Pen
    Private GridPenDark As Pen
    Private GridPenMedium As Pen
    Private GridPenLight As Pen
    Private intErrorColor As Integer
#End Region

    Private BluePen As Pen
    Private LightBluePen As Pen
    ''' <summary>
    ''' Color is a structure, so ColM1 to ColM10 start as Color.Empty: ARGB value 0, IsEmpty True.
    ''' Drawing with an unset one produces nothing visible, not black.
    ''' </summary>
    Private ColM1 As Color
    Private ColM2 As Color
    Private stI As String
    Private stM As String
    Private stR As String
    Private ColM3 As Color
    Private ColM4 As Color
    Private ColM5 As Color
    Private ColM6 As Color
    Private ColM7 As Color
    Private ColM8 As Color
    Private ColM9 As Color
    Private ColM10 As Color
    ''' <summary>
    ''' Despite the shared prefix, the iA fields do not share a type. iA4, iA6, iA7, iA8 and iA10
    ''' are String, while iA1, iA2, iA3, iA5 and iA9 are Integer, so check the declaration before
    ''' assigning to one.
    ''' </summary>
    Private iA4 As String
    ''' <summary>
    ''' If these feed Color.FromArgb, each must lie between 0 and 255. A value outside that range
    ''' raises ArgumentException rather than being clamped.
    ''' </summary>
    Private RGB_RED As Integer
    Private RGB_GREEN As Integer
    Private RGB_BLUE As Integer

#Region "Persistent Backgrounds"
    '----------------------------------------------------------------------------------
    '<    >    The persistent backgrounds that act as data
    '----------------------------------------------------------------------------------
    Private Persistent3x3Background1 As Bitmap
    Private Persistent3x3Background2 As Bitmap
    Private PersistentGridBackgroundBitmap As Bitmap
    ''' <summary>
    ''' Several Bitmap and Graphics fields are declared in pairs: PersistentGridBackgroundBitmap
    ''' with PersistentGridBackground, objDisplayBitmap_Grid with objDisplay_Grid, and
    ''' objDisplayBitmap_INFO with objDisplay_INFO. If a Graphics is made with Graphics.FromImage on
    ''' its pair's Bitmap, drawing through it changes only that bitmap's pixels. Nothing reaches the
    ''' screen until the bitmap is itself drawn onto a control.
    ''' </summary>
    Private PersistentGridBackground As Graphics
#End Region

    Private objDisplay_Grid As Graphics
    Private objDisplayBitmap_Grid As Bitmap
    Private iA3 As Integer
    Private YellowBrush As SolidBrush
    Private GameScoreBrush As SolidBrush
    Private WorkingBrush As SolidBrush
    Private LightGrayBrush As SolidBrush
    Private GreyBrush As SolidBrush
    Private iA2 As Integer
    Private GreyPen As Pen
    Private flgDisableSuDoku As Boolean

    Private CellSize As Integer
    Private ExceededProgramLimits As Integer
    Private Li() As String
    Private Ljsplit() As String
    Private Lf() As String
    Private msg As String
    Private f As Integer
    Private iA6 As String
    Private c As String
    Private Entries As String
    Private Remainder As String
    Private BadSolution As Integer
    Private Did1 As Boolean
    Private flgSolveTakingForever As Boolean

#Region "SOLVEIT"
    Private Const maxLevels As Integer = 50
    Private Level As Integer
    ''' <summary>
    ''' These short-named Integer fields live at class level, so every method of the form sees the
    ''' same storage. If a method loops with one of them and calls another method that also assigns
    ''' it, the first method's value changes underneath it.
    ''' </summary>
    Private i As Integer
    Private j As Integer
    Private k As Integer
    Private x As Integer
    Private intY As Integer
    Private intD As Integer
    Private intH As Integer
    Private intM As Integer
    Private intS As Integer
    Private y As Integer
    Private p As Integer
    Private q As Integer
    Private iA5 As Integer
    ''' <summary>
    ''' The s-prefixed arrays sLi, sLjsplit and sLf each have one more dimension than the
    ''' one-dimensional Li, Ljsplit and Lf declared further up. Because all are String arrays,
    ''' elements that are never set stay Nothing.
    ''' </summary>
    Private opd(,) As String
    Private cur(,) As String
    Private MyErr As Integer
    Private HighWater As Integer

    Private flag(,) As Integer
    Private EntriesMade As Integer
    Private EntriesLeft As Integer
    Private collectorX() As String
    Private collectorY() As String
    Private collectorF() As String
    Private Counter() As Integer
    Private GuessType As Integer
    Private sv(,,) As String
    Private sLi(,) As String
    Private sLjsplit(,) As String
    Private sLf(,) As String
    ''' <summary>
    ''' Each digit sits at the 1-based position equal to its own value, so Mid(DDD, 7, 1) is "7" and
    ''' InStr(DDD, "7") is 7. InStr returns 0 for any character not in 1 to 9, including "0".
    ''' </summary>
    Private Const DDD As String = "123456789" 'Stores all nine digits
    Private iA8 As String
    Private w As String
    Private m As String
    Private z As String
    Private BaseSuDoku As String
    Private iA9 As Integer
    ''' <summary>
    ''' Sin and Cos from the imported System.Math take radians. An angle stored here after
    ''' multiplying degrees by RADConv carries that constant's rounding: 30 * 0.01745 = 0.5235,
    ''' whose sine is about 0.4999 rather than exactly 0.5.
    ''' </summary>
    Private ChartRadAngle As Double
    Private ChartSinResult As Double
    Private ChartCosResult As Double
    Private iA7 As String   'Temporary string storage place
    Private flgSuDokoLoading As Boolean
    Private stW As String
    Private stX As String
    Private stY As String
    Private stZ As String
    Private iA10 As String
    Private flgFULL_VERSION_NO_REG_REQUIRED As Boolean
    Private Flags As ProgramFlags
    Private Highlight As High
#End Region

    ''' <summary>
    ''' A Declare statement inside a class is implicitly Shared, so this function can be called
    ''' without an instance. Unicode passes both strings as UTF-16, and the pointer arguments are
    ''' IntPtr so that IntPtr.Zero can be passed where no structure is supplied. The library is
    ''' loaded only on the first call, which raises DllNotFoundException wherever Coredll is absent.
    ''' A nonzero result means the process was created.
    ''' </summary>
    Public Declare Unicode Function CreateProcess Lib "Coredll" (ByVal pszImageName As String, ByVal pszCmdLine As String, ByVal psaProcess As IntPtr, ByVal psaThread As IntPtr, ByVal fInheritHandles As Boolean, ByVal fdwCreate As Integer, ByVal pvEnvironment As IntPtr, ByVal pszCurDir As IntPtr, ByVal psiStartInfo As IntPtr, ByVal pProcInfo As IntPtr) As Integer

    ''' <summary>
    ''' With DllImport the empty body is never run; each call goes straight to the native
    ''' KernelIoControl. nOutBufSize must not exceed buf.Length, because the native side may write
    ''' that many bytes into the array. lpBytesReturned is passed ByRef and comes back holding the
    ''' count actually written. Passing IntPtr.Zero with nInBufSize 0 sends no input, and a zero
    ''' return means the call failed.
    ''' </summary>
    <DllImport("coredll.dll", EntryPoint:="KernelIoControl")> _
    Public Shared Function KernelIoControl(ByVal dwIoControlCode As Integer, ByVal lpInBuf As IntPtr, ByVal nInBufSize As Integer, ByVal buf As Byte(), ByVal nOutBufSize As Integer, ByRef lpBytesReturned As Integer) As Integer
    End Function

End Class
