''' <summary>HVSR: filters, window selection, END, Chi Square, Redraw and the SESAME checks.</summary>
Public Class Hvsr

    ' Horizontal axes: a sine on bin 262 of a 16384-sample window (8.0 Hz) over noise; vertical axis:
    ' a stronger noise only. 49152 samples give three windows of 16384.
    Private Shared ReadOnly registrazione As String = Registra()

    ''' <summary>
    ''' The fixed seed makes the noise, and so every spectrum and HVSR value, the same on each run;
    ''' the columns are V, N, E as ScriviSaf writes them.
    ''' </summary>
    Private Shared Function Registra() As String
        Dim caso As New Random(7)
        ' Bin 262 of 16384 at 500 Hz is 262 × 500 / 16384 ≈ 7.995 Hz; sine and cosine put that
        ' frequency on both horizontal axes.
        Return ScriviSaf(49152, Function(i) {300 * (caso.NextDouble() - 0.5), 1000 * Math.Sin(2 * Math.PI * 262 * i / 16384) + 100 * (caso.NextDouble() - 0.5), 1000 * Math.Cos(2 * Math.PI * 262 * i / 16384) + 100 * (caso.NextDouble() - 0.5)})
    End Function

    ''' <summary>Open, PROCESSING, then HVSR and the filters' button: the window selection is up.</summary>
    Private Shared Sub Selezione()
        Apri(registrazione)
        Clicca(Forme.Form_base.SPETTRO)
        DiNuovo()
    End Sub

    ''' <summary>HVSR and the filters' button on the spectrum window, which leaves the time charts free.</summary>
    Private Shared Sub DiNuovo()
        Clicca(Forme.Form_Spettro.Button_HVSR)
        Clicca(Forme.form_HVSR.Button_sel_settori)
        Assert.True(Forme.Form_base.GroupBox_settori.Visible)
        Assert.False(Forme.Form_Spettro.Visible)
    End Sub

    <Fact>
    Public Sub End_computes_the_HVSR_peaking_at_the_horizontal_sine()
        Esegui(Sub()
                   Selezione()
                   Clicca(Forme.Form_base.Button_Fine_sel_settori)
                   Dim s = Forme.Form_Spettro
                   Assert.Equal("3", s.Label_num_finestre.Text)
                   ' Series 0 is the mean curve and the other three are one per window, whose
                   ' colours are checked after Redraw.
                   Assert.Equal(4, s.Chart_HVSR.Series.Count)
                   ' Precision 0 compares values rounded to whole hertz, so the 7.995 Hz peak
                   ' counts as 8, in the HVSR and in the x spectrum alike.
                   Assert.Equal(8, Picco(s.Chart_HVSR.Series(0)), 0)
                   Assert.Equal(8, Picco(s.Chart_Spettri_XYZ.Series(0)), 0)
                   ' Redraw with another maximum frequency and full opacity gives the same mean curve.
                   Dim massimo As Double = s.Chart_HVSR.Series(0).Points.Max(Function(p) p.YValues(0))
                   s.NumericUpDown_HVSR.Value = 60
                   s.NumericUpDown_opacita.Value = 100
                   ' Button2 redraws; the new maximum frequency and opacity must change only the x
                   ' range and the window curves, not the mean curve's height.
                   Clicca(s.Button2)
                   Assert.Equal(60, s.Chart_HVSR.ChartAreas(0).AxisX.Maximum)
                   Assert.Equal(massimo, s.Chart_HVSR.Series(0).Points.Max(Function(p) p.YValues(0)), 3)
                   Assert.Equal(60, s.Chart_HVSR.Series(0).Points.Last().XValue, 0)
                   ' Opacity 100 gives each window curve alpha 255.
                   Assert.Equal({255, 255, 255}, s.Chart_HVSR.Series.Skip(1).Select(Function(c) CInt(c.Color.A)))
                   ' EXIT, then PROCESSING again: the spectrum window is up and usable.
                   Clicca(s.Button1)
                   Clicca(Forme.Form_base.SPETTRO)
                   Assert.True(s.Visible AndAlso s.Enabled AndAlso s.Button_evaluate.Enabled)
                   s.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub A_window_left_out_is_not_cut_into_pieces()
        Esegui(Sub()
                   Selezione()
                   ' What a drag from sample 20000 to 25000 leaves in the cursor handler.
                   iniz_area(0) = 20000 : fine_area(0) = 25000
                   Rispondi("OK")
                   Clicca(Forme.Form_base.Button_ok_sel_settore)
                   Clicca(Forme.Form_base.Button_Fine_sel_settori)
                   Assert.Equal(2, N_sub_pezzi)
                   ' Each segment is copied from the filtered rows of Table_f, x from row 0 and z
                   ' from row 2, starting at the first sample of its piece.
                   Assert.Equal(Table_f(0, 0), settori_per_spettro_x(0, 0))
                   Assert.Equal(Table_f(0, 25000), settori_per_spettro_x(1, 0))
                   ' The second z segment's last sample lies 16383 on from its start at 25000.
                   Assert.Equal(Table_f(2, 25000 + 16383), settori_per_spettro_z(1, 16383))
                   ' Opening the file again leaves no window marked.
                   Selezione()
                   Clicca(Forme.Form_base.Button_Fine_sel_settori)
                   Assert.Equal(3, N_sub_pezzi)
                   ' Overlapping windows, 1000-20000 and 5000-30000: the piece between them is
                   ' negative and gives no segment; the 19152 samples after them give one.
                   DiNuovo()
                   Rispondi("OK", "OK")
                   iniz_area(0) = 1000 : fine_area(0) = 20000
                   Clicca(Forme.Form_base.Button_ok_sel_settore)
                   iniz_area(1) = 5000 : fine_area(1) = 30000
                   Clicca(Forme.Form_base.Button_ok_sel_settore)
                   Clicca(Forme.Form_base.Button_Fine_sel_settori)
                   Assert.Equal(1, N_sub_pezzi)
                   ' The one segment starts where the later mark ends, at 30000.
                   Assert.Equal(Table_f(0, 30000), settori_per_spettro_x(0, 0))
                   Forme.Form_Spettro.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub Window_selection_takes_17_windows_and_Reset_All_clears_them()
        Esegui(Sub()
                   Dim b = Forme.Form_base
                   b.GroupBox_settori.Visible = True
                   Clicca(b.Button_RS_settori)
                   Dim punti As Integer = b.Chart_time_z.Series(0).Points.Count
                   ' Nineteen OKs cover 18 clicks plus one more message box; after 17 windows the
                   ' 18th click must be refused with Max Number Reached.
                   Rispondi(Enumerable.Repeat(Of Object)("OK", 19).ToArray())
                   For k As Integer = 1 To 18
                       Clicca(b.Button_ok_sel_settore)
                   Next
                   Assert.Equal(17, N_settore)
                   Assert.Equal("Max Number Reached", Messaggi.Last())
                   ' Series 17 holds two points once 17 windows are marked and none after Reset
                   ' All.
                   Assert.Equal(2, b.Chart_time_x.Series(17).Points.Count)
                   Clicca(b.Button_RS_settori)
                   Assert.Equal(0, N_settore)
                   Assert.Equal(0, b.Chart_time_x.Series(17).Points.Count)
                   ' Reset All clears only the window marks and leaves the recording on the z
                   ' chart as it was.
                   Assert.Equal(punti, b.Chart_time_z.Series(0).Points.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub Chi_Square_leaves_a_window_out_of_the_mean()
        Esegui(Sub()
                   Selezione()
                   Clicca(Forme.Form_base.Button_Fine_sel_settori)
                   ' The mean is copied before Chi Square so the change from leaving a window out
                   ' can be seen.
                   Dim prima As Single() = CType(HVm.Clone(), Single())
                   Clicca(Forme.Form_Spettro.Button3)
                   Dim c = Forme.Form_chi
                   Assert.Equal(4, c.Chart_chi.Series(0).Points.Count)
                   ' Ticking window 1's check box and applying with Button1 leaves it out, so two
                   ' windows remain.
                   CheckBox_settori(1).Checked = True
                   Clicca(c.Button1)
                   c.Close()
                   Assert.Equal(2, N_sub_pezzi_pulito)
                   Assert.Equal("2", Forme.Form_Spettro.Label_num_finestre.Text)
                   Assert.NotEqual(prima(300), HVm(300))
                   ' At bin 300 the new mean is that of windows 0 and 2 only, to three decimals.
                   Assert.Equal((HV(0, 300) + HV(2, 300)) / 2, HVm(300), 3)
                   ' A new END, from the result's HVSR button, leaves no window out.
                   DiNuovo()
                   Clicca(Forme.Form_base.Button_Fine_sel_settori)
                   Assert.Equal("3", Forme.Form_Spettro.Label_num_finestre.Text)
                   Assert.Equal((HV(0, 300) + HV(1, 300) + HV(2, 300)) / 3, HVm(300), 3)
                   Forme.Form_Spettro.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub SESAME_Verify_gives_the_verdict_on_f0()
        Esegui(Sub()
                   Selezione()
                   Clicca(Forme.Form_base.Button_Fine_sel_settori)
                   Dim s = Forme.Form_Spettro
                   ' Criterion 3 looks at 0.5 f0 to 2 f0: the 8 Hz peak is in that band for f0 = 8, not for 32.
                   Dim verde = Drawing.Color.Green, rosso = Drawing.Color.Red
                   ' Each case gives f0, the expected report text and the colours of check boxes 1
                   ' and 3: f0 = 32 passes both, 8 fails check 3, 0.2 fails check 1.
                   For Each caso In {(32.0F, "SESAME Conditions Satisfied", verde, verde), (8.0F, "SESAME Conditions Not Satisfied", verde, rosso), (0.2F, "SESAME Conditions Not Satisfied", rosso, verde)}
                       f0 = caso.Item1
                       Clicca(s.Button_SESAME_verify)
                       Assert.Equal(caso.Item2, Forme.Form_HVSR_resoconto.Label_sesame.Text)
                       Assert.True(Forme.Form_HVSR_resoconto.Visible)
                       Assert.Equal({caso.Item3, caso.Item4}, {Forme.Form_SESAME_Cond.CheckBox1.BackColor, Forme.Form_SESAME_Cond.CheckBox3.BackColor})
                   Next
                   ' Button1 on the report brings up the conditions form.
                   Clicca(Forme.Form_HVSR_resoconto.Button1)
                   Assert.True(Forme.Form_SESAME_Cond.Visible)
                   Forme.Form_SESAME_Cond.Close()
                   Forme.Form_HVSR_resoconto.Close()
                   s.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub HVSR_without_a_file_says_No_File()
        Esegui(Sub()
                   ' With N_samples at 0 the filters' button must stop with the No File ! message
                   ' alone.
                   N_samples = 0
                   Forme.form_HVSR.Show()
                   Clicca(Forme.form_HVSR.Button_sel_settori)
                   Assert.Equal({"No File !"}, Messaggi)
                   Forme.Form_Spettro.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub Each_filter_choice_fills_Table_f()
        ' At 500 Hz, 3000 samples hold six periods of the 1 Hz sine; measuring only the last 500
        ' leaves out the filters' start-up.
        Const n As Integer = 3000
        Dim ampiezza = Function(riga As Integer) Enumerable.Range(n - 500, 500).Max(Function(k) Math.Abs(Table_f(riga, k)))
        Esegui(Sub()
                   Dim h = Forme.form_HVSR
                   ' Row 0 a constant, row 1 a 1 Hz sine, row 2 a 100 Hz sine, at 500 Hz.
                   For Each caso In {(False, h.RadioButton_LP_no), (True, h.RadioButton_LP_no), (False, h.RadioButton_LP_10), (False, h.RadioButton_LP_50), (True, h.RadioButton_LP_10), (True, h.RadioButton_LP_50)}
                       N_samples = n
                       ' Table gets columns 0 to n, one more than N_samples, and the loop below
                       ' fills them all.
                       ReDim Table(3, n)
                       For k As Integer = 0 To n
                           Table(0, k) = 100 : Table(1, k) = CSng(100 * Math.Sin(2 * Math.PI * k / 500)) : Table(2, k) = CSng(100 * Math.Sin(2 * Math.PI * 100 * k / 500))
                       Next
                       h.Show()
                       ' Each case sets the high-pass box, then a low-pass choice; the filters'
                       ' button then fills Table_f from Table.
                       h.CheckBox_HP.Checked = caso.Item1
                       caso.Item2.Checked = True
                       Clicca(h.Button_sel_settori)
                       Dim passa_basso As Boolean = caso.Item2 IsNot h.RadioButton_LP_no
                       ' The high-pass takes row 0's constant 100 down to at most 1; without it
                       ' the constant stays near 100.
                       Assert.InRange(ampiezza(0), If(caso.Item1, 0, 95), If(caso.Item1, 1, 105))
                       ' The 1 Hz sine keeps at least 60 of its 100 through the high-pass, and at
                       ' least 95 without it.
                       Assert.InRange(ampiezza(1), If(caso.Item1, 60, 95), 105)
                       ' Either low-pass, 10 or 50 Hz, must cut row 2's 100 Hz sine under 5.
                       Assert.InRange(ampiezza(2), 0, If(passa_basso, 5, 105))
                       ' At 500 Hz the 100 Hz samples reach sin 72 degrees, 95% of the amplitude.
                       If Not passa_basso Then Assert.InRange(ampiezza(2), 90, 100)
                   Next
               End Sub)
    End Sub
End Class
