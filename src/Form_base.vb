' Main window of a three-axis recorder. It reads samples from a .saf text file, or block by block
' from a serial instrument, keeps them in the shared Table array and plots each row on its own
' chart; for files, row 0 holds east, row 1 north and row 2 vertical. Load sets constants,
' allocates the segment arrays and lays out the controls, and then opening a file or acquiring
' fills Table. A cursor drag on any chart writes the pending window into iniz_area/fine_area at
' index N_settore, OK commits it, and END cuts the samples outside the windows from Table_f into
' 16384-sample segments before calling evaluate_HVSR. Flags such as Time_expired, dati_ricevuti
' and Variables.ALT are shared between timers, handlers and polling loops.
Imports System.Windows.Forms.DataVisualization.Charting


Public Class Form_base
    ''' <summary>
    ''' One-shot delay timer: its tick stops it and sets Time_expired, which the wait loops in
    ''' RUN_Click and Button_Start_ACQ_Click poll while pumping messages.
    ''' </summary>
    Public WithEvents timer_ric As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Only handed to PrintDialog1; the printout itself goes through the chart's own Printing
    ''' object.
    ''' </summary>
    Private WithEvents docToPrint As New Printing.PrintDocument

    ''' <summary>
    ''' Stopping inside the tick makes each Start produce a single tick.
    ''' </summary>
    Public Sub TimerEventProcessor(ByVal myObject As Object, ByVal myEventArgs As EventArgs) Handles timer_ric.Tick
        timer_ric.Stop()
        Time_expired = True
    End Sub

    ''' <summary>
    ''' Makes the Data folder and calls leggi_init. It then warns about the decimal separator, fixes
    ''' spectral and acquisition constants, sizes the segment arrays, and positions the controls
    ''' from the form's current size.
    ''' </summary>
    Public Sub Form_base_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        Dim traccia_percorso As String
        Dim res_num As Single
        Dim responso As MsgBoxResult
        AddHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        traccia_percorso = System.AppDomain.CurrentDomain.BaseDirectory

        ' An existing Data folder makes MkDir raise IOException, which is swallowed so later
        ' start-ups carry on; other exceptions still propagate.
        Try
            MkDir(traccia_percorso & "Data")
        Catch ex As System.IO.IOException
        End Try
        leggi_init()
        ' A zero result from Val means it could not read 0.5 back, and the user is asked to make
        ' the point the decimal separator.
        res_num = 0.5
        res_num = Val(res_num)
        If res_num = 0 Then
            responso = MsgBox("Go to International Options and change decimal separator from , to .", MsgBoxStyle.Exclamation)
        End If

        ' Divided by 6 this gives 40 (240 / 6 = 40), the per-block step used for Table offsets and
        ' for the chart X ranges.
        buffer_ricezione_continua = 240

        sensor_type = "geophone" ' può essere accelerometer o geophone
        ' Length of one spectral segment in samples: at 250 Hz it spans 16384 / 250 ≈ 65.5 s, at
        ' 500 Hz about 32.8 s.
        larghezza_settori_spettro = 16384
        smoothing_fattore_prop_triang = 50 'serve a calcolare l'inviluppo
        smoothing_Triangolo_B = 100
        Triang_band_cost = True
        ' Rows 0 to 220 cap how many segments Button_Fine_sel_settori_Click can store; each row
        ' holds one segment in columns 0 to 16383 plus one spare column.
        ReDim settori_per_spettro_x(220, larghezza_settori_spettro)
        ReDim settori_per_spettro_y(220, larghezza_settori_spettro)
        ReDim settori_per_spettro_z(220, larghezza_settori_spettro)
        ' Button_ok_sel_settore_Click accepts a window while N_settore is at most this value, so
        ' 17 windows fit, indices 0 to 16, drawn on Series(1) to Series(17).
        max_N_settori = 16

        ' The three time charts take 70% of the form width and share 90% of the height below the
        ' progress bar. Their axis labels sit at the left edge and the acquisition panel sits to
        ' their right.
        DateTimePicker1.Left = Me.Width - DateTimePicker1.Width
        Chart_time_z.Width = 0.7 * Me.Width
        Chart_time_x.Width = 0.7 * Me.Width
        Chart_time_y.Width = 0.7 * Me.Width
        Label_x.Size = New Size(50, 50)
        Label_y.Size = New Size(50, 50)
        Label_Z.Size = New Size(50, 50)
        Chart_time_z.Left = Label_Z.Width
        Chart_time_x.Left = Label_x.Width
        Chart_time_y.Left = Label_y.Width
        ' The height uses the z chart's designer top, which is only moved further down later. With
        ' a form 900 high and a top of 100, each chart gets 0.9 × 800 / 3 = 240 pixels.
        Chart_time_z.Height = 0.9 * (Me.Height - Chart_time_z.Location.Y) / 3
        Chart_time_x.Height = 0.9 * (Me.Height - Chart_time_z.Location.Y) / 3
        Chart_time_y.Height = 0.9 * (Me.Height - Chart_time_z.Location.Y) / 3
        Label_x.Left = 0
        Label_y.Left = 0
        Label_Z.Left = 0
        DateTimePicker1.Top = ProgressBar1.Top + ProgressBar1.Height
        DateTimePicker1.Left = Chart_time_z.Left
        Chart_time_z.Top = ProgressBar1.Top + ProgressBar1.Height + ProgressBar1.Height + 10
        ' The gap between charts is 10% of the z chart's top, for example 6 pixels when that top
        ' is 60.
        Chart_time_x.Top = Chart_time_z.Height + Chart_time_z.Top + 0.1 * Chart_time_z.Top
        Chart_time_y.Top = Chart_time_x.Height + Chart_time_x.Top + 0.1 * Chart_time_z.Top
        Label_x.Top = Chart_time_x.Top + Chart_time_x.Height / 2
        Label_y.Top = Chart_time_y.Top + Chart_time_y.Height / 2
        Label_Z.Top = Chart_time_z.Top + Chart_time_z.Height / 2
        ProgressBar1.Width = Me.Width
        PictureBox_exit.Left = Me.Width - PictureBox_exit.Width - 100
        GroupBox_gain.Left = RUN.Left + RUN.Width * 2
        Label_file_loaded.Left = GroupBox_gain.Left + GroupBox_gain.Width
        Label_file_loaded.Top = PictureBox_exit.Top - Label_file_loaded.Height
        GroupBox_ACQ.Top = Chart_time_z.Top
        ' The panel starts right after the charts, their left labels and the processed labels.
        GroupBox_ACQ.Left = Chart_time_z.Width + Label_x.Width + Label_z_processed.Width
        GroupBox_ACQ.Width = Me.Width - GroupBox_ACQ.Left - 20
        Button_reset.Left = Label_tempo.Left
        HScrollBar_secondi.Width = Label_tempo.Width
        ' At 80% of the panel width, centring leaves 10% on each side: (W − 0.8W) / 2 = 0.1W.
        Label_tempo.Width = GroupBox_ACQ.Width * 0.8
        Label_tempo.Left = (GroupBox_ACQ.Width - Label_tempo.Width) / 2
        Label_tempo.Top = Button_reset.Top + Button_reset.Height + 20
        HScrollBar_secondi.Top = Label_tempo.Top + Label_tempo.Height + 20
        HScrollBar_secondi.Left = Label_tempo.Left
        HScrollBar_secondi.Width = Label_tempo.Width
        ' The two sampling-rate buttons stack under the scroll bar, and the start button sits
        ' beside them; the panel height is then cut to end at the lower button.
        RadioButton_500.Top = HScrollBar_secondi.Top + HScrollBar_secondi.Height + 10
        RadioButton_250.Top = RadioButton_500.Top + RadioButton_500.Height + 10
        Button_Start_ACQ.Left = RadioButton_500.Left + RadioButton_500.Width
        Button_Start_ACQ.Top = RadioButton_500.Top + RadioButton_500.Height / 2
        GroupBox_ACQ.Height = RadioButton_250.Location.Y + RadioButton_250.Height
        Label_dati_file.Left = GroupBox_ACQ.Left
        Label_dati_file.Top = GroupBox_ACQ.Top + GroupBox_ACQ.Height
        Label_dati_file.Width = GroupBox_ACQ.Width
        GroupBox_settori.Top = Label_dati_file.Top + Label_dati_file.Height
        GroupBox_settori.Left = GroupBox_ACQ.Left
        GroupBox_settori.Width = GroupBox_ACQ.Width
        ' The processed labels, and the zoom boxes below them, sit just right of each chart.
        Label_z_processed.Left = Chart_time_z.Width + Label_Z.Width
        Label_x_processed.Left = Chart_time_x.Width + Label_x.Width
        Label_y_processed.Left = Chart_time_y.Width + Label_y.Width
        Label_z_processed.Top = Chart_time_z.Top
        Label_x_processed.Top = Chart_time_x.Top
        Label_y_processed.Top = Chart_time_y.Top
        NumericUpDown_x_zoom.Left = Label_z_processed.Left
        NumericUpDown_y_zoom.Left = Label_z_processed.Left
        NumericUpDown_Z_zoom.Left = Label_z_processed.Left
        NumericUpDown_x_zoom.Top = Label_x_processed.Top + Label_x_processed.Height
        NumericUpDown_y_zoom.Top = Label_y_processed.Top + Label_y_processed.Height
        NumericUpDown_Z_zoom.Top = Label_z_processed.Top + Label_z_processed.Height
        ' Centres the reset button in the window-selection panel and pins OK and END to its two
        ' sides.
        Button_RS_settori.Left = GroupBox_settori.Width / 2 - Button_RS_settori.Width / 2
        Button_ok_sel_settore.Left = 10
        Button_Fine_sel_settori.Left = GroupBox_settori.Width - 10 - Button_Fine_sel_settori.Width

        ' ore, minuti and secondi are shared fields holding the acquisition length that the step
        ' handlers, the scroll bar and Button_reset edit.
        Label_tempo.Text = "hours: " & ore & "   min: " & minuti & "   seconds: " & secondi
        ' Any Fs other than 500 checks the 250 Hz button.
        If Fs = 500 Then
            RadioButton_500.Checked = True
        Else
            RadioButton_250.Checked = True
        End If
        gain = 0

        setta_grafico_tempo()

        ' Adds 33 FastLine series, named "0" to "32", to the spectrum form's central chart, all
        ' black and one pixel wide.
        For i = 0 To 32
            Form_Spettro.Chart_centrale.Series.Add(New Series(CStr(i)))
            Form_Spettro.Chart_centrale.Series(i).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
            Form_Spettro.Chart_centrale.Series(i).Color = Color.Black
            Form_Spettro.Chart_centrale.Series(i).BorderWidth = 1

        Next i
        ' 70% wide and centred, so the left edge sits at 0.5W − 0.35W = 0.15W of the spectrum
        ' form.
        Form_Spettro.Chart_HVSR.Width = Form_Spettro.Width * 0.70
        Form_Spettro.Chart_HVSR.Left = Form_Spettro.Width / 2 - Form_Spettro.Chart_HVSR.Width / 2
        Form_Spettro.Chart_Spettri_XYZ.Width = Form_Spettro.Chart_HVSR.Width
        Form_Spettro.Chart_Spettri_XYZ.Left = Form_Spettro.Chart_HVSR.Left
        Form_Spettro.Label_messaggio.Top = Form_Spettro.HVSR_sett.Top + Form_Spettro.HVSR_sett.Height + 10
        ' Until the user marks windows, window 0 covers the whole record from sample 0 to
        ' N_samples, and the record counts as one piece.
        iniz_area(0) = 0
        fine_area(0) = N_samples
        N_sub_pezzi = 1

        ' Plot step through Table: 1 plots every sample; opening a file raises it for long
        ' records.
        incr_graph_temp = 1

        ApriToolStripButton.Enabled = True
        SalvaToolStripButton.Enabled = True
        StampaToolStripButton.Enabled = True
        SPETTRO.Enabled = True
        RUN.Enabled = True
        ALT.Enabled = True
        RESET.Enabled = True
        PictureBox_exit.Enabled = True
        GroupBox_ACQ.Enabled = True
        SPETTRO.Visible = True
        RUN.Visible = True
        ALT.Visible = True
        RESET.Visible = True
        PictureBox_exit.Visible = True
    End Sub

    ''' <summary>
    ''' Runs on the serial port's worker thread and reads no bytes itself. It raises dati_ricevuti
    ''' once N_bytes_da_ricevere or more bytes wait in the buffer, and it never lowers the flag.
    ''' </summary>
    Public Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        If SerialPort1.BytesToRead >= N_bytes_da_ricevere Then
            dati_ricevuti = True
        End If
    End Sub

    Private Sub ProgressBar1_CursorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ProgressBar1.CursorChanged
        Barra_variata = True
    End Sub


    ''' <summary>
    ''' Saves just the vertical chart as a JPEG; the dialog opens in the Data folder beside the
    ''' program.
    ''' </summary>
    Private Sub SalvaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaToolStripButton.Click
        Dim nome_file, traccia_percorso As String
        traccia_percorso = System.AppDomain.CurrentDomain.BaseDirectory
        SaveFileDialog.InitialDirectory = traccia_percorso & "data"
        SaveFileDialog.Filter = "all files *.jpg|*.jpg"

        SaveFileDialog.Title = "Save in ipg format"
        SaveFileDialog.RestoreDirectory = True
        ' A cancel keeps the dialog's last name, so it starts empty, as in salva_file.
        SaveFileDialog.FileName = ""
        SaveFileDialog.ShowDialog()
        nome_file = SaveFileDialog.FileName
        ' A cancelled dialog returns the empty name and nothing is written.
        If nome_file = "" Then Exit Sub

        Chart_time_z.SaveImage(nome_file, DataVisualization.Charting.ChartImageFormat.Jpeg)
    End Sub

    Private Sub RS485_ToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RS485_ToolStrip.Click

        Form_COM.ShowDialog()

    End Sub


    ''' <summary>
    ''' Preview run: resets the three X axes, calls acq_setup with the current rate and waits one
    ''' second. It then hands over to Timer_acq, whose ticks call mostra_cond until ALT is pressed.
    ''' </summary>
    Private Sub RUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RUN.Click

        RUN.BorderStyle = BorderStyle.Fixed3D
        Label_dati_file.Visible = False
        Label_msg.Visible = True
        Label_msg.Text = "WAIT..."
        Variables.ALT = False
        durata_running = 6
        ' durata_running × 240 / 6 = 6 × 40 = 240 is the width of the X axis on each chart.
        Chart_time_z.ChartAreas(0).AxisX.Maximum = durata_running * buffer_ricezione_continua / 6
        Chart_time_z.ChartAreas(0).AxisX.Minimum = 0
        Chart_time_x.ChartAreas(0).AxisX.Maximum = durata_running * buffer_ricezione_continua / 6
        Chart_time_x.ChartAreas(0).AxisX.Minimum = 0
        Chart_time_y.ChartAreas(0).AxisX.Maximum = durata_running * buffer_ricezione_continua / 6
        Chart_time_y.ChartAreas(0).AxisX.Minimum = 0


        ProgressBar1.Value = 0
        Call acq_setup(Fs)

        ' Clearing Time_expired after Start still works, because the tick is raised on this thread
        ' and can run only inside DoEvents. The loop keeps the window responsive during the
        ' one-second wait.
        timer_ric.Enabled = True
        timer_ric.Interval = 1000
        timer_ric.Start()
        Time_expired = False
        Do Until Time_expired = True
            Application.DoEvents()
        Loop

        Timer_acq.Enabled = True
        Label_msg.Visible = False

    End Sub


    ''' <summary>
    ''' Hover handlers set the hand cursor and tooltip; the leave handlers restore the arrow and the
    ''' flat border.
    ''' </summary>
    Private Sub ALT_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALT.MouseHover
        ToolTip1.SetToolTip(Me.ALT, "STOP")
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub ALT_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALT.MouseLeave
        Me.Cursor = Cursors.Arrow
        ALT.BorderStyle = BorderStyle.FixedSingle
    End Sub


    ''' <summary>
    ''' Calls Reset_micro and re-enables the acquisition panel that Button_Start_ACQ_Click disables.
    ''' </summary>
    Private Sub RESET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RESET.Click
        RESET.BorderStyle = BorderStyle.FixedSingle
        Reset_micro()
        GroupBox_ACQ.Enabled = True
    End Sub

    Private Sub RESET_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RESET.MouseHover
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub RESET_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RESET.MouseLeave
        Me.Cursor = Cursors.Arrow

        RESET.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub PictureBox_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_exit.Click
        ' End stops the program at once, without the usual form closing, so settings go to
        ' save_init first.
        Call save_init()
        End
    End Sub

    Private Sub PictureBox_exit_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_exit.MouseHover
        ToolTip1.SetToolTip(Me.PictureBox_exit, "EXIT")
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub PictureBox_exit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_exit.MouseLeave
        Me.Cursor = Cursors.Arrow
        PictureBox_exit.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub StampaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampaToolStripButton.Click

        ' PageSetup shows the chart's page setup dialog; Print(False) then prints the vertical
        ' chart with no print dialog.
        PrintDialog1.Document = docToPrint
        Chart_time_z.Printing.PageSetup()
        Chart_time_z.Printing.Print(False)
    End Sub

    Private Sub SPETTRO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SPETTRO.Click
        SPETTRO.BorderStyle = BorderStyle.FixedSingle
        ' N_spettro restarts at zero each time the spectrum form is shown.
        N_spettro = 0
        Form_Spettro.Show()
    End Sub

    ''' <summary>
    ''' Stops a preview or an acquisition. Timer_acq stops, and Variables.ALT tells Timer_acq_Tick
    ''' and the block loop of Button_Start_ACQ_Click to stop. DoEvents lets pending events see the
    ''' flag before the scrolling view closes.
    ''' </summary>
    Private Sub ALT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALT.Click
        ALT.BorderStyle = BorderStyle.Fixed3D
        Timer_acq.Enabled = False
        Variables.ALT = True
        Application.DoEvents()

        Form_acq_scorr.Close()

    End Sub


    ''' <summary>
    ''' The timer is off while mostra_cond runs, so the next tick cannot call it again before it
    ''' returns; it is turned back on only while ALT is False.
    ''' </summary>
    Private Sub Timer_acq_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_acq.Tick

        Timer_acq.Enabled = False

        mostra_cond()


        If Variables.ALT = False Then Timer_acq.Enabled = True

    End Sub

    ''' <summary>
    ''' Steps the set length back by 5 seconds and stops at 0:0:0; with minutes at zero and an hour
    ''' set, 1:0:3 becomes 0:59:55.
    ''' </summary>
    Private Sub PictureBox_sn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        secondi = secondi - 5
        If secondi < 0 And minuti = 0 And ore = 0 Then secondi = 0 : GoTo salta
        If secondi < 0 And minuti = 0 And ore > 0 Then
            secondi = 55
            minuti = 59
            ore = 0
            GoTo salta
        End If
        If secondi < 0 And minuti > 0 Then
            secondi = 30
            minuti = minuti - 1
            GoTo salta
        End If
        If minuti < 0 And ore = 0 Then minuti = 0 : secondi = 0 : GoTo salta
        If minuti < 0 And ore > 0 Then
            minuti = 0
            ore = ore - 1
            If ore < 0 Then ore = 0
        End If
