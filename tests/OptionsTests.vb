''' <summary>
''' Checks that the style and skin menus offer the expected entries, that style and preset choices
''' tick the matching items and set the image file names, and that every option survives a restart.
''' Each test changes one Game, then builds a second Game from Game.Settings() to read back what the
''' first one saved, so the two Using blocks must run in this order.
''' </summary>
Public Class OptionsTests

    ''' <summary>
    ''' Finds an entry by its caption, and First throws if the menu has no such caption, so a
    ''' renamed caption fails at the lookup.
    ''' </summary>
    Private Shared Function Item(ByVal g As Game, ByVal menu As String, ByVal text As String) As MenuItem
        Return g.Menu(menu).MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = text)
    End Function

    <Fact>
    Public Sub TheStyleMenusListTheShippedSkinsAndAChoiceIsStoredAndKept()
        Using g As New Game()
            Assert.Equal(9, g.Menu("mnuNumberStyles").MenuItems.Count)
            Assert.Equal(5, g.Menu("mnuPictureStyles").MenuItems.Count)
            Assert.Equal(10, g.Menu("mnuBackgroundStyles").MenuItems.Count)
            ' Separators have the caption "-" and are dropped, and sorting makes the check
            ' independent of menu order.
            Assert.Equal({"Alpha", "Domino", "Footie", "Plain", "Roman", "Shadow", "Symbol"}, g.Menu("mnuSkinPresets").MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text).Where(Function(t) t <> "-").OrderBy(Function(t) t))
            Item(g, "mnuNumberStyles", "Roman").PerformClick()
            Item(g, "mnuBackgroundStyles", "Roman").PerformClick()
            ' Roman is ticked only through the two separate style choices, so the preset tick
            ' follows the matching number and background pair.
            Assert.True(Item(g, "mnuSkinPresets", "Roman").Checked)
            Assert.Equal("ForegroundNumbersRoman.gif", g.Flag("ForegroundFileName"))
            ' Choosing a skin that is already ticked changes nothing and leaves the next choice free.
            Dim fifth As MenuItem = CType(g.Field("SkinComboMenus"), MenuItem())(5)
            fifth.PerformClick() : fifth.PerformClick()
            Item(g, "mnuSkinPresets", "Domino").PerformClick()
            Assert.Equal("BackgroundDomino.gif", g.Flag("BackgroundFileName"))
            Assert.False(Item(g, "mnuSkinPresets", "Roman").Checked)
            ' A single style change after a preset must clear the preset tick.
            Item(g, "mnuPictureStyles", "Bugs").PerformClick()
            Assert.True(Item(g, "mnuPictureStyles", "Bugs").Checked)
            Assert.False(Item(g, "mnuSkinPresets", "Domino").Checked)
        End Using
        Using g As New Game(Game.Settings())
            Assert.True(Item(g, "mnuPictureStyles", "Bugs").Checked)
            Assert.True(Item(g, "mnuBackgroundStyles", "Domino").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub OptionItemsAreTickedAndKeptAfterARestart()
        ' One click flips each toggle's own tick, while each entry in choices picks one item of a
        ' group and unticks its sibling, as the asserts after the loops check.
        Dim toggles As String() = {"mnuSoundsOnOrOff", "mnuStartupSound", "mnuCloseSound", "mnuTransformSound", "mnuGridClickSound", "mnuHintControlsSound", "mnuUndoSound", "mnuColorCodeGameScore", "mnuShowTimer", "mnuShowScoreAndRating", "mnuTimerShowsDays", "mnuBacklightAlwaysOn"}
        Dim choices As String() = {"mnuAlwaysAsymmetrical", "mnuVolumeWhisper"}
        Dim ticked As New Dictionary(Of String, Boolean)
        Using g As New Game()
            For Each name As String In toggles
                Dim before As Boolean = g.Menu(name).Checked
                g.Click(name)
                ticked(name) = g.Menu(name).Checked
                Assert.NotEqual(before, ticked(name))
            Next
            For Each name As String In choices
                g.Click(name)
                Assert.True(g.Menu(name).Checked)
            Next
            Assert.False(g.Menu("mnuAlwaysSymmetrical").Checked)
            Assert.False(g.Menu("mnuVolumeHigh").Checked)
        End Using
        Using g As New Game(Game.Settings())
            For Each name As String In toggles
                ' Compares against the state recorded after the click, since defaults may differ
                ' per item, and passes the item name as the failure message.
                Assert.True(ticked(name) = g.Menu(name).Checked, name)
            Next
            For Each name As String In choices
                Assert.True(g.Menu(name).Checked, name)
            Next
        End Using
    End Sub

End Class
