Public Class square
    Public WithEvents pic As PictureBox
    Public val As Integer, original As Boolean, current As Integer, answer As Integer
    Public x As Long, y As Long

    Private Sub pic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pic.Click
        ' Original cells ignore clicks.
        If original = False Then
            'ok display minis
            DISPLAYMINIS = True
            XCLICKED = x
            YCLICKED = y
            ' pickerCentreY is the vertical middle of mini 6, and pickerCentreX is half a gap left of
            ' mini 3. That point is moved to the clicked cell's centre.
            Dim pickerCentreY As Long = minis(6).Minipic.Top + minis(6).Minipic.Height / 2
            Dim pickerCentreX As Long = minis(3).Minipic.Left - gapee / 2

            For q As Integer = 0 To 9
                minis(q).Minipic.Visible = True
                ' Every mini shifts by the same offset from where it currently sits, so the picker
                ' keeps its shape.
                minis(q).Minipic.Left = minis(q).Minipic.Left - pickerCentreX + pic.Left + pic.Width / 2
                minis(q).Minipic.Top = minis(q).Minipic.Top - pickerCentreY + pic.Top + pic.Height / 2
            Next
            shitHappened = True
        End If

    End Sub

End Class
