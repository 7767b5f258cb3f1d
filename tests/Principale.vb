Imports System.IO

''' <summary>Jobs of the main window on a loaded file: start, Open, Save, Print, gain and zoom, EXIT.</summary>
Public Class Principale

    Private Shared Function Sinusoidi(n As Integer) As String
        ' V at 80 Hz over an offset, N at 50 Hz, E at 20 Hz.
        Return ScriviSaf(n, Function(i) {300 + 1000 * Math.Sin(2 * Math.PI * 80 * i / 500), 2000 * Math.Sin(2 * Math.PI * 50 * i / 500), -40 + 3000 * Math.Sin(2 * Math.PI * 20 * i / 500)})
    End Function

    <Fact>
    Public Sub Start_reads_init_txt()
        ' The settings file is looked for beside the assembly that holds Form_base, so the test
        ' writes it there and deletes it afterwards.
        Dim init As String = Path.Combine(Path.GetDirectoryName(GetType(Form_base).Assembly.Location), "init.txt")
        Esegui(Sub()
                   File.WriteAllLines(init, {"1", "2", "3", "250"})
                   Try
                       ' The form is cleared so that the next access builds a new one, and it is
                       ' that new form's start-up which is expected to read the file just written.
                       Forme.Form_base = Nothing
                       Forme.Form_base.Show()
                       Assert.Equal("hours: 1   min: 2   seconds: 3", Forme.Form_base.Label_tempo.Text)
                       Assert.True(Forme.Form_base.RadioButton_250.Checked)
                   Finally
                       ' Cleanup runs even if an assert fails: the file is removed and the 500 Hz
                       ' choice is restored, so later tests do not start from 250 Hz.
                       File.Delete(init)
                       Forme.Form_base.RadioButton_500.Checked = True
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Open_plots_the_three_axes_less_their_mean()
        Dim n As Integer = 600
        Dim file_saf As String = Sinusoidi(n)
        ' The first nine lines are the header; each line after it is one sample with three values
        ' split by single spaces, in the column order V, N, E.
        Dim righe As String() = File.ReadAllLines(file_saf).Skip(9).ToArray()
        ' The same samples with the columns in the order N, E, V, as CH0_ID to CH2_ID then say.
        Dim ruotato As String = NuovoFile(".saf")
        Dim nomi As New Dictionary(Of String, String) From {{"CH0_ID = V", "CH0_ID = N"}, {"CH1_ID = N", "CH1_ID = E"}, {"CH2_ID = E", "CH2_ID = V"}}
        ' The header lines are renamed through the dictionary, and each sample is rewritten as
        ' columns 1, 2, 0. For example, "300 0 -40" becomes "0 -40 300", so the N, E and V values
        ' keep their names.
        File.WriteAllLines(ruotato, File.ReadAllLines(file_saf).Take(9).Select(Function(r) If(nomi.ContainsKey(r), nomi(r), r)).Concat(righe.Select(Function(r) String.Join(" ", r.Split(" "c)(1), r.Split(" "c)(2), r.Split(" "c)(0)))))
        Esegui(Sub()
                   Apri(file_saf)
                   Dim b = Forme.Form_base
                   Dim tracce = Function() {b.Chart_time_z, b.Chart_time_y, b.Chart_time_x}.Select(Function(c) c.Series(0).Points.Select(Function(p) p.YValues(0)).ToArray()).ToArray()
                   ' Column V goes to the Z chart, N to Y, E to X.
                   For Each caso In {(b.Chart_time_z, 0, graph_ampl_z), (b.Chart_time_y, 1, graph_ampl_y), (b.Chart_time_x, 2, graph_ampl_x)}
                       ' Values are parsed with the invariant culture so that the decimal point
                       ' matches however the file was written.
                       Dim valori = righe.Select(Function(r) Double.Parse(r.Split(" "c)(caso.Item2), Globalization.CultureInfo.InvariantCulture)).ToArray()
                       Dim media As Double = valori.Average()
                       Dim punti = caso.Item1.Series(0).Points
                       Assert.Equal(n, punti.Count)
                       For i As Integer = 0 To n - 1
                           ' Each plotted point must equal the raw value less the column mean,
                           ' times that axis's gain, to one decimal place.
                           Assert.Equal((valori(i) - media) * caso.Item3, punti(i).YValues(0), 1)
                       Next
                   Next
                   Assert.Contains("Sampling Frequency  500 Hz", b.Label_dati_file.Text)
                   Assert.Contains("15/12/2026  10.30", b.Label_dati_file.Text)
                   Assert.StartsWith("Time 0.0 min", b.Label_dati_file.Text)
                   ' The traces are taken after the first Open so that they can be compared with
                   ' those from the rotated file.
                   Dim prima = tracce()
                   Apri(ruotato)
                   ' Equal traces show that each axis is chosen by its CHn_ID name and not by its
                   ' column position.
                   Assert.Equal(prima, tracce())
                   ' A cancelled Open loads nothing again and leaves the spectrum window up.
                   Clicca(b.SPETTRO)
                   Rispondi("Cancel")
                   b.ApriToolStripButton.PerformClick()
                   Assert.True(Forme.Form_Spettro.Visible)
                   Forme.Form_Spettro.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub Open_of_an_accelerometer_file_plots_the_running_sum_from_sample_0()
        ' A step of 1000 then zeros: less their mean, 999 then -1s, whose running sum falls to 0.
        Dim file_saf As String = ScriviSaf(1000, Function(i) If(i = 0, {1000.0, 1000, 1000}, {0.0, 0, 0}))
        File.WriteAllText(file_saf, File.ReadAllText(file_saf).Replace("seismometer", "accelerometer"))
        Esegui(Sub()
                   Apri(file_saf)
                   Dim punti = Forme.Form_base.Chart_time_x.Series(0).Points
                   ' All three columns average 1, so sample 0 becomes 999 and every other sample
                   ' becomes -1. The running sum at i is 999 - i, which is 0 at i = 999. Dividing
                   ' by the gain undoes the chart scaling, and rounding to three places absorbs
                   ' floating-point error.
                   Assert.Equal(Enumerable.Range(0, 1000).Select(Function(i) CDbl(999 - i)), punti.Select(Function(p) Math.Round(p.YValues(0) / graph_ampl_x, 3)))
               End Sub)
    End Sub

    <Fact>
    Public Sub Open_refuses_a_file_that_lacks_a_key()
        ' Past line 1000, and in a file shorter than that.
        For Each chiave In {"SAMP_FREQ", "NDAT", "START_TIME", "SENSOR_TYPE", "CH0_ID", "CH1_ID", "CH2_ID", "####"}
            For Each n In {1100, 10}
                ' ScriviSaf is given the key to leave out; "####" stands for the marker before the
                ' samples, which has its own message.
                Dim file_saf As String = ScriviSaf(n, Function(i) {1, 2, 3}, chiave)
                Esegui(Sub()
                           Apri(file_saf)
                           ' Exactly one message must appear, so the file is refused at the first
                           ' missing key and nothing else is reported.
                           Assert.Equal({If(chiave = "####", "Data not found", chiave & " not found")}, Messaggi)
                       End Sub)
            Next
        Next
    End Sub

    <Fact>
    Public Sub Save_writes_the_Z_chart_as_JPEG()
        Dim jpg As String = NuovoFile(".jpg")
        Dim file_saf As String = Sinusoidi(1000)
        Esegui(Sub()
                   Apri(file_saf)
                   Rispondi(jpg)
                   Forme.Form_base.SalvaToolStripButton.PerformClick()
                   Using immagine = Drawing.Image.FromFile(jpg)
                       ' The format is checked by its GUID, so a file with a .jpg name but other
                       ' content would fail.
                       Assert.Equal(Drawing.Imaging.ImageFormat.Jpeg.Guid, immagine.RawFormat.Guid)
                       Assert.Equal(Forme.Form_base.Chart_time_z.Size, immagine.Size)
                   End Using
                   ' Save again, cancelled: the last file is not written over.
                   File.Delete(jpg)
                   Rispondi("Cancel")
                   Forme.Form_base.SalvaToolStripButton.PerformClick()
                   Assert.False(File.Exists(jpg))
               End Sub)
    End Sub

    <Fact>
    Public Sub Print_sends_the_Z_chart_to_the_printer()
        Dim cartella As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        ' Files already in the folder are counted, so only a new file counts as output from this
        ' print.
        Dim prima As Integer = If(Directory.Exists(cartella), Directory.GetFiles(cartella).Length, 0)
        Dim file_saf As String = Sinusoidi(1000)
        Esegui(Sub()
                   Apri(file_saf)
                   Rispondi("OK")
                   Forme.Form_base.StampaToolStripButton.PerformClick()
               End Sub)
        Dim limite As Date = Now.AddSeconds(30)
        ' Printing finishes outside the UI call, so the folder is polled every 500 ms for up to 30
        ' seconds.
        While Now < limite AndAlso Not (Directory.Exists(cartella) AndAlso Directory.GetFiles(cartella).Length > prima)
            Threading.Thread.Sleep(500)
        End While
        Assert.True(Directory.GetFiles(cartella).Length > prima, "no PDF in " & cartella)
    End Sub

    <Fact>
    Public Sub Gain_and_zoom_rescale_the_traces()
        Dim file_saf As String = Sinusoidi(1000)
        Esegui(Sub()
                   Apri(file_saf)
                   Dim b = Forme.Form_base
                   For Each caso In {(b.Chart_time_x, b.NumericUpDown_x_zoom), (b.Chart_time_y, b.NumericUpDown_y_zoom), (b.Chart_time_z, b.NumericUpDown_Z_zoom)}
                       Dim prima As Double = caso.Item1.Series(0).Points(5).YValues(0)
                       ' A zoom of 3 must triple the sample at index 5; it is set back to 1 so
                       ' that the next axis and later asserts see unscaled traces.
                       caso.Item2.Value = 3
                       Assert.Equal(3 * prima, caso.Item1.Series(0).Points(5).YValues(0), 1)
                       caso.Item2.Value = 1
                   Next
                   b.RadioButton4.Checked = True
                   ' With RadioButton4 the X gain is the fixed 0.1 whatever the data.
                   Assert.Equal(0.1F, auto_gain_x(CInt(N_samples), Table))
                   b.RadioButton1.Checked = True
                   ' With RadioButton1 the gain is 20000 over the peak-to-peak range of row 0 of
                   ' Table, taken over indices 1 to 998 only.
                   Assert.Equal(20000 / (Enumerable.Range(1, 998).Max(Function(i) Table(0, i)) - Enumerable.Range(1, 998).Min(Function(i) Table(0, i))), auto_gain_x(CInt(N_samples), Table), 3)
               End Sub)
    End Sub

    <Fact>
    Public Sub Evaluate_Spectrum_peaks_at_each_axis_sine_and_EXIT_hides_the_window()
        ' With 4096 samples the bins are 500 / 4096 ≈ 0.122 Hz apart. For example, 20 Hz falls
        ' near bin 163.84, and bin 164 gives 20.02, which rounds to 20.
        Dim file_saf As String = Sinusoidi(4096)
        Esegui(Sub()
                   Apri(file_saf)
                   Clicca(Forme.Form_base.SPETTRO)
                   Dim s = Forme.Form_Spettro
                   Dim picchi As New List(Of Double)
                   For Each asse In {s.RadioButton_x, s.RadioButton_y, s.RadioButton_z}
                       asse.Checked = True
                       Clicca(s.Button_evaluate)
                       ' N_spettro is read after each evaluation as the index of the series just
                       ' drawn.
                       picchi.Add(Picco(s.Chart_centrale.Series(N_spettro)))
                   Next
                   ' X carries 20 Hz, Y 50 Hz, Z 80 Hz; bins are 500 / 4096 Hz apart.
                   Assert.Equal({20.0, 50.0, 80.0}, picchi.Select(Function(f) Math.Round(f)))
                   ' Past 32 spectra the chart must be cleaned first.
                   N_spettro = 32
                   ' N_spettro is set to 32 by hand to reach the limit without drawing 32 spectra.
                   Clicca(s.Button_evaluate)
                   Assert.Equal({"Clear Chart to Proceed"}, Messaggi)
                   Clicca(s.Button_clean)
                   Clicca(s.Button_evaluate)
                   ' Cleaning resets the count, so the next evaluation is spectrum 1 and fills
                   ' series 1.
                   Assert.Equal(1, N_spettro)
                   Assert.NotEmpty(s.Chart_centrale.Series(1).Points)
                   Clicca(s.Button1)
                   Assert.False(s.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Exit_writes_init_txt_for_the_next_start()
        Esegui(Sub()
                   ore = 0 : minuti = 4 : secondi = 5 : Fs = 250
                   ' The values are saved, then overwritten with others, so that leggi_init can
                   ' only pass by reading them back from the file.
                   save_init()
                   ore = 9 : minuti = 9 : secondi = 9 : Fs = 0
                   leggi_init()
                   ' The file is deleted before the assert, so a failure does not leave it to
                   ' change the next start.
                   File.Delete(Path.Combine(Path.GetDirectoryName(GetType(Form_base).Assembly.Location), "init.txt"))
                   Assert.Equal({0, 4, 5, 250}, {ore, minuti, secondi, Fs})
                   ' The 500 Hz rate is restored for the tests that follow.
                   Fs = 500
               End Sub)
    End Sub
End Class
