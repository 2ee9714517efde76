Public Class miniSquare

    Public WithEvents Minipic As PictureBox
    Public val As Integer
    Public x As Long, y As Long
    Public parentX As Integer, parentY As Integer

    Private Sub Minipic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Minipic.Click

        ''actually fill in the cell
        If val = 0 Then
            'no further action required on square
            grid(YCLICKED, XCLICKED).val = 0
            grid(YCLICKED, XCLICKED).pic.Image = Minipic.Image
            '''''''''''''''''FIX UP TEXT VERSION OF GRID cells()''''''''''''
            cells(YCLICKED + 1, XCLICKED + 1) = ""
        ElseIf val = 10 Then

        Else
            'put up in that square
            grid(YCLICKED, XCLICKED).val = val
            grid(YCLICKED, XCLICKED).pic.Image = Minipic.Image
            '''''''''''''''''FIX UP TEXT VERSION OF GRID cells()''''''''''''
            cells(YCLICKED + 1, XCLICKED + 1) = Trim(Str(val))

        End If
        DISPLAYMINIS = False
        For q As Integer = 0 To 9
            minis(q).Minipic.Visible = False
        Next

        Form.ActiveForm.Refresh()
        'Assume that we were invoked from form

        ''''''''''''''''''''''''''''''''''' where they have used the 4 button
        If val = 4 AndAlso Not registered Then
            MsgBox("Please Register, its only $5 (£3) and removes this nag screen!" & vbCrLf & "See REGISTRATION MENU option for details." & vbCrLf & vbCrLf & "Click OK to return to your game")
        End If

        ' This is set for every choice, including 0 and 10.
        shitHappened = True
    End Sub
End Class
