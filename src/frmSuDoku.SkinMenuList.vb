' Builds the Number Styles, Picture Styles, Background Styles and Skin Presets submenus at run
' time from the .gif files in the Skins folder under strProgramDirectory, and holds the click
' handlers for the number-style items. SetupForegroundBackgroundAndSkinMenuList fills the shared
' arrays ForegroundPicturesMenus, ForegroundNumbersMenus, BackgroundMenus and SkinComboMenus at
' indexes 1 to 30. Each item's text is a file name with its prefix and extension removed. Each
' item goes on its submenu with its Click event wired to the handler whose number matches its menu
' position. A skin preset is made for every number or picture style whose short name equals a
' background's short name. Each mSelectForegroundNumbersN handler checks the shared flags
' flgSuDokoLoading and flgCurrentlyBusySoIgnoreUserRequest, then passes its fixed index to
' ProcessForegroundNumberStuff; these handlers are only connected once the setup has run.
Imports System.Media
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

    '# The following 4 declarations are a array containing the menu items that I'm going to dynamically create.

    '# Each array element represents a different menu item.

    Private Sub SetupForegroundBackgroundAndSkinMenuList()
        '# This procedure is designed to pre-reserve memory to enable:
        '#    Foreground Picture elements to be sorted ASCII-betically and dynamically added to the Settings/Foreground styles sub-menu
        '#    Foreground Number elements to be sorted ASCII-betically and dynamically added to the Settings/Number Styles sub-menu
        '#    Background elements to be sorted ASCII-betically and dynamically added to the Settings/Background styles sub-menu

        '# *** The very first thing I have to do is to ensure that the computer makes an object of type MenuItem out of each array element
        '#    (ie: It does not create the actual object until this deed has been done.... This statement handles that issue with the New Keyword)
        Dim FCounter As Integer

        ' BCounter walks the background items while FCounter walks a style list in the nested
        ' preset-matching loops further down; FCounter is also reused as the loop variable for
        ' creating items and for each submenu-building loop.
        Dim BCounter As Integer

        ' Creates a fresh MenuItem at indexes 1 to 30 of all four shared arrays; index 0 is never
        ' filled, and every later loop starts its counters at 1, so only indexes 1 to 30 hold
        ' items for this code to use.
        For FCounter = 1 To 30
            ForegroundPicturesMenus(FCounter) = New MenuItem

            ForegroundNumbersMenus(FCounter) = New MenuItem

            BackgroundMenus(FCounter) = New MenuItem

            ' SkinComboMenus also gets 30 slots, and its preset index keeps counting across both
            ' the number-style and picture-style matching loops, so those two groups together
            ' share these 30 slots.
            SkinComboMenus(FCounter) = New MenuItem

        Next FCounter

        '#set up directory information
        Dim di As New IO.DirectoryInfo(strProgramDirectory & "/Skins")

        ' Holds the FileInfo entries for the Skins folder; only their names are used afterwards.
        Dim aryFi As IO.FileInfo()

        ' BackgroundCounter, ForegroundPictureCounter, ForegroundNumberCounter and SkinCounter
        ' each count how many items of their kind have been filled so far, and after each pass the
        ' value is both the count and the highest index in use.
        Dim BackgroundCounter As Integer

        Dim ForegroundPictureCounter As Integer

        Dim ForegroundNumberCounter As Integer

        Dim SkinCounter As Integer

        Dim Counter As Integer

        ' NameLength is recalculated for every file name, because both the extension test and the
        ' short-name cut are measured from the end of the name.
        Dim NameLength As Integer = 0

        Dim strShortPictureName As String

        Dim strShortNumberName As String

        Dim strShortBackgroundName As String

        ' flgMatch starts as False, the Boolean default, and turns True once a number-style preset
        ' has been added; the picture-style loop reads it to decide whether a separator goes in.
        Dim flgMatch As Boolean

        ' GetFiles lists only files, not subfolders, and raises an exception if the Skins folder
        ' does not exist; nothing in this procedure catches it.
        aryFi = di.GetFiles()

        Dim dri As FileInfo

        ' A VB array declaration takes the upper bound, and UBound(aryFi) is the file count minus
        ' one, so aryDr has exactly one slot per file: 5 files give UBound 4 and slots 0 to 4. An
        ' empty folder gives UBound -1 and a zero-length array, so all three scanning loops below
        ' do nothing.
        Dim aryDr As String() = New String(UBound(aryFi)) {}

        Counter = 0

        For Each dri In aryFi

            ' Only the bare file name is stored, because prefixes and extensions are matched
            ' against the name alone.
            aryDr(Counter) = dri.Name

            Counter = Counter + 1

        Next dri


        ' Sorting once here means each of the three scanning passes meets its files in the same
        ' order, so menu position 1, 2, 3 and so on follows that order within each kind.
        Array.Sort(aryDr) 'sort files alphabetically

        ForegroundPictureCounter = 0

        ForegroundNumberCounter = 0

        BackgroundCounter = 0

        SkinCounter = 0

        ' First pass: picks out the foreground picture files.
        For Counter = 0 To UBound(aryDr)

            NameLength = Len(aryDr(Counter))

            ' Mid is 1-based, so this compares the first 18 characters with the prefix; shorter
            ' names yield fewer characters and simply fail the test.
            If (Mid(aryDr(Counter), 1, 18) = "ForegroundPictures") Then

                ' Mid(name, NameLength - 3, 4) takes the last four characters, and LCase lets
                ' ".GIF" match as well. This test sits inside the prefix test, so NameLength is at
                ' least 18 here and the start position stays positive.
                If (LCase(Mid(aryDr(Counter), (NameLength - 3), 4)) = ".gif") Then

                    ' The counter is raised before use, so the first matching file lands at index
                    ' 1, matching the 1-based items created at the top.
                    ForegroundPictureCounter = ForegroundPictureCounter + 1

                    ' The length NameLength - 22 removes the 18-character prefix and the
                    ' 4-character extension: "ForegroundPicturesStars.gif" has length 27, so
                    ' Mid(name, 19, 5) gives "Stars".
                    strShortPictureName = Mid(aryDr(Counter), 19, NameLength - 22)

                    ForegroundPicturesMenus(ForegroundPictureCounter).Text = strShortPictureName

                End If

            End If


        Next Counter

        ' Second pass, over the same sorted names: picks out the foreground number files.
        For Counter = 0 To UBound(aryDr)

            NameLength = Len(aryDr(Counter))

            ' The prefix here is 17 characters. A name starting "ForegroundPictures" fails this
            ' test at character 11, so the first two passes never pick up the same file.
            If (Mid(aryDr(Counter), 1, 17) = "ForegroundNumbers") Then

                If (LCase(Mid(aryDr(Counter), (NameLength - 3), 4)) = ".gif") Then

                    ForegroundNumberCounter = ForegroundNumberCounter + 1

                    ' The length NameLength - 21 removes the 17-character prefix and the
                    ' extension: "ForegroundNumbersBlue.gif" has length 25, so Mid(name, 18, 4)
                    ' gives "Blue".
                    strShortNumberName = Mid(aryDr(Counter), 18, NameLength - 21)

                    ForegroundNumbersMenus(ForegroundNumberCounter).Text = strShortNumberName

                End If

            End If


        Next Counter


        ' Third pass: picks out the background files.
        For Counter = 0 To UBound(aryDr)

            NameLength = Len(aryDr(Counter))

            ' Only names beginning with the 10-character "Background" qualify, so the foreground
            ' files from the first two passes are excluded by their first letter.
            If (Mid(aryDr(Counter), 1, 10) = "Background") Then

                ' BackgroundTemplate.gif is left out by exact name, so it never becomes a
                ' Background Styles item or a skin preset.
                If (aryDr(Counter) <> "BackgroundTemplate.gif") Then

                    If (LCase(Mid(aryDr(Counter), (NameLength - 3), 4)) = ".gif") Then

                        BackgroundCounter = BackgroundCounter + 1

                        ' The length NameLength - 14 removes the 10-character prefix and the
                        ' extension: "BackgroundBlue.gif" has length 18, so Mid(name, 11, 4) gives
                        ' "Blue". That is the same short name as "ForegroundNumbersBlue.gif",
                        ' which is what the preset matching below relies on.
                        strShortBackgroundName = Mid(aryDr(Counter), 11, NameLength - 14)

                        BackgroundMenus(BackgroundCounter).Text = strShortBackgroundName

                    End If

                End If

            End If

        Next Counter

        If (ForegroundNumberCounter <> 0) Then

            ' Items are added in index order, so the Nth entry under Number Styles is
            ' ForegroundNumbersMenus(N).
            For FCounter = 1 To ForegroundNumberCounter

                Me.mnuNumberStyles.MenuItems.Add(ForegroundNumbersMenus(FCounter))

                ' AddHandler is given a plain method address, not the index, so each position gets
                ' its own numbered handler, and that handler carries the index as a literal. Cases
                ' run from 1 to 30, matching the 30 items created at the start.
                Select Case FCounter

                    Case 1

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers1

                    Case 2

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers2

                    Case 3

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers3

                    Case 4

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers4

                    Case 5

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers5

                    Case 6

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers6

                    Case 7

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers7

                    Case 8

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers8

                    Case 9

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers9

                    Case 10

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers10

                    Case 11

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers11

                    Case 12

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers12

                    Case 13

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers13

                    Case 14

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers14

                    Case 15

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers15

                    Case 16

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers16

                    Case 17

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers17

                    Case 18

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers18

                    Case 19

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers19

                    Case 20

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers20

                    Case 21

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers21

                    Case 22

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers22

                    Case 23

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers23

                    Case 24

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers24

                    Case 25

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers25

                    Case 26

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers26

                    Case 27

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers27

                    Case 28

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers28

                    Case 29

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers29

                    Case 30

                        AddHandler ForegroundNumbersMenus(FCounter).Click, AddressOf Me.mSelectForegroundNumbers30

                End Select

            Next FCounter

        End If

        '#Add all the foreground pictures in a sorted ASCII-betical manner to the menu

        If (ForegroundPictureCounter <> 0) Then

            ' Same scheme as the number styles: picture item N goes on Picture Styles at position
            ' N and is wired to mSelectForegroundPicturesN.
            For FCounter = 1 To ForegroundPictureCounter

                Me.mnuPictureStyles.MenuItems.Add(ForegroundPicturesMenus(FCounter))

                ' As with the number styles, the case number fixes which index the handler will
                ' act on, so the order of adding and the handler numbering must stay in step.
                Select Case FCounter

                    Case 1

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures1

                    Case 2

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures2

                    Case 3

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures3

                    Case 4

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures4

                    Case 5

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures5

                    Case 6

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures6

                    Case 7

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures7

                    Case 8

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures8

                    Case 9

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures9

                    Case 10

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures10

                    Case 11

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures11

                    Case 12

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures12

                    Case 13

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures13

                    Case 14

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures14

                    Case 15

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures15

                    Case 16

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures16

                    Case 17

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures17

                    Case 18

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures18

                    Case 19

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures19

                    Case 20

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures20

                    Case 21

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures21

                    Case 22

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures22

                    Case 23

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures23

                    Case 24

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures24

                    Case 25

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures25

                    Case 26

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures26

                    Case 27

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures27

                    Case 28

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures28

                    Case 29

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures29

                    Case 30

                        AddHandler ForegroundPicturesMenus(FCounter).Click, AddressOf Me.mSelectForegroundPictures30


                End Select
            Next FCounter

        End If

        '#Add all the background pictures in a sorted ASCII-betical manner to the menu

        If (BackgroundCounter <> 0) Then

            ' Background item N goes on Background Styles at position N and is wired to
            ' mSelectBackgroundN.
            For FCounter = 1 To BackgroundCounter

                Me.mnuBackgroundStyles.MenuItems.Add(BackgroundMenus(FCounter))

                ' Because items were filled only for names passing the three tests, the handler
                ' numbers follow the filtered, sorted list; the skipped BackgroundTemplate.gif
                ' uses no number.
                Select Case FCounter

                    Case 1

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground1

                    Case 2

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground2

                    Case 3

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground3

                    Case 4

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground4

                    Case 5

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground5

                    Case 6

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground6

                    Case 7

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground7

                    Case 8

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground8

                    Case 9

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground9

                    Case 10

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground10

                    Case 11

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground11

                    Case 12

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground12

                    Case 13

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground13

                    Case 14

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground14

                    Case 15

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground15

                    Case 16

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground16

                    Case 17

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground17

                    Case 18

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground18

                    Case 19

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground19

                    Case 20

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground20

                    Case 21

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground21

                    Case 22

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground22

                    Case 23

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground23

                    Case 24

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground24

                    Case 25

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground25

                    Case 26

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground26

                    Case 27

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground27

                    Case 28

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground28

                    Case 29

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground29

                    Case 30

                        AddHandler BackgroundMenus(FCounter).Click, AddressOf Me.mSelectBackground30


                End Select
            Next FCounter

        End If


        '#Ok - now just add a combined number style/background style names to the skin sub-menu

        For FCounter = 1 To ForegroundNumberCounter

            ' Every number style is compared with every background, so presets appear in
            ' number-style order. With number styles "Blue", "Wood" and backgrounds "Blue",
            ' "Plain", "Wood", preset 1 is "Blue" and preset 2 is "Wood", and "Plain" gets none.
            For BCounter = 1 To BackgroundCounter

                ' The match is exact equality of the short names built in the passes above. If
                ' background names repeat, one style can produce more than one preset.
                If (BackgroundMenus(BCounter).Text = ForegroundNumbersMenus(FCounter).Text) Then

                    ' SkinCounter was reset to 0 before the scanning passes, so presets fill
                    ' SkinComboMenus from index 1.
                    SkinCounter = SkinCounter + 1

                    ' The preset's text comes from the background item; since the texts are equal
                    ' it would read the same taken from the number item.
                    SkinComboMenus(SkinCounter).Text = BackgroundMenus(BCounter).Text

                    Me.mnuSkinPresets.MenuItems.Add(SkinComboMenus(SkinCounter))

                    ' Records that at least one number-style preset exists, so the picture-style
                    ' presets below can be set apart by a separator.
                    flgMatch = True

                    ' The handler is chosen by preset position (SkinCounter), not by the
                    ' number-style or background index, so mSelectSkinComboN always refers to the
                    ' Nth preset in the submenu.
                    Select Case SkinCounter

                        Case 1

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo1

                        Case 2

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo2

                        Case 3

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo3

                        Case 4

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo4

                        Case 5

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo5

                        Case 6

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo6

                        Case 7

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo7

                        Case 8

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo8

                        Case 9

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo9

                        Case 10

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo10

                        Case 11

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo11

                        Case 12

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo12

                        Case 13

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo13

                        Case 14

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo14

                        Case 15

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo15

                        Case 16

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo16

                        Case 17

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo17

                        Case 18

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo18

                        Case 19

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo19

                        Case 20

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo20

                        Case 21

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo21

                        Case 22

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo22

                        Case 23

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo23

                        Case 24

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo24

                        Case 25

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo25

                        Case 26

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo26

                        Case 27

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo27

                        Case 28

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo28

                        Case 29

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo29

                        Case 30

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo30


                    End Select

                End If

            Next BCounter

        Next FCounter

        ' A single separator item is created, and it is added to the submenu at most once.
        Dim separator As New MenuItem

        ' A WinForms MenuItem whose text is "-" is drawn as a separator line rather than a
        ' clickable entry.
        separator.Text = "-"

        '#OK - now do the same for the foreground picture style names, with a separator after the number style names

        For FCounter = 1 To ForegroundPictureCounter

            ' SkinCounter carries on from the number-style loop, so picture presets take the next
            ' indexes: with 2 number presets, the first picture preset is index 3 and is wired to
            ' mSelectSkinCombo3.
            For BCounter = 1 To BackgroundCounter

                ' Picture styles are matched to backgrounds by short name in the same way, so
                ' "ForegroundPicturesWood.gif" pairs with "BackgroundWood.gif".
                If (BackgroundMenus(BCounter).Text = ForegroundPicturesMenus(FCounter).Text) Then

                    SkinCounter = SkinCounter + 1

                    SkinComboMenus(SkinCounter).Text = BackgroundMenus(BCounter).Text

                    ' The separator goes in only before the first picture preset, and only if a
                    ' number preset was added. Resetting flgMatch stops a second insert, and with
                    ' no number presets the picture presets start the submenu with no separator.
                    If (flgMatch = True) Then

                        flgMatch = False

                        Me.mnuSkinPresets.MenuItems.Add(separator)

                    End If

                    Me.mnuSkinPresets.MenuItems.Add(SkinComboMenus(SkinCounter))


                    ' SkinComboMenus index and handler number stay equal here too. The separator
                    ' takes a submenu position but no array index, so from this point the preset
                    ' index is one less than the submenu position.
                    Select Case SkinCounter

                        Case 1

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo1

                        Case 2

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo2

                        Case 3

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo3

                        Case 4

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo4

                        Case 5

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo5

                        Case 6

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo6

                        Case 7

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo7

                        Case 8

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo8

                        Case 9

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo9

                        Case 10

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo10

                        Case 11

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo11

                        Case 12

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo12

                        Case 13

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo13

                        Case 14

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo14

                        Case 15

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo15

                        Case 16

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo16

                        Case 17

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo17

                        Case 18

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo18

                        Case 19

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo19

                        Case 20

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo20

                        Case 21

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo21

                        Case 22

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo22

                        Case 23

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo23

                        Case 24

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo24

                        Case 25

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo25

                        Case 26

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo26

                        Case 27

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo27

                        Case 28

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo28

                        Case 29

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo29

                        Case 30

                            AddHandler SkinComboMenus(SkinCounter).Click, AddressOf Me.mSelectSkinCombo30


                    End Select

                End If

            Next BCounter

        Next FCounter

    End Sub

    ''' <summary>
    ''' Runs when the first Number Styles item is clicked, that is, the first ForegroundNumbers .gif
    ''' file in sorted order.
    ''' </summary>
    Private Sub mSelectForegroundNumbers1(ByVal sender As Object, ByVal e As System.EventArgs)


        ' Ignores the click while the game is loading or while an earlier request is still being
        ' handled. Or evaluates both sides, which does no harm here because both are plain flags.
        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        ' Clicking the style that is already checked does nothing; this handler only reads Checked
        ' and does not set it.
        If (Me.ForegroundNumbersMenus(1).Checked = True) Then Exit Sub


        ' The busy flag is raised before the work starts, so a click on any handler that tests it
        ' is turned away until something else lowers it; this handler does not clear it.
        flgCurrentlyBusySoIgnoreUserRequest = True


        ' The literal 1 must agree with the Checked index above and with the Case 1 binding in the
        ' setup.
        ProcessForegroundNumberStuff(1)


    End Sub

    ''' <summary>
    ''' Handles the second Number Styles item, which is wired only when at least two number-style
    ''' files were found.
    ''' </summary>
    Private Sub mSelectForegroundNumbers2(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(2).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ' Index 2 here, in the Checked test and in the setup's Case 2 must all agree, or the click
        ' would act on the wrong style.
        ProcessForegroundNumberStuff(2)

    End Sub


    ''' <summary>
    ''' Handles the third Number Styles item: with sorted files "ForegroundNumbersA.gif",
    ''' "ForegroundNumbersB.gif" and "ForegroundNumbersC.gif", this is style "C".
    ''' </summary>
    Private Sub mSelectForegroundNumbers3(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(3).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(3)

    End Sub


    ''' <summary>
    ''' Handles the fourth Number Styles item; the flag guards come first, so a click during loading
    ''' leaves the checked state untouched.
    ''' </summary>
    Private Sub mSelectForegroundNumbers4(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(4).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(4)

    End Sub

    ''' <summary>
    ''' Handles the fifth Number Styles item; like the others, it raises the busy flag before
    ''' handing over the index.
    ''' </summary>
    Private Sub mSelectForegroundNumbers5(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(5).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(5)

    End Sub

    ''' <summary>
    ''' Handles the sixth Number Styles item; the setup connects it in Case 6, which runs only when
    ''' six or more number styles were found.
    ''' </summary>
    Private Sub mSelectForegroundNumbers6(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(6).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(6)

    End Sub


    ''' <summary>
    ''' Handles the seventh Number Styles item; its index is fixed at 7 because AddHandler cannot
    ''' pass the position along.
    ''' </summary>
    Private Sub mSelectForegroundNumbers7(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(7).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(7)

    End Sub


    ''' <summary>
    ''' Handles the eighth Number Styles item; clicking it while it is already checked returns
    ''' before the busy flag is touched.
    ''' </summary>
    Private Sub mSelectForegroundNumbers8(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(8).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(8)

    End Sub

    ''' <summary>
    ''' Handles the ninth Number Styles item, the ninth qualifying name in the sorted file list.
    ''' </summary>
    Private Sub mSelectForegroundNumbers9(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(9).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(9)

    End Sub

    ''' <summary>
    ''' Handles the tenth Number Styles item; the index passed on equals its position in the
    ''' submenu.
    ''' </summary>
    Private Sub mSelectForegroundNumbers10(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(10).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(10)

    End Sub


    ''' <summary>
    ''' Handles the eleventh Number Styles item, using the same loading, busy and already-checked
    ''' checks before processing.
    ''' </summary>
    Private Sub mSelectForegroundNumbers11(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(11).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(11)

    End Sub

    ''' <summary>
    ''' Handles the twelfth Number Styles item; ForegroundNumbersMenus(12) must exist, which the
    ''' setup guarantees for indexes 1 to 30.
    ''' </summary>
    Private Sub mSelectForegroundNumbers12(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(12).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(12)

    End Sub

    ''' <summary>
    ''' Handles the thirteenth Number Styles item; while the busy flag is up, a second click on it,
    ''' or on any other handler that tests the flag, is dropped.
    ''' </summary>
    Private Sub mSelectForegroundNumbers13(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(13).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(13)

    End Sub


    ''' <summary>
    ''' Handles the fourteenth Number Styles item, connected by the setup's Case 14 when at least
    ''' fourteen number-style files exist.
    ''' </summary>
    Private Sub mSelectForegroundNumbers14(ByVal sender As Object, ByVal e As System.EventArgs)


        If (flgSuDokoLoading = True Or flgCurrentlyBusySoIgnoreUserRequest = True) Then Exit Sub

        If (Me.ForegroundNumbersMenus(14).Checked = True) Then Exit Sub


        flgCurrentlyBusySoIgnoreUserRequest = True

        ProcessForegroundNumberStuff(14)

    End Sub


End Class
