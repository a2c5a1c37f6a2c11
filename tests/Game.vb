Imports System.IO
Imports System.Reflection
Imports System.Linq

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the form that Sub Main runs and drives it as a player does: menu items, the key
''' handlers, and the answers to its message boxes and file dialogs.
''' </summary>
Public Class Game
    Implements IDisposable

    Public Const SettingsFile As String = "/Windows/wnset81.sys"
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public ReadOnly Form As Form
    ''' <summary>The text of every message box that was shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The buttons to press in the next message boxes; with none left, the first one.</summary>
    Public ReadOnly Answers As New Queue(Of String)
    ''' <summary>The file that the next file dialog is given.</summary>
    Public FilePath As String
    Private ReadOnly Answerer As New Timer()

    ''' <summary>Starts the game from the given settings lines, or from none for a first start.</summary>
    Public Sub New(Optional ByVal settings As String() = Nothing)
        Directory.CreateDirectory("/Windows")
        If settings Is Nothing Then
            File.Delete(SettingsFile)
        Else
            File.WriteAllLines(SettingsFile, settings)
        End If
        Answerer.Interval = 100
        AddHandler Answerer.Tick, AddressOf AnswerOpenForms
        Answerer.Start()
        Form = New frmSuDoku()
        Form.Show()
        Idle()
    End Sub

    Public Shared Function Settings() As String()
        Return File.ReadAllLines(SettingsFile)
    End Function

    Private Sub AnswerOpenForms(ByVal sender As Object, ByVal e As EventArgs)
        For Each open As Form In Application.OpenForms
            Dim text As FieldInfo = open.GetType().GetField("msgbox_text", Hidden)
            If text IsNot Nothing AndAlso open.Visible AndAlso open.Tag Is Nothing Then
                open.Tag = "answered"
                Messages.Add(CStr(text.GetValue(open)))
                Dim wanted As String = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                Dim chosen As Button = Nothing
                For Each b As Button In CType(open.GetType().GetField("buttons", Hidden).GetValue(open), Button())
                    If b Is Nothing Then Continue For
                    If chosen Is Nothing OrElse b.Text.Replace("&", "") = wanted Then chosen = b
                Next
                open.BeginInvoke(New MethodInvoker(AddressOf chosen.PerformClick))
            End If
            Dim owner As FieldInfo = open.GetType().GetField("owner", Hidden)
            If owner IsNot Nothing AndAlso TypeOf owner.GetValue(open) Is FileDialog AndAlso open.Visible AndAlso open.Tag Is Nothing Then
                open.Tag = "answered"
                Dim dialog As Object = owner.GetValue(open)
                Dim name As Control = CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), Control)
                Dim ok As Button = CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button)
                name.Text = FilePath
                open.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
            End If
        Next
    End Sub

    ''' <summary>Runs the message loop until the form is idle: no puzzle being built, no hint flashing.</summary>
    Public Sub Idle()
        Dim until As DateTime = DateTime.Now.AddSeconds(20)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until DateTime.Now > until OrElse (Not CBool(Field("flgCurrentlyBusySoIgnoreUserRequest")) AndAlso Not CType(Field("timHighlight"), Timer).Enabled AndAlso Not CType(Field("timSolvedIt"), Timer).Enabled)
        Application.DoEvents()
    End Sub

    ''' <summary>Runs the message loop for a while, so that the form's timers tick.</summary>
    Public Sub Wait(ByVal milliseconds As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        Do While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>A field of the form, found by its name (a WithEvents field by its property's name).</summary>
    Public Function Field(ByVal name As String) As Object
        Dim f As FieldInfo = GetType(frmSuDoku).GetField(name, Hidden)
        If f Is Nothing Then f = GetType(frmSuDoku).GetField("_" & name, Hidden)
        Return f.GetValue(Form)
    End Function

    Public Sub SetField(ByVal name As String, ByVal value As Object)
        GetType(frmSuDoku).GetField(name, Hidden).SetValue(Form, value)
    End Sub

    ''' <summary>A member of the form's Flags structure.</summary>
    Public Function Flag(ByVal name As String) As Object
        Return GetType(frmSuDoku.ProgramFlags).GetField(name).GetValue(Field("Flags"))
    End Function

    Public Function [Call](ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmSuDoku).GetMethods(Hidden).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(Form, args)
    End Function

    Public Function Menu(ByVal name As String) As MenuItem
        Return CType(Field(name), MenuItem)
    End Function

    ''' <summary>Chooses a menu item as the player does, then waits until the form is idle.</summary>
    Public Sub Click(ByVal name As String)
        Menu(name).PerformClick()
        Idle()
    End Sub

    Public Sub Key(ByVal k As Keys)
        [Call]("frmSuDoku_KeyDown", Form, New KeyEventArgs(k))
        Idle()
    End Sub

    Public Sub Type(ByVal c As Char)
        [Call]("frmSuDoku_KeyPress", Form, New KeyPressEventArgs(c))
        Idle()
    End Sub

    ''' <summary>Moves the selector to column x, row y with the arrow keys.</summary>
    Public Sub MoveTo(ByVal x As Integer, ByVal y As Integer)
        Dim sel As Object = Field("Selector")
        For i As Integer = 1 To Math.Abs(x - CInt(sel.X))
            Key(If(x > CInt(sel.X), Keys.Right, Keys.Left))
        Next
        For i As Integer = 1 To Math.Abs(y - CInt(sel.Y))
            Key(If(y > CInt(sel.Y), Keys.Down, Keys.Up))
        Next
    End Sub

    Public Sub SetFlag(ByVal name As String, ByVal value As Object)
        ' Held as ValueType, so that Visual Basic does not copy the boxed structure on each pass.
        Dim boxed As ValueType = CType(Field("Flags"), ValueType)
        GetType(frmSuDoku.ProgramFlags).GetField(name).SetValue(boxed, value)
        GetType(frmSuDoku).GetField("Flags", Hidden).SetValue(Form, boxed)
    End Sub

    ''' <summary>Fills every empty cell but the one at x, y with the solution, as if the player had.</summary>
    Public Sub FillAllBut(ByVal x As Integer, ByVal y As Integer)
        Dim solution As Byte(,) = CType(Field("OriginalSuDoku"), Byte(,))
        For a As Integer = 1 To 9
            For b As Integer = 1 To 9
                If (a <> x OrElse b <> y) AndAlso Cells()(a, b) = 0 Then Cells()(a, b) = solution(a, b)
            Next
        Next
    End Sub

    ''' <summary>The first empty cell, column by column.</summary>
    Public Function EmptyCell() As Drawing.Point
        Return FirstCell(Function(x, y) Cells()(x, y) = 0)
    End Function

    ''' <summary>The first given, column by column.</summary>
    Public Function GivenCell() As Drawing.Point
        Return FirstCell(Function(x, y) Fixed()(x, y) = 1)
    End Function

    Private Shared Function FirstCell(ByVal wanted As Func(Of Integer, Integer, Boolean)) As Drawing.Point
        For x As Integer = 1 To 9
            For y As Integer = 1 To 9
                If wanted(x, y) Then Return New Drawing.Point(x, y)
            Next
        Next
        Return Drawing.Point.Empty
    End Function

    Public Function Cells() As Integer(,)
        Return CType(Field("GridCells"), Integer(,))
    End Function

    Public Function Fixed() As Byte(,)
        Return CType(Field("GridCellsFixed"), Byte(,))
    End Function

    ''' <summary>The grid as 81 digits, row by row (0 for an empty cell).</summary>
    Public Function Grid() As String
        Dim s As String = ""
        For y As Integer = 1 To 9
            For x As Integer = 1 To 9
                s &= Cells()(x, y)
            Next
        Next
        Return s
    End Function

    ''' <summary>True when no filled cell repeats a digit in its row, column or box.</summary>
    Public Shared Function BreaksNoRule(ByVal g As Integer(,)) As Boolean
        For a As Integer = 1 To 9
            For b As Integer = 1 To 9
                If g(a, b) = 0 Then Continue For
                For c As Integer = 1 To 9
                    For d As Integer = 1 To 9
                        If (a <> c OrElse b <> d) AndAlso g(a, b) = g(c, d) AndAlso (a = c OrElse b = d OrElse ((a - 1) \ 3 = (c - 1) \ 3 AndAlso (b - 1) \ 3 = (d - 1) \ 3)) Then Return False
                    Next
                Next
            Next
        Next
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Stop()
        Answerer.Dispose()
        If Not Form.IsDisposed Then
            SetField("flgClosingSuDoku", True)
            Form.Dispose()
        End If
        Application.DoEvents()
    End Sub
End Class