salta:  Label_tempo.Text = "hours: " & ore & "   min: " & minuti & "   seconds: " & secondi

    End Sub
    ''' <summary>
    ''' Steps back by 30 seconds; a length under 30 seconds with no minutes or hours becomes 0:0:0.
    ''' </summary>
    Private Sub PictureBox_sn_vel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        secondi = secondi - 30

        If secondi < 0 And minuti = 0 And ore = 0 Then secondi = 0 : GoTo salta
        If secondi < 0 And minuti = 0 And ore > 0 Then
            secondi = 30
            minuti = 59
            ore = 0
            GoTo salta
        End If
        If secondi < 0 And minuti > 0 Then
            secondi = 30
            minuti = minuti - 1
            If minuti < 0 And ore = 0 Then minuti = 0 : secondi = 0 : GoTo salta
            If minuti < 0 And ore > 0 Then
                minuti = 0
                ore = ore - 1
                If ore < 0 Then ore = 0
            End If
        End If
salta:
        Label_tempo.Text = "hours: " & ore & "   min: " & minuti & "   seconds: " & secondi
    End Sub
    ''' <summary>
    ''' Steps forward by 5 seconds. Going past 59 seconds sets seconds to 0 and adds a minute, so
    ''' 0:10:57 becomes 0:11:0, and hours stop at 1.
    ''' </summary>
    Private Sub PictureBox_ds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        secondi = secondi + 5

        If secondi > 59 Then
            secondi = 0
            minuti = minuti + 1
            If minuti > 59 Then
                minuti = 0
                ore = ore + 1
                If ore > 1 Then ore = 1
            End If
        End If
        Label_tempo.Text = "hours: " & ore & "   min: " & minuti & "   seconds: " & secondi
    End Sub
    ''' <summary>
    ''' Same as the 5-second step but with 30 seconds: 0:0:45 gives 75, shown as 0:1:0.
    ''' </summary>
    Private Sub PictureBox_ds_vel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        secondi = secondi + 30

        If secondi > 59 Then
            secondi = 0
            minuti = minuti + 1
            If minuti > 59 Then
                minuti = 0
                ore = ore + 1
                If ore > 1 Then ore = 1
            End If
        End If
        Label_tempo.Text = "hours: " & ore & "   min: " & minuti & "   seconds: " & secondi
    End Sub
    ''' <summary>
    ''' The default length is 40 seconds, which at 250 Hz makes 10000 samples in
    ''' Button_Start_ACQ_Click.
    ''' </summary>
    Private Sub Button_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_reset.Click
        ore = 0
        minuti = 0
        secondi = 40
        Label_tempo.Text = "hours: " & ore & "   min: " & minuti & "   seconds: " & secondi
    End Sub
    ''' <summary>
    ''' Acquisition: sizes a 400-sample rolling view, shows the scrolling form, locks the controls
    ''' and sizes Table for the set length. It calls acq_setup, waits half a second, then reads one
    ''' block per pass with ricN into Table and the rolling view until the length is reached or ALT
    ''' is pressed. It ends by asking whether to save and calling Reset_micro.
    ''' </summary>
    Private Sub Button_Start_ACQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Start_ACQ.Click
        Dim ind_camp, i As Integer
        Dim N_buffer As Integer
        Dim N_camp_all As Integer
        Dim secondi_totali As Long
        Dim fine_acq As Integer
        Dim rx_value As Integer
        ' The view holds the latest 400 samples per axis; the arrays get 40 spare slots because
        ' the shift below reads up to index 439.
        N_samples = (400)
        ReDim asse_x(N_samples + 40)
        ReDim asse_y(N_samples + 40)
        ReDim asse_z(N_samples + 40)
        ' Slider positions become gains: a value of 20000 gives 0.1.
        gain_scorr_x = Form_acq_scorr.VScrollBar_X.Value / 200000
        gain_scorr_y = Form_acq_scorr.VScrollBar_Y.Value / 200000
        gain_scorr_z = Form_acq_scorr.VScrollBar_Z.Value / 200000
        Label_dati_file.Visible = False
        disabilita_grafico_scorr = False
        Form_acq_scorr.Show()
        Variables.ALT = False

        Label_msg.Visible = False
        GroupBox_ACQ.Enabled = False
        SPETTRO.Enabled = False
        RUN.Enabled = False

        ' The set length in seconds, for example 0:1:40 gives 100.
        secondi_totali = ore * 3600 + minuti * 60 + secondi

        ' Samples to take and blocks of 40 to read: 40 s at 250 Hz gives N_camp = 10000 and
        ' N_buffer = 250.
        N_camp = secondi_totali * Fs
        ' Horizontal pixels per view sample; an 800-pixel box gives 2.
        delta_x = Form_acq_scorr.PictureBox_z.Width / N_samples


        N_buffer = N_camp / 40

        ' Columns reach (N_buffer + 1) × 40, which covers the last block starting at column
        ' N_buffer × 40. For 250 blocks that is 10040 against a start of 10000.
        ReDim Table(3, (N_buffer + 1) * buffer_ricezione_continua / 6)

        If RadioButton_500.Checked Then
            Fs = 500
        Else
            Fs = 250
        End If
        Call acq_setup(Fs)

        ' Half-second wait after acq_setup before the first read, in the same way as RUN_Click.
        timer_ric.Enabled = True
        timer_ric.Interval = 500
        timer_ric.Start()
        Time_expired = False
        Do Until Time_expired = True
            Application.DoEvents()
        Loop

        ' N_buffer + 1 passes, numbered 0 to N_buffer, one block each.
        For N_camp_all = 0 To N_buffer
            ' A zero result leaves this block's Table columns at their ReDim zeros. The rolling
            ' view below still takes whatever dati_x, dati_y and dati_z hold.
            rx_value = ricN(Variables.ALT, Variables.Timeout)

            ' The bar fills in proportion to the block count and reaches Maximum on the last pass;
            ' DoEvents then lets ALT clicks and repaints through.
            ProgressBar1.Value = ProgressBar1.Maximum * N_camp_all / N_buffer
            Application.DoEvents()

            If rx_value = 0 Then
            Else

                ' Block k lands at columns k × 40 to k × 40 + 40 of its row; block 3 fills 120 to
                ' 160.
                For ind_camp = 0 To buffer_ricezione_continua / 6
                    Table(0, ind_camp + N_camp_all * buffer_ricezione_continua / 6) = dati_x(ind_camp)
                Next

                For ind_camp = 0 To buffer_ricezione_continua / 6
                    Table(1, ind_camp + N_camp_all * buffer_ricezione_continua / 6) = dati_y(ind_camp)
                Next

                For ind_camp = 0 To buffer_ricezione_continua / 6
                    Table(2, ind_camp + N_camp_all * buffer_ricezione_continua / 6) = dati_z(ind_camp)
                Next
            End If

            ' Slides the view 40 places left, dropping the oldest 40 samples, before the new block
            ' is written at its end.
            For i = 0 To N_samples - 1
                asse_x(i) = asse_x(i + 40)
                asse_y(i) = asse_y(i + 40)
                asse_z(i) = asse_z(i + 40)
            Next

            ' The new block goes to positions 360 to 400.
            For i = 0 To 40
                asse_x(N_samples - 40 + i) = dati_x(i)
                asse_y(N_samples - 40 + i) = dati_y(i)
                asse_z(N_samples - 40 + i) = dati_z(i)
            Next
            ' End time of the data so far, in seconds: (k + 1) × 40 / Fs, so block 9 at 250 Hz
            ' gives 1.6.
            fine_finestra_scorr = N_camp_all * 40 / Fs + 40 / Fs
            ' Invalidate queues a repaint of the three boxes, which runs at the next DoEvents;
            ' disabilita_grafico_scorr skips it.
            If disabilita_grafico_scorr Then GoTo fine_ciclo
            Form_acq_scorr.PictureBox_z.Invalidate()
            Form_acq_scorr.PictureBox_x.Invalidate()
            Form_acq_scorr.PictureBox_y.Invalidate()
