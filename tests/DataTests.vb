Imports System.IO

Public Class DataTests

    ''' <summary>
    ''' Builds a path in a shared sudoku-tests folder under the temp directory, creating the folder
    ''' when needed and deleting any earlier file of that name, so a test never reads what a
    ''' previous run left; File.Delete raises nothing when the file is absent.
    ''' </summary>
    Private Shared Function TempFile(ByVal name As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "sudoku-tests")
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name)
        IO.File.Delete(file)
        Return file
    End Function

    <Fact>
    Public Sub ExportTextAndCsvWriteTheGridRowByRowAndImportReadsItBack()
        Using g As New Game()
            Dim text As String = TempFile("grid.txt")
            g.FilePath = text
            g.Click("mnuExportTextFile")
            Dim rows As String() = File.ReadAllLines(text)
            Assert.Equal(9, rows.Length)
            ' Joining the nine exported lines must equal Grid() with each 0 shown as "-", so empty
            ' cells are written as dashes.
            Assert.Equal(g.Grid().Replace("0", "-"), String.Concat(rows))
            Dim csv As String = TempFile("grid.csv")
            g.FilePath = csv
            g.Click("mnuExportCSVFile")
            ' Each CSV character is followed by a comma, so the row "5-3" becomes "5,-,3,".
            Assert.Equal(String.Concat(String.Concat(rows).Select(Function(c) c & ",")), String.Concat(File.ReadAllLines(csv)))
            ' The first message is left unchecked; only the two save confirmations are compared,
            ' in order.
            Assert.Equal({"Standard Text Format SuDoku Saved", "CSV Format SuDoku Saved"}, g.Messages.Skip(1))

            g.Click("mnuEasy")
            ' A new easy game must differ from the saved rows, or the import below would prove
            ' nothing.
            Assert.NotEqual(String.Concat(rows), g.Grid().Replace("0", "-"))
            g.FilePath = text
            g.Click("mnuImportSuDokuTextFile")
            Assert.Equal(String.Concat(rows), g.Grid().Replace("0", "-"))
            ' After import, empty cells are not fixed, while given cells are copied into
            ' OriginalSuDoku.
            Dim p As Drawing.Point = g.EmptyCell()
            Assert.Equal(0, g.Fixed()(p.X, p.Y))
            p = g.GivenCell()
            Assert.Equal(CByte(g.Cells()(p.X, p.Y)), CType(g.Field("OriginalSuDoku"), Byte(,))(p.X, p.Y))

            ' Only eight rows are written, so the import must refuse the file for its shape.
            File.WriteAllLines(text, rows.Take(8))
            g.Click("mnuImportSuDokuTextFile")
            Assert.Equal("SuDoku Text File format not recognised.", g.Messages.Last())

            ' A file that breaks a rule is refused after the grid was cleared for it: the game comes
            ' back with its marks, colours, score, clock and built-in flag, and later its finished state.
            g.Click("mnuEasy")
            Dim grid As String = g.Grid()
            p = g.EmptyCell()
            ' Sets a candidate mark, a colour, a score and a clock before the bad import, so their
            ' return can be checked.
            CType(g.Field("GridCellsCandidates"), Byte(,,))(p.X, p.Y, 4) = 1
            CType(g.Field("GridCellsColor"), Byte(,))(p.X, p.Y) = 2
            g.SetField("dblGAMEScore", 500.0) : g.SetField("dblTIME", 60.0)
            ' The first row holds two 1s, which is the rule the importer must refuse.
            File.WriteAllLines(text, {"11-------"}.Concat(Enumerable.Repeat("---------", 8)))
            g.Click("mnuImportSuDokuTextFile")
            Assert.Equal("Imported text file is not a valid SuDoku.", g.Messages.Last())
            Assert.Equal(grid, g.Grid())
            Assert.Equal(1, CInt(CType(g.Field("GridCellsCandidates"), Byte(,,))(p.X, p.Y, 4)))
            Assert.Equal(2, CInt(CType(g.Field("GridCellsColor"), Byte(,))(p.X, p.Y)))
            ' Ranges leave room for the clock to run while the import works.
            Assert.InRange(CDbl(g.Field("dblGAMEScore")), 495.0, 500.0)
            Assert.InRange(CDbl(g.Field("dblTIME")), 60.0, 65.0)
            Assert.True(CBool(g.Field("flgORIGINAL")))
            Assert.False(CBool(g.Flag("TimerIsStopped")))
            ' Filling every cell but p and then typing its original digit finishes the puzzle
            ' before the next import click.
            g.FillAllBut(p.X, p.Y) : g.MoveTo(p.X, p.Y)
            g.Type(CChar(CStr(CType(g.Field("OriginalSuDoku"), Byte(,))(p.X, p.Y))))
            g.Click("mnuImportSuDokuTextFile")
            Assert.True(CBool(g.Flag("GameFinishedSuDokuComplete")))
            Assert.Equal("1", Game.Settings()(26))
        End Using
    End Sub

    <Fact>
    Public Sub SaveAndLoadGiveBackTheSameGameAndThePenColourIsKept()
        Dim file As String = TempFile("game.mpf")
        Dim saved As String
        Using g As New Game()
            ' The red pen should show up as colour 2 on the typed cell once the game is loaded
            ' again.
            g.Click("mnuNumbersAreRed")
            Dim p As Drawing.Point = g.EmptyCell()
            g.MoveTo(p.X, p.Y)
            g.Type("3"c)
            saved = g.Grid()
            g.FilePath = file
            g.Click("mnuSaveSuDokuFile")
            g.Click("mnuEasy")
            Assert.NotEqual(saved, g.Grid())
            g.Click("mnuLoadSuDokuFile")
            Assert.Equal(saved, g.Grid())
            Assert.Equal(2, CType(g.Field("GridCellsColor"), Byte(,))(p.X, p.Y))
            Assert.Equal(0, CInt(g.Flag("LevelSelected")))
        End Using
        ' A new Game built from the saved settings must start with the red pen chosen and its menu
        ' item checked.
        Using g As New Game(Game.Settings())
            Assert.Equal(2, CInt(g.Field("intPenColorSelected")))
            Assert.True(g.Menu("mnuNumbersAreRed").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ADamagedGameFileIsRefusedAndTheGameGoesOn()
        Dim file As String = TempFile("damaged.mpf")
        Using g As New Game()
            g.FilePath = file
            g.Click("mnuSaveSuDokuFile")
            Dim lines As String() = IO.File.ReadAllLines(file)
            Dim grid As String = g.Grid()
            ' Replaces the sixth line with an encrypted "X", which the loader refuses with failure
            ' code 14.
            lines(5) = CStr(g.Call("Encrypt", "X"))
            IO.File.WriteAllLines(file, lines)
            g.Click("mnuLoadSuDokuFile")
            Assert.EndsWith("Failure code:14", g.Messages.Last())
            lines(5) = CStr(g.Call("Encrypt", "1"))
            lines(6) = CStr(g.Call("Encrypt", "2"))
            IO.File.WriteAllLines(file, lines)
            g.Click("mnuLoadSuDokuFile")
            Assert.EndsWith("Failure code:17", g.Messages.Last())
            ' Cutting the file to nine lines must give the corrupt-file message, and the grid and
            ' cursor must stay as they were.
            IO.File.WriteAllLines(file, lines.Take(9))
            g.Click("mnuLoadSuDokuFile")
            Assert.EndsWith("appears corrupt.", g.Messages.Last())
            Assert.Equal(grid, g.Grid())
            Assert.Equal(Cursors.Default, Cursor.Current)
        End Using
    End Sub

End Class
