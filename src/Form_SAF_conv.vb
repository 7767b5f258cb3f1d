''' <summary>
''' Reads a SAF file, keeping its header for salva_saf, and writes it again through salva_saf.
''' </summary>
Public Class Form_SAF_conv

    Private Sub Button_apri_Click(sender As Object, e As EventArgs) Handles Button_apri.Click
        Dim righe() As String
        Dim colonne() As String
        Dim k As Long

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName = "" Then Exit Sub
        righe = System.IO.File.ReadAllLines(OpenFileDialog1.FileName)

        ' fine_header is the index of the data line; the samples follow it. A file without it
        ' leaves what the last good file stored.
        k = Array.IndexOf(righe, "####--------------------------------")
        If k < 0 Then
            MsgBox("Data not found", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        fine_header = k
        ReDim Linee_lette(fine_header)
        Array.Copy(righe, Linee_lette, fine_header + 1)

        ' As the main window's Open: the count is the last seven characters of the NDAT line.
        N_samples = CSng(Strings.Right(Array.Find(righe, Function(r) Mid(r, 1, 4) = "NDAT"), 7))
        ReDim Table(3, N_samples)
        For k = 0 To N_samples - 1
            colonne = righe(fine_header + 1 + k).Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
            Table(0, k) = CSng(colonne(0))
            Table(1, k) = CSng(colonne(1))
            Table(2, k) = CSng(colonne(2))
        Next
        Label_file.Text = OpenFileDialog1.SafeFileName
        Button_salva.Enabled = True
    End Sub

    Private Sub Button_salva_Click(sender As Object, e As EventArgs) Handles Button_salva.Click
        ' salva_saf writes whenever FileName is not empty, so a cancel must not find an old name.
        SaveFileDialog1.FileName = ""
        salva_saf()
    End Sub
End Class