fine_ciclo:
            ' After ALT the Close below is skipped, since ALT_Click has already closed the
            ' scrolling form.
            If Variables.ALT = True Then GoTo dopo_chiusura

        Next

        Form_acq_scorr.Close()
dopo_chiusura:

        ' Yes saves and leaves. No asks for confirmation: a second Yes leaves without saving,
        ' otherwise the question repeats. Reset_micro runs after either way out.
        Do
            GroupBox_ACQ.Enabled = True
            SPETTRO.Enabled = True
            RUN.Enabled = True

            fine_acq = MsgBox("Save File ?", MsgBoxStyle.YesNo, "")
            If fine_acq = MsgBoxResult.Yes Then
                salva_file()
                Exit Do
            ElseIf fine_acq = MsgBoxResult.No Then
                rx_value = MsgBox("Are You Sure ?", MsgBoxStyle.YesNo, "")
                If rx_value = MsgBoxResult.Yes Then Exit Do
            Else
                Exit Do
            End If
        Loop
        Reset_micro()


    End Sub

    Private Sub PictureBox_sn_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub PictureBox_sn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub PictureBox_sn_vel_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub PictureBox_sn_vel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub PictureBox_ds_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub PictureBox_ds_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub PictureBox_ds_vel_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub PictureBox_ds_vel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button_reset_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_reset.MouseHover
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub Button_reset_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_reset.MouseLeave
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button_Start_ACQ_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Start_ACQ.MouseHover
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub Button_Start_ACQ_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Start_ACQ.MouseLeave
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub PARAMETERS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub PARAMETERS_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub PARAMETERS_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub SPETTRO_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SPETTRO.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub SPETTRO_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SPETTRO.MouseLeave
        Me.Cursor = Cursors.Default
        SPETTRO.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub RUN_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RUN.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub RUN_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RUN.MouseLeave
        Me.Cursor = Cursors.Default

        RUN.BorderStyle = BorderStyle.FixedSingle

    End Sub

    ''' <summary>
    ''' The rate buttons keep Fs in step with the selection; Load and Button_Start_ACQ_Click also
    ''' set it from them.
    ''' </summary>
    Private Sub RadioButton_500_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_500.CheckedChanged
        If RadioButton_500.Checked = True Then
            Fs = 500
        End If
    End Sub

    Private Sub RadioButton_250_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_250.CheckedChanged
        If RadioButton_250.Checked = True Then
            Fs = 250
        End If
    End Sub

    ''' <summary>
    ''' Loads a .saf text file. It looks up header keys in the first 1001 lines and reads the sample
    ''' rows under the separator line into Table. It then centres each row, integrates accelerometer
    ''' data, plots the three rows and closes the forms that showed earlier results.
    ''' </summary>
    Private Sub ApriToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApriToolStripButton.Click
        Dim traccia_percorso, path_file_name, id_x, id_y, id_z As String
        Dim ora_temp As String
        Dim media_x, media_y, media_z As Single
        Dim a1 As Integer
        Dim x_point, y_point, ind_file As Integer
        Dim parti_id(3) As String
        traccia_percorso = System.AppDomain.CurrentDomain.BaseDirectory
        ' Variables.traccia_percorso keeps the full name of the last file chosen; while it is
        ' empty the dialog opens in the program folder.
        If Variables.traccia_percorso = "" Then
            OpenFileDialog1.InitialDirectory = traccia_percorso
        Else

            OpenFileDialog1.InitialDirectory = Variables.traccia_percorso
        End If
        OpenFileDialog1.Filter = "all files (*.saf)|*.saf;"

        ' A cancelled dialog keeps the last file, which is not loaded again.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        path_file_name = OpenFileDialog1.FileName
        Variables.traccia_percorso = path_file_name
        If path_file_name = "OpenFileDialog1" Then Exit Sub
        Dim readText() As String
        Dim responso As MsgBoxResult

        Dim parola1, parola2, parola3 As String
        Dim data1, data2 As String
        Dim oInfoFile As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(path_file_name)
        Dim sfin As String = oInfoFile.Name
        ' InStr is nonzero when the name holds .saf or .SAF. A mixed case such as .Saf matches
        ' neither, so parsing is skipped and the plots below redraw the Table already held.
        a1 = InStr(path_file_name, ".saf")
        x_point = InStr(path_file_name, ".SAF")

        readText = System.IO.File.ReadAllLines(path_file_name)
        ' The key searches read up to line 1000, so a shorter file gets empty lines up to there.
        If UBound(readText) < 1000 Then ReDim Preserve readText(1000)

        If a1 + x_point > 0 Then

            Label_msg.Visible = True
            Label_msg.Text = "WAIT..."
            Application.DoEvents()
            Label_file_loaded.Text = sfin
            ' Assigning 0 stores the text "0", so the search runs. It stops one line past the
            ' first line starting with SAMP_FREQ, hence the ind_file − 1 below.
            parola1 = 0
            ind_file = 0
            Do Until parola1 = "SAMP_FREQ"
                parola1 = Mid(readText(ind_file), 1, 9)
                ind_file = ind_file + 1
                ' Giving up past index 1000 ends the load with a message; Table and the charts
                ' keep their earlier data.
                If ind_file > 1000 Then
                    responso = MsgBox("SAMP_FREQ not found", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Loop

            ' The rate is read from the last four characters, so a line ending in " 250" gives 250
            ' and the rate must fit in those four characters.
            parola2 = Strings.Right(readText(ind_file - 1), 4)
            Fs = CSng(parola2)
            parola1 = 0
            ind_file = 0
            Do Until parola1 = "NDAT"
                parola1 = Mid(readText(ind_file), 1, 4)
                ind_file = ind_file + 1
                If ind_file > 1000 Then
                    responso = MsgBox("NDAT not found", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Loop
            ' The sample count must fit, with only spaces beside it, in the last seven characters;
            ' a line ending "  90000" gives 90000.
            parola3 = Strings.Right(readText(ind_file - 1), 7)
            N_samples = CSng(parola3)
            ' N_camp_file_vero keeps the count read from the file.
            N_camp_file_vero = N_samples

            parola1 = 0
            ind_file = 0
            Do Until parola1 = "START_TIME"
                parola1 = Mid(readText(ind_file), 1, 10)

                ind_file = ind_file + 1
                If ind_file > 1000 Then
                    responso = MsgBox("START_TIME not found", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Loop
            ora_temp = readText(ind_file - 1)

            Dim risultati As New List(Of Double)()

            ' Pulls every number out of the line. From each start it tries the longest substring
            ' first and shrinks it until Double.TryParse accepts it, then jumps past it. Leading
            ' spaces are accepted, so "A 12:30" yields 12 and 30.
            For x_point = 0 To ora_temp.Length - 1
                For y_point = ora_temp.Length - 1 To x_point Step -1
                    Dim sub_array As String = ora_temp.Substring(x_point, y_point - x_point + 1)
                    Dim num As Double
                    If Double.TryParse(sub_array, num) Then
                        risultati.Add(num)
                        x_point = y_point
                        Exit For
                    End If
                Next
            Next
            ' The date is the first three numbers joined by "/", the time the next two joined by
            ' ".". With fewer numbers the index error is swallowed and the missing parts stay
            ' unset.
            Try
                data1 = risultati(0) & "/" & risultati(1) & "/" & risultati(2)
                data2 = risultati(3) & "." & risultati(4)
            Catch ex As Exception
                Application.DoEvents()
            End Try

            parola1 = 0
            ind_file = 0
            Do Until parola1 = "SENSOR_TYPE"
                parola1 = Mid(readText(ind_file), 1, 11)
                ind_file = ind_file + 1
                If ind_file > 1000 Then
                    responso = MsgBox("SENSOR_TYPE not found", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Loop
            ' The type is read from column 15 for up to 14 characters; it matches "accelerometer"
            ' below only if those characters hold that word and nothing more.
            sensor_type = Mid(readText(ind_file - 1), 15, 14)
            '---------------------------------------------------------------------------------------
            'variabile pass per l'orientamento del sensore secondo la lettera N, S, W, E, N, V
            parola1 = 0
            ind_file = 0
            Do Until parola1 = "CH0_ID"
                parola1 = Mid(readText(ind_file), 1, 6)
                ind_file = ind_file + 1
                If ind_file > 1000 Then
                    responso = MsgBox("CH0_ID not found", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Loop

            ' The ID is the last two characters with spaces removed, so it must be a single letter
            ' at the line end. A line ending in two spaces leaves no token, and parti_id(0)
            ' throws.
            id_x = Strings.Right(readText(ind_file - 1), 2)
            parti_id = id_x.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            id_x = parti_id(0)
            parola1 = 0
            ind_file = 0
            Do Until parola1 = "CH1_ID"
                parola1 = Mid(readText(ind_file), 1, 6)
                ind_file = ind_file + 1
                If ind_file > 1000 Then
                    responso = MsgBox("CH1_ID not found", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Loop
            id_y = Strings.Right(readText(ind_file - 1), 2)
            parti_id = id_y.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            id_y = parti_id(0)

            parola1 = 0
            ind_file = 0
            Do Until parola1 = "CH2_ID"
                parola1 = Mid(readText(ind_file), 1, 6)
                ind_file = ind_file + 1
                If ind_file > 1000 Then
                    responso = MsgBox("CH2_ID not found", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Loop
            id_z = Strings.Right(readText(ind_file - 1), 2)
            parti_id = id_z.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            id_z = parti_id(0)
            '-------------------------------------------------------------------------------------
            parola1 = 0
            ind_file = 0
            ' Data start on the line after one that equals this separator exactly; ind_file ends
            ' pointing at that first data line.
            Do Until parola1 = "####--------------------------------"
                parola1 = readText(ind_file)
                ind_file = ind_file + 1
                If ind_file > 1000 Then
                    responso = MsgBox("Data not found", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            Loop
            ' Rows 0 to 3 by columns 0 to N_samples; just rows 0 to 2 are filled below.
            ReDim Table(3, N_samples)
            Dim line_array As String
            Dim valori As List(Of Double)
            Dim ind_riga As Integer
            ' Reads N_samples rows starting at ind_file; the row index minus ind_file is the
            ' sample number.
            For ind_riga = ind_file To N_samples + ind_file - 1
                line_array = readText(ind_riga)
                valori = New List(Of Double)()

                ' Same number scan as for START_TIME, so a row "12 -7 3" gives 12, -7 and 3 in
                ' that order.
                For x_point = 0 To line_array.Length - 1
                    For y_point = line_array.Length - 1 To x_point Step -1
                        Dim sub_array As String = line_array.Substring(x_point, y_point - x_point + 1)
                        Dim num As Double
                        If Double.TryParse(sub_array, num) Then
                            valori.Add(num)
                            x_point = y_point
                            Exit For
                        End If
                    Next
                Next

                ' Column n holds the component that CHn_ID names: id_x the first number, id_y the
                ' second, id_z the third. V goes to row 2, N to row 1, E to row 0, and a row whose
                ' letter is absent stays at zero from the ReDim.
                If id_x = "V" Then Table(2, ind_riga - ind_file) = valori(0)
                If id_x = "E" Then Table(0, ind_riga - ind_file) = valori(0)
                If id_x = "N" Then Table(1, ind_riga - ind_file) = valori(0)
                If id_y = "V" Then Table(2, ind_riga - ind_file) = valori(1)
                If id_y = "E" Then Table(0, ind_riga - ind_file) = valori(1)
                If id_y = "N" Then Table(1, ind_riga - ind_file) = valori(1)
                If id_z = "V" Then Table(2, ind_riga - ind_file) = valori(2)
                If id_z = "E" Then Table(0, ind_riga - ind_file) = valori(2)
                If id_z = "N" Then Table(1, ind_riga - ind_file) = valori(2)
            Next

            ' media_x/y/z hold sums and then means. The mean is subtracted so each trace
            ' is centred on zero before plotting and integration.
            For ind_file = 0 To N_samples - 1
                media_x = media_x + Table(0, ind_file)
                media_y = media_y + Table(1, ind_file)
                media_z = media_z + Table(2, ind_file)
            Next
            ' For samples 1, 2, 3 the mean is 2, and the row becomes −1, 0, 1.
            media_x = media_x / N_samples
            media_y = media_y / N_samples
            media_z = media_z / N_samples
            For ind_file = 0 To N_samples - 1
                Table(0, ind_file) = Table(0, ind_file) - media_x
                Table(1, ind_file) = Table(1, ind_file) - media_y
                Table(2, ind_file) = Table(2, ind_file) - media_z
            Next

            ' A running sum per axis with no division by Fs. Table_int(·,k+1) holds the sum of
            ' samples 0..k and Table_int(·,0) stays 0: 1, 2, -1 become 1, 3, 2.
            If sensor_type = "accelerometer" Then

                ' Table_int is sized like Table and starts at zero, which gives each running sum
                ' its zero start.
                ReDim Table_int(3, N_samples)

                For ind_file = 0 To N_samples - 1
                    Table_int(0, ind_file + 1) = Table_int(0, ind_file) + Table(0, ind_file)
                    Table_int(1, ind_file + 1) = Table_int(1, ind_file) + Table(1, ind_file)
                    Table_int(2, ind_file + 1) = Table_int(2, ind_file) + Table(2, ind_file)
                Next

                ' The summed values replace Table in place, so the plots and later steps see the
                ' integrated signal.
                For ind_file = 0 To N_samples - 1
                    Table(0, ind_file) = Table_int(0, ind_file + 1)
                    Table(1, ind_file) = Table_int(1, ind_file + 1)
                    Table(2, ind_file) = Table_int(2, ind_file + 1)
                Next
            End If

            ' Plot step: 90000 samples gives Int(9) + 1 = 10, every tenth sample; under 10000
            ' samples it stays 1.
            incr_graph_temp = Int(N_samples / 10000) + 1
            Application.DoEvents()

            Label_msg.Visible = False
            Label_dati_file.Visible = True

            ' Length in minutes is samples / (60 × Fs): 90000 at 250 Hz reads 6.0 min.
            Label_dati_file.Text = "Time " & FormatNumber(CSng(parola3) / (60 * Fs), 1) & " min" & vbCr & "Sampling Frequency " & parola2 & " Hz" & vbCr & data1 & "  " & data2
        End If


        ' Row 0 is plotted on the x chart, row 1 on y and row 2 on z. Each auto_gain result is
        ' kept in graph_ampl_x/y/z, which the zoom handlers multiply by their box value.
        setta_grafico_tempo()

        graph_ampl_x = auto_gain_x(N_samples, Table)
        grafico_x(graph_ampl_x, N_samples, Table, incr_graph_temp)
        graph_ampl_y = auto_gain_y(N_samples, Table)
        grafico_y(graph_ampl_y, N_samples, Table, incr_graph_temp)
        graph_ampl_z = auto_gain_z(N_samples, Table)
        grafico_z(graph_ampl_z, N_samples, Table, incr_graph_temp)
        Label_z_processed.Visible = False
        Label_x_processed.Visible = False
        Label_y_processed.Visible = False
        ' The dependent forms are hidden or closed so they show nothing from the previous record.
        HVSR_abilitato = True
        Form_Spettro.Hide()
        Form_HVSR_resoconto.Close()
        Form_Spettro.HVSR_sett.Visible = False
        Form_chi.Close()
        form_HVSR.Close()
    End Sub

    ''' <summary>
    ''' The five gain buttons set gain to 0, 1, 10, 100 or 1000.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            gain = 0
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            gain = 1
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            gain = 10
        End If
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            gain = 100
        End If
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked = True Then
            gain = 1000
        End If
    End Sub

    ''' <summary>
    ''' Commits the window that the cursor handlers left in iniz_area/fine_area at index N_settore.
    ''' It draws that span as two points on Series(1 + N_settore) of the three charts, then moves
    ''' N_settore on.
    ''' </summary>
    Private Sub Button_ok_sel_settore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ok_sel_settore.Click
        Dim s As MsgBoxResult
        s = MsgBox("Click OK to select this part", MsgBoxStyle.OkCancel)
        If s = MsgBoxResult.Ok Then
            If N_settore > max_N_settori Then
                s = MsgBox("Max Number Reached", MsgBoxStyle.OkOnly)
            Else

                ' All three charts take the Y value from the vertical chart's axis maximum.
                Chart_time_z.Series(1 + N_settore).Points.AddXY(iniz_area(N_settore), Chart_time_z.ChartAreas(0).AxisY.Maximum)
                Chart_time_z.Series(1 + N_settore).Points.AddXY(fine_area(N_settore), Chart_time_z.ChartAreas(0).AxisY.Maximum)
                Chart_time_x.Series(1 + N_settore).Points.AddXY(iniz_area(N_settore), Chart_time_z.ChartAreas(0).AxisY.Maximum)
                Chart_time_x.Series(1 + N_settore).Points.AddXY(fine_area(N_settore), Chart_time_z.ChartAreas(0).AxisY.Maximum)
                Chart_time_y.Series(1 + N_settore).Points.AddXY(iniz_area(N_settore), Chart_time_z.ChartAreas(0).AxisY.Maximum)
                Chart_time_y.Series(1 + N_settore).Points.AddXY(fine_area(N_settore), Chart_time_z.ChartAreas(0).AxisY.Maximum)
                N_settore = N_settore + 1
            End If
            Exit Sub
        Else : Exit Sub
        End If

    End Sub

    Private Sub Button_RS_settori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RS_settori.Click
        Dim i As Integer
        ' Clears the marked windows, Series(1) to Series(N_settore); the trace in Series(0) stays.
        For i = 1 To N_settore
            Chart_time_z.Series(i).Points.Clear()
            Chart_time_x.Series(i).Points.Clear()
            Chart_time_y.Series(i).Points.Clear()
        Next
        ' With N_settore back at zero, the next cursor drag overwrites window 0.
        N_settore = 0

    End Sub

    ''' <summary>
    ''' Splits the record into 16384-sample segments in settori_per_spettro_x/y/z, taking samples
    ''' from Table_f outside the committed windows. Leftovers shorter than a segment are dropped,
    ''' N_sub_pezzi gets the count, and evaluate_HVSR runs.
    ''' </summary>
    Private Sub Button_Fine_sel_settori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Fine_sel_settori.Click
        Dim indice_pezzo As Integer
        Dim j As Long
        Dim n_subarr_per_settore, lung_pezzo As Integer
        Dim ii As Long
        ' Starts and ends are sorted apart; for windows that do not overlap, this keeps each start
        ' with its own end.
        Array.Sort(iniz_area, 0, N_settore)
        Array.Sort(fine_area, 0, N_settore)
        Dim n_subarr As Integer
        If N_settore = 0 Then
            ' With no window, 90000 samples give Int(90000 / 16384) = 5 segments covering samples
            ' 0 to 81919; the last 8080 are not used.
            n_subarr_per_settore = Int(N_samples / larghezza_settori_spettro)
            For j = 0 To n_subarr_per_settore - 1
                For ii = 0 To larghezza_settori_spettro - 1
                    settori_per_spettro_x(j, ii) = Table_f(0, j * larghezza_settori_spettro + ii)
                    settori_per_spettro_y(j, ii) = Table_f(1, j * larghezza_settori_spettro + ii)
                    settori_per_spettro_z(j, ii) = Table_f(2, j * larghezza_settori_spettro + ii)
                Next
            Next

            n_subarr = n_subarr_per_settore
        Else

            ' N_settore windows leave N_settore + 1 gaps: before the first start, between each end
            ' and the next start, and after the last end. With 90000 samples and one window from
            ' 30000 to 40000, the gaps are 30000 and 50000 long and give 1 and 3 segments.
            For indice_pezzo = 0 To N_settore

                If indice_pezzo = 0 Then
                    lung_pezzo = iniz_area(0)
                ElseIf indice_pezzo = N_settore Then
                    lung_pezzo = N_samples - fine_area(N_settore - 1)

                Else
                    lung_pezzo = iniz_area(indice_pezzo) - fine_area(indice_pezzo - 1)
                End If

                ' A negative gap, from overlapping windows, gives zero segments.
                n_subarr_per_settore = Math.Max(0, Int(lung_pezzo / larghezza_settori_spettro))

                For j = 0 To n_subarr_per_settore - 1

                    ' The first gap begins at sample 0; later gaps begin at the previous window's
                    ' end.
                    If indice_pezzo = 0 Then
                        For ii = 0 To larghezza_settori_spettro - 1
                            settori_per_spettro_x(n_subarr + j, ii) = Table_f(0, j * larghezza_settori_spettro + ii)
                            settori_per_spettro_y(n_subarr + j, ii) = Table_f(1, j * larghezza_settori_spettro + ii)
                            settori_per_spettro_z(n_subarr + j, ii) = Table_f(2, j * larghezza_settori_spettro + ii)
                        Next
                    Else

                        For ii = 0 To larghezza_settori_spettro - 1
                            ' CInt rounds the stored end to the nearest sample before it is used
                            ' as an index.
                            settori_per_spettro_x(n_subarr + j, ii) = Table_f(0, CInt(fine_area(indice_pezzo - 1) + j * larghezza_settori_spettro + ii))
                            settori_per_spettro_y(n_subarr + j, ii) = Table_f(1, CInt(fine_area(indice_pezzo - 1) + j * larghezza_settori_spettro + ii))
                            settori_per_spettro_z(n_subarr + j, ii) = Table_f(2, CInt(fine_area(indice_pezzo - 1) + j * larghezza_settori_spettro + ii))
                        Next
                    End If

                Next
                ' n_subarr counts the segments so far and is the row where the next gap's segments
                ' start.
                n_subarr = n_subarr + n_subarr_per_settore
            Next

        End If
        N_sub_pezzi = n_subarr

        SPETTRO.Enabled = True
        GroupBox_settori.Visible = False
        ' Stops the panel blinking that Timer_blink_Tick drives.
        Timer_blink.Enabled = False
        Application.DoEvents()
        Form_Spettro.Button_evaluate.Enabled = False
        Form_Spettro.Button_HVSR.Enabled = False
        ' A new END leaves no window out; Chi Square's EVALUATE sets them again.
        Array.Clear(elimina_settore, 0, elimina_settore.Length)
        evaluate_HVSR()
    End Sub

    ''' <summary>
    ''' Alternates the selection panel between light gray and white on each tick.
    ''' </summary>
    Private Sub Timer_blink_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_blink.Tick

        If GroupBox_settori.BackColor = Color.LightGray Then
            GroupBox_settori.BackColor = Color.White
        Else
            GroupBox_settori.BackColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' The bar value is a total in seconds, split into minutes and seconds: 130 gives 2 min 10 s.
    ''' Hours are left as they are.
    ''' </summary>
    Private Sub HScrollBar_secondi_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar_secondi.Scroll

        secondi = HScrollBar_secondi.Value
        minuti = Int(secondi / 60)
        secondi = secondi - (minuti * 60)
        If secondi < 0 Then Application.DoEvents()
        Label_tempo.Text = "minutes = " & minuti & "  seconds = " & secondi

    End Sub

    ''' <summary>
    ''' Mirrors the selection onto the other two charts and stores it as pending window N_settore,
    ''' raising negative ends to 0. The values are X-axis positions, which the zoom handlers plot as
    ''' sample indices.
    ''' </summary>
    Private Sub Chart_time_x_CursorPositionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles Chart_time_x.CursorPositionChanged
        Chart_time_z.ChartAreas(0).CursorX.SelectionStart = Chart_time_x.ChartAreas(0).CursorX.SelectionStart
        Chart_time_y.ChartAreas(0).CursorX.SelectionStart = Chart_time_x.ChartAreas(0).CursorX.SelectionStart
        Chart_time_z.ChartAreas(0).CursorX.SelectionEnd = Chart_time_x.ChartAreas(0).CursorX.SelectionEnd
        Chart_time_y.ChartAreas(0).CursorX.SelectionEnd = Chart_time_x.ChartAreas(0).CursorX.SelectionEnd
        iniz_area(N_settore) = Chart_time_x.ChartAreas(0).CursorX.SelectionStart
        fine_area(N_settore) = Chart_time_x.ChartAreas(0).CursorX.SelectionEnd
        If iniz_area(N_settore) < 0 Then iniz_area(N_settore) = 0
        If fine_area(N_settore) < 0 Then fine_area(N_settore) = 0
    End Sub

    Private Sub Chart_time_x_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chart_time_x.Click

    End Sub

    Private Sub Chart_time_y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chart_time_y.Click

    End Sub


    ''' <summary>
    ''' Same as for the x chart, driven by the y chart.
    ''' </summary>
    Private Sub Chart_time_y_CursorPositionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles Chart_time_y.CursorPositionChanged
        Chart_time_z.ChartAreas(0).CursorX.SelectionStart = Chart_time_y.ChartAreas(0).CursorX.SelectionStart
        Chart_time_x.ChartAreas(0).CursorX.SelectionStart = Chart_time_y.ChartAreas(0).CursorX.SelectionStart
        Chart_time_z.ChartAreas(0).CursorX.SelectionEnd = Chart_time_y.ChartAreas(0).CursorX.SelectionEnd
        Chart_time_x.ChartAreas(0).CursorX.SelectionEnd = Chart_time_y.ChartAreas(0).CursorX.SelectionEnd
        iniz_area(N_settore) = Chart_time_y.ChartAreas(0).CursorX.SelectionStart
        fine_area(N_settore) = Chart_time_y.ChartAreas(0).CursorX.SelectionEnd
        If iniz_area(N_settore) < 0 Then iniz_area(N_settore) = 0
        If fine_area(N_settore) < 0 Then fine_area(N_settore) = 0
    End Sub

    Private Sub Chart_time_z_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chart_time_z.Click

    End Sub

    ''' <summary>
    ''' Same as for the x chart, driven by the vertical chart.
    ''' </summary>
    Private Sub Chart_time_z_CursorPositionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.CursorEventArgs) Handles Chart_time_z.CursorPositionChanged

        Chart_time_x.ChartAreas(0).CursorX.SelectionStart = Chart_time_z.ChartAreas(0).CursorX.SelectionStart
        Chart_time_y.ChartAreas(0).CursorX.SelectionStart = Chart_time_z.ChartAreas(0).CursorX.SelectionStart
        Chart_time_x.ChartAreas(0).CursorX.SelectionEnd = Chart_time_z.ChartAreas(0).CursorX.SelectionEnd
        Chart_time_y.ChartAreas(0).CursorX.SelectionEnd = Chart_time_z.ChartAreas(0).CursorX.SelectionEnd
        iniz_area(N_settore) = Chart_time_z.ChartAreas(0).CursorX.SelectionStart
        fine_area(N_settore) = Chart_time_z.ChartAreas(0).CursorX.SelectionEnd
        If iniz_area(N_settore) < 0 Then iniz_area(N_settore) = 0
        If fine_area(N_settore) < 0 Then fine_area(N_settore) = 0

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub ALT_MouseCaptureChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALT.MouseCaptureChanged
    End Sub

    ''' <summary>
    ''' Opens the SAF conversion form without blocking this one.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form_SAF_conv.Show()

    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
    End Sub

    ''' <summary>
    ''' Redraws the vertical trace from Table row 2 at graph_ampl_z times the box value, plotting
    ''' every incr_graph_temp-th sample at its index. A gain of 0.5 and a zoom of 4 scale samples by
    ''' 2.
    ''' </summary>
    Private Sub NumericUpDown_Z_zoom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Z_zoom.ValueChanged
        Dim i As Long
        Dim ampl As Single

        ampl = graph_ampl_z * (NumericUpDown_Z_zoom.Value)
        Chart_time_z.Series(0).Points.Clear()
        For i = 0 To N_samples - 1 Step incr_graph_temp
            Chart_time_z.Series(0).Points.AddXY(i, Table(2, i) * ampl)
        Next

    End Sub


    ''' <summary>
    ''' Same redraw for Table row 0 on the x chart.
    ''' </summary>
    Private Sub NumericUpDown_x_zoom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_x_zoom.ValueChanged
        Dim i As Long
        Dim ampl As Single

        ampl = graph_ampl_x * (NumericUpDown_x_zoom.Value)
        Chart_time_x.Series(0).Points.Clear()
        For i = 0 To N_samples - 1 Step incr_graph_temp
            Chart_time_x.Series(0).Points.AddXY(i, Table(0, i) * ampl)
        Next
    End Sub

    ''' <summary>
    ''' Same redraw for Table row 1 on the y chart.
    ''' </summary>
    Private Sub NumericUpDown_y_zoom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_y_zoom.ValueChanged
        Dim i As Long
        Dim ampl As Single

        ampl = graph_ampl_y * (NumericUpDown_y_zoom.Value)
        Chart_time_y.Series(0).Points.Clear()
        For i = 0 To N_samples - 1 Step incr_graph_temp
            Chart_time_y.Series(0).Points.AddXY(i, Table(1, i) * ampl)
        Next
    End Sub


    Private Sub Label_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub GroupBox_gain_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox_gain.Enter

    End Sub
End Class
