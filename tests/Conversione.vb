Imports System.IO

''' <summary>TOOLS: the SAF conversion form.</summary>
Public Class Conversione

    <Fact>
    Public Sub Open_and_save_keep_the_header_and_write_whole_samples()
        ' Fractional samples, negative ones among them, show how saving turns values into whole
        ' numbers.
        Dim originale As String = ScriviSaf(50, Function(i) {i + 0.75, -i - 0.25, 2.5 * i})
        Dim copia As String = NuovoFile(".saf")
        Esegui(Sub()
                   Dim f = Forme.Form_SAF_conv
                   f.Show()
                   Rispondi(originale)
                   Clicca(f.Button_apri)
                   Rispondi(copia)
                   Clicca(f.Button_salva)
                   f.Close()
                   Dim righe As String() = File.ReadAllLines(copia)
                   ' The first nine lines, through the #### line, are the header as ScriviSaf
                   ' writes it and must come through unchanged.
                   Assert.Equal(File.ReadAllLines(originale).Take(9), righe.Take(9))
                   For i As Integer = 0 To 49
                       ' Saving rounds down, not toward zero: for i = 3 the second column's -3.25
                       ' becomes -4.
                       Assert.Equal({Math.Floor(i + 0.75), Math.Floor(-i - 0.25), Math.Floor(2.5 * i)}, righe(9 + i).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) CDbl(v)))
                   Next
                   ' The saved copy must open in the main window with no message and give all 50
                   ' samples.
                   Apri(copia)
                   Assert.Empty(Messaggi)
                   Assert.Equal(50, Forme.Form_base.Chart_time_x.Series(0).Points.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub A_file_without_the_data_line_is_refused_and_Save_writes_the_last_good_one()
        Dim buono As String = ScriviSaf(20, Function(i) {i, 2 * i, 3 * i})
        ' Leaving out the #### key drops the line that starts the data, so this file has a header
        ' and samples but no data line.
        Dim senza As String = ScriviSaf(50, Function(i) {1, 2, 3}, "####")
        Dim copia As String = NuovoFile(".saf")
        Esegui(Sub()
                   Dim f = Forme.Form_SAF_conv
                   f.Show()
                   For Each percorso In {buono, senza}
                       Rispondi(percorso)
                       Clicca(f.Button_apri)
                   Next
                   Rispondi(copia)
                   Clicca(f.Button_salva)
                   f.Close()
                   Assert.Equal({"Data not found"}, Messaggi)
                   Dim righe As String() = File.ReadAllLines(copia)
                   Assert.Equal(File.ReadAllLines(buono).Take(9), righe.Take(9))
                   ' Index 28 is sample 19 after the nine header lines; 19, 38, 57 belong to the
                   ' first file, so Save kept the last file that opened well.
                   Assert.Equal({19.0, 38, 57}, righe(28).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) CDbl(v)))
               End Sub)
    End Sub
End Class
