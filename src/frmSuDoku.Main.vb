' Starts the application and builds the main form's initial state. Main hands a new form to the
' Windows Forms message loop. The constructor first fills every field it sets (drawing brushes,
' pens and fonts, menu-item arrays, grid arrays, counters and one-letter strings) and only then
' calls InitializeComponent. Fields therefore already hold these objects by the time designer
' setup runs. Because this class is partial, the fields and InitializeComponent are declared
' elsewhere in the class.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Threading
Imports System.Reflection
Imports hssNET.HPC


#If PocketPC Or QuickStart Then
Imports System.CF
#Else
imports Vista
#End If


Partial Public Class frmSuDoku
      Inherits Windows.Forms.Form


#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' Application.Run shows the form and blocks, pumping messages until that form closes, which ends
  ''' the program.
  ''' </summary>
  Public Shared Sub Main()
    Application.Run(New frmSuDoku())
  End Sub

  ''' <summary>
  ''' Field values are assigned before InitializeComponent, so this order must be kept when adding
  ''' fields that designer code may touch.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    strWordExit = "Exit"
    Orientation = New Orient()
    SuDokuBacklight = New Backlight()
    mnuVARIOUSfn = "Exit"
    ' In Visual Basic the number in the array creation is the upper bound, so this holds 10
    ' integers, indices 0 to 9.
    CMatches = New Integer(9) {}
    CellBrushFixed = New SolidBrush(Color.White)
    VariablePen = New Pen(Color.White)
    ' Upper bound 60 gives 61 empty slots, while the next four arrays get 31 each; no MenuItem
    ' objects are created here.
    HintMenus = New MenuItem(60) {}
    ForegroundPicturesMenus = New MenuItem(30) {}
    ForegroundNumbersMenus = New MenuItem(30) {}
    BackgroundMenus = New MenuItem(30) {}
    SkinComboMenus = New MenuItem(30) {}
    CellBrushNotFixed = New SolidBrush(Color.White)
    CellBrushFixedShadow = New SolidBrush(Color.White)
    stA = "a"
    stU = "u"
    stEQ = "="
    stSP = " "
    stS = "s"
    stT = "t"
    KeypadWorkingSelectedBrush = New SolidBrush(Color.FromArgb(170, 170, 170))
    KeyPadFontLarge = New Font("Tahoma", 9.0F, FontStyle.Bold)
    KeypadBrush = New SolidBrush(Color.Black)
    ASM_GENERAL = System.Reflection.Assembly.GetExecutingAssembly()
    stE = "e"
    stH = "h"
    WhiteBrush = New SolidBrush(Color.White)
    WhitePen = New Pen(Color.White)
    GrayBrush = New SolidBrush(Color.Gray)
    stF = "f"
    stG = "g"
    RedBrush = New SolidBrush(Color.FromArgb(215, 0, 0))
    GreenBrush = New SolidBrush(Color.FromArgb(0, 215, 0))
    BlueBrush = New SolidBrush(Color.FromArgb(0, 0, 215))
    BlackBrush = New SolidBrush(Color.Black)
    CellBrush = New SolidBrush(Color.Black)
    DarkUserCellBrush = New SolidBrush(Color.FromArgb(100, 100, 100))
    WorkingPen = New Pen(Color.FromArgb(100, 100, 100))
    MemoPen = New Pen(Color.FromArgb(100, 100, 100))
    stN = "n"
    stO = "o"
    stP = "p"
    stQ = "q"
    CellPen = New Pen(Color.Black)
    ' Creates a 10 by 7 array of Nothing references; no bitmaps are loaded at this point.
    PSuDoku = New Bitmap(9, 6) {}
    KeypadBtn = New Bitmap(9, 6) {}
    intPenColorSelected = 1
    ' Each two-dimensional grid array is 10 by 10 and starts zero-filled.
    GridCellsColor = New Byte(9, 9) {}
    ' Three bounds of 9 give 10 x 10 x 10 = 1000 zeroed bytes.
    GridCellsCandidates = New Byte(9, 9, 9) {}
    stV = "v"
    OriginalSuDoku = New Byte(9, 9) {}
    GridCells = New Integer(9, 9) {}
    GridCellsFixed = New Byte(9, 9) {}
    stJ = "j"
    stK = "k"
    stL = "l"
    CellFont = New Font("Times New Roman", 14.0F, FontStyle.Bold)
    iA1 = 8
    iRandomMask = 1
    iRandom1 = 1
    iRandom2 = 1
    iRandomBase = 1
    iTransform = 1
    stB = "b"
    stC = "c"
    stD = "d"
    GeneralFont12 = New Font("Times New Roman", 12.0F, FontStyle.Regular)
    RedPen = New Pen(Color.FromArgb(225, 0, 0))
    PurplePen = New Pen(Color.FromArgb(255, 0, 255))
    BlackPen = New Pen(Color.FromArgb(0, 0, 0))
    GridPenVeryDark = New Pen(Color.FromArgb(225, 0, 0))
    GridPenDark = New Pen(Color.FromArgb(225, 0, 0))
    GridPenMedium = New Pen(Color.FromArgb(225, 0, 0))
    GridPenLight = New Pen(Color.FromArgb(225, 0, 0))
    intErrorColor = 1
    BluePen = New Pen(Color.Blue)
    LightBluePen = New Pen(Color.LightSteelBlue)
    stI = "i"
    stM = "m"
    stR = "r"
    iA4 = "C"
    iA3 = 7
    YellowBrush = New SolidBrush(Color.Yellow)
    GameScoreBrush = New SolidBrush(Color.Yellow)
    WorkingBrush = New SolidBrush(Color.Black)
    LightGrayBrush = New SolidBrush(Color.LightGray)
    GreyBrush = New SolidBrush(Color.Gray)
    iA2 = 4
    GreyPen = New Pen(Color.Gray)
    iA6 = "J"
    iA5 = 2
    MyErr = 0
    EntriesLeft = 81
    iA8 = "W"
    iA9 = 9
    iA7 = "P"
    stW = "w"
    stX = "x"
    stY = "y"
    stZ = "z"
    iA10 = "Z"
    Highlight = New High()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Cleanup is delegated entirely to the base Form.
    MyBase.Dispose(disposing)
  End Sub

#End Region

End Class
