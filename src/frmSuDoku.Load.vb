' Loads a SuDoku form: the load handler shows a splash image sized for the screen, runs the setup
' routines, hides and disposes the splash, then draws the grid and starts the timers. A busy flag
' and a loading flag are raised at the start and cleared once setup is done. ReadPseudoDatabase
' fills the PseudoDB fields from a plain text file, one line per field in a fixed order. On a
' first play the handler calls it, sets one field to "0" and calls WritePseudoDatabase, so every
' other field goes back out with the value just read from the file.
Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when the file is absent, leaving every PseudoDB field as it was. Each ReadLine
    ''' takes the next line, so a field's position in the sequence below, not its name, decides
    ''' which line it gets. There are 134 reads, because the f005 prefix is used twice. If the file
    ''' is shorter, ReadLine returns Nothing at end of stream and the remaining fields become
    ''' Nothing. Lines beyond the 134th are ignored.
    ''' </summary>
    Private Sub ReadPseudoDatabase()
        ' The path starts with a backslash and has no drive letter, so it is rooted and does not
        ' depend on strProgramDirectory or the current directory.
        If System.IO.File.Exists("\Windows\wnset81.sys") = True Then
            Dim objPseudoDB As System.IO.StreamReader
            ' OpenText reads the file as UTF-8 text.
            objPseudoDB = System.IO.File.OpenText("\Windows\wnset81.sys")
            Dim objFilesText As Object
            objFilesText = objPseudoDB.ReadLine()
            ' ReadLine already returns a String, so the Object variable and CType only round-trip
            ' the value. A missing line stays Nothing and does not become an empty string.
            PseudoDB.f001_Ber = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f002_Blng = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f003_Tris = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f004_intSem = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f005_F4 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f005_Volume = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f006_F5 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f007_F6 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f008_F7 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f009_F8 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f010_F9 = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f011_flgDisableSuDoku = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f012_opt1 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f013_opt2 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f014_opt3 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f015_opt4 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f016_opt5 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f017_opt6 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f018_optBGStyle = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f019_opt8 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f020_opt9 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f021_opt10 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f022_opt11 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f023_opt12 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f024_opt13 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f025_opt14 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f026_opt15 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f027_opt16 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f028_opt17 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f029_opt18 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f030_optFGStyle = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f031_opt20 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f032_opt21 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f033_opt22 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f034_opt23 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f035_opt24 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f036_opt25 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f037_opt26 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f038_opt27 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f039_opt28 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f040_opt29 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f041_opt30 = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f042_opt31 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f043_opt32 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f044_opt33 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f045_opt34 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f046_opt35 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f047_opt36 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f048_opt37 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f049_opt38 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f050_opt39 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f051_opt40 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f052_opt41 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f053_opt42 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f054_opt43 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f055_opt44 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f056_opt45 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f057_opt46 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f058_opt47 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f059_opt48 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f060_opt49 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f061_opt50 = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f062_opt51 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f063_opt52 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f064_opt53 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f065_opt54 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f066_opt55 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f067_opt56 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f068_opt57 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f069_opt58 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f070_opt59 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f071_opt60 = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f072_opt61 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f073_opt62 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f074_opt63 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f075_opt64 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f076_opt65 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f077_opt66 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f078_opt67 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f079_opt68 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f080_opt69 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f081_opt70 = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f082_opt71 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f083_opt72 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f084_opt73 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f085_opt74 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f086_opt75 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f087_opt76 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f088_opt77 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f089_opt78 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f090_opt79 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f091_opt80 = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f092_atsl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f093_assl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f094_minssl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f095_maxssl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f096_mintsl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f097_maxtsl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f098_atel = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f099_asel = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f100_minsel = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f101_maxsel = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f102_mintel = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f103_maxtel = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f104_atml = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f105_asml = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f106_minsml = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f107_maxsml = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f108_mintml = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f109_maxtml = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f110_athl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f111_ashl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f112_minshl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f113_maxshl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f114_minthl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f115_maxthl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f116_atvhl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f117_asvhl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f118_minsvhl = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f119_backlight = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f120_maxtmasl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f121_mintmasl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f122_maxsmasl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f123_minsmasl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f124_atmasl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f125_asmasl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f126_maxsvhl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f127_mintvhl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f128_maxtvhl = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f129_AutoCand = CType(objFilesText, String)

            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f130_psw1 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f131_psw2 = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f132_pswset = CType(objFilesText, String)
            objFilesText = objPseudoDB.ReadLine()
            PseudoDB.f133_backlight = CType(objFilesText, String)

            ' Closes the reader and releases the file before the load handler's
            ' WritePseudoDatabase call, which follows ReadPseudoDatabase immediately.
            objPseudoDB.Close()
            objPseudoDB = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Runs the startup sequence once when the form loads. The order matters: sounds are
    ''' initialised before the startup sound can play, and the splash is painted before the slower
    ''' setup calls. The puzzle and undo state exist before the grid is drawn, and the menu items
    ''' are built before any of them is checked.
    ''' </summary>
    Private Sub frmSuDoku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Directory of the running assembly, taken from its file location.
        strProgramDirectory = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        ' Both flags start False here, so the title change at the end happens only if a call in
        ' between sets flgAlternateBranding.
        flgFULL_VERSION_NO_REG_REQUIRED = False
        flgAlternateBranding = False
        strAlternate = "www.Handango.com"
        ' The selector starts on cell (1,1). This is the position passed to ProcessPosition at the
        ' end of the handler.
        Selector.X = 1
        Selector.Y = 1

        Initialise_Sounds()
        Flags.InfoPanelIsVisible = True
        ' Stays True for the whole setup and is cleared only after the grid is drawn and the
        ' splash disposed.
        flgCurrentlyBusySoIgnoreUserRequest = True
        ' Seeds Rnd from the system timer, so the values below differ between runs.
        Randomize()
        ' Rnd is in [0,1), so 1 + Rnd*8 is in [1,9), and CInt rounds to the nearest integer,
        ' giving 1 to 9. For example, Rnd 0.05 gives 1.4 and becomes 1, and Rnd 0.95 gives 8.6 and
        ' becomes 9. The end values 1 and 9 each have half the chance of the middle ones.
        iRandom1 = CInt(1 + Rnd() * 8)
        iRandom2 = CInt(1 + Rnd() * 8)
        ' By the same rounding, iRandomBase falls in 1 to 300 and iTransform in 1 to 5. For
        ' iTransform, 1 + Rnd*4 reaches 5 only when it rounds up from above 4.5.
        iRandomBase = CInt(1 + Rnd() * 299)
        iTransform = CInt(1 + Rnd() * 4)
        ' Stays True until after the optional first-play puzzle is created below.
        flgSuDokoLoading = True

        ' Small screens get a smaller splash image, and the info panel options menu is disabled at
        ' the end of the handler.
        If Orientation.Tiny176x220 = True Then
            picSplash.Width = 170
            picSplash.Height = 114
            ' Centres the splash horizontally and places its top a third of the way down the spare
            ' height. On a 176x220 screen: left = (176 - 170) / 2 = 3, top = (220 - 114) / 3 =
            ' 35.33, and CInt gives 35.
            picSplash.Left = CInt((Screen.PrimaryScreen.Bounds.Width - picSplash.Width) / 2)
            picSplash.Top = CInt((Screen.PrimaryScreen.Bounds.Height - picSplash.Height) / 3)
            ' The resource name includes the assembly's default namespace prefix. If no resource
            ' has that name, GetManifestResourceStream returns Nothing and the Bitmap constructor
            ' throws.
            STREAM_GENERAL = ASM_GENERAL.GetManifestResourceStream("SuDoku.sudokusplashtiny.gif")
            picSplash.Image = New System.Drawing.Bitmap(STREAM_GENERAL)
        Else
            ' Same centring with the larger image. On a 240x320 screen: left = (240 - 220) / 2 =
            ' 10, top = (320 - 147) / 3 = 57.67, and CInt gives 58.
            picSplash.Width = 220
            picSplash.Height = 147
            picSplash.Left = CInt((Screen.PrimaryScreen.Bounds.Width - picSplash.Width) / 2)
            picSplash.Top = CInt((Screen.PrimaryScreen.Bounds.Height - picSplash.Height) / 3)
            STREAM_GENERAL = ASM_GENERAL.GetManifestResourceStream("SuDoku.sudokusplash.gif")
            picSplash.Image = New System.Drawing.Bitmap(STREAM_GENERAL)
        End If

        picSplash.Visible = True
        ' Forces an immediate paint, because the rest of the handler runs on the UI thread before
        ' the form would otherwise get a chance to draw the splash.
        picSplash.Refresh()

        Initialise_Database()
        InitialiseSuDokuImages()
        GetOptions()
        ' This test runs only after the setup calls above. And evaluates both operands, unlike
        ' AndAlso, though here both are plain flag reads.
        If Flags.SoundsOn = True And Flags.StartUpSoundOn = True Then Speaker1.playSound(sfxStartup)
        Is_Registered()
        InitialisePuzzle()
        ResetUndo()
        ' The splash is hidden before the grid is redrawn, so the grid is not painted underneath
        ' it, and it is disposed only after that redraw.
        picSplash.Visible = False
        RefreshGridDisplay()
        picSplash.Dispose()
        flgCurrentlyBusySoIgnoreUserRequest = False
        Flags.FormActivated = True

        ' Level 0 is passed when the flag says this is the first play.
        If flgPlayingForFirstTime = True Then
            CreateNewOriginalSuDokuUsingSelectedLevel(0)
        End If
        flgSuDokoLoading = False

        Dim message As String
        ' Shows the rules once, with the timer zeroed before and after the modal box.
        If Flags.FirstTimePlayed = True Then
            dblTIME = 0
            RefreshTimerDisplay()
            message = ""
            ' Each sentence ends with Chr(10) & Chr(13), putting the sentences on separate lines
            ' of the message.
            message = message & "Complete the SuDoku with the numbers 1 to 9 without repeating a number in any Column, Row, or 3x3 Grid." & Chr(10) & Chr(13)
            message = message & "Every SuDoku has just One solution." & Chr(10) & Chr(13)
            message = message & "This one is 'Simple' to get you started." & Chr(10) & Chr(13)
            message = message & "Good Luck!" & Chr(10) & Chr(13)
            ' Raised only while the modal message box is open, because the box takes focus from
            ' the form.
            Flags.DeactivateCausedByMessageBox = True
            MsgBox(message, MsgBoxStyle.Information, "RULES OF THE GAME")
            Flags.DeactivateCausedByMessageBox = False
            ' Zeroed again after the box closes, so anything added to dblTIME while the rules were
            ' shown is discarded.
            dblTIME = 0
            ' The read comes first so every PseudoDB field holds the file's current value and only
            ' f041_opt30 is changed by the write. If the file is absent, the fields keep their
            ' earlier values and the write still runs.
            ReadPseudoDatabase()
            PseudoDB.f041_opt30 = "0"
            WritePseudoDatabase()
        End If
        ' The timing baseline is taken after any rules dialog and after all setup, so neither
        ' counts toward the player's time.
        datTimeBefore = Now()
        timRandom.Enabled = True
        RefreshTimerDisplay()
        ' Requests a collection once the splash bitmap, resource stream and other load-time
        ' objects are no longer needed.
        System.GC.Collect()

        ' Builds the menu lists first, because the three calls after it mark items that must
        ' already exist.
        SetupForegroundBackgroundAndSkinMenuList()
        SetSelectedForegroundMenuItemToChecked()
        SetSelectedBackgroundMenuItemToChecked()
        SetSelectedSkinIfApplicable()
        ' Starts the selector timer and processes the starting selector position, which is (1,1)
        ' unless a call above changed it.
        timSelector.Enabled = True
        ProcessPosition(Selector.X, Selector.Y)

        If flgAlternateBranding = True Then
            Me.Text = strAlternate
        End If

        ' On the small layout the info panel options menu is disabled.
        If Orientation.Tiny176x220 = True Then
            mnuInfoPanelOptions.Enabled = False
        End If

    End Sub

End Class
