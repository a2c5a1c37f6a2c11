' Handles the skin, background and foreground-style menus of the main form, plus the registration
' check. Each skin-entry click handler rejects clicks during loading or while busy, sets the busy
' flag and passes its index to ProcessSkinComboStuff. That routine builds image file names from
' the menu text, saves them to PseudoDB through a read-then-write pair, records them in Flags,
' redraws the grid and re-syncs the menu check marks. The Set...ToChecked helpers recover the
' style name by cutting fixed-length prefixes and ".gif" off those stored names, so the naming
' scheme must match the Process... methods. Is_Registered compares a value stored in PseudoDB with
' the string Get_ID builds from KernelIoControl output; without a match it counts down a three-day
' allowance.
Option Strict Off
Option Explicit On
Partial Public Class frmSuDoku
	Inherits System.Windows.Forms.Form
	

    ''' <summary>
    ''' Click handler for skin entry 5, and the template every handler below repeats with its own
    ''' index. It is ignored while the form is loading or another style change is in progress, so a
    ''' second click cannot start an overlapping update.
    ''' </summary>
    Private Sub mSelectSkinCombo5(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        ' Picking the skin that is already checked does nothing, and the busy flag is left unset.
        If SkinComboMenus(5).Checked = True Then GoTo mExit
        ' The flag is raised before the work starts, and ProcessSkinComboStuff clears it as its
        ' last step, so it must not exit early without resetting it.
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(5)
mExit:
    End Sub
    Private Sub mSelectSkinCombo6(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(6).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(6)
mExit:
    End Sub
    Private Sub mSelectSkinCombo7(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(7).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(7)
mExit:
    End Sub
    Private Sub mSelectSkinCombo8(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(8).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(8)
mExit:
    End Sub
    Private Sub mSelectSkinCombo9(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(9).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(9)
mExit:
    End Sub
    Private Sub mSelectSkinCombo10(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(10).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(10)
mExit:
    End Sub
    Private Sub mSelectSkinCombo11(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(11).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(11)
mExit:
    End Sub
    Private Sub mSelectSkinCombo12(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(12).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(12)
mExit:
    End Sub
    Private Sub mSelectSkinCombo13(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(13).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(13)
mExit:
    End Sub
    Private Sub mSelectSkinCombo14(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(14).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(14)
mExit:
    End Sub
    Private Sub mSelectSkinCombo15(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(15).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(15)
mExit:
    End Sub
    Private Sub mSelectSkinCombo16(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(16).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(16)
mExit:
    End Sub
    Private Sub mSelectSkinCombo17(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(17).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(17)
mExit:
    End Sub
    Private Sub mSelectSkinCombo18(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(18).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(18)
mExit:
    End Sub
    Private Sub mSelectSkinCombo19(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(19).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(19)
mExit:
    End Sub
    Private Sub mSelectSkinCombo20(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(20).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(20)
mExit:
    End Sub
    Private Sub mSelectSkinCombo21(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(21).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(21)
mExit:
    End Sub
    Private Sub mSelectSkinCombo22(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(22).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(22)
mExit:
    End Sub
    Private Sub mSelectSkinCombo23(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(23).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(23)
mExit:
    End Sub
    Private Sub mSelectSkinCombo24(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(24).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(24)
mExit:
    End Sub
    Private Sub mSelectSkinCombo25(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(25).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(25)
mExit:
    End Sub
    Private Sub mSelectSkinCombo26(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(26).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(26)
mExit:
    End Sub
    Private Sub mSelectSkinCombo27(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(27).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(27)
mExit:
    End Sub
    Private Sub mSelectSkinCombo28(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(28).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(28)
mExit:
    End Sub
    Private Sub mSelectSkinCombo29(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(29).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(29)
mExit:
    End Sub
    ''' <summary>
    ''' Index 30 is the highest entry, matching the 1 To 30 loops that clear and restore check
    ''' marks.
    ''' </summary>
    Private Sub mSelectSkinCombo30(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(30).Checked = True Then GoTo mExit
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(30)
mExit:
    End Sub
    ''' <summary>
    ''' Applies a numbered foreground style picked from the menu. It is reached with the busy flag
    ''' already set and clears that flag itself.
    ''' </summary>
    Private Sub ProcessForegroundNumberStuff(ByVal iNum As Integer)
        Dim strForeGroundStyle As String
        ' The file name is "ForegroundNumbers" + menu text + ".gif"; for menu text "Ocean" this
        ' gives "ForegroundNumbersOcean.gif", which the check-mark helpers later take apart again.
        strForeGroundStyle = "ForegroundNumbers" & ForegroundNumbersMenus(iNum).Text & ".gif"
        SetupForegroundStyle(strProgramDirectory & "/Skins/" & strForeGroundStyle)
        ' The database is read first so the write below keeps every other stored field and changes
        ' only the foreground style.
        ReadPseudoDatabase()
        PseudoDB.f030_optFGStyle = strForeGroundStyle
        WritePseudoDatabase()
        ' Flags.ForegroundFileName must be set before SetSelectedSkinIfApplicable runs, because
        ' that routine reads the name back from Flags.
        Flags.ForegroundFileName = strForeGroundStyle
        RefreshGridDisplay()
        ' Clearing every foreground check, numbers and pictures alike, leaves exactly the chosen
        ' entry checked.
        TurnAllForegroundStyleMenuChecksOFF()
        ForegroundNumbersMenus(iNum).Checked = True
        flgCurrentlyBusySoIgnoreUserRequest = False
        RefreshTimerDisplay()
        ' A new foreground may break the match with the current background, so every skin check is
        ' cleared and one is restored only if both names still share the same style name.
        TurnAllSkinMenuChecksOFF()
        SetSelectedSkinIfApplicable()
    End Sub
    ''' <summary>
    ''' Applies a background picked from the menu. Unlike the foreground routines, it saves to the
    ''' database before loading the image, and like them it clears the busy flag.
    ''' </summary>
    Private Sub ProcessBackgroundStuff(ByVal iNum As Integer)
        Dim strBackGroundStyle As String
        ' For menu text "Ocean" the name is "BackgroundOcean.gif"; the 10-character prefix is what
        ' SetSelectedBackgroundMenuItemToChecked strips off.
        strBackGroundStyle = "Background" & BackgroundMenus(iNum).Text & ".gif"
        ReadPseudoDatabase()
        PseudoDB.f018_optBGStyle = strBackGroundStyle
        WritePseudoDatabase()
        Flags.BackgroundFileName = strBackGroundStyle
        SetupBackgroundStyle(strProgramDirectory & "/Skins/" & strBackGroundStyle)
        RefreshGridDisplay()
        TurnAllBackgroundStyleMenuChecksOFF()
        BackgroundMenus(iNum).Checked = True
        flgCurrentlyBusySoIgnoreUserRequest = False
        RefreshTimerDisplay()
        ' Same skin re-check as in the foreground routines: a skin is shown checked only when
        ' background and foreground carry the same style name.
        TurnAllSkinMenuChecksOFF()
        SetSelectedSkinIfApplicable()
    End Sub
    ''' <summary>
    ''' Same as ProcessForegroundNumberStuff, but uses the picture set and the 18-character
    ''' "ForegroundPictures" prefix.
    ''' </summary>
    Private Sub ProcessForegroundPictureStuff(ByVal iNum As Integer)
        Dim strForeGroundStyle As String
        strForeGroundStyle = "ForegroundPictures" & ForegroundPicturesMenus(iNum).Text & ".gif"
        SetupForegroundStyle(strProgramDirectory & "/Skins/" & strForeGroundStyle)
        ReadPseudoDatabase()
        PseudoDB.f030_optFGStyle = strForeGroundStyle
        WritePseudoDatabase()
        Flags.ForegroundFileName = strForeGroundStyle
        RefreshGridDisplay()
        TurnAllForegroundStyleMenuChecksOFF()
        ForegroundPicturesMenus(iNum).Checked = True
        flgCurrentlyBusySoIgnoreUserRequest = False
        RefreshTimerDisplay()
        TurnAllSkinMenuChecksOFF()
        SetSelectedSkinIfApplicable()
    End Sub
    ''' <summary>
    ''' Applies a whole skin: the background and a matching foreground are both named from the
    ''' selected skin entry's text, saved, loaded and then reflected in all three menu groups.
    ''' </summary>
    Private Sub ProcessSkinComboStuff(ByVal iNum As Integer)
        Dim strBackGroundStyle As String
        Dim strForeGroundStyle As String
        ' The wait cursor covers the file checks, image loading and grid redraw; the last steps
        ' restore the default cursor.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        strBackGroundStyle = "Background" & SkinComboMenus(iNum).Text & ".gif"
        ReadPseudoDatabase()
        PseudoDB.f018_optBGStyle = strBackGroundStyle
        WritePseudoDatabase()
        ' A numbered foreground is preferred; its file's existence under the Skins folder decides
        ' which variant is stored.
        strForeGroundStyle = "ForegroundNumbers" & SkinComboMenus(iNum).Text & ".gif"
        If System.IO.File.Exists(strProgramDirectory & "/Skins/" & strForeGroundStyle) = True Then
            ReadPseudoDatabase()
            PseudoDB.f030_optFGStyle = strForeGroundStyle
            WritePseudoDatabase()
        Else
            strForeGroundStyle = "ForegroundPictures" & SkinComboMenus(iNum).Text & ".gif"
            ReadPseudoDatabase()
            PseudoDB.f030_optFGStyle = strForeGroundStyle
            WritePseudoDatabase()
        End If
        ' All three groups are cleared before the selected skin is checked, so leftovers from
        ' earlier choices never stay checked.
        TurnAllBackgroundStyleMenuChecksOFF()
        TurnAllForegroundStyleMenuChecksOFF()
        TurnAllSkinMenuChecksOFF()
        ' Flags is updated before the images load and before the check-mark helpers run, since
        ' those helpers derive the menu names from these two fields.
        Flags.ForegroundFileName = strForeGroundStyle
        Flags.BackgroundFileName = strBackGroundStyle
        SetupBackgroundStyle(strProgramDirectory & "/Skins/" & strBackGroundStyle)
        SetupForegroundStyle(strProgramDirectory & "/Skins/" & strForeGroundStyle)
        RefreshGridDisplay()
        SkinComboMenus(iNum).Checked = True
        ' Checks the individual foreground and background entries that share the skin's name,
        ' keeping the separate style menus consistent with the skin choice.
        SetSelectedForegroundMenuItemToChecked()
        SetSelectedBackgroundMenuItemToChecked()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Releases the guard set by the click handler, so clicks are accepted again.
        flgCurrentlyBusySoIgnoreUserRequest = False
    End Sub
    ''' <summary>
    ''' Unchecks every numbered and picture foreground entry for indexes 1 to 30. Each access has
    ''' its own Try, so an exception on one index or one array is ignored and the loop goes on.
    ''' </summary>
    Private Sub TurnAllForegroundStyleMenuChecksOFF()
        Dim intIndex As Integer
        For intIndex = 1 To 30
            Try
                ForegroundNumbersMenus(intIndex).Checked = False
            Catch ex As Exception
            End Try
            Try
                ForegroundPicturesMenus(intIndex).Checked = False
            Catch ex1 As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Unchecks skin entries 1 to 30; an exception on any index is ignored and the loop continues.
    ''' </summary>
    Private Sub TurnAllSkinMenuChecksOFF()
        Dim intIndex As Integer
        For intIndex = 1 To 30
            Try
                SkinComboMenus(intIndex).Checked = False
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Unchecks background entries 1 to 30, ignoring an exception on any index.
    ''' </summary>
    Private Sub TurnAllBackgroundStyleMenuChecksOFF()
        Dim intIndex As Integer
        For intIndex = 1 To 30
            Try
                BackgroundMenus(intIndex).Checked = False
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Finds the foreground menu entry named by Flags.ForegroundFileName and checks it. The style
    ''' name is the stored name minus its prefix and the 4-character ".gif" suffix.
    ''' </summary>
    Private Sub SetSelectedForegroundMenuItemToChecked()
        Dim intIndex As Integer
        Dim lngFileLen As Integer
        Dim strTempString As String
        lngFileLen = Len(Flags.ForegroundFileName)
        ' For "ForegroundNumbersOcean.gif" (length 26) the text starts at character 18 and runs 26
        ' - 21 = 5 characters, giving "Ocean".
        If Mid(Flags.ForegroundFileName, 1, 17) = "ForegroundNumbers" Then
            strTempString = Mid(Flags.ForegroundFileName, 18, lngFileLen - 21)
            For intIndex = 1 To 30
                If ForegroundNumbersMenus(intIndex).Text = strTempString Then
                    ForegroundNumbersMenus(intIndex).Checked = True
                    ' Only the first entry whose text matches is checked; if none matches, nothing
                    ' is checked.
                    Exit For
                End If
            Next
        End If
        ' For "ForegroundPicturesOcean.gif" (length 27) the text starts at character 19 and runs
        ' 27 - 22 = 5 characters, giving "Ocean". A name with neither prefix checks no entry.
        If Mid(Flags.ForegroundFileName, 1, 18) = "ForegroundPictures" Then
            strTempString = Mid(Flags.ForegroundFileName, 19, lngFileLen - 22)
            For intIndex = 1 To 30
                If ForegroundPicturesMenus(intIndex).Text = strTempString Then
                    ForegroundPicturesMenus(intIndex).Checked = True
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Checks the background entry named by Flags.BackgroundFileName, assuming the "Background" +
    ''' name + ".gif" format.
    ''' </summary>
    Private Sub SetSelectedBackgroundMenuItemToChecked()
        Dim intIndex As Integer
        Dim lngFileLen As Integer
        Dim strTempString As String
        lngFileLen = Len(Flags.BackgroundFileName)
        ' For "BackgroundOcean.gif" (length 19) the text starts at character 11 and runs 19 - 14 =
        ' 5 characters, giving "Ocean".
        strTempString = Mid(Flags.BackgroundFileName, 11, lngFileLen - 14)
        For intIndex = 1 To 30
            If BackgroundMenus(intIndex).Text = strTempString Then
                BackgroundMenus(intIndex).Checked = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Checks a skin entry only when the background and foreground carry the same style name, so
    ''' mixed selections leave every skin unchecked. It relies on the caller having cleared the skin
    ''' checks first.
    ''' </summary>
    Private Sub SetSelectedSkinIfApplicable()
        Dim intIndex As Integer
        Dim lngFileLen As Integer
        Dim strTempString As String
        Dim strSkinName As String
        lngFileLen = Len(Flags.BackgroundFileName)
        ' Extracts the background style name the same way SetSelectedBackgroundMenuItemToChecked
        ' does.
        strTempString = Mid(Flags.BackgroundFileName, 11, lngFileLen - 14)
        lngFileLen = Len(Flags.ForegroundFileName)
        ' The foreground name is extracted with whichever prefix applies; with neither prefix
        ' strSkinName is never assigned.
        If Mid(Flags.ForegroundFileName, 1, 17) = "ForegroundNumbers" Then
            strSkinName = Mid(Flags.ForegroundFileName, 18, lngFileLen - 21)
        End If
        If Mid(Flags.ForegroundFileName, 1, 18) = "ForegroundPictures" Then
            strSkinName = Mid(Flags.ForegroundFileName, 19, lngFileLen - 22)
        End If
        ' For "BackgroundOcean.gif" with "ForegroundPicturesOcean.gif" both names are "Ocean", so
        ' the skin entry with text "Ocean" is checked; with "ForegroundNumbersForest.gif" nothing
        ' is.
        If strSkinName = strTempString Then
            For intIndex = 1 To 30
                If SkinComboMenus(intIndex).Text = strTempString Then
                    SkinComboMenus(intIndex).Checked = True
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sets the registration state and the Register menu text. A registered copy, or one flagged as
    ''' a full version, disables the menu item; otherwise the remaining trial days are shown, and
    ''' flgDisableSuDoku is set once they run out.
    ''' </summary>
    Private Sub Is_Registered()
        ReadPseudoDatabase()

        Dim ThisComputer_ID As Object

        Dim StoredValue As Object
        Dim RegistrationValue As String
        Dim DateNowString As String
        Dim DaysRemaining As Integer
        Dim intID As String
        Dim REG3 As String
        ' f003_Tris is used below as the starting point of the trial and f001_Ber as the stored
        ' registration value.
        intID = PseudoDB.f003_Tris
        REG3 = PseudoDB.f001_Ber
        StoredValue = REG3
        ThisComputer_ID = Get_ID

        ' Both sides are Object, so with Option Strict Off this is a late-bound comparison of the
        ' stored value with the string from Get_ID.
        If StoredValue = ThisComputer_ID Then
            RegistrationValue = "True"
        Else
            RegistrationValue = "False"
        End If

        If RegistrationValue = "True" Or flgFULL_VERSION_NO_REG_REQUIRED = True Then
            'This programme is registered.
            flgSuDokuIsRegistered = True
            mnuRegister.Text = "Registered"
            mnuRegister.Enabled = False
        Else
            ' The current date is serialized, and the difference from the stored start is divided
            ' by 86400, the number of seconds in a day, so both values are treated as second
            ' counts; CInt rounds the result to a whole number of days.
            DateNowString = CStr(DateToSerialization(DateValue(CStr(System.DateTime.Now))))
            DaysRemaining = CInt((DateNowString - intID) / 86400)
            ' Elapsed days are capped at 3; a negative difference is also treated as 3.
            If DaysRemaining > 3 Then
                DaysRemaining = 3
            End If
            If DaysRemaining < 0 Then
                DaysRemaining = 3
            End If

            ' Shows 3 minus the elapsed days. For a difference of 172800 seconds, 2 days have
            ' passed, so the text reads "Register (1 Days Left)"; at 3 or more it reads "0 Days
            ' Left".
            mnuRegister.Text = "Register (" & CStr(3 - DaysRemaining) & " Days Left)"
            If DaysRemaining = 3 Then
                flgDisableSuDoku = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a 16-character identifier string from the data KernelIoControl writes into a byte
    ''' buffer. Three Int32 values in the buffer's header give the offsets and length of the parts
    ''' that are formatted.
    ''' </summary>
    Private Function Get_ID() As Object
        Const IOCTL_HAL_GET_DEVICEID As Integer = &H1010054
        Dim StorageSize As Integer
        StorageSize = 256&
        Dim PresetID As Integer
        PresetID = 0&
        ' InBuff(256) declares 257 bytes; only the first two are preset before the call.
        Dim InBuff(256) As Byte
        InBuff(0) = CByte(0)
        InBuff(1) = CByte(1 And &HFF)
        Dim PlatInfo As Integer
        ' A failure in the call is shown in a message box, and parsing then goes on with whatever
        ' the buffer holds.
        Try
            PlatInfo = KernelIoControl(IOCTL_HAL_GET_DEVICEID, IntPtr.Zero, 0&, InBuff, StorageSize, PresetID)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Dim PresetSize As Integer
        ' The Int32 at offset 4 is an offset into the buffer where the first formatted block
        ' begins; the Int32s at offsets 12 and 16 give the start and length of the byte run
        ' appended next.
        PresetSize = BitConverter.ToInt32(InBuff, 4)
        Dim GivenID As Integer
        GivenID = BitConverter.ToInt32(InBuff, 12)
        Dim CPU_ID_Size As Integer
        CPU_ID_Size = BitConverter.ToInt32(InBuff, 16)
        Dim mitID As New System.Text.StringBuilder
        ' Formats one Int32 and three Int16 values read at that offset, offset+4, +6 and +8 as hex
        ' groups of 8, 4, 4 and 4 digits, each followed by a hyphen.
        mitID.Append(System.String.Format("{0:X8}-{1:X4}-{2:X4}-{3:X4}-", BitConverter.ToInt32(InBuff, PresetSize), BitConverter.ToInt16(InBuff, (PresetSize + 4)), BitConverter.ToInt16(InBuff, (PresetSize + 6)), BitConverter.ToInt16(InBuff, (PresetSize + 8))))
        Dim i As Integer
        ' Each byte of the run is appended as two uppercase hex digits; a length of zero appends
        ' nothing.
        For i = GivenID To (GivenID + CPU_ID_Size - 1)
            mitID.Append(String.Format("{0:X2}", InBuff(i)))
        Next
        Dim ReturnMe As String

        ReturnMe = mitID.ToString()
        ' Hyphens and every "0" are removed, and each letter is then mapped to "1". Since the X
        ' format emits only digits and uppercase A to F, hex "1A0F" ends up as "111".
        ReturnMe = Replace(ReturnMe, "-", "")
        ReturnMe = Replace(ReturnMe, "0", "")
        ReturnMe = Replace(ReturnMe, "A", "1")
        ReturnMe = Replace(ReturnMe, "a", "1")
        ReturnMe = Replace(ReturnMe, "B", "1")
        ReturnMe = Replace(ReturnMe, "b", "1")
        ReturnMe = Replace(ReturnMe, "C", "1")
        ReturnMe = Replace(ReturnMe, "c", "1")
        ReturnMe = Replace(ReturnMe, "D", "1")
        ReturnMe = Replace(ReturnMe, "d", "1")
        ReturnMe = Replace(ReturnMe, "E", "1")
        ReturnMe = Replace(ReturnMe, "e", "1")
        ReturnMe = Replace(ReturnMe, "F", "1")
        ReturnMe = Replace(ReturnMe, "f", "1")
        ReturnMe = Replace(ReturnMe, "G", "1")
        ReturnMe = Replace(ReturnMe, "g", "1")
        ReturnMe = Replace(ReturnMe, "H", "1")
        ReturnMe = Replace(ReturnMe, "h", "1")
        ReturnMe = Replace(ReturnMe, "I", "1")
        ReturnMe = Replace(ReturnMe, "i", "1")
        ReturnMe = Replace(ReturnMe, "J", "1")
        ReturnMe = Replace(ReturnMe, "j", "1")
        ReturnMe = Replace(ReturnMe, "K", "1")
        ReturnMe = Replace(ReturnMe, "k", "1")
        ReturnMe = Replace(ReturnMe, "L", "1")
        ReturnMe = Replace(ReturnMe, "l", "1")
        ReturnMe = Replace(ReturnMe, "M", "1")
        ReturnMe = Replace(ReturnMe, "m", "1")
        ReturnMe = Replace(ReturnMe, "N", "1")
        ReturnMe = Replace(ReturnMe, "n", "1")
        ReturnMe = Replace(ReturnMe, "O", "1")
        ReturnMe = Replace(ReturnMe, "o", "1")
        ReturnMe = Replace(ReturnMe, "P", "1")
        ReturnMe = Replace(ReturnMe, "p", "1")
        ReturnMe = Replace(ReturnMe, "Q", "1")
        ReturnMe = Replace(ReturnMe, "q", "1")
        ReturnMe = Replace(ReturnMe, "R", "1")
        ReturnMe = Replace(ReturnMe, "r", "1")
        ReturnMe = Replace(ReturnMe, "S", "1")
        ReturnMe = Replace(ReturnMe, "s", "1")
        ReturnMe = Replace(ReturnMe, "T", "1")
        ReturnMe = Replace(ReturnMe, "t", "1")
        ReturnMe = Replace(ReturnMe, "U", "1")
        ReturnMe = Replace(ReturnMe, "u", "1")
        ReturnMe = Replace(ReturnMe, "V", "1")
        ReturnMe = Replace(ReturnMe, "v", "1")
        ReturnMe = Replace(ReturnMe, "W", "1")
        ReturnMe = Replace(ReturnMe, "w", "1")
        ReturnMe = Replace(ReturnMe, "X", "1")
        ReturnMe = Replace(ReturnMe, "x", "1")
        ReturnMe = Replace(ReturnMe, "Y", "1")
        ReturnMe = Replace(ReturnMe, "y", "1")
        ReturnMe = Replace(ReturnMe, "Z", "1")
        ReturnMe = Replace(ReturnMe, "z", "1")
        ReturnMe = Replace(ReturnMe, ",", "1")
        ReturnMe = Replace(ReturnMe, ";", "1")
        ReturnMe = Replace(ReturnMe, ":", "1")
        ' The fixed prefix and the long digit suffix make the string at least 30 characters long,
        ' so cutting it to the first 16 always returns exactly 16 characters, padded from the
        ' suffix when the hex part is short.
        ReturnMe = ("S2" & ReturnMe & "1349433972364927435773479092")
        ReturnMe = Mid(ReturnMe, 1, 16)
        Return ReturnMe
    End Function
    ''' <summary>
    ''' Restores the puzzle through LoadState; it does nothing else.
    ''' </summary>
    Private Sub InitialisePuzzle()
        LoadState()

    End Sub


End Class
