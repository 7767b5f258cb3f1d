''' <summary>
''' Dialog that shows one of two labels depending on whether Variables.f0 exceeds 0.5, and hides
''' itself when Button1 is clicked.
''' </summary>
Public Class Form_SESAME_Cond
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Me.Hide()
    End Sub

    Private Sub Form_SESAME_Cond_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Status of F0 peak
        If (Variables.f0 > 0.5) Then
            Label_Cr3.Visible = True
            Label_cr3b.Visible = False
        Else
            Label_Cr3.Visible = False
            Label_cr3b.Visible = True
        End If
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ' Hiding keeps this instance alive, and Load does not fire again on a later Show, so the
        ' labels are not refreshed if f0 changes.
        Me.Hide()
    End Sub
End Class
