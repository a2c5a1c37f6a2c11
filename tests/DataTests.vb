Imports System.IO

Public Class DataTests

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
            Assert.Equal(g.Grid().Replace("0", "-"), String.Concat(rows))
            Dim csv As String = TempFile("grid.csv")
            g.FilePath = csv
            g.Click("mnuExportCSVFile")
            Assert.Equal(String.Concat(String.Concat(rows).Select(Function(c) c & ",")), String.Concat(File.ReadAllLines(csv)))
            Assert.Equal({"Standard Text Format SuDoku Saved", "CSV Format SuDoku Saved"}, g.Messages.Skip(1))

            g.Click("mnuEasy")
            Assert.NotEqual(String.Concat(rows), g.Grid().Replace("0", "-"))
            g.FilePath = text
            g.Click("mnuImportSuDokuTextFile")
            Assert.Equal(String.Concat(rows), g.Grid().Replace("0", "-"))
            Dim p As Drawing.Point = g.EmptyCell()
            Assert.Equal(0, g.Fixed()(p.X, p.Y))
            p = g.GivenCell()
            Assert.Equal(CByte(g.Cells()(p.X, p.Y)), CType(g.Field("OriginalSuDoku"), Byte(,))(p.X, p.Y))

            File.WriteAllLines(text, rows.Take(8))
            g.Click("mnuImportSuDokuTextFile")
            Assert.Equal("SuDoku Text File format not recognised.", g.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub SaveAndLoadGiveBackTheSameGameAndThePenColourIsKept()
        Dim file As String = TempFile("game.mpf")
        Dim saved As String
        Using g As New Game()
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
            lines(5) = CStr(g.Call("Encrypt", "X"))
            IO.File.WriteAllLines(file, lines)
            g.Click("mnuLoadSuDokuFile")
            Assert.EndsWith("Failure code:14", g.Messages.Last())
            lines(5) = CStr(g.Call("Encrypt", "1"))
            lines(6) = CStr(g.Call("Encrypt", "2"))
            IO.File.WriteAllLines(file, lines)
            g.Click("mnuLoadSuDokuFile")
            Assert.EndsWith("Failure code:17", g.Messages.Last())
            IO.File.WriteAllLines(file, lines.Take(9))
            g.Click("mnuLoadSuDokuFile")
            Assert.EndsWith("appears corrupt.", g.Messages.Last())
            Assert.Equal(grid, g.Grid())
            Assert.Equal(Cursors.Default, Cursor.Current)
        End Using
    End Sub

End Class
