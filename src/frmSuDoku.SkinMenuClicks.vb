' Handles clicks on the skin menus: foreground numbers, foreground pictures, backgrounds and skin
' combinations. Each handler is tied to one menu slot and passes that slot's index to the matching
' Process routine. Every handler uses the same sequence: ignore the click while loading or while
' the busy flag is set, ignore it if the clicked item is already checked, otherwise raise the busy
' flag and call the processor. The busy flag is one field shared by all four groups, so a
' selection in progress in any group blocks clicks in every group until something lowers the flag.
' Within each handler, the index tested against the menu array and the index passed to the
' processor are the same literal.
Imports System
Imports System.Math
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports hssNET

Partial Public Class frmSuDoku
    Inherits System.Windows.Forms.Form

#Region "Menus"

#Region "Menu Click Events"

    ''' <summary>
    ''' Each handler in this group runs one fixed sequence: two early exits, then the busy flag is
    ''' raised, then one call. The sender and e arguments are never read, so the menu slot comes
    ''' only from the literals written in the body.
    ''' </summary>
    Private Sub mSelectForegroundNumbers15(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Or evaluates both operands, unlike OrElse. For two plain flag reads that makes no
        ' difference, and either flag being True ends the handler before any state is touched.
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        ' Clicking the item that is already checked does nothing. This test must stay ahead of the
        ' flag assignment: exiting after the flag is raised would leave it True with no
        ' processing, and every handler here would then return at its first test.
        If ForegroundNumbersMenus(15).Checked Then Exit Sub
        ' The flag is raised before the call, so any handler in this file entered while slot 15 is
        ' being applied returns at the busy test instead of starting a second selection.
        flgCurrentlyBusySoIgnoreUserRequest = True
        ' The literal 15 must equal the slot tested two lines up. If the two differed, the
        ' already-checked test would look at one item while a different one was applied.
        ProcessForegroundNumberStuff(15)
    End Sub

    ''' <summary>
    ''' Same sequence for slot 16. No Handles clause is written, so this handler runs only for an
    ''' item it has been attached to with AddHandler.
    ''' </summary>
    Private Sub mSelectForegroundNumbers16(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(16).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(16)
    End Sub

    ''' <summary>
    ''' Slot 17. A click here while another selection holds the busy flag is dropped, not queued, so
    ''' it has no effect once the flag is lowered.
    ''' </summary>
    Private Sub mSelectForegroundNumbers17(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(17).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(17)
    End Sub

    ''' <summary>
    ''' Slot 18. While the loading flag is True, the first test returns regardless of the busy flag,
    ''' so clicks during loading apply nothing and leave the busy flag as it was.
    ''' </summary>
    Private Sub mSelectForegroundNumbers18(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(18).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(18)
    End Sub

    ''' <summary>
    ''' Slot 19, traced: with loading False, busy False and item 19 unchecked, both tests pass, the
    ''' flag becomes True and slot 19 is processed. With item 19 already checked, the handler
    ''' returns and the busy flag keeps its old value.
    ''' </summary>
    Private Sub mSelectForegroundNumbers19(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(19).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(19)
    End Sub

    ''' <summary>
    ''' Slot 20. The menu array is read by index, so ForegroundNumbersMenus must hold an element at
    ''' 20 by the time a click gets past the loading test.
    ''' </summary>
    Private Sub mSelectForegroundNumbers20(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(20).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(20)
    End Sub

    ''' <summary>
    ''' Slot 21. Nothing in this handler lowers the busy flag after the call returns, so whatever
    ''' code lowers it decides when the next click from any group is accepted.
    ''' </summary>
    Private Sub mSelectForegroundNumbers21(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(21).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(21)
    End Sub

    ''' <summary>
    ''' Slot 22, with the same guard order as slot 15: loading and busy first, checked state second.
    ''' </summary>
    Private Sub mSelectForegroundNumbers22(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(22).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(22)
    End Sub

    ''' <summary>
    ''' Slot 23. The checked test reads the menu item itself, so "already selected" means this
    ''' item's Checked property, not a separate stored index.
    ''' </summary>
    Private Sub mSelectForegroundNumbers23(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(23).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(23)
    End Sub

    ''' <summary>
    ''' Slot 24. If the user clicks it twice in quick succession, the first click raises the busy
    ''' flag and the second returns at the first test, as long as the flag has not yet been lowered.
    ''' </summary>
    Private Sub mSelectForegroundNumbers24(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(24).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(24)
    End Sub

    ''' <summary>
    ''' Slot 25. Handlers differ only in their two literals, so a new slot needs a new handler with
    ''' both literals set to the new index.
    ''' </summary>
    Private Sub mSelectForegroundNumbers25(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(25).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(25)
    End Sub

    ''' <summary>
    ''' Slot 26. Each guard ends in Exit Sub on the same line, so nothing after a failing test runs,
    ''' including the flag assignment.
    ''' </summary>
    Private Sub mSelectForegroundNumbers26(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(26).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(26)
    End Sub

    ''' <summary>
    ''' Slot 27, guarded and dispatched the same way as the slots before it.
    ''' </summary>
    Private Sub mSelectForegroundNumbers27(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(27).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(27)
    End Sub

    ''' <summary>
    ''' Slot 28. The checked test and the call both use 28.
    ''' </summary>
    Private Sub mSelectForegroundNumbers28(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(28).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(28)
    End Sub

    ''' <summary>
    ''' Slot 29. A click while item 29 is checked leaves the busy flag untouched.
    ''' </summary>
    Private Sub mSelectForegroundNumbers29(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(29).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(29)
    End Sub

    ''' <summary>
    ''' Slot 30 is the highest foreground-number index handled in this file.
    ''' </summary>
    Private Sub mSelectForegroundNumbers30(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundNumbersMenus(30).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundNumberStuff(30)
    End Sub

    ''' <summary>
    ''' The foreground-picture handlers repeat the number handlers' sequence against
    ''' ForegroundPicturesMenus and ProcessForegroundPictureStuff for slots 1 through 30. Because
    ''' the busy flag is the same field, a picture selection in progress also blocks number,
    ''' background and combo clicks.
    ''' </summary>
    Private Sub mSelectForegroundPictures1(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        ' Slot 1 is the lowest picture index tested here, so element 0 of ForegroundPicturesMenus
        ' is never read by this file.
        If ForegroundPicturesMenus(1).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ' Index 1 matches the slot checked two lines above.
        ProcessForegroundPictureStuff(1)
    End Sub


    ''' <summary>
    ''' Slot 2. Both literals are 2.
    ''' </summary>
    Private Sub mSelectForegroundPictures2(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(2).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(2)
    End Sub

    ''' <summary>
    ''' Slot 3. Returns without effect while loading, while busy, or when item 3 is checked.
    ''' </summary>
    Private Sub mSelectForegroundPictures3(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(3).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(3)
    End Sub

    ''' <summary>
    ''' Slot 4. Picture and number slots with the same index are separate items in separate arrays,
    ''' so checking picture 4 says nothing about number 4.
    ''' </summary>
    Private Sub mSelectForegroundPictures4(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(4).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(4)
    End Sub

    ''' <summary>
    ''' Slot 5, same guard sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures5(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(5).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(5)
    End Sub

    ''' <summary>
    ''' Slot 6. The busy flag is raised only after both exit tests pass.
    ''' </summary>
    Private Sub mSelectForegroundPictures6(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(6).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(6)
    End Sub

    ''' <summary>
    ''' Slot 7, traced: with picture 2 checked and no selection in progress, a click on 7 passes
    ''' both tests, raises the flag and processes 7. A click on 9 that arrives before the flag is
    ''' lowered returns at once.
    ''' </summary>
    Private Sub mSelectForegroundPictures7(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(7).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(7)
    End Sub

    ''' <summary>
    ''' Slot 8, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures8(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(8).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(8)
    End Sub

    ''' <summary>
    ''' Slot 9. Its literal appears twice and both copies must agree.
    ''' </summary>
    Private Sub mSelectForegroundPictures9(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(9).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(9)
    End Sub

    ''' <summary>
    ''' Slot 10, guarded like the others.
    ''' </summary>
    Private Sub mSelectForegroundPictures10(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(10).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(10)
    End Sub

    ''' <summary>
    ''' Slot 11. A click during loading does nothing.
    ''' </summary>
    Private Sub mSelectForegroundPictures11(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(11).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(11)
    End Sub

    ''' <summary>
    ''' Slot 12, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures12(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(12).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(12)
    End Sub

    ''' <summary>
    ''' Slot 13. The element at 13 must exist in ForegroundPicturesMenus.
    ''' </summary>
    Private Sub mSelectForegroundPictures13(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(13).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(13)
    End Sub

    ''' <summary>
    ''' Slot 14, same guard order.
    ''' </summary>
    Private Sub mSelectForegroundPictures14(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(14).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(14)
    End Sub

    ''' <summary>
    ''' Slot 15, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures15(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(15).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(15)
    End Sub

    ''' <summary>
    ''' Slot 16. An already-checked item returns before the flag changes.
    ''' </summary>
    Private Sub mSelectForegroundPictures16(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(16).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(16)
    End Sub

    ''' <summary>
    ''' Slot 17, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures17(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(17).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(17)
    End Sub

    ''' <summary>
    ''' Slot 18, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures18(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(18).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(18)
    End Sub

    ''' <summary>
    ''' Slot 19. The slot comes only from the literals, not from sender.
    ''' </summary>
    Private Sub mSelectForegroundPictures19(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(19).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(19)
    End Sub

    ''' <summary>
    ''' Slot 20, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures20(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(20).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(20)
    End Sub

    ''' <summary>
    ''' Slot 21, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures21(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(21).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(21)
    End Sub

    ''' <summary>
    ''' Slot 22. The shared busy flag blocks it during any other group's selection.
    ''' </summary>
    Private Sub mSelectForegroundPictures22(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(22).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(22)
    End Sub

    ''' <summary>
    ''' Slot 23, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures23(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(23).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(23)
    End Sub

    ''' <summary>
    ''' Slot 24, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures24(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(24).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(24)
    End Sub

    ''' <summary>
    ''' Slot 25, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures25(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(25).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(25)
    End Sub

    ''' <summary>
    ''' Slot 26, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures26(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(26).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(26)
    End Sub

    ''' <summary>
    ''' Slot 27, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures27(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(27).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(27)
    End Sub

    ''' <summary>
    ''' Slot 28, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures28(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(28).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(28)
    End Sub


    ''' <summary>
    ''' Slot 29, same sequence.
    ''' </summary>
    Private Sub mSelectForegroundPictures29(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(29).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(29)
    End Sub

    ''' <summary>
    ''' Slot 30 is the highest foreground-picture index handled here.
    ''' </summary>
    Private Sub mSelectForegroundPictures30(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If ForegroundPicturesMenus(30).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessForegroundPictureStuff(30)
    End Sub

    ''' <summary>
    ''' The background handlers apply the same sequence to BackgroundMenus and
    ''' ProcessBackgroundStuff for slots 1 through 30, sharing the busy flag with every other group
    ''' in this file.
    ''' </summary>
    Private Sub mSelectBackground1(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        ' Slot 1 is the lowest background index read, so element 0 of BackgroundMenus is never
        ' touched here.
        If BackgroundMenus(1).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ' The argument equals the index checked above. Keep the two in step when editing.
        ProcessBackgroundStuff(1)
    End Sub

    ''' <summary>
    ''' Slot 2, same sequence.
    ''' </summary>
    Private Sub mSelectBackground2(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(2).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(2)
    End Sub

    ''' <summary>
    ''' Slot 3, same sequence.
    ''' </summary>
    Private Sub mSelectBackground3(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(3).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(3)
    End Sub

    ''' <summary>
    ''' Slot 4, same sequence.
    ''' </summary>
    Private Sub mSelectBackground4(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(4).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(4)
    End Sub

    ''' <summary>
    ''' Slot 5, same sequence.
    ''' </summary>
    Private Sub mSelectBackground5(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(5).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(5)
    End Sub

    ''' <summary>
    ''' Slot 6, same sequence.
    ''' </summary>
    Private Sub mSelectBackground6(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(6).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(6)
    End Sub

    ''' <summary>
    ''' Slot 7, traced: with background 3 checked and both flags False, a click here passes both
    ''' tests, sets busy True and calls ProcessBackgroundStuff(7). If item 7 is checked when a later
    ''' click on it arrives, the handler returns at the checked test.
    ''' </summary>
    Private Sub mSelectBackground7(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(7).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(7)
    End Sub

    ''' <summary>
    ''' Slot 8, same sequence.
    ''' </summary>
    Private Sub mSelectBackground8(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(8).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(8)
    End Sub

    ''' <summary>
    ''' Slot 9, same sequence.
    ''' </summary>
    Private Sub mSelectBackground9(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(9).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(9)
    End Sub

    ''' <summary>
    ''' Slot 10, same sequence.
    ''' </summary>
    Private Sub mSelectBackground10(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(10).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(10)
    End Sub

    ''' <summary>
    ''' Slot 11, same sequence.
    ''' </summary>
    Private Sub mSelectBackground11(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(11).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(11)
    End Sub

    ''' <summary>
    ''' Slot 12, same sequence.
    ''' </summary>
    Private Sub mSelectBackground12(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(12).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(12)
    End Sub

    ''' <summary>
    ''' Slot 13, same sequence.
    ''' </summary>
    Private Sub mSelectBackground13(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(13).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(13)
    End Sub

    ''' <summary>
    ''' Slot 14, same sequence.
    ''' </summary>
    Private Sub mSelectBackground14(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(14).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(14)
    End Sub

    ''' <summary>
    ''' Slot 15, same sequence.
    ''' </summary>
    Private Sub mSelectBackground15(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(15).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(15)
    End Sub

    ''' <summary>
    ''' Slot 16, same sequence.
    ''' </summary>
    Private Sub mSelectBackground16(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(16).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(16)
    End Sub

    ''' <summary>
    ''' Slot 17, same sequence.
    ''' </summary>
    Private Sub mSelectBackground17(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(17).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(17)
    End Sub

    ''' <summary>
    ''' Slot 18, same sequence.
    ''' </summary>
    Private Sub mSelectBackground18(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(18).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(18)
    End Sub

    ''' <summary>
    ''' Slot 19, same sequence.
    ''' </summary>
    Private Sub mSelectBackground19(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(19).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(19)
    End Sub

    ''' <summary>
    ''' Slot 20, same sequence.
    ''' </summary>
    Private Sub mSelectBackground20(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(20).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(20)
    End Sub

    ''' <summary>
    ''' Slot 21, same sequence.
    ''' </summary>
    Private Sub mSelectBackground21(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(21).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(21)
    End Sub

    ''' <summary>
    ''' Slot 22, same sequence.
    ''' </summary>
    Private Sub mSelectBackground22(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(22).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(22)
    End Sub

    ''' <summary>
    ''' Slot 23, same sequence.
    ''' </summary>
    Private Sub mSelectBackground23(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(23).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(23)
    End Sub

    ''' <summary>
    ''' Slot 24, same sequence.
    ''' </summary>
    Private Sub mSelectBackground24(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(24).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(24)
    End Sub

    ''' <summary>
    ''' Slot 25, same sequence.
    ''' </summary>
    Private Sub mSelectBackground25(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(25).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(25)
    End Sub

    ''' <summary>
    ''' Slot 26, same sequence.
    ''' </summary>
    Private Sub mSelectBackground26(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(26).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(26)
    End Sub

    ''' <summary>
    ''' Slot 27, same sequence.
    ''' </summary>
    Private Sub mSelectBackground27(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(27).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(27)
    End Sub

    ''' <summary>
    ''' Slot 28, same sequence.
    ''' </summary>
    Private Sub mSelectBackground28(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(28).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(28)
    End Sub

    ''' <summary>
    ''' Slot 29, same sequence.
    ''' </summary>
    Private Sub mSelectBackground29(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(29).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(29)
    End Sub

    ''' <summary>
    ''' Slot 30 is the highest background index handled here.
    ''' </summary>
    Private Sub mSelectBackground30(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If BackgroundMenus(30).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessBackgroundStuff(30)
    End Sub

    ''' <summary>
    ''' Only four skin-combination slots have handlers here, 1 through 4. Each is guarded like the
    ''' other groups and shares the same busy flag, so a combination cannot start while a number,
    ''' picture or background selection holds it.
    ''' </summary>
    Private Sub mSelectSkinCombo1(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        ' Slot 1 is the lowest index read from SkinComboMenus.
        If SkinComboMenus(1).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ' The literal 1 matches the checked test above.
        ProcessSkinComboStuff(1)
    End Sub

    ''' <summary>
    ''' Slot 2, same sequence.
    ''' </summary>
    Private Sub mSelectSkinCombo2(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(2).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(2)
    End Sub

    ''' <summary>
    ''' Slot 3, same sequence.
    ''' </summary>
    Private Sub mSelectSkinCombo3(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(3).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(3)
    End Sub

    ''' <summary>
    ''' Slot 4 is the highest skin-combination index handled, guarded the same way as every other
    ''' handler in this file.
    ''' </summary>
    Private Sub mSelectSkinCombo4(ByVal sender As Object, ByVal e As System.EventArgs)
        If flgSuDokoLoading Or flgCurrentlyBusySoIgnoreUserRequest Then Exit Sub
        If SkinComboMenus(4).Checked Then Exit Sub
        flgCurrentlyBusySoIgnoreUserRequest = True
        ProcessSkinComboStuff(4)
    End Sub

#End Region

#End Region

End Class
