''' <summary>The rules the jobs rest on: candidates, rating, the hint's choice and the trial's end.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Fills the playing grid and the solution block from a valid solved grid, whose 0-based row r
    ''' and column c hold (3r + r \ 3 + c) Mod 9 + 1, leaving empty the squares that blank picks.
    ''' </summary>
    Private Shared Sub SetBoard(ByVal blank As Func(Of Integer, Integer, Boolean))
        ' Row r = 3, column c = 0 gives (9 + 1 + 0) Mod 9 + 1 = 2. The solution goes to cells(r +
        ' 14, c + 24) and the playing grid to cells(r + 2, c + 2).
        For r = 0 To 8
            For c = 0 To 8
                cells(r + 14, c + 24) = CStr((3 * r + r \ 3 + c) Mod 9 + 1)
                cells(r + 2, c + 2) = If(blank(r, c), "", cells(r + 14, c + 24))
            Next
        Next
    End Sub

    <Fact>
    Public Sub GetOptions_ListsCandidatesAndMarksHiddenSingles()
        Using g As New Game
            ' Each pair is a 0-based row then column, so "03" is row 0, column 3.
            Dim blanks = "03 51 53 54 55 60 74 75 82 83 84"
            SetBoard(Function(r, c) blanks.Contains(r & c))
            g.Window.getOPTIONS()
            ' Square (r, c) keeps its candidates in cells(r + 2, c + 24).
            Assert.Equal("", cells(2, 24))
            Assert.Equal("34", cells(7, 28))
            Assert.Equal("234", cells(10, 27))
            ' 2 fits only (7, 5) in row 7, 4 only (5, 5) in column 5, 2 only (5, 3) in its box.
            Assert.Equal("[2]", cells(9, 29))
            Assert.Equal("{4}", cells(7, 29))
            Assert.Equal("(2)", cells(7, 27))
        End Using
    End Sub

    <Fact>
    Public Sub TestDifficulty_RatesOnlyWhatDeductionFinishes()
        Using g As New Game
            ' With every square blank, deduction finishes nothing, so no rating is given.
            SetBoard(Function(r, c) True)
            g.Window.getOPTIONS()
            g.Window.testDifficulty()
            Assert.Equal("?", g.Window.lbDifficulty.Text)

            ' With only the centre blank, deduction fills cells(6, 6) with its solution at
            ' cells(18, 28), which is (12 + 1 + 4) Mod 9 + 1 = 9.
            SetBoard(Function(r, c) r = 4 AndAlso c = 4)
            g.Window.getOPTIONS()
            g.Window.testDifficulty()
            Assert.Equal("2", g.Window.lbDifficulty.Text)
            Assert.Equal("2", cells(15, 32))
            Assert.Equal(cells(18, 28), cells(6, 6))
        End Using
    End Sub

    <Fact>
    Public Sub Hint_FindsTheOnlyFillableSquareOrSaysThereIsNone()
        Using g As New Game
            ' The 0-based square (6, 2) is square (7, 3). Its solution at cells(20, 26) is (18 + 2
            ' + 2) Mod 9 + 1 = 5.
            SetBoard(Function(r, c) r = 6 AndAlso c = 2)
            g.Window.getOPTIONS()
            g.Window.MenuItem16.PerformClick()
            Assert.True(g.Window.hintFlash.Enabled)
            Assert.Equal(New Point(7, 3), New Point(slapx, slapy))
            Assert.Equal(CInt(cells(20, 26)), slapval)
            g.Pump(Function() Not g.Window.hintFlash.Enabled)

            ' A full board leaves nothing to hint, so a box appears and nothing flashes.
            SetBoard(Function(r, c) False)
            g.Window.getOPTIONS()
            g.Window.MenuItem16.PerformClick()
            Assert.StartsWith("Christmas SuDoKu! can't help!" & vbLf & "I cannot find any squares", g.Shown.Last())
            Assert.False(g.Window.hintFlash.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Trial_OnceThePastDateIsStoredTheBoardIsNoLongerDrawn()
        Const path = "SOFTWARE\\Microsoft\\ripper\\1.0"
        Dim existed = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(path) IsNot Nothing
        ' Starting once creates the key and its install value under the current user.
        Using New Game
        End Using
        Dim key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(path, True)
        Dim install = key.GetValue("install")
        Try
            ' Setting install one day back uses up the trial.
            key.SetValue("install", DateAdd(DateInterval.Day, -1, Now))
            Using g As New Game
                Assert.StartsWith("You have 0 days of your trial left", g.Shown(0))
                Assert.Equal("REGISTER TO KEEP PLAYING", g.Window.MenuItem25.Text)
                Dim label = g.Window.lblNumToFind.Text
                ' Once the trial is over, a new game leaves the label unchanged.
                g.NewGame()
                Assert.Equal(label, g.Window.lblNumToFind.Text)
                Assert.False(g.Window.MenuItem12.Enabled)
            End Using
        Finally
            ' The install value is put back, and the key is removed only if this test created it.
            key.SetValue("install", install)
            If Not existed Then Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(path)
        End Try
    End Sub
End Class
