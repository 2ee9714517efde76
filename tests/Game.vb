<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the game as Form1.Main does, in a fresh working directory, shows it, and answers every
''' message box or input box it opens, recording each as its title and text.
''' </summary>
Friend Class Game
    Implements IDisposable

    Private Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Public ReadOnly Window As Form1
    Public ReadOnly Shown As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Public Typed As String = ""
    Private WithEvents watch As New Timer With {.Interval = 50}
    Private ReadOnly oldDir As String = Environment.CurrentDirectory
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        IO.Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        ' Each run of the program starts with the module's initial values.
        Array.Clear(cells, 0, cells.Length)
        characterOffset = 0
        generating = True
        flashing = False
        shitHappened = False
        watch.Start()
        Window = New Form1
        Window.Show()
        Activate()
    End Sub

    Private Sub watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watch.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f Is Window OrElse Not f.Visible Then Continue For
            Dim text = f.GetType().GetField("msgbox_text", Hidden)
            Dim box = f.Controls.OfType(Of TextBox).FirstOrDefault()
            If box IsNot Nothing Then box.Text = Typed
            Shown.Add(f.Text & vbLf & If(text Is Nothing, "", text.GetValue(f)))
            f.DialogResult = Answer
        Next
    End Sub

    ''' <summary>Runs the message loop until the condition holds or five seconds pass.</summary>
    Public Sub Pump(ByVal condition As Func(Of Boolean))
        Dim until = Now.AddSeconds(5)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Puts the pointer on the game's window, which the window manager then activates.</summary>
    Public Sub Activate()
        Cursor.Position = Window.PointToScreen(Point.Empty)
        Pump(Function() Form.ActiveForm Is Window)
    End Sub

    Public Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks square (row, col), then the picker for the digit, in the active window.</summary>
    Public Sub Play(ByVal row As Integer, ByVal col As Integer, ByVal digit As Integer)
        Activate()
        Click(grid(row, col).pic)
        Click(minis(digit).Minipic)
    End Sub

    ''' <summary>Moves the pointer to the board's top left corner, away from the pickers.</summary>
    Public Sub MoveAway()
        GetType(Control).GetMethod("OnMouseMove", Hidden).Invoke(Window.MainPuzzle, {New MouseEventArgs(MouseButtons.None, 0, 1, 1, 0)})
    End Sub

    Public Sub NewGame()
        Window.MenuItem11.PerformClick()
    End Sub

    ''' <summary>The player's squares, row by row, as the text grid holds them.</summary>
    Public Function Board() As String
        Dim s = ""
        For r = 2 To 10
            For c = 2 To 10
                s &= If(cells(r, c) = "", ".", cells(r, c))
            Next
        Next
        Return s
    End Function

    ''' <summary>The solution's digit for square (row, col).</summary>
    Public Function Solution(ByVal row As Integer, ByVal col As Integer) As Integer
        Return CInt(cells(row + 13, col + 23))
    End Function

    ''' <summary>The empty squares of the playing grid, each as column X and row Y.</summary>
    Public Function Blanks() As List(Of Point)
        Dim l As New List(Of Point)
        For r = 1 To 9
            For c = 1 To 9
                If cells(r + 1, c + 1) = "" Then l.Add(New Point(c, r))
            Next
        Next
        Return l
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        watch.Stop()
        If Not Window.IsDisposed Then Window.Close()
        Environment.CurrentDirectory = oldDir
        IO.Directory.Delete(dir, True)
    End Sub
End Class
