' Runs a Sudoku game window. Every board lives in one shared string array, cells: the playing grid
' is rows 2–10, columns 2–10, and the candidates of each empty square sit 22 columns to the right.
' The puzzle as set is 12 rows below the playing grid, and its solution is 12 rows down and 22
' columns right. The playing grid is mirrored into the grid array of picture boxes. getOPTIONS
' writes candidates and marks hidden singles, and PutInKnownValues copies forced digits into the
' grid. Repeating those two passes both rates a puzzle and drives the backtracking solver. A new
' game seeds a diagonal, solves it and blanks squares at random, then removes more clues for as
' long as deduction alone still finishes the puzzle. Startup reads a per-user trial and
' registration state that enables or disables several menus and stops all repainting once the
' trial has run out.
Imports Microsoft.Win32

Public Class Form1
    Public startingUp As Boolean = True

    ''' <summary>
    ''' Entry point. Application.Run shows the form and blocks until it closes, and the STAThread
    ''' attribute gives the UI thread the single-threaded apartment that Windows Forms expects.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
        initialiseSquare()
		' initialiseSquare has already run and shown lbToughness, so these lines hide it again
		' until a game is generated.
		lblEnterNumbers.Visible = False
		buttonSolve.Visible = False
		lbToughness.Visible = False
' Rating names are looked up in MenuItem11_Click at index rating + 4 − difficultyLevel; for
' example, a rating of 3 at Intermediate (level 2) reads entry 5.
globalz1.toughness(1) = "My First SuDoKu!"
globalz1.toughness(2) = "Very Simple!"
globalz1.toughness(3) = "Simple!"
globalz1.toughness(4) = "Beginner!"
globalz1.toughness(5) = "Fun!"
globalz1.toughness(6) = "Cheeky!"
globalz1.toughness(7) = "Tricky!"
globalz1.toughness(8) = "Getting Trickier!"
globalz1.toughness(9) = "Challenge!"
globalz1.toughness(10) = "Pretty Tough!"
globalz1.toughness(11) = "Pretty Difficult"
globalz1.toughness(12) = "Tough!"
globalz1.toughness(13) = "Difficult!"
globalz1.toughness(14) = "Pretty Hard!"
globalz1.toughness(15) = "Hard!"
globalz1.toughness(16) = "Very Hard!"
globalz1.toughness(17) = "Fiendish!"
globalz1.toughness(18) = "Nightmare!"
globalz1.toughness(19) = "Double Fiendish!"
globalz1.toughness(20) = "Double Nightmare!"
globalz1.toughness(21) = "Rocket Science!"
globalz1.toughness(22) = "Greta's Nightmare!"
globalz1.toughness(23) = "Half Day Challenge!"
globalz1.toughness(24) = "Whole Day Challenge!"
globalz1.toughness(25) = "Two Day Challenge!"
globalz1.toughness(26) = "Impossible!"
globalz1.toughness(27) = "Never Seen!"
globalz1.toughness(28) = "*&$%*%"
globalz1.toughness(29) = "Cant be done"
globalz1.toughness(30) = "Impassable!"
globalz1.toughness(31) = "Devilish!"
globalz1.toughness(32) = "Double Demon!"
globalz1.toughness(33) = "Very Rare!"
globalz1.toughness(34) = "Quit Now!!"
globalz1.toughness(35) = "Run for help"
globalz1.toughness(36) = "Hint already?"
globalz1.toughness(37) = "Hawking!!!!"
globalz1.toughness(38) = "Joke ?????!"
globalz1.toughness(39) = "Impossible!"
globalz1.toughness(40) = "Impossible!"
globalz1.toughness(41) = "Impossible!"
globalz1.toughness(42) = "Impossible!"
globalz1.toughness(43) = "Impossible!"
globalz1.toughness(44) = "Impossible!"
globalz1.toughness(45) = "Impossible!"
globalz1.toughness(46) = "Impossible!"
' MenuItem11_Click picks one of these by converting Rnd() * 10 to an Integer, which rounds to
' 0..10, so all eleven entries can appear.
globalz1.thought(0) = "Let me see..."
globalz1.thought(1) = "This'll get you thinking..."
globalz1.thought(2) = "Generating..."
globalz1.thought(3) = "See how you go with..."
globalz1.thought(4) = "Thinking..."
globalz1.thought(5) = "He!He! This will be good..."
globalz1.thought(6) = "Prepare for play..."
globalz1.thought(7) = "Calculating..."
globalz1.thought(8) = "Just mixing it up for you..."
globalz1.thought(9) = "SuDoku! coming up..."
globalz1.thought(10) = "You'll like this one..."
End Sub

    ''' <summary>
    ''' Runs one deduction pass, which places forced digits and rebuilds candidates, then repaints.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PutInKnownValues()
        RedrawGrids()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MenuItem11_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Reads or creates the per-user trial and registration state and enables menus to match, then
    ''' builds the 81 picture boxes and the ten digit pickers. It must run before anything touches
    ''' grid or minis, since both are filled here.
    ''' </summary>
    Public Sub initialiseSquare()
        Dim temp, dateformat As String
        Dim i, j, reg As Integer
        ' total is the running top offset: it starts at 2 and gains gapee before rows 1, 4 and 7.
        ' rowtotal restarts at 0 for each row and does the same for columns.
        Dim total As Integer = 2
        Dim rowtotal As Integer = 2
        Try
            temp = Application.LocalUserAppDataPath
            dateformat = "?"
            ' Four passes take every fifth character of the app data path, starting at offsets 1
            ' to 4. They drop the listed characters and prepend each kept one, so the result is
            ' built back to front and always ends in "?". It is compared with the stored value
            ' further down.
            For j = 1 To 4
                For i = j To Len(temp) Step 5
                 If UCase(Mid(temp, i, 1)) = "P" Or UCase(Mid(temp, i, 1)) = "R" Or UCase(Mid(temp, i, 1)) = "D" Or UCase(Mid(temp, i, 1)) = "C" Or _
                   UCase(Mid(temp, i, 1)) = "S" Or UCase(Mid(temp, i, 1)) = "T" Or UCase(Mid(temp, i, 1)) = "G" Or _
                    UCase(Mid(temp, i, 1)) = "\" Or UCase(Mid(temp, i, 1)) = ":" Or UCase(Mid(temp, i, 1)) = "1" Or _
                    UCase(Mid(temp, i, 1)) = " " Or UCase(Mid(temp, i, 1)) = "3" Or UCase(Mid(temp, i, 1)) = "." Or _
                    UCase(Mid(temp, i, 1)) = "5" Or UCase(Mid(temp, i, 1)) = "7" Or UCase(Mid(temp, i, 1)) = "9" Then
                    Else
                        dateformat = UCase(Mid(temp, i, 1)) & dateformat
                    End If
                Next i
            Next j
            Dim infoREG As RegistryKey
            ' Opened writable. The key is created only when absent, with a date 14 days ahead as
            ' the end of the trial.
            infoREG = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\ripper\\1.0", True)
            If infoREG Is Nothing Then
                infoREG = Registry.CurrentUser.CreateSubKey("SOFTWARE\\Microsoft\\ripper\\1.0")
                infoREG.SetValue("checksum", dateformat)
                infoREG.SetValue("install", DateAdd(DateInterval.Day, 14, Now))
                infoREG.SetValue("status", "NotYet")
            End If
            Dim SuperX As String = (infoREG.GetValue("status"))
            Dim checksx As String = infoREG.GetValue("checksum")
            Dim datexx As Date = infoREG.GetValue("install")
            ' freeTIME is the number of whole days from now to the stored date. It is 14 on the
            ' first run, falls by one each day, and goes negative once the date passes.
            freeTIME = DateDiff(DateInterval.Day, Now, datexx, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            ' Registration needs both the status value and a match of the path-derived string. A
            ' matching status with a different string takes the error branch below, which ends the
            ' trial.
            registered = SuperX.Equals("YesYes") And checksx = dateformat
            If registered = True Then
                MenuItem25.Enabled = False
                Me.Text = "KILLER!    Registered Version"
                ' Jumps past the trial messages straight to enabling the menus, so registered
                ' users never have freeTIME clamped.
                GoTo LaLaLa
            End If
            If SuperX.Equals("YesYes") Then
                MsgBox("There seems to be an error in your registration" & vbCrLf & "please contact register@puzzlehouse.example for help" & vbCrLf & "from the email you registered under." & vbCrLf & _
                vbCrLf & "Sorry for any inconvenience.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "REGISTRATION ERROR")
                freeTIME = 0
            End If
            MenuItem25.Enabled = True
            MenuItem25.Text = "KILLER! (please register)"
            ' Clamped to 0. RedrawGrids returns at once when freeTIME is 0, so from here on the
            ' board stops repainting.
            If freeTIME <= 0 Then
                freeTIME = 0
                MenuItem25.Text = "REGISTER TO KEEP PLAYING"
            End If
            Dim msg As String

            msg = "SUDOKU! Registration is simple." & vbCrLf & vbCrLf
            msg = msg & "Register via PayPal (WWW.PAYPAL.COM) sending $10 (or £5) to register@puzzlehouse.example" & vbCrLf
            msg = msg & "In return you will receive a registration code which will stop the nag screen" & vbCrLf
            msg = msg & "and will also enable you to get free updates released in response to user " & vbCrLf
            msg = msg & "requests and innovations! - and enable SOLVER MODE!!!" & vbCrLf & vbCrLf

            msg = msg & "If you're enjoying using the program please support its developer!" & vbCrLf

        Catch ep As Exception
            ' Any registry or date failure leaves the game unregistered, so the menus below are
            ' disabled.
            registered = False
        End Try
LaLaLa:
        ' All four menus are enabled first and then disabled again when unregistered: solver mode
        ' and three of the character-set menus.
        MenuItem12.Enabled = True
        MenuItem4.Enabled = True
        MenuItem6.Enabled = True
        MenuItem9.Enabled = True
        If Not registered Then
            MenuItem12.Enabled = False
            MenuItem4.Enabled = False
            MenuItem6.Enabled = False
            MenuItem9.Enabled = False
            Dim MSG1 As String

            MSG1 = "Christmas SuDoKu Registration is simple." & vbCrLf & vbCrLf
            MSG1 = MSG1 & "Register via PayPal (WWW.PAYPAL.COM) sending $10 (or £5) to register@puzzlehouse.example" & vbCrLf
            MSG1 = MSG1 & "In return you will receive a registration code which will stop the nag screen" & vbCrLf
            MSG1 = MSG1 & "and will also enable you to get free updates released in response to user " & vbCrLf
            MSG1 = MSG1 & "requests and innovations! - and enable SOLVER MODE, numbers, colors etc..!!!" & vbCrLf & vbCrLf

            MSG1 = MSG1 & "If you're enjoying using the program please support its developer!" & vbCrLf

            ' The message box title carries the days left in the trial.
            MsgBox(MSG1, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "You have " & freeTIME & " days of your trial left")
        End If

        ' Starts at Beginners, the same state MenuItem19_Click sets.
        MenuItem19.Checked = True
        MenuItem20.Checked = False
        MenuItem21.Checked = False
        Me.Text = "Christmas SuDoKu! - Beginners Level!"
        difficultyLevel = 3
        lbToughness.Visible = True
        lblEnterNumbers.Visible = False
        buttonSolve.Visible = False
        MenuItem12.Text = "Solver Mode"
        Button2.Visible = True
        Button3.Visible = True
        Button4.Visible = True
        buttonSolve.Visible = False
        buttonClearGrid.Visible = False

        ' Squares are laid out with an extra gap before each band of three. Writing gapee as g,
        ' row 1 sits at top sizee + 2 + g and row 4 at 4*sizee + 2 + 2g. Column 1 sits at left
        ' sizee + g and column 7 at 7*sizee + 3g. A size of sizee − 1 leaves a one-pixel line
        ' between squares.
        For i = 1 To 9
            If (i + 2) Mod 3 = 0 Then total = total + gapee
            rowtotal = 0
            For j = 1 To 9
                If (j + 2) Mod 3 = 0 Then rowtotal = rowtotal + gapee
                ' grid(i, j) stands for cells(i + 1, j + 1) everywhere in the form.
                grid(i, j) = New square
                grid(i, j).pic = New PictureBox
                grid(i, j).original = False
                With grid(i, j).pic
                    .Image = images.Images(0).Clone
                    .SizeMode = PictureBoxSizeMode.StretchImage
                    .Left = (j * sizee) + rowtotal
                    .Top = (i * sizee) + total
                    .Width = sizee - 1
                    .Height = sizee - 1
                    .Visible = True
                    .Enabled = True
                    .SendToBack()
                End With
                ' x holds the column and y the row, the reverse of the array's own index order.
                grid(i, j).x = j
                grid(i, j).y = i
                MainPuzzle.Controls.Add(grid(i, j).pic)
            Next j
        Next i
        photos = images
        ' initialise the characters
        For i = 0 To 9
            ' These are ten digit pickers. minis(i).val is the digit each stands for, and minis(0)
            ' carries 0.
            minis(i) = New miniSquare
            minis(i).Minipic = New PictureBox
            minis(i).val = i
        Next i
        minis(1).Minipic = PictureBox1
        minis(2).Minipic = PictureBox2
        minis(3).Minipic = PictureBox3
        minis(4).Minipic = PictureBox4
        minis(5).Minipic = PictureBox5
        minis(6).Minipic = PictureBox6
        minis(7).Minipic = PictureBox7
        minis(8).Minipic = PictureBox8
        minis(9).Minipic = PictureBox9
        minis(0).Minipic = PictureBox10

        ' These images are replaced a few lines down once characterOffset is set to 64, the set
        ' MenuItem28 selects.
        For i = 1 To 9
            minis(i).Minipic.Image = images.Images(i + characterOffset + 18)
        Next i
        minis(0).Minipic.Image = images.Images(55)

        MenuItem4.Checked = False
        MenuItem6.Checked = False
        MenuItem9.Checked = False
        MenuItem28.Checked = True
        ' Character sets are offsets into the image list: 0, 27, 55 and 64. Index 0 is the blank
        ' square image.
        characterOffset = 64
        RedrawGrids()
        For i = 1 To 9
            minis(i).Minipic.Image = images.Images(i + characterOffset)
        Next i
        minis(0).Minipic.Image = images.Images(0)
    End Sub

    ''' <summary>
    ''' Clears only the playing grid and its given flags; the candidate, original and solution
    ''' regions of cells keep their contents.
    ''' </summary>
    Public Sub BlankSquare()
        Dim i, j As Integer
        For i = 1 To 9
            For j = 1 To 9
                cells(i + 1, j + 1) = ""
                grid(i, j).original = False
                With grid(i, j).pic
                    .Image = images.Images(0).Clone
                    .Visible = True
                    .Enabled = True
                    .SendToBack()
                End With
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Repaints every square from cells, copies its digit into .val, then updates the progress
    ''' label. It does nothing while generating is set or once freeTIME is 0, so callers must clear
    ''' generating before the final repaint.
    ''' </summary>
    Public Sub RedrawGrids()
        Dim x, y, blanks As Integer
        Dim notunique As Boolean = False
        If freeTIME = 0 Then Exit Sub
        blanks = 0
        If Not generating Then
            For x = 2 To 10
                For y = 2 To 10
                    With grid(x - 1, y - 1)
                        If .original Then
                            ' Offsets below 50 give givens their own image range, nine entries
                            ' above the player digits. With offset 27, a given 4 uses image 40 and
                            ' a typed 4 uses image 31. Offsets 55 and 64 use value + offset for
                            ' both.
                            If characterOffset < 50 Then
                                .pic.Image = images.Images(CInt(cells(x, y)) + characterOffset + 9)
                            Else
                                .pic.Image = images.Images(CInt(cells(x, y)) + characterOffset)
                            End If
                            ' Prefixing "0" lets a blank or whitespace string read as 0 instead of
                            ' failing; "7" reads as 7.
                            .val = CInt("0" & Trim(cells(x, y)))
                        ElseIf cells(x, y) = "" Then
                            .pic.Image = images.Images(0)
                            .val = 0
                            blanks = blanks + 1
                        Else
                            ' Only digits the player entered are compared with the stored solution
                            ' in the same square 12 rows down and 22 columns right. Any difference
                            ' makes a full board report as not right.
                            notunique = notunique Or (cells(x, y) <> cells(x + 12, y + 22))
                            .pic.Image = images.Images(CInt(cells(x, y)) + characterOffset)
                            .val = CInt("0" & Trim(cells(x, y)))
                        End If
                    End With
                Next y
            Next x
            ' While the solution is flashed, the label is left alone; Timer1_Tick clears flashing
            ' and repaints.
            If Not flashing Then
                ' Solver mode shows a blank count or whether the solve matched. Puzzle mode shows
                ' squares to go, or the verdict on a full board.
                If buttonSolve.Visible Then
                    If blanks > 0 Then
                        lblNumToFind.Text = CStr(blanks)
                    Else
                        If notunique Then
                            lblNumToFind.Text = "No unique solution can be found !?"
                        Else
                            lblNumToFind.Text = "Here's your solution!!"
                        End If
                    End If
                Else
                    If blanks = 1 Then
                        lblNumToFind.Text = "1 Square To Go!"
                    ElseIf blanks > 1 Then
                        lblNumToFind.Text = CStr(blanks) & " Squares To Go!"
                    Else
                        If notunique Then
                            lblNumToFind.Text = "Close but not quite right!"
                        Else
                            lblNumToFind.Text = "Congratulations!!!"
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' For each empty square of the playing grid, writes the digits allowed by its row, column and
    ''' box, in ascending order, 22 columns to the right; filled squares get "". Three passes then
    ''' mark hidden singles. A digit found in only one candidate string of a row, column or box
    ''' replaces that string with "[d]", "{d}" or "(d)". For example, if 6 appears only in "368"
    ''' within a row, that square's string becomes "[6]".
    ''' </summary>
    Public Sub getOPTIONS()
        Dim x, y, i, j, p, q, k As Integer
        Dim avail(9, 9) As Boolean
        Dim a(9), b(9) As Boolean
        Dim tot(9) As Integer
        Dim posn(9) As Integer
        Dim posn2(9) As Integer
        Dim d_c(9) As Boolean
        For x = 1 To 9
            For y = 1 To 9
                avail(x, y) = True
            Next y
        Next x
        For i = 2 To 10
            ' p is the box band of row i: rows 2–4 give 0, 5–7 give 1 and 8–10 give 2. For
            ' example, i = 7 gives Int(8/3 − 1) = Int(1.67) = 1. q does the same for columns.
            p = Int((i + 1) / 3 - 1)
            For j = 2 To 10
                q = Int((j + 1) / 3 - 1)
                For x = 1 To 9
                    a(x) = True
                    b(x) = True
                    d_c(x) = True
                Next x
                ' Cleared first so every filled square ends with an empty candidate string.
                ' SolveGridFully and GridConsistent use that to tell filled squares from empty
                ' ones.
                cells(i, j + 22) = ""
                If cells(i, j) = "" Then
                    For x = 2 To 10
                        ' a marks digits used in the row and b those used in the column; blanks
                        ' read as 0 and are skipped.
                        If CInt("0" & Trim(cells(i, x))) > 0 Then a(CInt(cells(i, x))) = False
                        If CInt("0" & Trim(cells(x, j))) > 0 Then b(CInt(cells(x, j))) = False
                    Next x
                    ' check the box
                    For x = q * 3 + 2 To q * 3 + 2 + 2
                        For y = p * 3 + 2 To p * 3 + 2 + 2
                            If CInt("0" & Trim(cells(y, x))) > 0 Then d_c(CInt(cells(y, x))) = False
                        Next y
                    Next x

                    For x = 1 To 9
                        ' A digit is a candidate only if it is free in all three, giving strings
                        ' such as "247".
                        If a(x) And b(x) And d_c(x) Then cells(i, j + 22) = cells(i, j + 22) & LTrim(RTrim(Str(x)))

                    Next x
                Else
                    cells(i, j + 22) = ""
                End If
            Next j
        Next i
        ' put in for MID values
        For j = 2 To 10  ' for each column
            For x = 1 To 9  ' for each option
                tot(x) = 0 ' frequency count
            Next x
            ' No square has been marked yet in this pass, so every character here is a digit that
            ' CInt can convert.
            For x = 24 To 32
                For y = 1 To Len(cells(j, x))
                    tot(CInt(Mid(cells(j, x), y, 1))) = tot(CInt(Mid(cells(j, x), y, 1))) + 1 'frequency count
                    posn(CInt(Mid(cells(j, x), y, 1))) = x ' position count
                Next y
            Next x
            For y = 1 To 9
                If tot(y) = 1 Then
                    ' When two digits are hidden singles in the same square, the later one
                    ' overwrites the earlier mark.
                    cells(j, posn(y)) = "[" & y & "]"
                End If
            Next y
        Next j
        ' put in for REW values
        For x = 24 To 32 ' for each row
            For j = 1 To 9  ' for each option
                tot(j) = 0 ' frequency count
            Next j
            For y = 2 To 10 ' for each position in the row
                For k = 1 To Len(cells(y, x))  ' for each character in the cell
                    If IsNumeric(Mid(cells(y, x), k, 1)) Then
                        tot(CInt(Mid(cells(y, x), k, 1))) = tot(CInt(Mid(cells(y, x), k, 1))) + 1 'frequency count

                        posn(CInt(Mid(cells(y, x), k, 1))) = y ' position count
                    End If
                Next k
            Next y
            For j = 1 To 9
                If tot(j) = 1 Then
                    cells(posn(j), x) = "{" & j & "}"
                End If
            Next j
        Next x

        ' put in for BOX values
        For x = 2 To 8 Step 3  ' for each Box row
            For y = 24 To 30 Step 3  ' for each Box column
                ' clear freq counter
                For j = 1 To 9
                    tot(j) = 0
                Next j
                For p = x To x + 2
                    For q = y To y + 2
                        ' for each character in the cell
                        For k = 1 To Len(cells(p, q))
                            If IsNumeric(Mid(cells(p, q), k, 1)) Then
                                tot(CInt(Mid(cells(p, q), k, 1))) = tot(CInt(Mid(cells(p, q), k, 1))) + 1
                                posn(CInt(Mid(cells(p, q), k, 1))) = p ' position count
                                ' posn and posn2 keep the row and column of the last square in the
                                ' box that holds each digit.
                                posn2(CInt(Mid(cells(p, q), k, 1))) = q ' position count
                            End If
                        Next k
                    Next q
                Next p
                For j = 1 To 9
                    If tot(j) = 1 Then
                        cells(posn(j), posn2(j)) = "(" & j & ")"
                    End If
                Next j
            Next y
        Next x
    End Sub

    ''' <summary>
    ''' One deduction pass: every forced digit visible in the current candidates is copied into the
    ''' playing grid, then candidates are rebuilt. All placements in a pass come from the same
    ''' candidate snapshot. putIN is only OR-ed here, so callers reset it to False before each call
    ''' to learn whether the pass placed anything.
    ''' </summary>
    Public Sub PutInKnownValues()
        busy = True
        Dim i, j As Integer
        For i = 2 To 10
            For j = 24 To 33
                putIN = putIN Or checkDis(i, j)
            Next j
        Next i
        busy = False
        getOPTIONS()
    End Sub

    ''' <summary>
    ''' Restores the playing grid to the puzzle as set and marks each non-empty square as a given.
    ''' It then rebuilds candidates so deduction can start at once.
    ''' </summary>
    Private Sub copyUpPuzzle()
        Dim x, y As Integer
        For x = 2 To 10
            For y = 2 To 10
                cells(x, y) = cells(x + 12, y)
                grid(x - 1, y - 1).original = False
                If cells(x, y) <> "" Then grid(x - 1, y - 1).original = True
            Next y
        Next x
        getOPTIONS()
    End Sub

    ''' <summary>
    ''' Rates the puzzle now in the playing grid by the number of deduction passes needed to fill
    ''' it, and leaves the grid as deduction left it. The label stays "?" when deduction stalls with
    ''' blanks; MakeTough and GenerateRandomPuzzle test for exactly that text. Refresh repaints so
    ''' the "?" shows during long runs.
    ''' </summary>
    Public Sub testDifficulty()
        Dim i, j As Integer
        lbDifficulty.Text = "?"
        Refresh()
        Dim rating As Integer = -1
        Dim c As Integer = 0
        putIN = True
        ' c counts passes, including the last one that finds nothing, so a puzzle filled in three
        ' productive passes rates 4.
        While putIN
            c = c + 1
            putIN = False
            PutInKnownValues()
        End While
        ' check if solved
        For i = 2 To 10
            For j = 2 To 10
                If cells(i, j) = "" Then
                    ' Setting both indices to 100 ends both loops at the first blank found.
                    i = 100
                    j = 100
                    rating = 0
                End If
            Next j
        Next i
        If rating < 0 Then
            rating = c
            lbDifficulty.Text = CStr(rating)
            cells(15, 32) = CStr(rating)
            c = 100
        End If
    End Sub

    ''' <summary>
    ''' Removes clues from the puzzle as set, rows 14–18 and their mirror squares, one at a time.
    ''' Each removal is kept only if deduction alone still fills the grid. i is the difficulty level
    ''' and acts as the step between squares tried, so level 3 tries fewer squares and leaves more
    ''' clues than level 1.
    ''' </summary>
    Private Sub MakeTough(ByVal i As Integer)
        Dim removalOutcome, k As Integer
        Dim x, y, rr As Integer
        Dim l As String

        ' Rnd() * 10 < 5 holds about half the time.
        If Rnd() * 10 < 5 Then 'make it hard

            ' Each square (y, x) is paired with (36 − y, 12 − x), its 180-degree rotation within
            ' rows 14–22 and columns 2–10. So (14, 2) pairs with (22, 10), and the centre (18, 6)
            ' pairs with itself.
            For y = 18 To 14 Step -1
                ' x starts at 1 or 2 depending on the row. Column 1 and its mirror, column 11, lie
                ' outside the puzzle.
                For x = y Mod 2 + 1 To 10 Step i
                    l = cells(y, x)
                    If l <> "" Then
                        k = CInt(l)
                        ' The clue is removed, the puzzle is copied up and re-rated, and if the
                        ' rating comes back "?" the digit held in k is put back.
                        cells(y, x) = ""
                        copyUpPuzzle()
                        testDifficulty()
                        removalOutcome = 6
                        If lbDifficulty.Text = "?" Then
                            removalOutcome = 7
                        End If
                        If removalOutcome <> 6 Then cells(y, x) = Trim(Str(k))
                    End If
                    l = cells(36 - y, 12 - x)
                    If l <> "" Then
                        k = CInt(l)
                        cells(36 - y, 12 - x) = ""
                        copyUpPuzzle()
                        testDifficulty()
                        removalOutcome = 6
                        If lbDifficulty.Text = "?" Then
                            removalOutcome = 7
                        End If
                        If removalOutcome <> 6 Then cells(36 - y, 12 - x) = Trim(Str(k))
                    End If

                Next x
            Next y
        Else 'make it easy

            ' This branch steps rows as well as columns. With i = 3 it tries rows 14 and 17 only:
            ' columns 1, 4, 7 and 10 in row 14, and 2, 5 and 8 in row 17, plus their mirrors.
            For y = 14 To 18 Step i
                For x = y Mod 2 + 1 To 10 Step i
                    l = cells(y, x)
                    If l <> "" Then
                        k = CInt(l)
                        cells(y, x) = ""
                        copyUpPuzzle()
                        testDifficulty()
                        removalOutcome = 6
                        If lbDifficulty.Text = "?" Then
                            removalOutcome = 7
                        End If
                        If removalOutcome <> 6 Then cells(y, x) = Trim(Str(k))
                        If removalOutcome = 2 Then GoTo FinalRating

                    End If
                    l = cells(36 - y, 12 - x)
                    If l <> "" Then
                        k = CInt(l)
                        cells(36 - y, 12 - x) = ""
                        copyUpPuzzle()
                        testDifficulty()
                        removalOutcome = 6
                        If lbDifficulty.Text = "?" Then
                            removalOutcome = 7
                        End If
                        If removalOutcome <> 6 Then cells(36 - y, 12 - x) = Trim(Str(k))
                        If removalOutcome = 2 Then GoTo FinalRating

                    End If

                Next x
            Next y
        End If
' Order matters here. Copying up and re-rating makes the label show the final rating and fills the
' playing grid by deduction. SaveSolution then stores that filled grid as the solution, and
' callers copy the puzzle up again afterwards.
FinalRating:
        copyUpPuzzle()
        testDifficulty()
        SaveSolution()
    End Sub

    ''' <summary>
    ''' Applies deduction until it stalls, then fixes the square with the fewest candidates to one
    ''' of them, starting at a random one, and recurses. A guess that leads to a repeated digit or
    ''' to an empty square with no candidate is undone and the next candidate is tried. True once
    ''' the grid is full and valid; False, with the grid as this pass's deduction left it, when no
    ''' candidate works.
    ''' </summary>
    Public Function SolveGridFully() As Boolean
        ' putIN is reset before each pass because PutInKnownValues only ORs into it.
        putIN = True
        While putIN

            putIN = False
            PutInKnownValues()
        End While
        Dim x, y, c, rx, ry As Integer
        If Not GridConsistent() Then Return False
        ' Candidate strings hold at most nine digits, so 10 means no empty square was found.
        ' Filled squares have "" and are skipped by the Len > 0 test.
        c = 10
        For x = 1 To 9
            For y = 1 To 9
                If Len(cells(x + 1, y + 23)) < c And Len(cells(x + 1, y + 23)) > 0 Then
                    c = Len(cells(x + 1, y + 23))
                    rx = x + 1
                    ry = y + 23
                End If
            Next y
        Next x
        If c <> 10 Then
            ' Clone takes a snapshot of the whole array, which each recursive call overwrites.
            Dim saved As String(,) = cells.Clone()
            ' r is a random start in 0..c − 1. With candidates "27" and r = 1, the first try is (1
            ' + 0) Mod 2 + 1 = 2, digit "7", then (1 + 1) Mod 2 + 1 = 1, digit "2".
            Dim r As Integer = Int(Rnd() * c)
            For x = 0 To c - 1
                ' Restored before every try, so each candidate starts from this level's grid and
                ' not from a failed deeper attempt.
                Array.Copy(saved, cells, saved.Length)
                cells(rx, ry) = Mid(saved(rx, ry), (r + x) Mod c + 1, 1)
                If SolveGridFully() Then Return True
            Next x
            Array.Copy(saved, cells, saved.Length)
            Return False
        End If
        ' The grid passed the consistency check and has no empty square left, so it is complete.
        Return True
    End Function

    ''' <summary>
    ''' False when a digit repeats in a row, column or box of the playing grid, or an empty square
    ''' has no candidate left. (i + 1) \ 3 gives the box band: 1 for rows 2-4, 2 for 5-7, 3 for
    ''' 8-10, and the same for columns.
    ''' </summary>
    Private Function GridConsistent() As Boolean
        Dim i, j, k, l As Integer
        For i = 2 To 10
            For j = 2 To 10
                ' An empty square whose candidate string is "" cannot be filled, so the grid is a
                ' dead end.
                If cells(i, j) = "" Then
                    If cells(i, j + 22) = "" Then Return False
                Else
                    For k = 2 To 10
                        For l = 2 To 10
                            ' Peers are every other square in the same row, column or box.
                            If (k <> i Or l <> j) And (k = i Or l = j Or ((k + 1) \ 3 = (i + 1) \ 3 And (l + 1) \ 3 = (j + 1) \ 3)) Then
                                If cells(k, l) = cells(i, j) Then Return False
                            End If
                        Next l
                    Next k
                End If
            Next j
        Next i
        Return True
    End Function

    ''' <summary>
    ''' Builds a new puzzle. It seeds the diagonal of the original region, fills the rest with
    ''' SolveGridFully, stores that as the solution and blanks squares at random. It starts over
    ''' unless deduction alone refills the grid to a digit total of 405. It leaves the puzzle in
    ''' rows 14–22 and the deduced fill in the playing grid.
    ''' </summary>
    Public Sub GenerateRandomPuzzle()
        Dim i, j As Integer
        Dim r As Integer
        Dim p As Integer
        Dim cou As Integer
        ' Seeds Rnd from the system timer so each run gives different puzzles.
        Randomize()
        numsolns = 1
' Each restart repeats the whole process from a fresh diagonal.
Startagain:
        Dim numbers As String = "123456789"
        For i = 2 To 10
            For j = 2 To 10
                cells(i + 12, j) = ""
                grid(i - 1, j - 1).original = False
            Next j
        Next i
        For i = 1 To 8
            ' Converting to Integer rounds, so r normally falls in 1..Len(numbers).
            r = Rnd() * Len(numbers) + 0.5
            cells(i + 13, i + 1) = Mid(numbers, r, 1)
            ' Either branch cuts the chosen digit out of numbers, so the diagonal gets eight
            ' distinct digits.
            If Len(numbers) - r = 0 Then
                numbers = Mid(numbers, 1, r - 1) & Mid(numbers, r + 1)
            Else
                numbers = Mid(numbers, 1, r - 1) & Mid(numbers, r + 1)
            End If
        Next i
        ' After the loop i is 9, so the one digit left goes to (22, 10), completing a permutation
        ' of 1–9 on the diagonal.
        cells(i + 13, i + 1) = numbers
        copyUpPuzzle()
        SolveGridFully()

        ' The filled grid is saved as the solution before any square is blanked.
        SaveSolution()
        ' There are three blanking passes. Each square first has about a 29% chance to go, with
        ' extra chances in columns 4–6 and rows 5–7 of cells, and a square can be hit more than
        ' once.
        For i = 2 To 10
            For j = 2 To 10
                If Rnd() < 0.29 Then cells(i, j) = ""
            Next j
        Next i
        For i = 2 To 10
            For j = 4 To 6
                If Rnd() < 0.27 Then cells(i, j) = ""
            Next j
        Next i
        For i = 5 To 7
            For j = 1 To 9
                If Rnd() < 0.25 Then cells(i, j) = ""
            Next j
        Next i
        ' Copies the blanked grid down as the puzzle as set and repaints, then candidates are
        ' rebuilt for the rating.
        CopyOriginalPuzzleDown()
        getOPTIONS()

        Call testDifficulty()
        ' Puzzles that deduction alone cannot finish are discarded.
        If lbDifficulty.Text = "?" Then GoTo Startagain

        ' A full valid grid sums to 9 × 45 = 405, and any other total after deduction also
        ' triggers a restart. The "?" test runs first, so every square holds a digit when CInt
        ' reads it.
        cou = 9 * 45
        For i = 2 To 10
            For j = 2 To 10
                cou = cou - CInt(cells(i, j))
            Next j
        Next i
        If cou <> 0 Then GoTo Startagain
    End Sub

    ''' <summary>
    ''' Stores the playing grid as the puzzle as set, 12 rows down.
    ''' </summary>
    Private Sub CopyOriginalPuzzleDown()
        Dim i, j As Integer
        For i = 2 To 10
            For j = 2 To 10
                cells(i + 12, j) = cells(i, j)
            Next j
        Next i
        RedrawGrids()
    End Sub

    ''' <summary>
    ''' Stores the playing grid as the solution, 12 rows down and 22 columns right.
    ''' </summary>
    Private Sub SaveSolution()
        Dim i, j As Integer
        For i = 2 To 10
            For j = 2 To 10
                cells(i + 12, j + 22) = cells(i, j)
            Next j
        Next i
        RedrawGrids()
    End Sub

    Private Sub CommandButton8_Click()
        testDifficulty()
    End Sub
    Private Sub CommandButton9_Click()

    End Sub


    ''' <summary>
    ''' Works the same as checkDis, with row y and candidate column x, but reports through putIN
    ''' instead of a return value.
    ''' </summary>
    Private Sub Worksheet_BeforeDoubleClick(ByVal y As Integer, ByVal x As Integer)
        Dim i As Integer
        If Len(cells(y, x)) = 1 Then
            cells(y, x - 22) = cells(y, x)
            putIN = True
        Else
            For i = 1 To Len(cells(y, x))
                If Mid(cells(y, x), i, 1) = "[" OrElse _
                    Mid(cells(y, x), i, 1) = "{" OrElse _
                    Mid(cells(y, x), i, 1) = "(" Then
                    cells(y, x - 22) = Mid(cells(y, x), i + 1, 1)
                    putIN = True
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Copies the forced digit of candidate square (x, y) into the playing square 22 columns to the
    ''' left. "7" writes 7 and "[4]" writes 4, while "36" writes nothing and returns False.
    ''' </summary>
    Private Function checkDis(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim found As Boolean = False
        Dim i As Integer
        If Len(cells(x, y)) = 1 Then
            cells(x, y - 22) = cells(x, y)
            found = True
        Else
            For i = 1 To Len(cells(x, y))
                If Mid(cells(x, y), i, 1) = "[" OrElse _
                    Mid(cells(x, y), i, 1) = "{" OrElse _
                    Mid(cells(x, y), i, 1) = "(" Then
                    cells(x, y - 22) = Mid(cells(x, y), i + 1, 1)
                    found = True
                End If
            Next i
        End If
        checkDis = found
    End Function

    ''' <summary>
    ''' Runs the same test as checkDis without writing anything; it is used to find hint squares.
    ''' </summary>
    Private Function checkDisQuietly(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim found As Boolean = False
        Dim i As Integer
        If Len(cells(x, y)) = 1 Then
            found = True
        Else
            For i = 1 To Len(cells(x, y))
                If Mid(cells(x, y), i, 1) = "[" OrElse _
                    Mid(cells(x, y), i, 1) = "{" OrElse _
                    Mid(cells(x, y), i, 1) = "(" Then
                    found = True
                End If
            Next i
        End If
        checkDisQuietly = found
    End Function


    ''' <summary>
    ''' testDifficulty leaves the grid filled as far as deduction gets, and the repaint shows that
    ''' fill.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        testDifficulty()
        RedrawGrids()
    End Sub


    ''' <summary>
    ''' Removes clues at the finest step and repaints.
    ''' </summary>
    Private Sub tough_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MakeTough(1)
        RedrawGrids()
    End Sub

    Private Sub CopyUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        copyUpPuzzle()
        RedrawGrids()
    End Sub

    ''' <summary>
    ''' generating is cleared for the blank repaint and set while the puzzle is built, so the many
    ''' intermediate grids are not painted. It is cleared again before the final repaint. Step 1 is
    ''' the hardest setting.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lbToughness.Visible = False
        generating = False
        BlankSquare()
        RedrawGrids()
        generating = True
        GenerateRandomPuzzle()
        MakeTough(1)
        copyUpPuzzle()
        generating = False
        RedrawGrids()
    End Sub

    ''' <summary>
    ''' While the picker flag is set, leaving the area around the pickers rebuilds candidates,
    ''' repaints and hides all pickers. That area runs from just left of minis(1) to just past
    ''' minis(4), and from just above minis(1) to just below the top of minis(7).
    ''' </summary>
    Private Sub MainPuzzle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MainPuzzle.MouseMove
        With e
            If shitHappened Then

                If .X > minis(1).Minipic.Left - 5 And _
                    .X < minis(4).Minipic.Left + 10 And _
                     .Y > minis(1).Minipic.Top - 2 And _
                     .Y < minis(7).Minipic.Top + 10 Then
                Else
                    getOPTIONS()
                    RedrawGrids()
                    DISPLAYMINIS = False
                    For i As Integer = 0 To 9
                        minis(i).Minipic.Visible = False
                    Next
                    shitHappened = False

                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Clicking the board itself hides the pickers.
    ''' </summary>
    Private Sub MainPuzzle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainPuzzle.Click
        DISPLAYMINIS = False
        For i As Integer = 0 To 9
            minis(i).Minipic.Visible = False
        Next

    End Sub

    ''' <summary>
    ''' Each level sets difficultyLevel, the step MakeTough uses: 3 for Beginners, 2 for
    ''' Intermediate and 1 for Advanced. The three menu checks are kept mutually exclusive.
    ''' </summary>
    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        MenuItem19.Checked = True
        MenuItem20.Checked = False
        MenuItem21.Checked = False
        difficultyLevel = 3
        Me.Text = "Christmas SuDoKu - Beginners Level!"

    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        MenuItem19.Checked = False
        MenuItem20.Checked = True
        MenuItem21.Checked = False
        difficultyLevel = 2
        Me.Text = "Christmas SuDoKu - Intermediate Level!"

    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        MenuItem19.Checked = False
        MenuItem20.Checked = False
        MenuItem21.Checked = True
        difficultyLevel = 1
        Me.Text = "Christmas SuDoKu - Advanced Level!"

    End Sub

    ''' <summary>
    ''' Starts a new game. It shows a random waiting message, builds and thins a puzzle at the
    ''' chosen level, and copies it to the playing grid. It then shows the puzzle's rating name and
    ''' restarts the clock.
    ''' </summary>
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        ' STARTT the time
        Dim i As Integer = Rnd() * 10
        lbToughness.Text = thought(i)
        lblNumToFind.Visible = False
        lbToughness.Visible = False
        lblEnterNumbers.Visible = False
        lbToughness.Visible = True
        lblEnterNumbers.Visible = False
        buttonSolve.Visible = False
        MenuItem12.Text = "Solver Mode"
        Button2.Visible = True
        Button3.Visible = True
        Button4.Visible = True
        buttonSolve.Visible = False
        buttonClearGrid.Visible = False
        buttonSolve.Visible = False
        generating = False
        BlankSquare()
        RedrawGrids()
        generating = True
        GenerateRandomPuzzle()
        MakeTough(difficultyLevel)
        copyUpPuzzle()
        generating = False
        RedrawGrids()
        ' The name index is rating + 4 − difficultyLevel, so the same rating reads a harder name
        ' at a harder level: rating 5 gives entry 6 at Beginners and entry 8 at Advanced.
        lbToughness.Text = "Puzzle Rating - " & toughness(CInt(lbDifficulty.Text) + 4 - difficultyLevel)
        lbToughness.Visible = True
        lblNumToFind.Visible = True
        Button3.Enabled = True
        Button4.Enabled = True
        ' elapsedTime is reset for the clock timer.
        elapsedTime = 0
        clockTimer.Enabled = True


    End Sub

    ''' <summary>
    ''' Clears every square not marked as a given, leaving the puzzle as first shown.
    ''' </summary>
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        For x As Integer = 1 To 9
            For y As Integer = 1 To 9
                If grid(x, y).original = False Then
                    grid(x, y).pic.Image = images.Images(0)
                    cells(x + 1, y + 1) = ""
                End If
            Next y
        Next x
        RedrawGrids()
    End Sub

    ''' <summary>
    ''' Ends a flash of the solution: clears flashing and repaints the board from cells.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        flashing = False
        RedrawGrids()
    End Sub

    ''' <summary>
    ''' Entering solver mode clears every given flag so all squares can be typed into. Leaving it
    ''' turns every non-zero square into a given and stores the solution of that puzzle.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        ' toggle button between
        ' 1) put in numbers
        '2) PUZZLE MODE
        ' switching solver mode on/off
        Dim i, j As Integer
        ' The menu text doubles as the mode flag. "Solver Mode" means puzzle mode is on and this
        ' click enters solver mode.
        If MenuItem12.Text = "Solver Mode" Then
            generating = False
            lbToughness.Visible = False
            lblEnterNumbers.Visible = True
            buttonSolve.Visible = True
            MenuItem12.Text = "Puzzle Mode"
            Button2.Visible = False
            Button3.Visible = False
            Button4.Visible = False
            buttonSolve.Visible = True
            buttonClearGrid.Visible = True
            For i = 1 To 9
                For j = 1 To 9
                    grid(i, j).original = False
                Next j
            Next i
        Else
            ' change text to SOLVE and make it
            ' visible or disappear depending
            lbToughness.Visible = True
            lblEnterNumbers.Visible = False
            buttonSolve.Visible = False
            MenuItem12.Text = "Solver Mode"
            Button2.Visible = True
            Button3.Visible = True
            Button4.Visible = True
            buttonSolve.Visible = False

            buttonClearGrid.Visible = False

            For i = 1 To 9
                For j = 1 To 9
                    ' Uses .val, which RedrawGrids fills from cells, so typed digits must have
                    ' been painted before leaving solver mode.
                    grid(i, j).original = (grid(i, j).val <> 0)
                Next j
            Next i
            ' The typed puzzle is solved once for the solution that the finished board, the hint and
            ' the flash are checked against; Restart then clears the solved squares again.
            getOPTIONS()
            If SolveGridFully() Then SaveSolution()
            MenuItem18_Click(sender, e)
            ' Puzzle mode shows the level's title again.
            If MenuItem19.Checked Then MenuItem19_Click(sender, e)
            If MenuItem20.Checked Then MenuItem20_Click(sender, e)
            If MenuItem21.Checked Then MenuItem21_Click(sender, e)

        End If

        ' Only solver mode has buttonSolve showing, so the title changes only on entry.
        If buttonSolve.Visible Then Me.Text = "Solver Mode!"
    End Sub

    ''' <summary>
    ''' Paints the stored solution over every square and lets Timer1 restore the board. Meanwhile,
    ''' flashing keeps RedrawGrids from changing the progress label.
    ''' </summary>
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        flashing = True
        Dim i, j As Integer
        For i = 14 To 22
            For j = 24 To 32
                With grid(i - 13, j - 23)
                    .pic.Image = images.Images(CInt(cells(i, j)) + characterOffset)
                End With
            Next j
        Next i
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Selects the set at offset 27. Pickers use the image 18 above each digit's player image, and
    ''' image 55 for the blank picker.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        MenuItem6.Checked = True
        MenuItem4.Checked = False
        MenuItem28.Checked = False
        MenuItem9.Checked = False
        characterOffset = 27
        RedrawGrids()
        For i As Integer = 1 To 9
            minis(i).Minipic.Image = images.Images(i + characterOffset + 18)
        Next
        minis(0).Minipic.Image = images.Images(55)
    End Sub

    ''' <summary>
    ''' With offset 0, player digits use images 1–9, givens use 10–18 and pickers use 19–27.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        MenuItem4.Checked = True
        MenuItem6.Checked = False
        MenuItem28.Checked = False
        MenuItem9.Checked = False
        characterOffset = 0
        RedrawGrids()
        For i As Integer = 1 To 9
            minis(i).Minipic.Image = images.Images(i + characterOffset + 18)
        Next
        minis(0).Minipic.Image = images.Images(55)
    End Sub

    ''' <summary>
    ''' Offsets of 55 and above use one image per digit for givens, entries and pickers, with blank
    ''' image 0 for minis(0).
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        MenuItem4.Checked = False
        MenuItem6.Checked = False
        MenuItem9.Checked = True
        MenuItem28.Checked = False
        characterOffset = 55
        RedrawGrids()
        For i As Integer = 1 To 9
            minis(i).Minipic.Image = images.Images(i + characterOffset)
        Next
        minis(0).Minipic.Image = images.Images(0)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shows a hint by choosing a square whose candidates force a digit. It counts such squares in
    ''' row-major order, wrapping around the board until a random count runs out, then flashes that
    ''' square's solution digit. Button3 stays disabled until the flash ends.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        Dim x, y, ch As Integer
        Dim foundSquare As Boolean = False
        Button3.Enabled = False

        ' ch rounds to 0..11 and then becomes 1..12. Example: with ch = 3 and two forced squares A
        ' and B, the count goes A 2, B 1, A 0, B −1, so B is shown.
        ch = Rnd() * 11
        ch = ch + 1
        While ch >= 0
            For x = 2 To 10 ' row
                For y = 24 To 32  ' column
                    If checkDisQuietly(x, y) Then
                        foundSquare = True
                        ch = ch - 1
                        If ch < 0 Then
                            slapper = 10
                            slapx = x - 1
                            slapy = y - 23
                            ' The digit comes from the stored solution, 12 rows down in the same
                            ' candidate column.
                            slapval = CInt(cells(x + 12, y))
                            hintFlash.Enabled = True
                            GoTo GetOut
                        End If
                    End If
                Next y
            Next x
            ' A full pass with no forced square ends the search instead of looping forever.
            If Not foundSquare Then Exit While
        End While
        ch = Rnd() * 11 + 1
        While ch >= 0
            For x = 2 To 10 ' row
                For y = 24 To 32  ' column
                    If checkDisQuietly(x, y) Then
                        foundSquare = True
                        ch = ch - 1
                        If ch < 0 Then
                            slapper = 10
                            slapx = x - 1

                            slapy = y - 23
                            slapval = CInt(cells(x + 12, y))
                            hintFlash.Enabled = True
                            GoTo GetOut
                        End If
                    End If
                Next y
            Next x
            If Not foundSquare Then Exit While
        End While
        MsgBox("I cannot find any squares which can be filled in!" & vbCrLf & "If you have blanks, check your answers with 'FLASH!'", MsgBoxStyle.OkOnly, "Christmas SuDoKu! can't help!")
        Button3.Enabled = True
GetOut:
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SolveGridFully()
    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        MenuItem16_Click(sender, e)
    End Sub

    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        MenuItem17_Click(sender, e)
    End Sub

    ''' <summary>
    ''' slapper counts down from 10: odd values show the blank and even values show the digit. The
    ''' digit therefore shows at 8, 6, 4, 2 and 0, and at −1 the square ends blank, the timer stops
    ''' and the hint button is enabled again.
    ''' </summary>
    Private Sub hintFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hintFlash.Tick
        slapper = slapper - 1
        If slapper Mod 2 = 0 Then
            If characterOffset < 50 Then
                ' Follows the same offset rules as RedrawGrids, so a set below 50 shows the hint
                ' with the given images.
                grid(slapx, slapy).pic.Image = images.Images(slapval + characterOffset + 9)
            Else
                grid(slapx, slapy).pic.Image = images.Images(slapval + characterOffset)
            End If
        Else
            grid(slapx, slapy).pic.Image = images.Images(0)
        End If
        If slapper < 0 Then
            hintFlash.Enabled = False
            Button3.Enabled = True
            grid(slapx, slapy).pic.Image = images.Images(0)
        End If

    End Sub

    ''' <summary>
    ''' The solver-mode clear empties the playing grid and its given flags.
    ''' </summary>
    Private Sub buttonClearGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClearGrid.Click
        BlankSquare()
        RedrawGrids()
    End Sub

    ''' <summary>
    ''' Candidates are rebuilt first so a grid typed in solver mode has them before solving starts.
    ''' A solved grid is stored as the solution, which RedrawGrids checks the squares against.
    ''' </summary>
    Private Sub buttonSolve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSolve.Click
        getOPTIONS()
        If SolveGridFully() Then SaveSolution()
        RedrawGrids()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Close()
    End Sub

    ''' <summary>
    ''' Writes a save file in the current directory: a header line, 2,500 lines for cells(1..50,
    ''' 1..50), then six lines per square for 81 squares, 2,987 lines in all. MenuItem24_Click reads
    ''' the same order, so both must change together.
    ''' </summary>
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        ' creates and saves the current game 
        Dim i, j As Integer
        Dim ag As Boolean = True
        ' Asks before overwriting an existing save; declining writes nothing.
        If System.IO.File.Exists("SUDOKUSG.SAV") Then
            ag = MsgBox("Overwrite previous save?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Overwrite?") = MsgBoxResult.Yes
        End If
        If ag Then
            Dim writer As New System.IO.StreamWriter("SUDOKUSG.SAV")
            writer.WriteLine("SuDoKu Save Game")
            ' have to save original puzzle and playing puzzle
            ' separately as different data
            For i = 1 To 50
                For j = 1 To 50
                    writer.WriteLine(cells(i, j))
                Next j
            Next i
            ' need to save the grid too
            For i = 1 To 9
                For j = 1 To 9
                    writer.WriteLine(grid(i, j).val)
                    writer.WriteLine(grid(i, j).original)
                    writer.WriteLine(grid(i, j).current)
                    writer.WriteLine(grid(i, j).answer)
                    writer.WriteLine(grid(i, j).x)
                    writer.WriteLine(grid(i, j).y)
                Next j
            Next i
            ' closes open i/o streams
            writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads back the layout MenuItem22_Click writes, then repaints. When the file is missing, the
    ''' message box returns OK, not Yes, so ag is False and nothing is read.
    ''' </summary>
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        Dim i, j As Integer
        Dim ag As Boolean = True
        If Not System.IO.File.Exists("SUDOKUSG.SAV") Then
            ag = MsgBox("No save games found!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "I'm Stumped!") = MsgBoxResult.Yes
        End If
        If ag Then
            Dim filereader As New System.IO.StreamReader("SUDOKUSG.SAV")
            filereader.ReadLine()
            ' read the original puzzle and playing puzzle
            For i = 1 To 50
                For j = 1 To 50
                    cells(i, j) = filereader.ReadLine()
                Next j
            Next i
            ' read the grid too
            For i = 1 To 9
                For j = 1 To 9
                    grid(i, j).val = CInt(filereader.ReadLine())
                    grid(i, j).original = CBool(filereader.ReadLine())
                    grid(i, j).current = CInt(filereader.ReadLine())
                    grid(i, j).answer = CInt(filereader.ReadLine())
                    grid(i, j).x = CLng(filereader.ReadLine())
                    grid(i, j).y = CLng(filereader.ReadLine())
                Next j
            Next i
            filereader.Close()
            generating = False
            RedrawGrids()
        End If
    End Sub


    ''' <summary>
    ''' Shows registration information only and changes no state.
    ''' </summary>
    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        Dim msg As String

        msg = "Christmas SuDoKu Registration is simple." & vbCrLf & vbCrLf
        msg = msg & "Register via PayPal (WWW.PAYPAL.COM) sending $10 (or £5) to register@puzzlehouse.example" & vbCrLf
        msg = msg & "In return you will receive a registration code which will stop the nag screen" & vbCrLf
        msg = msg & "and will also enable you to get free updates released in response to user " & vbCrLf
        msg = msg & "requests and innovations! - and enable SOLVER MODE, numbers, colors etc..!!!" & vbCrLf & vbCrLf

        msg = msg & "If you're enjoying using the program please support its developer!" & vbCrLf

        MsgBox(msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Registration Info")

    End Sub

    ''' <summary>
    ''' Accepts the code when its first nine characters after leading spaces match a fixed value. It
    ''' then rebuilds the same path-derived string as initialiseSquare and writes status, string and
    ''' a date 30 years ahead to the key, so the next start reads the game as registered. Menus are
    ''' enabled for this session at once.
    ''' </summary>
    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        Dim ans As String
        ans = InputBox("Enter Registration Code:", "Thanks for registering!", "")
        Dim writer As New System.IO.StreamWriter("fonts.fnt")
        If Mid(LTrim(ans), 1, 9) = "918273645" Then
            registered = True

            Dim temp, dateformat As String
            Dim i, j, reg As Integer
            temp = Application.LocalUserAppDataPath
            dateformat = "?"
            ' Must build the string exactly as initialiseSquare does, or the next start's
            ' comparison fails and ends the trial.
            For j = 1 To 4
                For i = j To Len(temp) Step 5
                    If UCase(Mid(temp, i, 1)) = "P" Or UCase(Mid(temp, i, 1)) = "R" Or UCase(Mid(temp, i, 1)) = "D" Or UCase(Mid(temp, i, 1)) = "C" Or _
                      UCase(Mid(temp, i, 1)) = "S" Or UCase(Mid(temp, i, 1)) = "T" Or UCase(Mid(temp, i, 1)) = "G" Or _
                       UCase(Mid(temp, i, 1)) = "\" Or UCase(Mid(temp, i, 1)) = ":" Or UCase(Mid(temp, i, 1)) = "1" Or _
                       UCase(Mid(temp, i, 1)) = " " Or UCase(Mid(temp, i, 1)) = "3" Or UCase(Mid(temp, i, 1)) = "." Or _
                       UCase(Mid(temp, i, 1)) = "5" Or UCase(Mid(temp, i, 1)) = "7" Or UCase(Mid(temp, i, 1)) = "9" Then
                    Else
                        dateformat = UCase(Mid(temp, i, 1)) & dateformat
                    End If
                Next i
            Next j
            Dim infoREG As RegistryKey
            infoREG = Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\ripper\\1.0", True)
            If infoREG Is Nothing Then
                infoREG = Registry.CurrentUser.CreateSubKey("SOFTWARE\\Microsoft\\ripper\\1.0")
                infoREG.SetValue("checksum", dateformat)
                infoREG.SetValue("install", DateAdd(DateInterval.Day, 10, Now))
                infoREG.SetValue("status", "YesYes")
            End If
            infoREG.SetValue("install", DateAdd(DateInterval.Year, 30, Now))
            infoREG.SetValue("checksum", dateformat)
            infoREG.SetValue("status", "YesYes")
            MenuItem25.Enabled = False
            MenuItem25.Text = "Registered Version"
            MsgBox("Registered - I thank you for you honesty and custom!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Thankyou!")
            MenuItem12.Enabled = True
            MenuItem4.Enabled = True
            MenuItem6.Enabled = True
            MenuItem9.Enabled = True
            Me.Text = "SuDoKu!    Registered Version"
        Else
            ' Any other code writes a line to fonts.fnt and shows the nag message.
            writer.WriteLine("UnRegistered")
            writer.Close()
            MsgBox("Please Register, its only $10 (£5) and removes this nag screen!" & vbCrLf & "See REGISTER MENU option for details." & vbCrLf & vbCrLf & "Click OK to return to your game")
        End If
    End Sub

    ''' <summary>
    ''' Returns to the set at offset 64, the one selected at startup.
    ''' </summary>
    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        MenuItem4.Checked = False
        MenuItem6.Checked = False
        MenuItem9.Checked = False
        MenuItem28.Checked = True
        characterOffset = 64
        RedrawGrids()
        For i As Integer = 1 To 9
            minis(i).Minipic.Image = images.Images(i + characterOffset)
        Next
        minis(0).Minipic.Image = images.Images(0)
    End Sub

End Class
