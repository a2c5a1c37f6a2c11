Imports System.IO
Imports System.Runtime.InteropServices

Public Class HelpTests

    ''' <summary>
    ''' The C library's descriptor calls are used to send standard error, descriptor 2, into a file
    ''' for the Help click, since that is where the line checked below is written.
    ''' </summary>
    <DllImport("libc")> Private Shared Function dup(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function dup2(ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    End Function
    <DllImport("libc", CharSet:=CharSet.Ansi)> Private Shared Function open(ByVal path As String, ByVal flags As Integer, ByVal mode As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function close(ByVal fd As Integer) As Integer
    End Function

    <Fact>
    Public Sub AboutCreditsAndOtherTitlesShowTheirTextAndHelpAsksTheDeviceToOpenThePage()
        Using g As New Game()
            ' A message was already shown at start, so three clicks make four messages, and only
            ' the last three are checked: each with text, all different.
            g.Click("mnuAbout")
            g.Click("mnuCredits")
            g.Click("mnuOtherTitles")
            Assert.Equal(4, g.Messages.Count)
            Assert.All(g.Messages.Skip(1), Sub(m) Assert.False(String.IsNullOrWhiteSpace(m)))
            Assert.Equal(3, g.Messages.Skip(1).Distinct().Count())

            Dim log As String = Path.Combine(Path.GetTempPath(), "sudoku-help.txt")
            ' The current standard error is copied first, so that it can be put back even if the
            ' click throws.
            Dim saved As Integer = dup(2)
            ' Opens the temporary log for writing, with the flags and mode passed as plain numbers
            ' to the C call.
            Dim file As Integer = open(log, 577, &H1A4)
            dup2(file, 2)
            Try
                ' Help is clicked while standard error points at the log, so the log holds what
                ' the click wrote there.
                g.Click("mnuHelp")
            Finally
                dup2(saved, 2)
                close(file)
                close(saved)
            End Try
            Dim folder As String = Path.GetDirectoryName(GetType(frmSuDoku).Assembly.Location)
            ' Help asks to open indexUK.htm in the program's folder, joined with a backslash, and
            ' that file must exist.
            Assert.Equal("CreateProcess: iexplore " & folder & "\indexUK.htm", IO.File.ReadAllText(log).Trim())
            Assert.True(IO.File.Exists(Path.Combine(folder, "indexUK.htm")))
        End Using
    End Sub

    <Fact>
    Public Sub RegisterShowsTheDeviceIdAndRefusesAWrongCode()
        Using g As New Game()
            ' A new settings file gives three trial days.
            Assert.Equal("Register (3 Days Left)", g.Menu("mnuRegister").Text)
            g.Click("mnuRegister")
            ' The device id shown for registering has the pattern S2 plus two word characters,
            ' then three groups of four.
            Assert.Matches("^S2\w\w-\w{4}-\w{4}-\w{4}$", CType(g.Field("lblSerial"), Label).Text)
            Assert.Equal("OK", g.Menu("mnuVARIOUS").Text)
            CType(g.Field("txtRegistrationCode"), TextBox).Text = "SP00J000000"
            g.Click("mnuVARIOUS")
            Assert.StartsWith("This is not a valid registration code.", g.Messages.Last())
            Assert.False(CBool(g.Field("flgSuDokuIsRegistered")))
            Assert.Equal("Exit", g.Menu("mnuVARIOUS").Text)
            Assert.Equal("", Game.Settings()(0))
        End Using
    End Sub

    <Fact>
    Public Sub AfterTheThreeTrialDaysPlayIsRefused()
        Dim lines As String()
        Using g As New Game()
            lines = Game.Settings()
        End Using
        lines(2) = CStr(CDbl(lines(2)) - 3 * 86400)
        Using g As New Game(lines)
            Assert.Equal("Register (0 Days Left)", g.Menu("mnuRegister").Text)
            Dim grid As String = g.Grid()
            Dim p As Drawing.Point = g.EmptyCell()
            g.MoveTo(p.X, p.Y)
            ' Both a typed number and a new game are refused with the same message, one each, and
            ' the grid does not change.
            g.Type("5"c)
            g.Click("mnuSimple")
            Assert.Equal(2, g.Messages.Count)
            Assert.All(g.Messages, Sub(m) Assert.StartsWith("Your trial of SuDoku is over.", m))
            Assert.Equal(grid, g.Grid())
        End Using
    End Sub

    <Fact>
    Public Sub ExitSavesTheGameAndTheNextStartRestoresIt()
        ' Exit ends the message loop of its thread, so the game runs on a thread of its own.
        Dim failure As Exception = Nothing
        ' The body runs inside a try, because an exception thrown on another thread would not fail
        ' the test; it is kept and thrown again after Join.
        Dim run As New Threading.Thread(Sub()
                                             Try
                                                 ExitAndRestart()
                                             Catch ex As Exception
                                                 failure = ex
                                             End Try
                                         End Sub)
        run.Start()
        run.Join()
        If failure IsNot Nothing Then Throw New Exception("Exit and restart failed", failure)
    End Sub

    Private Shared Sub ExitAndRestart()
        Dim grid, colours, candidates, fixed As String
        Using g As New Game()
            Dim p As Drawing.Point = g.EmptyCell()
            g.MoveTo(p.X, p.Y)
            g.Click("mnuNumbersAreBlue")
            ' The blue pen is chosen before typing, so the 6 is saved in blue and the pen choice
            ' must come back on restart.
            g.Type("6"c)
            ' With the 6 in place, both calls return the same next empty cell; Enter before the 2
            ' makes it go in as a candidate.
            g.MoveTo(g.EmptyCell().X, g.EmptyCell().Y)
            g.Key(Keys.Enter)
            g.Type("2"c)
            ' Values, colours, candidates and givens are saved as strings to compare after the
            ' restart.
            grid = g.Grid() : colours = Flatten(g.Field("GridCellsColor")) : candidates = Flatten(g.Field("GridCellsCandidates")) : fixed = Flatten(g.Field("GridCellsFixed"))
            ' Exit ends the program's message loop, so the click is made inside one.
            g.Form.BeginInvoke(New MethodInvoker(AddressOf g.Menu("mnuVARIOUS").PerformClick))
            ' Application.Run pumps the queued click; it returns once the form closes.
            Application.Run(g.Form)
            Assert.True(g.Form.IsDisposed OrElse Not g.Form.Visible)
        End Using
        ' The settings file written on exit is given to the new game.
        Dim lines As String() = Game.Settings()
        Using g As New Game(lines)
            Assert.Empty(g.Messages)
            Assert.Equal(grid, g.Grid())
            Assert.Equal(colours, Flatten(g.Field("GridCellsColor")))
            Assert.Equal(candidates, Flatten(g.Field("GridCellsCandidates")))
            Assert.Equal(fixed, Flatten(g.Field("GridCellsFixed")))
            ' The restored pen is 6, the value the blue pen gave above, and the blue menu item is
            ' checked again.
            Assert.Equal(6, CInt(g.Field("intPenColorSelected")))
            Assert.True(g.Menu("mnuNumbersAreBlue").Checked)
        End Using
    End Sub

    Private Shared Function Flatten(ByVal a As Object) As String
        ' The elements are joined in the array's storage order, so two arrays of the same shape
        ' give equal strings only when they hold the same values.
        Return String.Concat(CType(a, Array).Cast(Of Object)())
    End Function

End Class
