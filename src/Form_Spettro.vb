' Computes and plots magnitude spectra of the shared sample table `Table` and hands off to the
' HVSR, chi_quadro and SESAME routines and their forms. On load it sets up two charts: a central
' frequency chart whose Y axis runs from 0 to 100, and a small time chart of one trace. The
' evaluate, old and 3D buttons each scale a spectrum of the selected trace so its peak reaches
' 100, then add it as a coloured series. Much of the state is program-wide: N_samples, Fs, Table,
' N_spettro, graph_ampl_x, graph_ampl_y and the HVSR settings are read and written here, and
' several handlers shorten N_samples in place. Button_clean_Click creates the spectrum series
' slots and N_spettro counts them, so at most 32 spectra stack before the chart must be cleared.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System
Imports System.Math
Imports System.Object
Public Class Form_Spettro

    ''' <summary>
    ''' Runs once when the form opens. The spectrum X axis spans 0 (linear) or 0.01 (log) up to
    ''' Fs/2, and Y spans 0 to 100, so every spectrum added later is scaled into that range.
    ''' </summary>
    Private Sub Form_Spettro_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        opacita = 50
        max_freq_HVSR = Fs / 4
        ' Assigning Value raises NumericUpDown_opacita_ValueChanged when the value differs, which
        ' copies it straight back into opacita.
        NumericUpDown_opacita.Value = opacita
        ' Maximum is set before Value because a NumericUpDown throws when Value exceeds Maximum.
        ' Setting Value then raises NumericUpDown_HVSR_ValueChanged, which stores max_freq_HVSR
        ' again as a rounded integer, e.g. Fs/4 = 12.5 becomes 12.
        NumericUpDown_HVSR.Maximum = max_freq_HVSR
        NumericUpDown_HVSR.Value = max_freq_HVSR
        Chart_centrale.ChartAreas(0).Area3DStyle.Enable3D = False
        Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Interval = -1
        Chart_centrale.ChartAreas(0).AxisX.Title = "Hz"
        Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2
        Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Format = "#.#"
        Chart_centrale.ChartAreas(0).AxisY.Maximum = 100
        Chart_centrale.ChartAreas(0).AxisY.Minimum = 0
        If RadioButton_lin.Checked = True Then
            Chart_centrale.ChartAreas(0).AxisX.Interval = Fs / 20
            Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Enabled = True
            Chart_centrale.ChartAreas(0).AxisX.MinorTickMark.Enabled = False
            Chart_centrale.ChartAreas(0).AxisX.MinorGrid.Enabled = False
            Chart_centrale.ChartAreas(0).AxisX.Minimum = 0
            Chart_centrale.ChartAreas(0).AxisX.IsLogarithmic = False
        Else
            ' AutoSize is the form's Boolean property here; CDbl turns False into 0, which the
            ' chart treats as automatic interval spacing.
            Chart_centrale.ChartAreas(0).AxisX.Interval = CDbl(AutoSize)
            Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Enabled = True
            Chart_centrale.ChartAreas(0).AxisX.MinorTickMark.Enabled = True
            Chart_centrale.ChartAreas(0).AxisX.MinorGrid.Enabled = True
            Chart_centrale.ChartAreas(0).AxisX.Minimum = 0.01
            Chart_centrale.ChartAreas(0).AxisX.IsLogarithmic = True
            Chart_centrale.ChartAreas(0).AxisX.LogarithmBase = 10
        End If


        Chart_centrale.ChartAreas(0).AxisX.MajorGrid.LineColor = System.Drawing.Color.LightGray
        Chart_centrale.ChartAreas(0).AxisY.MajorGrid.LineColor = System.Drawing.Color.LightGray
        Chart_centrale.ChartAreas(0).AxisX.MinorGrid.LineColor = System.Drawing.Color.LightGray
        Chart_centrale.ChartAreas(0).AxisY.MinorGrid.LineColor = System.Drawing.Color.LightGray
        ' Series 0 is drawn white with one point at (1,1). N_spettro is incremented before each
        ' use, so spectra go into series 1 and up and never into this one.
        Chart_centrale.Series(0).Color = System.Drawing.Color.White
        Chart_centrale.Series(0).Points.AddXY(1, 1)
        Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Interval = -1
        Chart_centrale.ChartAreas(0).CursorX.Interval = 0.001
        Chart_centrale.ChartAreas(0).AxisX.Title = "Hz"
        Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2
        Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Format = "#.#"
        Chart_centrale.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Line
        Chart_centrale.ChartAreas(0).AxisY.Maximum = 100
        Chart_centrale.ChartAreas(0).AxisY.Minimum = 0


        ' The time chart's X axis counts samples, not seconds, and the trace is multiplied by
        ' graph_ampl_x before it is drawn against the fixed ±10000 range.
        Chart_tempo_piccolo.ChartAreas(0).AxisX.Maximum = N_samples
        Chart_tempo_piccolo.ChartAreas(0).AxisX.Minimum = 0
        Chart_tempo_piccolo.ChartAreas(0).AxisY.Maximum = 10000
        Chart_tempo_piccolo.ChartAreas(0).AxisY.Minimum = -10000

        Chart_tempo_piccolo.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        Chart_tempo_piccolo.Series(0).Color = System.Drawing.Color.Black



        ' With no samples loaded the form stops here, leaving the time chart empty and
        ' setta_grafici_HVSR uncalled.
        If N_samples = 0 Then Exit Sub



        gain = 0
        auto_gain_x(N_samples, Table)
        ' Thins the plot to about 10000 points. For example, 25000 samples give Int(2.5)+1 = 3, so
        ' every third sample is drawn; 5000 samples give a step of 1. The radio-button handlers
        ' reuse this step.
        incr_graph_temp = Int(N_samples / 10000) + 1
        For i = 0 To (N_samples - 1) Step incr_graph_temp

            Chart_tempo_piccolo.Series(0).Points.AddXY(i, Table(0, i) * graph_ampl_x)

        Next i


        setta_grafici_HVSR()


    End Sub



    ''' <summary>
    ''' Computes one spectrum of the selected trace with calcola_spettro, keeps its magnitudes from
    ''' bin 1 up to N_samples/2-1, and adds them to the next free series of Chart_centrale.
    ''' </summary>
    Private Sub Button_evaluate_Click(sender As Object, e As EventArgs) Handles Button_evaluate.Click
        Dim potenza As Long
        Dim responso As MsgBoxResult


        Chart_tempo_piccolo.Visible = True
        GroupBox_sceltaasse.Visible = True
        GroupBox_lin_log.Visible = True
        Me.Cursor = Cursors.Hand
        ' Label_acc_vel is shown only for the "mems" and "accelerometer" sensor types.
        If sensor_type = "mems" Or sensor_type = "accelerometer" Then
            Label_acc_vel.Visible = True
        Else
            Label_acc_vel.Visible = False
        End If
        Chart_centrale.Visible = True
        Chart_HVSR.Visible = False
        Chart_Spettri_XYZ.Visible = False









        If (N_samples = 0) Then Exit Sub
        ' Series index for this spectrum; it starts at 1 after Button_clean_Click or
        ' Button_HVSR_Click sets it to 0.
        N_spettro = N_spettro + 1

        If N_spettro > 32 Then
            ' The reply is not examined, so both buttons just return. N_spettro stays above 32
            ' until it is reset, and every later click stops here.
            responso = MsgBox("Clear Chart to Proceed", MsgBoxStyle.YesNo)

            Exit Sub

        End If

        Label_messaggio.Visible = True
        Label_messaggio.Text = "WAIT..."

        ' Lets the "WAIT..." label repaint before the spectrum is computed on the UI thread.
        Application.DoEvents()
        ' Red, blue and green mark traces 0, 1 and 2. If no axis button is checked,
        ' traccia_spettro keeps its previous value.
        If RadioButton_x.Checked Then
            traccia_spettro = 0
            Chart_centrale.Series(N_spettro).Color = System.Drawing.Color.Red
        ElseIf RadioButton_y.Checked Then
            traccia_spettro = 1
            Chart_centrale.Series(N_spettro).Color = System.Drawing.Color.Blue
        ElseIf RadioButton_z.Checked Then
            traccia_spettro = 2
            Chart_centrale.Series(N_spettro).Color = System.Drawing.Color.Green
        End If

        ' Rounds N_samples down to a power of two and writes it back globally. For example, 3000
        ' stops at 2^12 = 4096 > 3000 and gives 2048, while exactly 4096 gives 4096. From 2^20
        ' upward no power exceeds it, so the value passes through unchanged to the 524288 cap
        ' below.
        For potenza = 0 To 20
            If ((2 ^ potenza > N_samples)) Then
                N_samples = 2 ^ (potenza - 1)
                Exit For
            End If

        Next potenza
        ' 524288 is 2^19, so the capped length is still a power of two. The cap also persists in
        ' N_samples for every later handler.
        If N_samples > 524288 Then
            N_samples = 524288
            responso = MsgBox("Signal too long, SDpectrum reduced to first 524288 samples", MsgBoxStyle.OkOnly)
        End If
        Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2
        ' ReDim without Preserve zeroes all three arrays, so X_s(0) stays 0 because the magnitude
        ' loop starts at 1.
        ReDim Re(N_samples), Im(N_samples), X_s(N_samples)
        For potenza = 0 To N_samples - 1
            ' Only the first N_samples values of the chosen trace are loaded, and Im is zeroed
            ' before each call.
            Re(potenza) = Table(traccia_spettro, potenza)
            Im(potenza) = 0
        Next

        ' The loops below read Re and Im back as this call's output.
        calcola_spettro(inverse_FFT, Re, Im, N_samples)


        ' Shifts both arrays down one place, so index p now holds what calcola_spettro left at
        ' p+1. Afterwards index 0 holds the value that was at index 1.
        For potenza = 0 To N_samples / 2 - 1
            Re(potenza) = Re(potenza + 1)
            Im(potenza) = Im(potenza + 1)
        Next potenza

        For potenza = 1 To N_samples / 2 - 1
            X_s(potenza) = Sqrt(Re(potenza) ^ 2 + Im(potenza) ^ 2)
        Next potenza
        Dim max As Single = 0
        Dim min As Single = 0
        ' This is the first index searched for the peak, converted from the axis minimum in Hz. It
        ' is 0 on the linear axis. On a log axis at 0.1 Hz with N_samples 2048 and Fs 200,
        ' 0.1*2048/200 = 1.024, which rounds to 1.
        Dim I0 As Integer = Chart_centrale.ChartAreas(0).AxisX.Minimum * N_samples / Fs
        For potenza = I0 To N_samples / 2 - 1
            If (X_s(potenza) > max) Then
                max = X_s(potenza)
            End If
            If (X_s(potenza) < min) Then
                min = X_s(potenza)
            End If
        Next
        ' The magnitudes are square roots and min starts at 0, so min stays 0 and the peak maps to
        ' 100. For example, a peak of 50 gives a factor of 100/50 = 2. An all-zero spectrum keeps
        ' a factor of 1 and avoids dividing by zero.
        If max = min Then
            graph_ampl_y = 1
        Else
            graph_ampl_y = (Chart_centrale.ChartAreas(0).AxisY.Maximum / (max - min))
        End If

        ' Index p is plotted at p*Fs/N_samples Hz. With N_samples 2048, index 1024 would be Fs/2,
        ' and the last point drawn is index 1023.
        For potenza = 1 To N_samples / 2 - 1
            '           ( frequenza                    ,       valore)
            Chart_centrale.Series(N_spettro).Points.AddXY((potenza * Fs) / N_samples, (graph_ampl_y * X_s(potenza)))
        Next
        Label_messaggio.Visible = False



    End Sub
    ''' <summary>
    ''' Closes the spectrum view. It re-enables Button_HVSR and the base form's acquisition group,
    ''' hides this form and the report form, and clears ripeti_HVSR.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Button_HVSR.Enabled = True
        Form_base.GroupBox_ACQ.Enabled = True
        Me.Hide()
        Form_HVSR_resoconto.Hide()
        ripeti_HVSR = False
    End Sub

    ''' <summary>
    ''' Removes all series from both charts and rebuilds 33 black FastLine slots, indices 0 to 32.
    ''' This gives series 0 as the white placeholder and series 1 to 32 for spectra, matching the
    ''' limit of 32 in the evaluate and old handlers.
    ''' </summary>
    Private Sub Button_clean_Click(sender As Object, e As EventArgs) Handles Button_clean.Click
        Dim cont As Integer

        Chart_centrale.Series.Clear()
        Chart_HVSR.Series.Clear()


        N_spettro = 0
        For cont = 0 To 32
            ' The Integer index becomes the series name ("0" to "32"); later code addresses the
            ' series by position.
            Chart_centrale.Series.Add(New Series(cont))
            Chart_centrale.Series(cont).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            Chart_centrale.Series(cont).Color = System.Drawing.Color.Black
            Chart_centrale.Series(cont).BorderWidth = 1
        Next cont


        Chart_centrale.ChartAreas(0).Area3DStyle.Enable3D = False
        Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Interval = -1
        Chart_centrale.ChartAreas(0).AxisX.Title = "Hz"
        Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2

        Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Format = "#.#"
        Chart_centrale.ChartAreas(0).AxisY.Maximum = 100
        Chart_centrale.ChartAreas(0).AxisY.Minimum = 0

        If RadioButton_lin.Checked = True Then
            Chart_centrale.ChartAreas(0).AxisX.Interval = Fs / 20
            Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Enabled = True
            Chart_centrale.ChartAreas(0).AxisX.MinorTickMark.Enabled = False
            Chart_centrale.ChartAreas(0).AxisX.MinorGrid.Enabled = False
            Chart_centrale.ChartAreas(0).AxisX.Minimum = 0
            Chart_centrale.ChartAreas(0).AxisX.IsLogarithmic = False
        Else
            Chart_centrale.ChartAreas(0).AxisX.Interval = CDbl(AutoSize)
            Chart_centrale.ChartAreas(0).AxisX.LabelStyle.Enabled = True
            Chart_centrale.ChartAreas(0).AxisX.MinorTickMark.Enabled = True
            Chart_centrale.ChartAreas(0).AxisX.MinorGrid.Enabled = True
            ' The log axis starts at 0.1 Hz after a clean, as in RadioButton_log_MouseClick, not
            ' at the 0.01 used on load.
            Chart_centrale.ChartAreas(0).AxisX.Minimum = 0.1
            Chart_centrale.ChartAreas(0).AxisX.IsLogarithmic = True
            Chart_centrale.ChartAreas(0).AxisX.LogarithmBase = 10
        End If
        Chart_centrale.Series(0).Color = System.Drawing.Color.White
        Chart_centrale.Series(0).Points.AddXY(1, 1)


        Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2
        setta_grafici_HVSR()



    End Sub


    ''' <summary>
    ''' On a log axis CursorX.Position is in log10 units, so it is raised to 10 before display. For
    ''' example, 1.5 shows as 31.62 Hz. The Then branch is empty, so a linear position is shown as
    ''' it is.
    ''' </summary>
    Private Sub Chart_centrale_MouseDown(sender As Object, e As MouseEventArgs) Handles Chart_centrale.MouseDown

        Dim f As Single
        f = Chart_centrale.ChartAreas(0).CursorX.Position

        If RadioButton_lin.Checked = True Then Else f = 10 ^ f

        Label_freq_spettro.Text = Format(f, "f") + " Hz"

    End Sub

    ''' <summary>
    ''' Redraws the time chart with trace 1 using graph_ampl_x as it stands after auto_gain_x, and
    ''' the step computed on load.
    ''' </summary>
    Private Sub RadioButton_y_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_y.CheckedChanged
        If RadioButton_y.Checked = True Then


            Chart_tempo_piccolo.Series(0).Points.Clear()

            gain = 0
            auto_gain_x(N_samples, Table)
            For i = 0 To (N_samples - 1) Step incr_graph_temp

                Chart_tempo_piccolo.Series(0).Points.AddXY(i, Table(1, i) * graph_ampl_x)

            Next i

        End If
    End Sub

    ''' <summary>
    ''' Same as the Y handler but draws trace 2; gain is zeroed before auto_gain_x is called.
    ''' </summary>
    Private Sub RadioButton_z_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_z.CheckedChanged
        If RadioButton_z.Checked = True Then


            Chart_tempo_piccolo.Series(0).Points.Clear()

            gain = 0
            auto_gain_x(N_samples, Table)
            For i = 0 To (N_samples - 1) Step incr_graph_temp

                Chart_tempo_piccolo.Series(0).Points.AddXY(i, Table(2, i) * graph_ampl_x)

            Next i

        End If

    End Sub

    ''' <summary>
    ''' Fires on a mouse click rather than CheckedChanged, so it redraws even when X was already
    ''' checked. Unlike the Y and Z handlers, it stores the return value of auto_gain_x in
    ''' graph_ampl_x.
    ''' </summary>
    Private Sub RadioButton_x_MouseClick(sender As Object, e As MouseEventArgs) Handles RadioButton_x.MouseClick
        If RadioButton_x.Checked = True Then

            Chart_tempo_piccolo.Series(0).Points.Clear()

            gain = 0
            graph_ampl_x = auto_gain_x(N_samples, Table)
            For i = 0 To (N_samples - 1) Step incr_graph_temp

                Chart_tempo_piccolo.Series(0).Points.AddXY(i, Table(0, i) * graph_ampl_x)

            Next i

        End If
    End Sub

    ''' <summary>
    ''' Alternative spectrum path. calcola_spettro_old fills X_s for the chosen trace, and bins 1 to
    ''' N_samples/2 inclusive are plotted with the same peak-to-100 scaling.
    ''' </summary>
    Private Sub Button_old_Click(sender As Object, e As EventArgs) Handles Button_old.Click
        Dim responso As MsgBoxResult
        Dim potenza As Integer


        ' The 16384 cap is written to the shared N_samples, so later handlers also see the shorter
        ' length.
        If N_samples > 16384 Then N_samples = 16384


        If (N_samples = 0) Then Exit Sub
        N_spettro = N_spettro + 1

        If N_spettro > 32 Then
            responso = MsgBox("Clear Chart to Proceed", MsgBoxStyle.YesNo)

            Exit Sub

        End If

        Label_messaggio.Visible = True
        Label_messaggio.Text = "WAIT..."


        If RadioButton_x.Checked Then
            traccia_spettro = 0

            Chart_centrale.Series(N_spettro).Color = System.Drawing.Color.Red
        ElseIf RadioButton_y.Checked Then
            traccia_spettro = 1

            Chart_centrale.Series(N_spettro).Color = System.Drawing.Color.Blue
        ElseIf RadioButton_z.Checked Then
            traccia_spettro = 2

            Chart_centrale.Series(N_spettro).Color = System.Drawing.Color.Green
        End If
        Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2
        ' X_s is cleared to N_samples+1 entries before calcola_spettro_old runs; the loops below
        ' read it as that call's output.
        ReDim X_s(N_samples)
        calcola_spettro_old(traccia_spettro, N_samples)


        Dim max As Single = 0
        Dim min As Single = 0
        For potenza = 1 To N_samples / 2
            If (X_s(potenza) > max) Then
                max = X_s(potenza)
            End If
            If (X_s(potenza) < min) Then
                min = X_s(potenza)
            End If
        Next
        If max = min Then
            graph_ampl_y = 1
        Else
            graph_ampl_y = (Chart_centrale.ChartAreas(0).AxisY.Maximum / (max - min))
        End If


        For potenza = 1 To N_samples / 2
            '           ( frequenza                    ,       valore)
            Chart_centrale.Series(N_spettro).Points.AddXY((potenza * Fs) / N_samples, (graph_ampl_y * X_s(potenza)))
        Next
        Label_messaggio.Visible = False

    End Sub

    ''' <summary>
    ''' Switches the spectrum X axis back to linear, from 0 to Fs/2, with a major interval of Fs/20,
    ''' giving ten divisions.
    ''' </summary>
    Private Sub RadioButton_lin_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_lin.CheckedChanged
        If RadioButton_lin.Checked = True Then


            Chart_centrale.ChartAreas(0).AxisX.Interval = Fs / 20
            Chart_centrale.ChartAreas(0).AxisX.MinorTickMark.Enabled = False
            Chart_centrale.ChartAreas(0).AxisX.MinorGrid.Enabled = False

            Chart_centrale.ChartAreas(0).AxisX.IsLogarithmic = False


            Chart_centrale.ChartAreas(0).AxisX.Minimum = 0
            Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2

        End If
    End Sub

    ''' <summary>
    ''' Draws a 3D view of 17 consecutive blocks of the selected trace, one spectrum per series 0 to
    ''' 16, each scaled so its own peak reaches 100.
    ''' </summary>
    Private Sub Button_3D_Click(sender As Object, e As EventArgs) Handles Button_3D.Click
        Dim cont, potenza As Integer
        Dim max, min As Single


        If (N_samples = 0) Then Exit Sub


        Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2
        Chart_centrale.ChartAreas(0).Area3DStyle.Enable3D = True
        ' A large point depth and gap depth spread the series apart along the depth axis, so each
        ' block appears as its own ribbon.
        Chart_centrale.ChartAreas(0).Area3DStyle.PointDepth = 1000
        Chart_centrale.ChartAreas(0).Area3DStyle.PointGapDepth = 1000
        Chart_centrale.ChartAreas(0).Area3DStyle.Inclination = 50
        Chart_centrale.ChartAreas(0).Area3DStyle.Rotation = 30
        Chart_centrale.ChartAreas(0).Area3DStyle.Perspective = 0
        Chart_centrale.ChartAreas(0).Area3DStyle.IsRightAngleAxes = False
        Chart_centrale.ChartAreas(0).Area3DStyle.LightStyle = CType(-1, LightStyle)
        ' Clears series 0 to 31; series 32 keeps any points it had.
        For cont = 0 To 31
            Chart_centrale.Series(cont).Points.Clear()
        Next cont


        ReDim Re(N_samples), Im(N_samples)


        ' Block cont reads samples from cont*N_samples onward. For example, with N_samples 1024,
        ' block 3 starts at sample 3072. Table must therefore hold about 17*N_samples samples of
        ' that trace.
        For cont = 0 To 16

            If RadioButton_x.Checked Then
                traccia_spettro = 0

                Chart_centrale.Series(cont).Color = System.Drawing.Color.Red
            ElseIf RadioButton_y.Checked Then
                traccia_spettro = 1
                Chart_centrale.Series(cont).Color = System.Drawing.Color.Blue
            ElseIf RadioButton_z.Checked Then
                traccia_spettro = 2
                Chart_centrale.Series(cont).Color = System.Drawing.Color.Green
            End If
            Chart_centrale.Series(cont).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            Chart_centrale.Series(cont).BorderWidth = 1
            ' The inclusive bound loads N_samples+1 values, which fits the N_samples+1 entries
            ' that ReDim gives Re and Im.
            For potenza = 0 To N_samples
                Re(potenza) = Table(traccia_spettro, (potenza + cont * N_samples))
                Im(potenza) = 0
            Next
            calcola_spettro(inverse_FFT, Re, Im, N_samples)
            ' This shift starts at index 1, unlike the evaluate handler, so index 0 keeps its
            ' original value.
            For potenza = 1 To N_samples / 2
                Re(potenza) = Re(potenza + 1)
                Im(potenza) = Im(potenza + 1)
            Next potenza

            For potenza = 1 To N_samples / 2
                X_s(potenza) = Sqrt(Re(potenza) ^ 2 + Im(potenza) ^ 2)
            Next potenza
            max = 0
            min = 0
            For potenza = 1 To N_samples / 2
                If (X_s(potenza) > max) Then
                    max = X_s(potenza)
                End If
                If (X_s(potenza) < min) Then
                    min = X_s(potenza)
                End If
            Next
            If max = min Then
                graph_ampl_y = 1
            Else
                graph_ampl_y = (Chart_centrale.ChartAreas(0).AxisY.Maximum / (max - min))
            End If

            For potenza = 1 To N_samples / 2
                '           ( frequenza                    ,       valore)
                Chart_centrale.Series(cont).Points.AddXY((potenza * Fs) / N_samples, (graph_ampl_y * X_s(potenza)))
            Next
            ' Lets each block's ribbon appear before the next FFT starts.
            Application.DoEvents()
        Next

    End Sub

    ''' <summary>
    ''' Switches the spectrum X axis to base-10 logarithmic from 0.1 Hz to Fs/2, with minor ticks
    ''' and grid turned on. It is handled on MouseClick, like the X button.
    ''' </summary>
    Private Sub RadioButton_log_MouseClick(sender As Object, e As MouseEventArgs) Handles RadioButton_log.MouseClick


        If RadioButton_log.Checked = True Then


            Chart_centrale.ChartAreas(0).AxisX.Interval = CDbl(AutoSize)

            Chart_centrale.ChartAreas(0).AxisX.MinorTickMark.Enabled = True
            Chart_centrale.ChartAreas(0).AxisX.MinorGrid.Enabled = True

            Chart_centrale.ChartAreas(0).AxisX.Minimum = 0.1

            Chart_centrale.ChartAreas(0).AxisX.IsLogarithmic = True
            Chart_centrale.ChartAreas(0).AxisX.LogarithmBase = 10
            Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2

        End If


    End Sub

    ''' <summary>
    ''' Closes or hides the HVSR report, settings, chi_quadro and SESAME forms before the graphs are
    ''' rebuilt. It also resets N_spettro, so spectrum stacking restarts from series 1, and it hides
    ''' the time-trace controls while the HVSR view is shown.
    ''' </summary>
    Private Sub Button_HVSR_Click(sender As Object, e As EventArgs) Handles Button_HVSR.Click


        Form_HVSR_resoconto.Close()
        HVSR_sett.Visible = False
        Form_chi.Close()
        form_HVSR.Hide()
        Form_SESAME_Cond.Close()


        ' The button stays disabled while setta_grafici_HVSR runs and form_HVSR is shown.
        Button_HVSR.Enabled = False
        N_spettro = 0
        setta_grafici_HVSR()

        form_HVSR.Show()
        Button_HVSR.Enabled = True

        Chart_tempo_piccolo.Visible = False
        GroupBox_sceltaasse.Visible = False
        GroupBox_lin_log.Visible = False

    End Sub

    ''' <summary>
    ''' Has no Handles clause. It rounds N_samples down using &gt;=, so an exact power of two is
    ''' halved: 4096 gives 2048 here, while the evaluate handler keeps 4096.
    ''' </summary>
    Private Sub Button2_Click_2(sender As Object, e As EventArgs)
        Dim pot As Integer
        Dim HVm(), HV() As Double
        Dim Re(), Im() As Single
        For pot = 0 To 20
            If ((2 ^ pot >= N_samples)) Then
                N_samples = 2 ^ (pot - 1)
                Exit For
            End If

        Next pot

        ReDim HVm(N_samples), HV(N_samples), Re(N_samples), Im(N_samples)

    End Sub

    ''' <summary>
    ''' The HVSR cursor position is always raised to 10, so it assumes a log X axis. For example,
    ''' 0.5 shows as 3.16 Hz; the Y position is shown as it is.
    ''' </summary>
    Private Sub Chart_HVSR_MouseDown(sender As Object, e As MouseEventArgs) Handles Chart_HVSR.MouseDown
        Dim x As Single
        Dim y As Single

        x = Chart_HVSR.ChartAreas(0).CursorX.Position

        x = 10 ^ x
        y = Chart_HVSR.ChartAreas(0).CursorY.Position
        Label_freq_amp.Text = Format(x, "f") + " Hz  " + Format(y, "f")

    End Sub

    Private Sub Chart_z_MouseDown(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub Button_HVSR_MouseHover(sender As Object, e As EventArgs) Handles Button_HVSR.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button_evaluate_MouseHover(sender As Object, e As EventArgs) Handles Button_evaluate.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button_evaluate_MouseLeave(sender As Object, e As EventArgs) Handles Button_evaluate.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub


    Private Sub Button_HVSR_MouseLeave(sender As Object, e As EventArgs) Handles Button_HVSR.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub Button_clean_MouseHover(sender As Object, e As EventArgs) Handles Button_clean.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button1_MouseHover(sender As Object, e As EventArgs) Handles Button1.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Button1_HandleDestroyed(sender As Object, e As EventArgs) Handles Button1.HandleDestroyed
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub Button_clean_MouseLeave(sender As Object, e As EventArgs) Handles Button_clean.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Closes the SESAME and report forms, rebuilds the graphs and redraws the HVSR curve.
    ''' Label_num_finestre reads N_sub_pezzi_pulito after Grafico_HVSR returns.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form_SESAME_Cond.Close()
        Form_HVSR_resoconto.Close()
        setta_grafici_HVSR()

        'High resolution
        ' Grafico_HVSR adds the windows into HVm, so it starts from zero as in evaluate_HVSR.
        ReDim HVm(larghezza_settori_spettro)
        Grafico_HVSR(HVm, HV)
        Label_num_finestre.Text = N_sub_pezzi_pulito

    End Sub

    Private Sub NumericUpDown_opacita_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_opacita.ValueChanged
        opacita = Convert.ToInt32(NumericUpDown_opacita.Value)

    End Sub

    Private Sub NumericUpDown_HVSR_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_HVSR.ValueChanged
        ' Convert.ToInt32 on a Decimal rounds to the nearest integer, with ties going to the even
        ' number, so 7.5 becomes 8 and 12.5 becomes 12.
        max_freq_HVSR = Convert.ToInt32(NumericUpDown_HVSR.Value)

    End Sub

    ''' <summary>
    ''' chi_quadro runs on HV and HVm before Form_chi is shown, so the form opens only after the
    ''' call returns.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        chi_quadro(HV, HVm)
        Form_chi.Show()
    End Sub

    Private Sub RadioButton_fine_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_fine.CheckedChanged
        ' The fine, medium and coarse buttons set der_limit to 20, 40 and 60.
        If RadioButton_fine.Checked = True Then der_limit = 20
    End Sub

    Private Sub RadioButton_coarse_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_coarse.CheckedChanged
        If RadioButton_coarse.Checked = True Then der_limit = 60
    End Sub

    Private Sub RadioButton_medium_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_medium.CheckedChanged
        ' Unlike the fine and coarse handlers, this one assigns on every CheckedChanged, whether
        ' the button becomes checked or unchecked.
        der_limit = 40
    End Sub

    ''' <summary>
    ''' Like the MouseDown handler, it also stores the frequency in the shared f0 while the cursor
    ''' moves.
    ''' </summary>
    Private Sub Chart_HVSR_CursorPositionChanging(sender As Object, e As CursorEventArgs) Handles Chart_HVSR.CursorPositionChanging
        Dim x As Single
        Dim y As Single

        x = Chart_HVSR.ChartAreas(0).CursorX.Position

        x = 10 ^ x
        y = Chart_HVSR.ChartAreas(0).CursorY.Position
        f0 = x
        Label_freq_amp.Text = Format(f0, "f") + " Hz  " + Format(y, "f")

    End Sub

    ''' <summary>
    ''' Raises the log-axis position to 10 and stores it in f0, then shows frequency and amplitude
    ''' in Label_freq_spettro.
    ''' </summary>
    Private Sub Chart_Spettri_XYZ_CursorPositionChanging(sender As Object, e As CursorEventArgs) Handles Chart_Spettri_XYZ.CursorPositionChanging

        Dim x As Single
        Dim y As Single

        x = Chart_Spettri_XYZ.ChartAreas(0).CursorX.Position

        x = 10 ^ x
        y = Chart_Spettri_XYZ.ChartAreas(0).CursorY.Position
        f0 = x
        Label_freq_spettro.Text = Format(f0, "f") + " Hz  " + Format(y, "f")
    End Sub

    ''' <summary>
    ''' Shows the same readout as the cursor handler but leaves f0 unchanged.
    ''' </summary>
    Private Sub Chart_Spettri_XYZ_MouseDown(sender As Object, e As MouseEventArgs) Handles Chart_Spettri_XYZ.MouseDown

        Dim x As Single
        Dim y As Single

        x = Chart_Spettri_XYZ.ChartAreas(0).CursorX.Position

        x = 10 ^ x
        y = Chart_Spettri_XYZ.ChartAreas(0).CursorY.Position

        Label_freq_spettro.Text = Format(x, "f") + " Hz  " + Format(y, "f")
    End Sub

    ''' <summary>
    ''' Shows green text only when the first three entries of verdetto, returned by SESAME_Criteria,
    ''' are all true. The report form is shown first, then the conditions form, which is placed at
    ''' this form's left edge, 20 pixels from the top.
    ''' </summary>
    Private Sub Button_SESAME_verify_Click(sender As Object, e As EventArgs) Handles Button_SESAME_verify.Click
        Form_SESAME_Cond.Close()
        verdetto = SESAME_Criteria()
        If verdetto(0) And verdetto(1) And verdetto(2) Then
            Form_HVSR_resoconto.Label_sesame.ForeColor = Color.Green
            Form_HVSR_resoconto.Label_sesame.Text = "SESAME Conditions Satisfied"
        Else
            Form_HVSR_resoconto.Label_sesame.ForeColor = Color.Red
            Form_HVSR_resoconto.Label_sesame.Text = "SESAME Conditions Not Satisfied"
        End If
        Form_HVSR_resoconto.Show()
        Form_SESAME_Cond.Show()
        Form_SESAME_Cond.Location = New Point(Me.Left, 20)
    End Sub

    ''' <summary>
    ''' The SESAME button appears only after Chart_Spettri_XYZ has painted at least once.
    ''' </summary>
    Private Sub Chart_Spettri_XYZ_PostPaint(sender As Object, e As ChartPaintEventArgs) Handles Chart_Spettri_XYZ.PostPaint
        Button_SESAME_verify.Visible = True
    End Sub

    Private Sub Label_num_finestre_Click(sender As Object, e As EventArgs) Handles Label_num_finestre.Click

    End Sub

    Private Sub Chart_centrale_Click(sender As Object, e As EventArgs) Handles Chart_centrale.Click

    End Sub
End Class
