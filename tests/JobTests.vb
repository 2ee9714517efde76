''' <summary>One test for each job in shared/JOBS.md, as the unregistered trial user.</summary>
Public Class JobTests

    <Fact>
    Public Sub Start_ShowsTheTrialBoxAndKeepsRegisteredMenusOff()
        ' Each Game works in its own temporary directory and resets the module's shared state, so
        ' every test starts like a fresh launch. Tests in this assembly do not run in parallel.
        Using g As New Game
            ' Each Shown entry is a box's title, then vbLf, then its text. The first box at start
            ' is titled with the days left, and its text begins with the registration name.
            Assert.Matches("^You have \d+ days of your trial left" & vbLf & "Christmas SuDoKu Registration", g.Shown(0))
            With g.Window
                Assert.Equal("Christmas SuDoKu! - Beginners Level!", .Text)
                ' For the trial user these four menu items stay disabled.
                Assert.False(.MenuItem12.Enabled)
                Assert.False(.MenuItem4.Enabled)
                Assert.False(.MenuItem6.Enabled)
                Assert.False(.MenuItem9.Enabled)
                ' Squares are indexed 1 to 9 by row and column, and every square's picture box
                ' must sit on MainPuzzle.
                For r = 1 To 9
                    For c = 1 To 9
                        Assert.Contains(grid(r, c).pic, .MainPuzzle.Controls.Cast(Of Control))
                    Next
                Next
                ' There are ten pickers, 0 to 9, each holding its own index as val. Picker 0 is
                ' the one that clears a square (see the Play test).
                For i = 0 To 9
                    Assert.Contains(minis(i).Minipic, .MainPuzzle.Controls.Cast(Of Control))
                    Assert.Equal(i, minis(i).val)
                Next
            End With
        End Using
    End Sub

    <Fact>
    Public Sub NewGame_StoresTheSolutionAndCountsTheBlanks()
        Using g As New Game
            ' Button2 starts a new game, and the checks below read its result straight from the
            ' cells grid.
            g.Window.Button2.PerformClick()
            For r = 1 To 9
                For c = 1 To 9
                    ' Square (1, 1) keeps its solution at cells(14, 24) and its shown digit at
                    ' cells(2, 2). A given square must show its solution digit, and any other
                    ' square must be empty.
                    Assert.InRange(g.Solution(r, c), 1, 9)
                    Assert.Equal(If(grid(r, c).original, CStr(g.Solution(r, c)), ""), cells(r + 1, c + 1))
                Next
            Next
            Assert.Equal(g.Blanks().Count & " Squares To Go!", g.Window.lblNumToFind.Text)
            Assert.StartsWith("Puzzle Rating - ", g.Window.lbToughness.Text)

            ' New Game solves out a diagonal of nine digits; with Rnd seeded so, its first guesses
            ' go wrong and have to be undone.
            Array.Clear(cells, 0, cells.Length)
            ' This sets cells(2, 2) = "1" through cells(10, 10) = "9", a start with one answer
            ' that the solver must finish alone.
            For i = 2 To 10
                cells(i, i) = CStr(i - 1)
            Next
            ' Calling Rnd with a negative argument before Randomize with a number makes the random
            ' sequence repeat on every run.
            Rnd(-1)
            Randomize(22)
            ' Candidate lists are built before the solver is called.
            g.Window.getOPTIONS()
            g.Window.SolveGridFully()
            ' Unit u is row u, column u and box u. For u = 4 the box covers cells(5..7, 5..7), the
            ' centre box. Sorting a unit's characters must give "123456789", so an empty or
            ' repeated digit fails.
            For u = 0 To 8
                Dim row = "", col = "", box = ""
                For k = 0 To 8
                    row &= cells(u + 2, k + 2)
                    col &= cells(k + 2, u + 2)
                    box &= cells((u \ 3) * 3 + k \ 3 + 2, (u Mod 3) * 3 + k Mod 3 + 2)
                Next
                For Each unit In {row, col, box}
                    Assert.Equal("123456789", String.Concat(unit.OrderBy(Function(ch) ch)))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Level_AdvancedIsCheckedAlone()
        Using g As New Game
            ' Choosing Advanced must uncheck the other two levels and set difficultyLevel to 1.
            g.Window.MenuItem21.PerformClick()
            Assert.False(g.Window.MenuItem19.Checked)
            Assert.False(g.Window.MenuItem20.Checked)
            Assert.True(g.Window.MenuItem21.Checked)
            Assert.Equal("Christmas SuDoKu - Advanced Level!", g.Window.Text)
            Assert.Equal(1, difficultyLevel)
        End Using
    End Sub

    <Fact>
    Public Sub Play_FillsAndClearsSquaresAndJudgesTheGrid()
        Using g As New Game
            g.NewGame()
            Dim blanks = g.Blanks()
            ' This picks the first given square in row order. Clicking a given square must not
            ' open the pickers.
            Dim given = (From r In Enumerable.Range(1, 9) From c In Enumerable.Range(1, 9) Where grid(r, c).original Select grid(r, c)).First()
            g.Click(given.pic)
            Assert.False(minis(1).Minipic.Visible)

            ' Blanks holds the column in X and the row in Y, so grid takes p.Y first. Picker 5
            ' stands in for the whole set.
            Dim p = blanks(0)
            g.Click(grid(p.Y, p.X).pic)
            Assert.True(minis(5).Minipic.Visible)
            ' Clicking the board outside a square hides the pickers.
            g.Click(g.Window.MainPuzzle)
            Assert.False(minis(5).Minipic.Visible)
            g.Click(grid(p.Y, p.X).pic)
            g.Click(minis(g.Solution(p.Y, p.X)).Minipic)
            Assert.False(minis(5).Minipic.Visible)
            Assert.Equal(CStr(g.Solution(p.Y, p.X)), cells(p.Y + 1, p.X + 1))
            ' Every label check comes after MoveAway's mouse move over the board.
            g.MoveAway()
            Assert.Equal(blanks.Count - 1 & " Squares To Go!", g.Window.lblNumToFind.Text)

            ' Picker 0 empties the square, and the count goes back up by one.
            g.Play(p.Y, p.X, 0)
            g.MoveAway()
            Assert.Equal("", cells(p.Y + 1, p.X + 1))
            Assert.Equal(blanks.Count & " Squares To Go!", g.Window.lblNumToFind.Text)

            ' After digit 4 is placed, the newest recorded box asks the trial user to register.
            g.Play(p.Y, p.X, 4)
            Assert.Contains("Please Register", g.Shown.Last())

            For Each q In blanks
                Dim d = g.Solution(q.Y, q.X)
                ' d Mod 9 + 1 is always a different digit from 1 to 9, so 9 becomes 1 and 4
                ' becomes 5. That leaves exactly one square wrong on a full grid.
                g.Play(q.Y, q.X, If(q = p, d Mod 9 + 1, d))
            Next
            g.MoveAway()
            Assert.Equal("Close but not quite right!", g.Window.lblNumToFind.Text)
            ' Correcting that one square turns the verdict into congratulations.
            g.Play(p.Y, p.X, g.Solution(p.Y, p.X))
            g.MoveAway()
            Assert.Equal("Congratulations!!!", g.Window.lblNumToFind.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Restart_ClearsThePlayersDigitsAndKeepsTheGivens()
        Using g As New Game
            g.NewGame()
            ' Board gives 81 characters, with "." for each empty square. Writing 7 into a blank
            ' square therefore changes it, whether or not 7 is correct.
            Dim start = g.Board()
            Dim p = g.Blanks()(0)
            g.Play(p.Y, p.X, 7)
            Assert.NotEqual(start, g.Board())
            ' Restart must return exactly the starting givens.
            g.Window.MenuItem18.PerformClick()
            Assert.Equal(start, g.Board())
        End Using
    End Sub

    <Fact>
    Public Sub Save_WritesTheGameAndAsksBeforeOverwriting()
        Using g As New Game
            g.NewGame()
            ' The first save, with no file yet, adds no box, so Shown still holds only the start
            ' box.
            g.Window.MenuItem22.PerformClick()
            Assert.Single(g.Shown)
            ' The file is written in the working directory that Game set up.
            Dim saved = IO.File.ReadAllText("SUDOKUSG.SAV")
            Assert.StartsWith("SuDoKu Save Game", saved)
            Dim p = g.Blanks()(0)
            g.Play(p.Y, p.X, 7)

            ' Answering No to the overwrite question must leave the earlier save untouched.
            g.Answer = DialogResult.No
            g.Window.MenuItem22.PerformClick()
            Assert.StartsWith("Overwrite?", g.Shown.Last())
            Assert.Equal(saved, IO.File.ReadAllText("SUDOKUSG.SAV"))
            ' Answering Yes rewrites the file, which now includes the move.
            g.Answer = DialogResult.Yes
            g.Window.MenuItem22.PerformClick()
            Assert.NotEqual(saved, IO.File.ReadAllText("SUDOKUSG.SAV"))
        End Using
    End Sub

    <Fact>
    Public Sub Load_BringsBackTheSavedGameOrSaysThereIsNone()
        Using g As New Game
            g.NewGame()
            Dim board = g.Board()
            ' Loading with no save file shows a box and leaves the board as it was.
            g.Window.MenuItem24.PerformClick()
            Assert.Equal("I'm Stumped!" & vbLf & "No save games found!", g.Shown.Last())
            Assert.Equal(board, g.Board())

            Dim p = g.Blanks()(0)
            g.Play(p.Y, p.X, 7)
            g.Window.MenuItem22.PerformClick()
            Dim saved = g.Board()
            ' A fresh puzzle differs from the saved one, so a matching board after loading proves
            ' the load worked.
            g.NewGame()
            Assert.NotEqual(saved, g.Board())
            g.Window.MenuItem24.PerformClick()
            Assert.Equal(saved, g.Board())
            ' A loaded square stays the player's own, not a given.
            Assert.Equal(7, grid(p.Y, p.X).val)
            Assert.False(grid(p.Y, p.X).original)
        End Using
    End Sub

    <Fact>
    Public Sub Hint_FlashesTheSolutionInASquareADeductionCanFill()
        Using g As New Game
            g.NewGame()
            ' slapx is the row and slapy the column. The square chosen must be empty, and its
            ' candidate list at cells(r + 1, c + 23) must be a lone digit or a bracketed single.
            g.Window.Button3.PerformClick()
            Assert.True(g.Window.hintFlash.Enabled)
            Assert.Equal("", cells(slapx + 1, slapy + 1))
            Assert.Matches("^(\d|.*[\[{(]\d.*)$", cells(slapx + 1, slapy + 23))
            Assert.Equal(g.Solution(slapx, slapy), slapval)
            ' Once the flash ends, the hint button is enabled again.
            g.Pump(Function() Not g.Window.hintFlash.Enabled)
            Assert.True(g.Window.Button3.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub FlashSolution_ShowsTheSolutionThenPutsTheBoardBack()
        Using g As New Game
            g.NewGame()
            ' Square i maps to row (i - 1) \ 9 + 1 and column (i - 1) Mod 9 + 1, so i = 10 gives
            ' (2, 1).
            Dim before = Enumerable.Range(1, 81).Select(Function(i) grid((i - 1) \ 9 + 1, (i - 1) Mod 9 + 1).pic.Image).ToList()
            Dim board = g.Board()
            g.Window.Button4.PerformClick()
            Assert.True(flashing)
            For i = 1 To 81
                ' While flashing, every square gets a new Image object.
                Assert.NotSame(before(i - 1), grid((i - 1) \ 9 + 1, (i - 1) Mod 9 + 1).pic.Image)
            Next
            ' When Timer1 stops, the player's board and count come back.
            g.Pump(Function() Not g.Window.Timer1.Enabled)
            Assert.False(flashing)
            Assert.Equal(board, g.Board())
            Assert.Equal(g.Blanks().Count & " Squares To Go!", g.Window.lblNumToFind.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Christmas_IsCheckedAloneAndTheRegisteredSetsStayOff()
        Using g As New Game
            ' characterOffset is reset to 0 so that 64 can only come from the menu click.
            characterOffset = 0
            g.Window.MenuItem28.PerformClick()
            Assert.Equal(64, characterOffset)
            Assert.True(g.Window.MenuItem28.Checked)
            For Each m In {g.Window.MenuItem4, g.Window.MenuItem6, g.Window.MenuItem9}
                Assert.False(m.Checked)
                Assert.False(m.Enabled)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FindOutHow_ShowsTheRegistrationBox()
        Using g As New Game
            g.Window.MenuItem26.PerformClick()
            Assert.StartsWith("Registration Info" & vbLf & "Christmas SuDoKu Registration is simple.", g.Shown.Last())
        End Using
    End Sub

    <Fact>
    Public Sub EnterCode_AWrongCodeLeavesTheGameUnregistered()
        Using g As New Game
            ' Typed is written into the input box's text box before the box closes.
            g.Typed = "wrong"
            g.Window.MenuItem27.PerformClick()
            ' The thanks box comes second to last, and the registration prompt follows it.
            Assert.StartsWith("Thanks for registering!", g.Shown(g.Shown.Count - 2))
            Assert.Contains("Please Register", g.Shown.Last())
            ' fonts.fnt in the working directory records the registration state.
            Assert.Equal("UnRegistered", IO.File.ReadAllText("fonts.fnt").Trim())
            Assert.False(registered)
            Assert.False(g.Window.MenuItem12.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheGame()
        Using g As New Game
            ' Exit disposes the window, so Dispose in Game skips Close.
            g.Window.MenuItem5.PerformClick()
            Assert.True(g.Window.IsDisposed)
        End Using
    End Sub
End Class
