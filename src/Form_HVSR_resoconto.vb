''' <summary>
''' A button opens the Form_SESAME_Cond window beside this form; loading does nothing.
''' </summary>
Public Class Form_HVSR_resoconto

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Form_SESAME_Cond.Show()
        ' Places its left edge at this form's right edge, 20 pixels down.
        Form_SESAME_Cond.Location = New Point(Me.Left + Me.Width, 20)
    End Sub

    Private Sub Form_HVSR_resoconto_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
