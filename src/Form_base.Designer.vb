<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_base
    Inherits System.Windows.Forms.Form

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_base))
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series10 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title4 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series11 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series12 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title5 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ApriToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SalvaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StampaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RS485_ToolStrip = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Read_Nbytes = New System.ComponentModel.BackgroundWorker()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label_file_loaded = New System.Windows.Forms.Label()
        Me.SPETTRO = New System.Windows.Forms.PictureBox()
        Me.RUN = New System.Windows.Forms.PictureBox()
        Me.ALT = New System.Windows.Forms.PictureBox()
        Me.RESET = New System.Windows.Forms.PictureBox()
        Me.PictureBox_exit = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Chart_time_x = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart_time_y = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label_msg = New System.Windows.Forms.Label()
        Me.Timer_acq = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox_ACQ = New System.Windows.Forms.GroupBox()
        Me.HScrollBar_secondi = New System.Windows.Forms.HScrollBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton_250 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_500 = New System.Windows.Forms.RadioButton()
        Me.Label_tempo = New System.Windows.Forms.Label()
        Me.Button_reset = New System.Windows.Forms.Button()
        Me.Button_Start_ACQ = New System.Windows.Forms.Button()
        Me.GroupBox_gain = New System.Windows.Forms.GroupBox()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label_dati_file = New System.Windows.Forms.Label()
        Me.Chart_time_z = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox_settori = New System.Windows.Forms.GroupBox()
        Me.Button_Fine_sel_settori = New System.Windows.Forms.Button()
        Me.Button_RS_settori = New System.Windows.Forms.Button()
        Me.Button_ok_sel_settore = New System.Windows.Forms.Button()
        Me.Label_z_processed = New System.Windows.Forms.Label()
        Me.Label_x_processed = New System.Windows.Forms.Label()
        Me.Label_y_processed = New System.Windows.Forms.Label()
        Me.Timer_blink = New System.Windows.Forms.Timer(Me.components)
        Me.Label_Z = New System.Windows.Forms.Label()
        Me.Label_x = New System.Windows.Forms.Label()
        Me.Label_y = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.NumericUpDown_Z_zoom = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_x_zoom = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown_y_zoom = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SPETTRO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RUN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ALT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RESET, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart_time_x, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart_time_y, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ACQ.SuspendLayout()
        Me.GroupBox_gain.SuspendLayout()
        CType(Me.Chart_time_z, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_settori.SuspendLayout()
        CType(Me.NumericUpDown_Z_zoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_x_zoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_y_zoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CalendarForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.DateTimePicker1.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DateTimePicker1.CalendarTitleForeColor = System.Drawing.Color.Navy
        Me.DateTimePicker1.CalendarTrailingForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.DateTimePicker1.Enabled = False
        Me.DateTimePicker1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Location = New System.Drawing.Point(839, 110)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(402, 38)
        Me.DateTimePicker1.TabIndex = 2
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 75)
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.BackColor = System.Drawing.Color.Red
        Me.toolStripSeparator1.ForeColor = System.Drawing.Color.Red
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 75)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Tahoma", 20.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(30, 30)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApriToolStripButton, Me.SalvaToolStripButton, Me.StampaToolStripButton, Me.toolStripSeparator, Me.toolStripSeparator1, Me.RS485_ToolStrip, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1619, 75)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ApriToolStripButton
        '
        Me.ApriToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ApriToolStripButton.Image = My.Resources.Resources.Folder_Open_icon
        Me.ApriToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ApriToolStripButton.Name = "ApriToolStripButton"
        Me.ApriToolStripButton.Size = New System.Drawing.Size(34, 72)
        Me.ApriToolStripButton.Text = "&Apri"
        Me.ApriToolStripButton.ToolTipText = "Open"
        '
        'SalvaToolStripButton
        '
        Me.SalvaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SalvaToolStripButton.Image = My.Resources.Resources.save_xxl
        Me.SalvaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalvaToolStripButton.Name = "SalvaToolStripButton"
        Me.SalvaToolStripButton.Size = New System.Drawing.Size(34, 72)
        Me.SalvaToolStripButton.Text = "&Salva"
        Me.SalvaToolStripButton.ToolTipText = "Save"
        '
        'StampaToolStripButton
        '
        Me.StampaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StampaToolStripButton.Image = My.Resources.Resources.download1
        Me.StampaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StampaToolStripButton.Name = "StampaToolStripButton"
        Me.StampaToolStripButton.Size = New System.Drawing.Size(34, 72)
        Me.StampaToolStripButton.Text = "&Stampa"
        Me.StampaToolStripButton.ToolTipText = "Print"
        '
        'RS485_ToolStrip
        '
        Me.RS485_ToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RS485_ToolStrip.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.RS485_ToolStrip.ForeColor = System.Drawing.Color.Blue
        Me.RS485_ToolStrip.Image = CType(resources.GetObject("RS485_ToolStrip.Image"), System.Drawing.Image)
        Me.RS485_ToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RS485_ToolStrip.Name = "RS485_ToolStrip"
        Me.RS485_ToolStrip.Size = New System.Drawing.Size(188, 72)
        Me.RS485_ToolStrip.Text = "CONNECT"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(0, 72)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(36, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 25)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Units"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(184, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Samplig Freq."
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(354, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 25)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Samples"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(516, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 22)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Duration"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.White
        Me.ProgressBar1.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 80)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1191, 20)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 15
        '
        'Read_Nbytes
        '
        Me.Read_Nbytes.WorkerSupportsCancellation = True
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label_file_loaded
        '
        Me.Label_file_loaded.AutoSize = True
        Me.Label_file_loaded.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label_file_loaded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_file_loaded.ForeColor = System.Drawing.Color.Black
        Me.Label_file_loaded.Location = New System.Drawing.Point(1419, 12)
        Me.Label_file_loaded.Name = "Label_file_loaded"
        Me.Label_file_loaded.Size = New System.Drawing.Size(13, 17)
        Me.Label_file_loaded.TabIndex = 28
        Me.Label_file_loaded.Text = " "
        '
        'SPETTRO
        '
        Me.SPETTRO.BackColor = System.Drawing.Color.White
        Me.SPETTRO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SPETTRO.Image = CType(resources.GetObject("SPETTRO.Image"), System.Drawing.Image)
        Me.SPETTRO.Location = New System.Drawing.Point(392, 23)
        Me.SPETTRO.Name = "SPETTRO"
        Me.SPETTRO.Size = New System.Drawing.Size(43, 40)
        Me.SPETTRO.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.SPETTRO.TabIndex = 32
        Me.SPETTRO.TabStop = False
        Me.ToolTip1.SetToolTip(Me.SPETTRO, "PROCESSING")
        '
        'RUN
        '
        Me.RUN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RUN.Enabled = False
        Me.RUN.Image = CType(resources.GetObject("RUN.Image"), System.Drawing.Image)
        Me.RUN.Location = New System.Drawing.Point(585, 23)
        Me.RUN.Name = "RUN"
        Me.RUN.Size = New System.Drawing.Size(39, 40)
        Me.RUN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.RUN.TabIndex = 35
        Me.RUN.TabStop = False
        Me.ToolTip1.SetToolTip(Me.RUN, "RUN")
        Me.RUN.Visible = False
        '
        'ALT
        '
        Me.ALT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ALT.Enabled = False
        Me.ALT.Image = CType(resources.GetObject("ALT.Image"), System.Drawing.Image)
        Me.ALT.Location = New System.Drawing.Point(521, 23)
        Me.ALT.Name = "ALT"
        Me.ALT.Size = New System.Drawing.Size(43, 40)
        Me.ALT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ALT.TabIndex = 36
        Me.ALT.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ALT, "STOP")
        Me.ALT.Visible = False
        '
        'RESET
        '
        Me.RESET.BackColor = System.Drawing.Color.White
        Me.RESET.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RESET.Enabled = False
        Me.RESET.Image = CType(resources.GetObject("RESET.Image"), System.Drawing.Image)
        Me.RESET.Location = New System.Drawing.Point(459, 23)
        Me.RESET.Name = "RESET"
        Me.RESET.Size = New System.Drawing.Size(43, 40)
        Me.RESET.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.RESET.TabIndex = 37
        Me.RESET.TabStop = False
        Me.ToolTip1.SetToolTip(Me.RESET, "RESET")
        Me.RESET.Visible = False
        '
        'PictureBox_exit
        '
        Me.PictureBox_exit.BackColor = System.Drawing.Color.White
        Me.PictureBox_exit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_exit.Image = CType(resources.GetObject("PictureBox_exit.Image"), System.Drawing.Image)
        Me.PictureBox_exit.Location = New System.Drawing.Point(1493, 23)
        Me.PictureBox_exit.Name = "PictureBox_exit"
        Me.PictureBox_exit.Size = New System.Drawing.Size(43, 40)
        Me.PictureBox_exit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_exit.TabIndex = 38
        Me.PictureBox_exit.TabStop = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Chart_time_x
        '
        Me.Chart_time_x.BackImageTransparentColor = System.Drawing.Color.Black
        Me.Chart_time_x.BackSecondaryColor = System.Drawing.Color.Black
        Me.Chart_time_x.BorderlineColor = System.Drawing.Color.Black
        Me.Chart_time_x.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.Chart_time_x.BorderlineWidth = 4
        Me.Chart_time_x.BorderSkin.BackColor = System.Drawing.Color.Red
        Me.Chart_time_x.BorderSkin.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.LeftRight
        Me.Chart_time_x.BorderSkin.BackSecondaryColor = System.Drawing.Color.White
        Me.Chart_time_x.BorderSkin.BorderColor = System.Drawing.Color.Aqua
        Me.Chart_time_x.BorderSkin.BorderWidth = 5
        Me.Chart_time_x.BorderSkin.PageColor = System.Drawing.Color.Black
        Me.Chart_time_x.BorderSkin.SkinStyle = System.Windows.Forms.DataVisualization.Charting.BorderSkinStyle.FrameTitle1
        ChartArea3.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea3.Area3DStyle.IsRightAngleAxes = False
        ChartArea3.Area3DStyle.Perspective = 1
        ChartArea3.Area3DStyle.PointGapDepth = 500
        ChartArea3.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea3.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea3.AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea3.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea3.AxisX.ScaleView.MinSizeType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea3.AxisY.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea3.AxisY.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea3.AxisY.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea3.AxisY.LabelStyle.ForeColor = System.Drawing.Color.White
        ChartArea3.AxisY.MajorGrid.Enabled = False
        ChartArea3.AxisY.MajorTickMark.Enabled = False
        ChartArea3.AxisY.ScaleView.MinSizeType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea3.BackColor = System.Drawing.Color.White
        ChartArea3.BorderColor = System.Drawing.Color.Red
        ChartArea3.CursorX.IsUserEnabled = True
        ChartArea3.CursorX.IsUserSelectionEnabled = True
        ChartArea3.InnerPlotPosition.Auto = False
        ChartArea3.InnerPlotPosition.Height = 82.0!
        ChartArea3.InnerPlotPosition.Width = 98.5!
        ChartArea3.InnerPlotPosition.X = 1.5!
        ChartArea3.InnerPlotPosition.Y = 18.0!
        ChartArea3.Name = "xxxxxxxxxxxxxxxxx"
        ChartArea3.Position.Auto = False
        ChartArea3.Position.Height = 90.0!
        ChartArea3.Position.Width = 94.0!
        ChartArea3.Position.X = 2.0!
        ChartArea3.Position.Y = 1.0!
        Me.Chart_time_x.ChartAreas.Add(ChartArea3)
        Me.Chart_time_x.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Chart_time_x.Location = New System.Drawing.Point(121, 349)
        Me.Chart_time_x.Margin = New System.Windows.Forms.Padding(0)
        Me.Chart_time_x.Name = "Chart_time_x"
        Series7.ChartArea = "xxxxxxxxxxxxxxxxx"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series7.Color = System.Drawing.Color.Red
        Series7.IsVisibleInLegend = False
        Series7.Name = "Series1"
        Series7.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Int32
        Series7.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Single
        Series8.ChartArea = "xxxxxxxxxxxxxxxxx"
        Series8.Name = "Series2"
        Me.Chart_time_x.Series.Add(Series7)
        Me.Chart_time_x.Series.Add(Series8)
        Me.Chart_time_x.Size = New System.Drawing.Size(651, 188)
        Me.Chart_time_x.TabIndex = 63
        Me.Chart_time_x.Text = "ethsrthshsrgha"
        Title3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Title3.ForeColor = System.Drawing.Color.White
        Title3.Name = "Title1"
        Title3.Text = "X   AXIS"
        Me.Chart_time_x.Titles.Add(Title3)
        '
        'Chart_time_y
        '
        Me.Chart_time_y.BackImageTransparentColor = System.Drawing.Color.Black
        Me.Chart_time_y.BackSecondaryColor = System.Drawing.Color.Black
        Me.Chart_time_y.BorderlineColor = System.Drawing.Color.Black
        Me.Chart_time_y.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.Chart_time_y.BorderlineWidth = 4
        Me.Chart_time_y.BorderSkin.BackColor = System.Drawing.Color.Blue
        Me.Chart_time_y.BorderSkin.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.LeftRight
        Me.Chart_time_y.BorderSkin.BackSecondaryColor = System.Drawing.Color.White
        Me.Chart_time_y.BorderSkin.BorderColor = System.Drawing.Color.Aqua
        Me.Chart_time_y.BorderSkin.BorderWidth = 5
        Me.Chart_time_y.BorderSkin.PageColor = System.Drawing.Color.Black
        Me.Chart_time_y.BorderSkin.SkinStyle = System.Windows.Forms.DataVisualization.Charting.BorderSkinStyle.FrameTitle1
        ChartArea4.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea4.Area3DStyle.IsRightAngleAxes = False
        ChartArea4.Area3DStyle.Perspective = 1
        ChartArea4.Area3DStyle.PointGapDepth = 500
        ChartArea4.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea4.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea4.AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.AxisX.ScaleView.MinSizeType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.AxisY.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea4.AxisY.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.AxisY.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.AxisY.LabelStyle.ForeColor = System.Drawing.Color.White
        ChartArea4.AxisY.MajorGrid.Enabled = False
        ChartArea4.AxisY.MajorTickMark.Enabled = False
        ChartArea4.AxisY.ScaleView.MinSizeType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea4.BackColor = System.Drawing.Color.White
        ChartArea4.BorderColor = System.Drawing.Color.Red
        ChartArea4.CursorX.IsUserEnabled = True
        ChartArea4.CursorX.IsUserSelectionEnabled = True
        ChartArea4.InnerPlotPosition.Auto = False
        ChartArea4.InnerPlotPosition.Height = 82.0!
        ChartArea4.InnerPlotPosition.Width = 98.5!
        ChartArea4.InnerPlotPosition.X = 1.5!
        ChartArea4.InnerPlotPosition.Y = 18.0!
        ChartArea4.Name = "xxxxxxxxxxxxxxxxx"
        ChartArea4.Position.Auto = False
        ChartArea4.Position.Height = 90.0!
        ChartArea4.Position.Width = 94.0!
        ChartArea4.Position.X = 2.0!
        ChartArea4.Position.Y = 1.0!
        Me.Chart_time_y.ChartAreas.Add(ChartArea4)
        Me.Chart_time_y.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Chart_time_y.Location = New System.Drawing.Point(111, 577)
        Me.Chart_time_y.Margin = New System.Windows.Forms.Padding(0)
        Me.Chart_time_y.Name = "Chart_time_y"
        Series9.ChartArea = "xxxxxxxxxxxxxxxxx"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series9.Color = System.Drawing.Color.Red
        Series9.IsVisibleInLegend = False
        Series9.Name = "Series1"
        Series9.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Int32
        Series9.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Single
        Series10.ChartArea = "xxxxxxxxxxxxxxxxx"
        Series10.Name = "Series2"
        Me.Chart_time_y.Series.Add(Series9)
        Me.Chart_time_y.Series.Add(Series10)
        Me.Chart_time_y.Size = New System.Drawing.Size(661, 188)
        Me.Chart_time_y.TabIndex = 64
        Me.Chart_time_y.Text = "ethsrthshsrgha"
        Title4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Title4.ForeColor = System.Drawing.Color.White
        Title4.Name = "Title1"
        Title4.Text = "Y   AXIS"
        Me.Chart_time_y.Titles.Add(Title4)
        '
        'Label_msg
        '
        Me.Label_msg.BackColor = System.Drawing.Color.White
        Me.Label_msg.Font = New System.Drawing.Font("Microsoft Sans Serif", 40.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_msg.Location = New System.Drawing.Point(347, 460)
        Me.Label_msg.Name = "Label_msg"
        Me.Label_msg.Size = New System.Drawing.Size(291, 77)
        Me.Label_msg.TabIndex = 65
        Me.Label_msg.Text = "Label4"
        Me.Label_msg.Visible = False
        '
        'Timer_acq
        '
        '
        'GroupBox_ACQ
        '
        Me.GroupBox_ACQ.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox_ACQ.Controls.Add(Me.Label3)
        Me.GroupBox_ACQ.Controls.Add(Me.HScrollBar_secondi)
        Me.GroupBox_ACQ.Controls.Add(Me.Label1)
        Me.GroupBox_ACQ.Controls.Add(Me.RadioButton_250)
        Me.GroupBox_ACQ.Controls.Add(Me.RadioButton_500)
        Me.GroupBox_ACQ.Controls.Add(Me.Label_tempo)
        Me.GroupBox_ACQ.Controls.Add(Me.Button_reset)
        Me.GroupBox_ACQ.Controls.Add(Me.Button_Start_ACQ)
        Me.GroupBox_ACQ.Enabled = False
        Me.GroupBox_ACQ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox_ACQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_ACQ.ForeColor = System.Drawing.Color.Black
        Me.GroupBox_ACQ.Location = New System.Drawing.Point(839, 182)
        Me.GroupBox_ACQ.Name = "GroupBox_ACQ"
        Me.GroupBox_ACQ.Size = New System.Drawing.Size(490, 384)
        Me.GroupBox_ACQ.TabIndex = 66
        Me.GroupBox_ACQ.TabStop = False
        Me.GroupBox_ACQ.Text = "Acquisition Parameters"
        '
        'HScrollBar_secondi
        '
        Me.HScrollBar_secondi.Location = New System.Drawing.Point(112, 206)
        Me.HScrollBar_secondi.Maximum = 3600
        Me.HScrollBar_secondi.Minimum = 40
        Me.HScrollBar_secondi.Name = "HScrollBar_secondi"
        Me.HScrollBar_secondi.Size = New System.Drawing.Size(280, 29)
        Me.HScrollBar_secondi.TabIndex = 29
        Me.HScrollBar_secondi.Value = 40
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(251, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 31)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = " "
        Me.Label1.Visible = False
        '
        'RadioButton_250
        '
        Me.RadioButton_250.AutoSize = True
        Me.RadioButton_250.CausesValidation = False
        Me.RadioButton_250.Enabled = False
        Me.RadioButton_250.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_250.Location = New System.Drawing.Point(13, 340)
        Me.RadioButton_250.Name = "RadioButton_250"
        Me.RadioButton_250.Size = New System.Drawing.Size(161, 50)
        Me.RadioButton_250.TabIndex = 26
        Me.RadioButton_250.TabStop = True
        Me.RadioButton_250.Text = "250Hz"
        Me.RadioButton_250.UseVisualStyleBackColor = True
        '
        'RadioButton_500
        '
        Me.RadioButton_500.AutoSize = True
        Me.RadioButton_500.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton_500.Location = New System.Drawing.Point(13, 278)
        Me.RadioButton_500.Name = "RadioButton_500"
        Me.RadioButton_500.Size = New System.Drawing.Size(161, 50)
        Me.RadioButton_500.TabIndex = 25
        Me.RadioButton_500.TabStop = True
        Me.RadioButton_500.Text = "500Hz"
        Me.RadioButton_500.UseVisualStyleBackColor = True
        '
        'Label_tempo
        '
        Me.Label_tempo.BackColor = System.Drawing.Color.White
        Me.Label_tempo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_tempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_tempo.Location = New System.Drawing.Point(24, 140)
        Me.Label_tempo.Name = "Label_tempo"
        Me.Label_tempo.Size = New System.Drawing.Size(446, 45)
        Me.Label_tempo.TabIndex = 20
        Me.Label_tempo.Text = " "
        '
        'Button_reset
        '
        Me.Button_reset.AutoSize = True
        Me.Button_reset.BackColor = System.Drawing.Color.Silver
        Me.Button_reset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_reset.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_reset.Location = New System.Drawing.Point(24, 37)
        Me.Button_reset.Name = "Button_reset"
        Me.Button_reset.Size = New System.Drawing.Size(158, 39)
        Me.Button_reset.TabIndex = 19
        Me.Button_reset.Text = "Time Reset"
        Me.Button_reset.UseVisualStyleBackColor = False
        '
        'Button_Start_ACQ
        '
        Me.Button_Start_ACQ.AutoSize = True
        Me.Button_Start_ACQ.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button_Start_ACQ.BackColor = System.Drawing.Color.Silver
        Me.Button_Start_ACQ.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button_Start_ACQ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button_Start_ACQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Start_ACQ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button_Start_ACQ.Location = New System.Drawing.Point(169, 314)
        Me.Button_Start_ACQ.Name = "Button_Start_ACQ"
        Me.Button_Start_ACQ.Size = New System.Drawing.Size(103, 49)
        Me.Button_Start_ACQ.TabIndex = 18
        Me.Button_Start_ACQ.Text = "Start"
        Me.Button_Start_ACQ.UseVisualStyleBackColor = False
        '
        'GroupBox_gain
        '
        Me.GroupBox_gain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox_gain.Controls.Add(Me.RadioButton5)
        Me.GroupBox_gain.Controls.Add(Me.RadioButton4)
        Me.GroupBox_gain.Controls.Add(Me.RadioButton3)
        Me.GroupBox_gain.Controls.Add(Me.RadioButton2)
        Me.GroupBox_gain.Controls.Add(Me.RadioButton1)
        Me.GroupBox_gain.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox_gain.Location = New System.Drawing.Point(817, 11)
        Me.GroupBox_gain.Name = "GroupBox_gain"
        Me.GroupBox_gain.Size = New System.Drawing.Size(536, 57)
        Me.GroupBox_gain.TabIndex = 67
        Me.GroupBox_gain.TabStop = False
        Me.GroupBox_gain.Text = "GAIN"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(419, 23)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(110, 29)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "G=1000"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(317, 23)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(85, 29)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "G100"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(226, 23)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(86, 29)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "G=10"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(141, 23)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(74, 29)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "G=1"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(13, 23)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(119, 29)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Autogain"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label_dati_file
        '
        Me.Label_dati_file.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label_dati_file.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label_dati_file.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_dati_file.Location = New System.Drawing.Point(839, 589)
        Me.Label_dati_file.Name = "Label_dati_file"
        Me.Label_dati_file.Size = New System.Drawing.Size(514, 130)
        Me.Label_dati_file.TabIndex = 0
        Me.Label_dati_file.Text = " "
        Me.Label_dati_file.Visible = False
        '
        'Chart_time_z
        '
        Me.Chart_time_z.BackImageTransparentColor = System.Drawing.Color.Black
        Me.Chart_time_z.BackSecondaryColor = System.Drawing.Color.Black
        Me.Chart_time_z.BorderlineColor = System.Drawing.Color.Black
        Me.Chart_time_z.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.Chart_time_z.BorderlineWidth = 4
        Me.Chart_time_z.BorderSkin.BackColor = System.Drawing.Color.Lime
        Me.Chart_time_z.BorderSkin.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.LeftRight
        Me.Chart_time_z.BorderSkin.BackSecondaryColor = System.Drawing.Color.White
        Me.Chart_time_z.BorderSkin.BorderColor = System.Drawing.Color.Aqua
        Me.Chart_time_z.BorderSkin.BorderWidth = 5
        Me.Chart_time_z.BorderSkin.PageColor = System.Drawing.Color.Black
        Me.Chart_time_z.BorderSkin.SkinStyle = System.Windows.Forms.DataVisualization.Charting.BorderSkinStyle.FrameTitle1
        ChartArea5.AlignmentOrientation = System.Windows.Forms.DataVisualization.Charting.AreaAlignmentOrientations.All
        ChartArea5.Area3DStyle.IsRightAngleAxes = False
        ChartArea5.Area3DStyle.Perspective = 1
        ChartArea5.Area3DStyle.PointGapDepth = 500
        ChartArea5.AxisX.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[False]
        ChartArea5.AxisX.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea5.AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisX.ScaleView.MinSizeType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisY.IntervalAutoMode = System.Windows.Forms.DataVisualization.Charting.IntervalAutoMode.VariableCount
        ChartArea5.AxisY.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisY.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.AxisY.LabelStyle.ForeColor = System.Drawing.Color.White
        ChartArea5.AxisY.MajorGrid.Enabled = False
        ChartArea5.AxisY.MajorTickMark.Enabled = False
        ChartArea5.AxisY.ScaleView.MinSizeType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Number
        ChartArea5.BackColor = System.Drawing.Color.White
        ChartArea5.BorderColor = System.Drawing.Color.Red
        ChartArea5.CursorX.IsUserEnabled = True
        ChartArea5.CursorX.IsUserSelectionEnabled = True
        ChartArea5.InnerPlotPosition.Auto = False
        ChartArea5.InnerPlotPosition.Height = 80.0!
        ChartArea5.InnerPlotPosition.Width = 98.5!
        ChartArea5.InnerPlotPosition.X = 1.5!
        ChartArea5.InnerPlotPosition.Y = 18.0!
        ChartArea5.Name = "xxxxxxxxxxxxxxxxx"
        ChartArea5.Position.Auto = False
        ChartArea5.Position.Height = 90.0!
        ChartArea5.Position.Width = 94.0!
        ChartArea5.Position.X = 2.0!
        ChartArea5.Position.Y = 1.0!
        Me.Chart_time_z.ChartAreas.Add(ChartArea5)
        Me.Chart_time_z.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Chart_time_z.Location = New System.Drawing.Point(121, 123)
        Me.Chart_time_z.Margin = New System.Windows.Forms.Padding(0)
        Me.Chart_time_z.Name = "Chart_time_z"
        Series11.ChartArea = "xxxxxxxxxxxxxxxxx"
        Series11.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series11.Name = "Series1"
        Series12.ChartArea = "xxxxxxxxxxxxxxxxx"
        Series12.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Series12.Name = "Series2"
        Me.Chart_time_z.Series.Add(Series11)
        Me.Chart_time_z.Series.Add(Series12)
        Me.Chart_time_z.Size = New System.Drawing.Size(651, 197)
        Me.Chart_time_z.TabIndex = 24
        Me.Chart_time_z.Text = "ethsrthshsrgha"
        Title5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Title5.ForeColor = System.Drawing.Color.White
        Title5.Name = "Title1"
        Title5.Text = "Z   AXIS"
        Me.Chart_time_z.Titles.Add(Title5)
        '
        'GroupBox_settori
        '
        Me.GroupBox_settori.BackColor = System.Drawing.Color.White
        Me.GroupBox_settori.Controls.Add(Me.Button_Fine_sel_settori)
        Me.GroupBox_settori.Controls.Add(Me.Button_RS_settori)
        Me.GroupBox_settori.Controls.Add(Me.Button_ok_sel_settore)
        Me.GroupBox_settori.Location = New System.Drawing.Point(839, 858)
        Me.GroupBox_settori.Name = "GroupBox_settori"
        Me.GroupBox_settori.Size = New System.Drawing.Size(517, 59)
        Me.GroupBox_settori.TabIndex = 68
        Me.GroupBox_settori.TabStop = False
        Me.GroupBox_settori.Text = " "
        Me.GroupBox_settori.Visible = False
        '
        'Button_Fine_sel_settori
        '
        Me.Button_Fine_sel_settori.Location = New System.Drawing.Point(417, 15)
        Me.Button_Fine_sel_settori.Name = "Button_Fine_sel_settori"
        Me.Button_Fine_sel_settori.Size = New System.Drawing.Size(73, 31)
        Me.Button_Fine_sel_settori.TabIndex = 2
        Me.Button_Fine_sel_settori.Text = "END"
        Me.Button_Fine_sel_settori.UseVisualStyleBackColor = True
        '
        'Button_RS_settori
        '
        Me.Button_RS_settori.Location = New System.Drawing.Point(187, 16)
        Me.Button_RS_settori.Name = "Button_RS_settori"
        Me.Button_RS_settori.Size = New System.Drawing.Size(110, 28)
        Me.Button_RS_settori.TabIndex = 1
        Me.Button_RS_settori.Text = "Reset All"
        Me.Button_RS_settori.UseVisualStyleBackColor = True
        '
        'Button_ok_sel_settore
        '
        Me.Button_ok_sel_settore.Location = New System.Drawing.Point(24, 16)
        Me.Button_ok_sel_settore.Name = "Button_ok_sel_settore"
        Me.Button_ok_sel_settore.Size = New System.Drawing.Size(56, 28)
        Me.Button_ok_sel_settore.TabIndex = 0
        Me.Button_ok_sel_settore.Text = "OK"
        Me.Button_ok_sel_settore.UseVisualStyleBackColor = True
        '
        'Label_z_processed
        '
        Me.Label_z_processed.BackColor = System.Drawing.Color.Yellow
        Me.Label_z_processed.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_z_processed.Location = New System.Drawing.Point(788, 136)
        Me.Label_z_processed.Name = "Label_z_processed"
        Me.Label_z_processed.Size = New System.Drawing.Size(27, 165)
        Me.Label_z_processed.TabIndex = 69
        Me.Label_z_processed.Text = "PROCESSED"
        Me.Label_z_processed.Visible = False
        '
        'Label_x_processed
        '
        Me.Label_x_processed.BackColor = System.Drawing.Color.Yellow
        Me.Label_x_processed.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_x_processed.Location = New System.Drawing.Point(788, 373)
        Me.Label_x_processed.Name = "Label_x_processed"
        Me.Label_x_processed.Size = New System.Drawing.Size(27, 164)
        Me.Label_x_processed.TabIndex = 70
        Me.Label_x_processed.Text = "PROCESSED"
        Me.Label_x_processed.Visible = False
        '
        'Label_y_processed
        '
        Me.Label_y_processed.BackColor = System.Drawing.Color.Yellow
        Me.Label_y_processed.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_y_processed.Location = New System.Drawing.Point(790, 614)
        Me.Label_y_processed.Name = "Label_y_processed"
        Me.Label_y_processed.Size = New System.Drawing.Size(27, 163)
        Me.Label_y_processed.TabIndex = 71
        Me.Label_y_processed.Text = "PROCESSED"
        Me.Label_y_processed.Visible = False
        '
        'Timer_blink
        '
        '
        'Label_Z
        '
        Me.Label_Z.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Z.ForeColor = System.Drawing.Color.Lime
        Me.Label_Z.Location = New System.Drawing.Point(36, 182)
        Me.Label_Z.Name = "Label_Z"
        Me.Label_Z.Size = New System.Drawing.Size(53, 55)
        Me.Label_Z.TabIndex = 75
        Me.Label_Z.Text = "Z"
        '
        'Label_x
        '
        Me.Label_x.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_x.ForeColor = System.Drawing.Color.Red
        Me.Label_x.Location = New System.Drawing.Point(23, 405)
        Me.Label_x.Name = "Label_x"
        Me.Label_x.Size = New System.Drawing.Size(63, 55)
        Me.Label_x.TabIndex = 76
        Me.Label_x.Text = "X"
        '
        'Label_y
        '
        Me.Label_y.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_y.ForeColor = System.Drawing.Color.Aqua
        Me.Label_y.Location = New System.Drawing.Point(10, 655)
        Me.Label_y.Name = "Label_y"
        Me.Label_y.Size = New System.Drawing.Size(67, 43)
        Me.Label_y.TabIndex = 77
        Me.Label_y.Text = "Y"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(315, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(54, 22)
        Me.Button1.TabIndex = 78
        Me.Button1.Text = "TOOLS"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'NumericUpDown_Z_zoom
        '
        Me.NumericUpDown_Z_zoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown_Z_zoom.Location = New System.Drawing.Point(786, 314)
        Me.NumericUpDown_Z_zoom.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown_Z_zoom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_Z_zoom.Name = "NumericUpDown_Z_zoom"
        Me.NumericUpDown_Z_zoom.Size = New System.Drawing.Size(18, 38)
        Me.NumericUpDown_Z_zoom.TabIndex = 80
        Me.NumericUpDown_Z_zoom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown_x_zoom
        '
        Me.NumericUpDown_x_zoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown_x_zoom.Location = New System.Drawing.Point(791, 544)
        Me.NumericUpDown_x_zoom.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown_x_zoom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_x_zoom.Name = "NumericUpDown_x_zoom"
        Me.NumericUpDown_x_zoom.Size = New System.Drawing.Size(18, 38)
        Me.NumericUpDown_x_zoom.TabIndex = 81
        Me.NumericUpDown_x_zoom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown_y_zoom
        '
        Me.NumericUpDown_y_zoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown_y_zoom.Location = New System.Drawing.Point(797, 780)
        Me.NumericUpDown_y_zoom.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown_y_zoom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown_y_zoom.Name = "NumericUpDown_y_zoom"
        Me.NumericUpDown_y_zoom.Size = New System.Drawing.Size(18, 38)
        Me.NumericUpDown_y_zoom.TabIndex = 82
        Me.NumericUpDown_y_zoom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(237, 25)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Mettere filtro per 250Hz"
        Me.Label3.Visible = False
        '
        'Form_base
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(13.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1619, 937)
        Me.Controls.Add(Me.NumericUpDown_y_zoom)
        Me.Controls.Add(Me.NumericUpDown_x_zoom)
        Me.Controls.Add(Me.NumericUpDown_Z_zoom)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label_y)
        Me.Controls.Add(Me.Label_x)
        Me.Controls.Add(Me.Label_Z)
        Me.Controls.Add(Me.Label_y_processed)
        Me.Controls.Add(Me.Label_x_processed)
        Me.Controls.Add(Me.Label_z_processed)
        Me.Controls.Add(Me.GroupBox_settori)
        Me.Controls.Add(Me.Label_dati_file)
        Me.Controls.Add(Me.Label_file_loaded)
        Me.Controls.Add(Me.GroupBox_gain)
        Me.Controls.Add(Me.GroupBox_ACQ)
        Me.Controls.Add(Me.Label_msg)
        Me.Controls.Add(Me.Chart_time_y)
        Me.Controls.Add(Me.Chart_time_x)
        Me.Controls.Add(Me.PictureBox_exit)
        Me.Controls.Add(Me.RESET)
        Me.Controls.Add(Me.ALT)
        Me.Controls.Add(Me.RUN)
        Me.Controls.Add(Me.SPETTRO)
        Me.Controls.Add(Me.Chart_time_z)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "Form_base"
        Me.Text = "3 AXES Acquisition System"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SPETTRO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RUN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ALT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RESET, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart_time_x, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart_time_y, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ACQ.ResumeLayout(False)
        Me.GroupBox_ACQ.PerformLayout()
        Me.GroupBox_gain.ResumeLayout(False)
        Me.GroupBox_gain.PerformLayout()
        CType(Me.Chart_time_z, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_settori.ResumeLayout(False)
        CType(Me.NumericUpDown_Z_zoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_x_zoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_y_zoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ApriToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SalvaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StampaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Read_Nbytes As System.ComponentModel.BackgroundWorker
    Friend WithEvents RS485_ToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label_file_loaded As System.Windows.Forms.Label
    Friend WithEvents SPETTRO As PictureBox
    Friend WithEvents RUN As System.Windows.Forms.PictureBox
    Friend WithEvents ALT As System.Windows.Forms.PictureBox
    Friend WithEvents RESET As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_exit As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Chart_time_x As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart_time_y As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label_msg As System.Windows.Forms.Label
    Friend WithEvents Timer_acq As System.Windows.Forms.Timer
    Friend WithEvents GroupBox_ACQ As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_250 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_500 As System.Windows.Forms.RadioButton
    Friend WithEvents Label_tempo As System.Windows.Forms.Label
    Friend WithEvents Button_reset As System.Windows.Forms.Button
    Friend WithEvents Button_Start_ACQ As System.Windows.Forms.Button
    Friend WithEvents GroupBox_gain As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents Label_dati_file As System.Windows.Forms.Label
    Friend WithEvents Chart_time_z As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents GroupBox_settori As System.Windows.Forms.GroupBox
    Friend WithEvents Button_ok_sel_settore As System.Windows.Forms.Button
    Friend WithEvents Button_RS_settori As System.Windows.Forms.Button
    Friend WithEvents Button_Fine_sel_settori As System.Windows.Forms.Button
    Friend WithEvents Label_z_processed As System.Windows.Forms.Label
    Friend WithEvents Label_y_processed As System.Windows.Forms.Label
    Friend WithEvents Label_x_processed As System.Windows.Forms.Label
    Friend WithEvents Timer_blink As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar_secondi As System.Windows.Forms.HScrollBar
    Friend WithEvents Label_y As System.Windows.Forms.Label
    Friend WithEvents Label_x As System.Windows.Forms.Label
    Friend WithEvents Label_Z As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown_Z_zoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_y_zoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_x_zoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
