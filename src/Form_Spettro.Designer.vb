<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Spettro
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button_evaluate = New System.Windows.Forms.Button()
        Me.Button_clean = New System.Windows.Forms.Button()
        Me.RadioButton_x = New System.Windows.Forms.RadioButton()
        Me.RadioButton_y = New System.Windows.Forms.RadioButton()
        Me.RadioButton_z = New System.Windows.Forms.RadioButton()
        Me.Label_freq_amp = New System.Windows.Forms.Label()
        Me.GroupBox_sceltaasse = New System.Windows.Forms.GroupBox()
        Me.Chart_tempo_piccolo = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Button_old = New System.Windows.Forms.Button()
        Me.GroupBox_lin_log = New System.Windows.Forms.GroupBox()
        Me.RadioButton_log = New System.Windows.Forms.RadioButton()
        Me.RadioButton_lin = New System.Windows.Forms.RadioButton()
        Me.Button_3D = New System.Windows.Forms.Button()
        Me.Chart_centrale = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Button_HVSR = New System.Windows.Forms.Button()
        Me.Chart_HVSR = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label_messaggio = New System.Windows.Forms.Label()
        Me.HVSR_sett = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButton_medium = New System.Windows.Forms.RadioButton()
        Me.RadioButton_coarse = New System.Windows.Forms.RadioButton()
        Me.RadioButton_fine = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown_opacita = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDown_HVSR = New System.Windows.Forms.NumericUpDown()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label_num_finestre = New System.Windows.Forms.Label()
        Me.Label_acc_vel = New System.Windows.Forms.Label()
        Me.ProgressBar_waiting = New System.Windows.Forms.ProgressBar()
        Me.Chart_Spettri_XYZ = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label_freq_spettro = New System.Windows.Forms.Label()
        Me.Button_SESAME_verify = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox_sceltaasse.SuspendLayout()
        CType(Me.Chart_tempo_piccolo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_lin_log.SuspendLayout()
        CType(Me.Chart_centrale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart_HVSR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HVSR_sett.SuspendLayout()
        CType(Me.NumericUpDown_opacita, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_HVSR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart_Spettri_XYZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(1079, 540)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 40)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "EXIT"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button_evaluate
        '
        Me.Button_evaluate.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button_evaluate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_evaluate.ForeColor = System.Drawing.Color.White
        Me.Button_evaluate.Location = New System.Drawing.Point(1076, 147)
        Me.Button_evaluate.Name = "Button_evaluate"
        Me.Button_evaluate.Size = New System.Drawing.Size(115, 55)
        Me.Button_evaluate.TabIndex = 5
        Me.Button_evaluate.Text = "Evaluate Spectrum"
        Me.Button_evaluate.UseVisualStyleBackColor = False
        '
        'Button_clean
        '
        Me.Button_clean.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_clean.Location = New System.Drawing.Point(1079, 431)
        Me.Button_clean.Name = "Button_clean"
        Me.Button_clean.Size = New System.Drawing.Size(104, 37)
        Me.Button_clean.TabIndex = 6
        Me.Button_clean.Text = "CLEAN"
        Me.Button_clean.UseVisualStyleBackColor = True
        '
        'RadioButton_x
        '
        Me.RadioButton_x.AutoSize = True
        Me.RadioButton_x.Checked = True
        Me.RadioButton_x.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_x.ForeColor = System.Drawing.Color.Red
        Me.RadioButton_x.Location = New System.Drawing.Point(21, 33)
        Me.RadioButton_x.Name = "RadioButton_x"
        Me.RadioButton_x.Size = New System.Drawing.Size(117, 33)
        Me.RadioButton_x.TabIndex = 7
        Me.RadioButton_x.TabStop = True
        Me.RadioButton_x.Text = "X AXIS"
        Me.RadioButton_x.UseVisualStyleBackColor = True
        '
        'RadioButton_y
        '
        Me.RadioButton_y.AutoSize = True
        Me.RadioButton_y.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_y.ForeColor = System.Drawing.Color.Blue
        Me.RadioButton_y.Location = New System.Drawing.Point(161, 33)
        Me.RadioButton_y.Name = "RadioButton_y"
        Me.RadioButton_y.Size = New System.Drawing.Size(116, 33)
        Me.RadioButton_y.TabIndex = 8
        Me.RadioButton_y.Text = "Y AXIS"
        Me.RadioButton_y.UseVisualStyleBackColor = True
        '
        'RadioButton_z
        '
        Me.RadioButton_z.AutoSize = True
        Me.RadioButton_z.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_z.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RadioButton_z.Location = New System.Drawing.Point(296, 33)
        Me.RadioButton_z.Name = "RadioButton_z"
        Me.RadioButton_z.Size = New System.Drawing.Size(114, 33)
        Me.RadioButton_z.TabIndex = 9
        Me.RadioButton_z.Text = "Z AXIS"
        Me.RadioButton_z.UseVisualStyleBackColor = True
        '
        'Label_freq_amp
        '
        Me.Label_freq_amp.BackColor = System.Drawing.Color.White
        Me.Label_freq_amp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_freq_amp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_freq_amp.Location = New System.Drawing.Point(1076, 639)
        Me.Label_freq_amp.Name = "Label_freq_amp"
        Me.Label_freq_amp.Size = New System.Drawing.Size(104, 30)
        Me.Label_freq_amp.TabIndex = 14
        Me.Label_freq_amp.Text = " "
        '
        'GroupBox_sceltaasse
        '
        Me.GroupBox_sceltaasse.Controls.Add(Me.RadioButton_z)
        Me.GroupBox_sceltaasse.Controls.Add(Me.RadioButton_x)
        Me.GroupBox_sceltaasse.Controls.Add(Me.RadioButton_y)
        Me.GroupBox_sceltaasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_sceltaasse.Location = New System.Drawing.Point(625, 39)
        Me.GroupBox_sceltaasse.Name = "GroupBox_sceltaasse"
        Me.GroupBox_sceltaasse.Size = New System.Drawing.Size(430, 82)
        Me.GroupBox_sceltaasse.TabIndex = 16
        Me.GroupBox_sceltaasse.TabStop = False
        Me.GroupBox_sceltaasse.Text = "Axis"
        '
        'Chart_tempo_piccolo
        '
        Me.Chart_tempo_piccolo.BackImageTransparentColor = System.Drawing.Color.White
        Me.Chart_tempo_piccolo.BackSecondaryColor = System.Drawing.Color.White
        Me.Chart_tempo_piccolo.BorderSkin.PageColor = System.Drawing.Color.Silver
        Me.Chart_tempo_piccolo.BorderSkin.SkinStyle = System.Windows.Forms.DataVisualization.Charting.BorderSkinStyle.Emboss
        ChartArea1.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.MajorTickMark.Enabled = False
        ChartArea1.AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea1.Name = "ChartArea1"
        Me.Chart_tempo_piccolo.ChartAreas.Add(ChartArea1)
        Me.Chart_tempo_piccolo.Location = New System.Drawing.Point(14, 14)
        Me.Chart_tempo_piccolo.Name = "Chart_tempo_piccolo"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Name = "Series1"
        Series2.ChartArea = "ChartArea1"
        Series2.Name = "Series2"
        Me.Chart_tempo_piccolo.Series.Add(Series1)
        Me.Chart_tempo_piccolo.Series.Add(Series2)
        Me.Chart_tempo_piccolo.Size = New System.Drawing.Size(437, 107)
        Me.Chart_tempo_piccolo.TabIndex = 17
        Me.Chart_tempo_piccolo.Text = "Chart2"
        '
        'Button_old
        '
        Me.Button_old.Location = New System.Drawing.Point(1090, 22)
        Me.Button_old.Name = "Button_old"
        Me.Button_old.Size = New System.Drawing.Size(77, 43)
        Me.Button_old.TabIndex = 18
        Me.Button_old.Text = "OLD"
        Me.Button_old.UseVisualStyleBackColor = True
        Me.Button_old.Visible = False
        '
        'GroupBox_lin_log
        '
        Me.GroupBox_lin_log.Controls.Add(Me.RadioButton_log)
        Me.GroupBox_lin_log.Controls.Add(Me.RadioButton_lin)
        Me.GroupBox_lin_log.Location = New System.Drawing.Point(479, 11)
        Me.GroupBox_lin_log.Name = "GroupBox_lin_log"
        Me.GroupBox_lin_log.Size = New System.Drawing.Size(128, 64)
        Me.GroupBox_lin_log.TabIndex = 19
        Me.GroupBox_lin_log.TabStop = False
        Me.GroupBox_lin_log.Text = " "
        '
        'RadioButton_log
        '
        Me.RadioButton_log.AutoSize = True
        Me.RadioButton_log.Checked = True
        Me.RadioButton_log.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_log.Location = New System.Drawing.Point(7, 34)
        Me.RadioButton_log.Name = "RadioButton_log"
        Me.RadioButton_log.Size = New System.Drawing.Size(105, 21)
        Me.RadioButton_log.TabIndex = 1
        Me.RadioButton_log.TabStop = True
        Me.RadioButton_log.Text = "Log X Axis"
        Me.RadioButton_log.UseVisualStyleBackColor = True
        '
        'RadioButton_lin
        '
        Me.RadioButton_lin.AutoSize = True
        Me.RadioButton_lin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_lin.Location = New System.Drawing.Point(5, 5)
        Me.RadioButton_lin.Name = "RadioButton_lin"
        Me.RadioButton_lin.Size = New System.Drawing.Size(124, 21)
        Me.RadioButton_lin.TabIndex = 0
        Me.RadioButton_lin.Text = "Linear X Axis"
        Me.RadioButton_lin.UseVisualStyleBackColor = True
        '
        'Button_3D
        '
        Me.Button_3D.Location = New System.Drawing.Point(1087, 348)
        Me.Button_3D.Name = "Button_3D"
        Me.Button_3D.Size = New System.Drawing.Size(91, 39)
        Me.Button_3D.TabIndex = 20
        Me.Button_3D.Text = "3D"
        Me.Button_3D.UseVisualStyleBackColor = True
        Me.Button_3D.Visible = False
        '
        'Chart_centrale
        '
        ChartArea2.AxisX.ScaleView.Zoomable = False
        ChartArea2.AxisX.ScrollBar.Enabled = False
        ChartArea2.CursorX.Interval = 0.01R
        ChartArea2.CursorX.IsUserEnabled = True
        ChartArea2.CursorX.LineColor = System.Drawing.Color.Yellow
        ChartArea2.CursorX.LineWidth = 2
        ChartArea2.CursorX.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ChartArea2.Name = "ChartArea1"
        Me.Chart_centrale.ChartAreas.Add(ChartArea2)
        Me.Chart_centrale.Location = New System.Drawing.Point(12, 200)
        Me.Chart_centrale.Name = "Chart_centrale"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series3.Name = "Series1"
        Me.Chart_centrale.Series.Add(Series3)
        Me.Chart_centrale.Size = New System.Drawing.Size(1042, 420)
        Me.Chart_centrale.TabIndex = 21
        Me.Chart_centrale.Text = "Chart1"
        '
        'Button_HVSR
        '
        Me.Button_HVSR.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button_HVSR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_HVSR.ForeColor = System.Drawing.Color.White
        Me.Button_HVSR.Location = New System.Drawing.Point(1076, 281)
        Me.Button_HVSR.Name = "Button_HVSR"
        Me.Button_HVSR.Size = New System.Drawing.Size(115, 51)
        Me.Button_HVSR.TabIndex = 25
        Me.Button_HVSR.Text = "HVSR"
        Me.Button_HVSR.UseVisualStyleBackColor = False
        '
        'Chart_HVSR
        '
        Me.Chart_HVSR.BorderSkin.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Chart_HVSR.BorderSkin.SkinStyle = System.Windows.Forms.DataVisualization.Charting.BorderSkinStyle.FrameTitle1
        ChartArea3.AxisX.ScaleView.Zoomable = False
        ChartArea3.AxisY.ScaleView.Zoomable = False
        ChartArea3.CursorX.IsUserEnabled = True
        ChartArea3.Name = "ChartArea1"
        Me.Chart_HVSR.ChartAreas.Add(ChartArea3)
        Me.Chart_HVSR.Location = New System.Drawing.Point(231, 389)
        Me.Chart_HVSR.Name = "Chart_HVSR"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series4.Name = "Series1"
        Me.Chart_HVSR.Series.Add(Series4)
        Me.Chart_HVSR.Size = New System.Drawing.Size(665, 321)
        Me.Chart_HVSR.TabIndex = 30
        Me.Chart_HVSR.Text = "Chart5"
        Title1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Title1.Name = "HVSR - Quadratic Mean"
        Title1.Text = "HVSR - Quadratic Mean"
        Me.Chart_HVSR.Titles.Add(Title1)
        Me.Chart_HVSR.Visible = False
        '
        'Label_messaggio
        '
        Me.Label_messaggio.AutoSize = True
        Me.Label_messaggio.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_messaggio.Location = New System.Drawing.Point(12, 648)
        Me.Label_messaggio.Name = "Label_messaggio"
        Me.Label_messaggio.Size = New System.Drawing.Size(137, 39)
        Me.Label_messaggio.TabIndex = 31
        Me.Label_messaggio.Text = "WAIT..."
        Me.Label_messaggio.Visible = False
        '
        'HVSR_sett
        '
        Me.HVSR_sett.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.HVSR_sett.Controls.Add(Me.Label7)
        Me.HVSR_sett.Controls.Add(Me.Label6)
        Me.HVSR_sett.Controls.Add(Me.Label5)
        Me.HVSR_sett.Controls.Add(Me.RadioButton_medium)
        Me.HVSR_sett.Controls.Add(Me.RadioButton_coarse)
        Me.HVSR_sett.Controls.Add(Me.RadioButton_fine)
        Me.HVSR_sett.Controls.Add(Me.Button3)
        Me.HVSR_sett.Controls.Add(Me.Label4)
        Me.HVSR_sett.Controls.Add(Me.NumericUpDown_opacita)
        Me.HVSR_sett.Controls.Add(Me.Label3)
        Me.HVSR_sett.Controls.Add(Me.NumericUpDown_HVSR)
        Me.HVSR_sett.Controls.Add(Me.Button2)
        Me.HVSR_sett.Controls.Add(Me.Label2)
        Me.HVSR_sett.Controls.Add(Me.Label_num_finestre)
        Me.HVSR_sett.Location = New System.Drawing.Point(12, 370)
        Me.HVSR_sett.Name = "HVSR_sett"
        Me.HVSR_sett.Size = New System.Drawing.Size(174, 256)
        Me.HVSR_sett.TabIndex = 33
        Me.HVSR_sett.TabStop = False
        Me.HVSR_sett.Visible = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(57, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 23)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Z"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(57, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 22)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Y"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(57, 101)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 22)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "X"
        '
        'RadioButton_medium
        '
        Me.RadioButton_medium.Location = New System.Drawing.Point(15, 124)
        Me.RadioButton_medium.Name = "RadioButton_medium"
        Me.RadioButton_medium.Size = New System.Drawing.Size(36, 17)
        Me.RadioButton_medium.TabIndex = 12
        Me.RadioButton_medium.TabStop = True
        Me.RadioButton_medium.Text = "f0 medium find"
        Me.RadioButton_medium.UseVisualStyleBackColor = True
        Me.RadioButton_medium.Visible = False
        '
        'RadioButton_coarse
        '
        Me.RadioButton_coarse.Location = New System.Drawing.Point(15, 101)
        Me.RadioButton_coarse.Name = "RadioButton_coarse"
        Me.RadioButton_coarse.Size = New System.Drawing.Size(36, 17)
        Me.RadioButton_coarse.TabIndex = 11
        Me.RadioButton_coarse.Text = "f0 coarse find"
        Me.RadioButton_coarse.UseVisualStyleBackColor = True
        Me.RadioButton_coarse.Visible = False
        '
        'RadioButton_fine
        '
        Me.RadioButton_fine.Checked = True
        Me.RadioButton_fine.Location = New System.Drawing.Point(15, 147)
        Me.RadioButton_fine.Name = "RadioButton_fine"
        Me.RadioButton_fine.Size = New System.Drawing.Size(48, 17)
        Me.RadioButton_fine.TabIndex = 10
        Me.RadioButton_fine.TabStop = True
        Me.RadioButton_fine.Text = "f0 fine find"
        Me.RadioButton_fine.UseVisualStyleBackColor = True
        Me.RadioButton_fine.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(16, 19)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(130, 24)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "Chi Square Test"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(69, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 21)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "% Opacity"
        '
        'NumericUpDown_opacita
        '
        Me.NumericUpDown_opacita.Location = New System.Drawing.Point(15, 49)
        Me.NumericUpDown_opacita.Name = "NumericUpDown_opacita"
        Me.NumericUpDown_opacita.Size = New System.Drawing.Size(48, 23)
        Me.NumericUpDown_opacita.TabIndex = 5
        Me.NumericUpDown_opacita.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(69, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 21)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Max Frequency"
        '
        'NumericUpDown_HVSR
        '
        Me.NumericUpDown_HVSR.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown_HVSR.Location = New System.Drawing.Point(15, 75)
        Me.NumericUpDown_HVSR.Minimum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.NumericUpDown_HVSR.Name = "NumericUpDown_HVSR"
        Me.NumericUpDown_HVSR.Size = New System.Drawing.Size(48, 23)
        Me.NumericUpDown_HVSR.TabIndex = 3
        Me.NumericUpDown_HVSR.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(15, 170)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(83, 35)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Redraw"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Windows of 16384"
        '
        'Label_num_finestre
        '
        Me.Label_num_finestre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_num_finestre.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_num_finestre.Location = New System.Drawing.Point(40, 225)
        Me.Label_num_finestre.Name = "Label_num_finestre"
        Me.Label_num_finestre.Size = New System.Drawing.Size(84, 28)
        Me.Label_num_finestre.TabIndex = 0
        Me.Label_num_finestre.Text = " "
        Me.Label_num_finestre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_acc_vel
        '
        Me.Label_acc_vel.AutoSize = True
        Me.Label_acc_vel.Location = New System.Drawing.Point(822, 23)
        Me.Label_acc_vel.Name = "Label_acc_vel"
        Me.Label_acc_vel.Size = New System.Drawing.Size(279, 17)
        Me.Label_acc_vel.TabIndex = 34
        Me.Label_acc_vel.Text = "Accelerometer to Velocity Conversion"
        Me.Label_acc_vel.Visible = False
        '
        'ProgressBar_waiting
        '
        Me.ProgressBar_waiting.Location = New System.Drawing.Point(497, 477)
        Me.ProgressBar_waiting.Name = "ProgressBar_waiting"
        Me.ProgressBar_waiting.Size = New System.Drawing.Size(149, 11)
        Me.ProgressBar_waiting.TabIndex = 35
        Me.ProgressBar_waiting.Visible = False
        '
        'Chart_Spettri_XYZ
        '
        Me.Chart_Spettri_XYZ.BorderSkin.SkinStyle = System.Windows.Forms.DataVisualization.Charting.BorderSkinStyle.Emboss
        ChartArea4.Name = "ChartArea1"
        Me.Chart_Spettri_XYZ.ChartAreas.Add(ChartArea4)
        Me.Chart_Spettri_XYZ.Location = New System.Drawing.Point(231, 92)
        Me.Chart_Spettri_XYZ.Name = "Chart_Spettri_XYZ"
        Series5.BorderColor = System.Drawing.Color.Red
        Series5.ChartArea = "ChartArea1"
        Series5.Color = System.Drawing.Color.Red
        Series5.Name = "X"
        Series6.ChartArea = "ChartArea1"
        Series6.Color = System.Drawing.Color.Blue
        Series6.Name = "Y"
        Series7.ChartArea = "ChartArea1"
        Series7.Color = System.Drawing.Color.Lime
        Series7.Name = "Z"
        Me.Chart_Spettri_XYZ.Series.Add(Series5)
        Me.Chart_Spettri_XYZ.Series.Add(Series6)
        Me.Chart_Spettri_XYZ.Series.Add(Series7)
        Me.Chart_Spettri_XYZ.Size = New System.Drawing.Size(665, 295)
        Me.Chart_Spettri_XYZ.TabIndex = 36
        Me.Chart_Spettri_XYZ.Text = "Chart1"
        Title2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Title2.Name = "Title1"
        Title2.Text = "X Y Z Avarage Spectrum"
        Me.Chart_Spettri_XYZ.Titles.Add(Title2)
        Me.Chart_Spettri_XYZ.Visible = False
        '
        'Label_freq_spettro
        '
        Me.Label_freq_spettro.BackColor = System.Drawing.Color.White
        Me.Label_freq_spettro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_freq_spettro.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_freq_spettro.Location = New System.Drawing.Point(482, 72)
        Me.Label_freq_spettro.Name = "Label_freq_spettro"
        Me.Label_freq_spettro.Size = New System.Drawing.Size(104, 30)
        Me.Label_freq_spettro.TabIndex = 37
        Me.Label_freq_spettro.Text = " "
        '
        'Button_SESAME_verify
        '
        Me.Button_SESAME_verify.Location = New System.Drawing.Point(1076, 672)
        Me.Button_SESAME_verify.Name = "Button_SESAME_verify"
        Me.Button_SESAME_verify.Size = New System.Drawing.Size(104, 29)
        Me.Button_SESAME_verify.TabIndex = 38
        Me.Button_SESAME_verify.Text = "SESAME Verify"
        Me.Button_SESAME_verify.UseVisualStyleBackColor = True
        Me.Button_SESAME_verify.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1076, 626)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 17)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Search for f0"
        '
        'Form_Spettro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1209, 750)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_SESAME_verify)
        Me.Controls.Add(Me.Label_freq_spettro)
        Me.Controls.Add(Me.Chart_Spettri_XYZ)
        Me.Controls.Add(Me.ProgressBar_waiting)
        Me.Controls.Add(Me.Label_acc_vel)
        Me.Controls.Add(Me.HVSR_sett)
        Me.Controls.Add(Me.Label_messaggio)
        Me.Controls.Add(Me.Chart_HVSR)
        Me.Controls.Add(Me.Button_HVSR)
        Me.Controls.Add(Me.Chart_centrale)
        Me.Controls.Add(Me.Button_3D)
        Me.Controls.Add(Me.GroupBox_lin_log)
        Me.Controls.Add(Me.Button_old)
        Me.Controls.Add(Me.Chart_tempo_piccolo)
        Me.Controls.Add(Me.GroupBox_sceltaasse)
        Me.Controls.Add(Me.Label_freq_amp)
        Me.Controls.Add(Me.Button_clean)
        Me.Controls.Add(Me.Button_evaluate)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "Form_Spettro"
        Me.Text = "SPECTRUM"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox_sceltaasse.ResumeLayout(False)
        Me.GroupBox_sceltaasse.PerformLayout()
        CType(Me.Chart_tempo_piccolo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_lin_log.ResumeLayout(False)
        Me.GroupBox_lin_log.PerformLayout()
        CType(Me.Chart_centrale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart_HVSR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HVSR_sett.ResumeLayout(False)
        Me.HVSR_sett.PerformLayout()
        CType(Me.NumericUpDown_opacita, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_HVSR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart_Spettri_XYZ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As Button
    Friend WithEvents Button_evaluate As Button
    Friend WithEvents Button_clean As Button
    Friend WithEvents RadioButton_x As RadioButton
    Friend WithEvents RadioButton_y As RadioButton
    Friend WithEvents RadioButton_z As RadioButton
    Friend WithEvents Label_freq_amp As Label
    Friend WithEvents GroupBox_sceltaasse As GroupBox
    Friend WithEvents Chart_tempo_piccolo As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Button_old As Button
    Friend WithEvents GroupBox_lin_log As GroupBox
    Friend WithEvents RadioButton_log As RadioButton
    Friend WithEvents RadioButton_lin As RadioButton
    Friend WithEvents Button_3D As Button
    Friend WithEvents Chart_centrale As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Button_HVSR As Button
    Friend WithEvents Chart_HVSR As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label_messaggio As Label
    Friend WithEvents HVSR_sett As GroupBox
    Friend WithEvents Label_num_finestre As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents NumericUpDown_HVSR As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents NumericUpDown_opacita As NumericUpDown
    Friend WithEvents Button3 As Button
    Friend WithEvents RadioButton_coarse As RadioButton
    Friend WithEvents RadioButton_fine As RadioButton
    Friend WithEvents Label_acc_vel As Label
    Friend WithEvents RadioButton_medium As RadioButton
    Friend WithEvents ProgressBar_waiting As ProgressBar
    Friend WithEvents Chart_Spettri_XYZ As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label_freq_spettro As Label
    Friend WithEvents Button_SESAME_verify As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
End Class
