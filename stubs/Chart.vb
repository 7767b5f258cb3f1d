' STAND-IN for the chart control of System.Windows.Forms.DataVisualization, whose Mono build throws
' NotImplementedException from Chart.BeginInit. It holds only the types and members that src/ uses.
' It draws the axes of the first ChartArea between Minimum and Maximum (log10 where IsLogarithmic),
' each Series as a line, a filled area or columns, and the Titles. A click sets CursorX/CursorY
' Position in axis units (the base-10 exponent on a logarithmic axis); a drag where
' IsUserSelectionEnabled sets SelectionStart/SelectionEnd, raising CursorPositionChanging while it
' moves and CursorPositionChanged on release. PostPaint follows each paint; SaveImage and Printing
' put out what is drawn.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line = 3
        Spline = 4
        FastLine = 6
        Column = 10
        Area = 13
    End Enum
    Public Enum ChartDashStyle
        NotSet = 0
        Solid = 5
    End Enum
    Public Enum GradientStyle
        LeftRight = 1
    End Enum
    Public Enum BorderSkinStyle
        Emboss = 1
        FrameTitle1 = 4
    End Enum
    Public Enum AreaAlignmentOrientations
        All = 3
    End Enum
    Public Enum AxisEnabled
        [Auto] = 0
        [True] = 1
        [False] = 2
    End Enum
    Public Enum IntervalAutoMode
        VariableCount = 1
    End Enum
    Public Enum DateTimeIntervalType
        Number = 1
    End Enum
    Public Enum ChartValueType
        [Single] = 3
        [Int32] = 5
    End Enum
    Public Enum LightStyle
        Simplistic = 1
    End Enum
    Public Enum ChartImageFormat
        Jpeg = 0
    End Enum

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class TickMark
        Inherits Grid
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Interval As Double
        Public Property Format As String = ""
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean = True
        Public Property MinSizeType As DateTimeIntervalType
    End Class

    Public Class AxisScrollBar
        Public Property Enabled As Boolean = True
    End Class

    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property IsLogarithmic As Boolean
        Public Property LogarithmBase As Double = 10
        Public Property Title As String = ""
        Public Property Enabled As AxisEnabled
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IntervalType As DateTimeIntervalType
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid With {.Enabled = False}
        Public ReadOnly Property MajorTickMark As New TickMark
        Public ReadOnly Property MinorTickMark As New TickMark With {.Enabled = False}
        Public ReadOnly Property ScaleView As New AxisScaleView
        Public ReadOnly Property ScrollBar As New AxisScrollBar
        ' Drawn range in axis units (log10 of the value on a logarithmic axis).
        Friend Lo, Hi As Double

        Friend Function ToAxis(ByVal v As Double) As Double
            ' Takes the base-10 logarithm whatever LogarithmBase holds, where the library's chart
            ' uses LogarithmBase as the base of a logarithmic axis.
            If IsLogarithmic Then Return Math.Log10(v)
            Return v
        End Function

        Friend Sub SetRange(ByVal dataLo As Double, ByVal dataHi As Double)
            Dim a As Double = If(Double.IsNaN(Minimum), dataLo, Minimum)
            Dim b As Double = If(Double.IsNaN(Maximum), dataHi, Maximum)
            If IsLogarithmic Then
                If a <= 0 Then a = If(b > 1, b / 1000, 0.001)
                If b <= a Then b = a * 10
            End If
            Lo = ToAxis(a) : Hi = ToAxis(b)
            If Double.IsNaN(Lo) Or Double.IsInfinity(Lo) Then Lo = 0
            If Not Hi > Lo Then Hi = Lo + 1
        End Sub
    End Class

    Public Class Cursor
        Public Property Position As Double = Double.NaN
        Public Property SelectionStart As Double = Double.NaN
        Public Property SelectionEnd As Double = Double.NaN
        Public Property AutoScroll As Boolean = True
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
        Public Property Interval As Double = 1
        Public Property LineColor As Color = Color.Red
        Public Property LineWidth As Integer = 1
        Public Property SelectionColor As Color = Color.LightGray

        Friend Function Snap(ByVal v As Double) As Double
            If Interval > 0 Then Return Math.Round(v / Interval) * Interval
            Return v
        End Function
    End Class

    ''' <summary>
    ''' Only stored; the drawing code never reads it, so Enable3D changes nothing here, unlike the
    ''' library's chart, which renders the area in 3D when it is set.
    ''' </summary>
    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
        Public Property PointDepth As Integer
        Public Property PointGapDepth As Integer
        Public Property Inclination As Integer
        Public Property Rotation As Integer
        Public Property Perspective As Integer
        Public Property IsRightAngleAxes As Boolean
        Public Property LightStyle As LightStyle
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property AlignmentOrientation As AreaAlignmentOrientations
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property CursorX As New Cursor
        Public ReadOnly Property CursorY As New Cursor
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
        Public ReadOnly Property Position As New ElementPosition
        Public ReadOnly Property InnerPlotPosition As New ElementPosition
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits ObjectModel.Collection(Of DataPoint)
        Friend Owner As Series
        Public Sub AddXY(ByVal xValue As Double, ByVal yValue As Double)
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            If Owner.Chart IsNot Nothing Then Owner.Chart.Invalidate()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Owner.Chart IsNot Nothing Then Owner.Chart.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ObjectModel.Collection(Of Series)
        Friend Owner As Chart
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
            MyBase.InsertItem(index, item)
            item.Chart = Owner : Owner.Invalidate()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner.Invalidate()
        End Sub
    End Class

    Public Class Series
        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Color As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property LegendText As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Property LabelBorderDashStyle As ChartDashStyle
        Public Property XValueType As ChartValueType
        Public Property YValueType As ChartValueType
        Public ReadOnly Property Points As New DataPointCollection With {.Owner = Me}
        Friend Chart As Chart

        Public Sub New()
        End Sub
        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Title
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class BorderSkin
        Public Property BackColor As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackSecondaryColor As Color
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer
        Public Property PageColor As Color
        Public Property SkinStyle As BorderSkinStyle
    End Class

    ''' <summary>
    ''' Carries only the area and the axis, while the library's CursorEventArgs also gives
    ''' NewPosition, NewSelectionStart and NewSelectionEnd.
    ''' </summary>
    Public Class CursorEventArgs
        Inherits EventArgs
        Public ReadOnly Property ChartArea As ChartArea
        Public ReadOnly Property Axis As Axis
        Public Sub New(ByVal area As ChartArea, ByVal axis As Axis)
            ChartArea = area : Me.Axis = axis
        End Sub
    End Class

    Public Class ChartPaintEventArgs
        Inherits EventArgs
        Public ReadOnly Property Chart As Chart
        Public Sub New(ByVal chart As Chart)
            Me.Chart = chart
        End Sub
    End Class

    Public Class PrintingManager
        Private ReadOnly owner As Chart
        Public ReadOnly Property PrintDocument As New PrintDocument

        Friend Sub New(ByVal chart As Chart)
            owner = chart
            AddHandler PrintDocument.PrintPage, AddressOf StampaPagina
        End Sub

        Public Sub PageSetup()
            Using dlg As New PageSetupDialog With {.Document = PrintDocument}
                dlg.ShowDialog()
            End Using
        End Sub

        Public Sub Print(ByVal showPrintDialog As Boolean)
            If showPrintDialog Then
                Using dlg As New PrintDialog With {.Document = PrintDocument}
                    If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                End Using
            End If
            PrintDocument.Print()
        End Sub

        Private Sub StampaPagina(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim r As Rectangle = e.MarginBounds
            Dim scala As Double = Math.Min(r.Width / Math.Max(owner.Width, 1), r.Height / Math.Max(owner.Height, 1))
            Using bmp As Bitmap = owner.Disegna()
                e.Graphics.DrawImage(bmp, r.X, r.Y, CSng(owner.Width * scala), CSng(owner.Height * scala))
            End Using
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Series As New SeriesCollection With {.Owner = Me}
        Public ReadOnly Property Titles As New List(Of Title)
        Public ReadOnly Property BorderSkin As New BorderSkin
        Public ReadOnly Property Printing As PrintingManager
        Public Property BackImageTransparentColor As Color
        Public Property BackSecondaryColor As Color
        Public Property BorderlineColor As Color = Color.Black
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property BorderlineWidth As Integer = 1

        Public Event CursorPositionChanging As EventHandler(Of CursorEventArgs)
        Public Event CursorPositionChanged As EventHandler(Of CursorEventArgs)
        Public Event PostPaint As EventHandler(Of ChartPaintEventArgs)

        Private plot As Rectangle
        Private trascina As Boolean
        Private inizio As PointF

        Public Sub New()
            Printing = New PrintingManager(Me)
            BackColor = Color.White
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            AddHandler Application.Idle, AddressOf Controlla
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            RemoveHandler Application.Idle, AddressOf Controlla
            MyBase.Dispose(disposing)
        End Sub

        ' Points and series repaint as they change; axis settings are compared when the program
        ' is idle.
        Private firma As String
        Private Sub Controlla(ByVal sender As Object, ByVal e As EventArgs)
            If ChartAreas.Count = 0 Then Exit Sub
            Dim a As ChartArea = ChartAreas(0)
            Dim f As String = String.Join(" ", a.AxisX.Minimum, a.AxisX.Maximum, a.AxisX.IsLogarithmic, a.AxisX.Interval, a.AxisY.Minimum, a.AxisY.Maximum, a.CursorX.SelectionStart, a.CursorX.SelectionEnd)
            If f <> firma Then firma = f : Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>
        ''' The format argument is ignored and every image is saved as JPEG, whereas the library's
        ''' chart writes the format it is passed.
        ''' </summary>
        Public Sub SaveImage(ByVal imageFileName As String, ByVal format As ChartImageFormat)
            Using bmp As Bitmap = Disegna()
                bmp.Save(imageFileName, Imaging.ImageFormat.Jpeg)
            End Using
        End Sub

        Friend Function Disegna() As Bitmap
            Dim bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
            Using g As Graphics = Graphics.FromImage(bmp)
                DisegnaSu(g)
            End Using
            Return bmp
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            DisegnaSu(e.Graphics)
            MyBase.OnPaint(e)
            RaiseEvent PostPaint(Me, New ChartPaintEventArgs(Me))
        End Sub

        Private Sub DisegnaSu(ByVal g As Graphics)
            g.Clear(If(BorderSkin.BackColor.IsEmpty, BackColor, BorderSkin.BackColor))
            Dim testo As Integer = 4
            For Each t As Title In Titles
                Using b As New SolidBrush(t.ForeColor)
                    Dim s As SizeF = g.MeasureString(t.Text, t.Font)
                    g.DrawString(t.Text, t.Font, b, (Width - s.Width) / 2, testo)
                    testo += CInt(s.Height)
                End Using
            Next
            plot = New Rectangle(55, testo + 6, Math.Max(Width - 75, 10), Math.Max(Height - testo - 40, 10))
            ' Draws only the first ChartArea, and every series goes onto it whatever its ChartArea
            ' name says, where the library's chart lays out each area and places each series in
            ' the area it names.
            If ChartAreas.Count = 0 Then Exit Sub
            Dim area As ChartArea = ChartAreas(0)
            Dim minX As Double = Double.MaxValue, maxX As Double = Double.MinValue
            Dim minY As Double = Double.MaxValue, maxY As Double = Double.MinValue
            For Each s As Series In Series
                For Each p As DataPoint In s.Points
                    If Not area.AxisX.IsLogarithmic Or p.XValue > 0 Then minX = Math.Min(minX, p.XValue) : maxX = Math.Max(maxX, p.XValue)
                    minY = Math.Min(minY, p.YValues(0)) : maxY = Math.Max(maxY, p.YValues(0))
                Next
            Next
            If minX > maxX Then minX = 0 : maxX = 1
            If minY > maxY Then minY = 0 : maxY = 1
            area.AxisX.SetRange(minX, maxX)
            area.AxisY.SetRange(Math.Min(minY, 0), maxY)
            Using b As New SolidBrush(area.BackColor)
                g.FillRectangle(b, plot)
            End Using
            Using f As New Font("Microsoft Sans Serif", 7)
                Griglia(g, area.AxisX, True, f)
                Griglia(g, area.AxisY, False, f)
            End Using
            Dim clip As Region = g.Clip
            g.SetClip(plot)
            For Each s As Series In Series
                DisegnaSerie(g, area, s)
            Next
            Dim c As Cursor = area.CursorX
            If Not Double.IsNaN(c.SelectionStart) And Not Double.IsNaN(c.SelectionEnd) Then
                Dim x1 As Single = Px(area.AxisX, c.SelectionStart), x2 As Single = Px(area.AxisX, c.SelectionEnd)
                Using b As New SolidBrush(Color.FromArgb(120, c.SelectionColor))
                    g.FillRectangle(b, Math.Min(x1, x2), plot.Top, Math.Abs(x2 - x1), plot.Height)
                End Using
            End If
            If Not Double.IsNaN(c.Position) Then
                Using p As New Pen(c.LineColor, c.LineWidth)
                    g.DrawLine(p, Px(area.AxisX, c.Position), plot.Top, Px(area.AxisX, c.Position), plot.Bottom)
                End Using
            End If
            g.Clip = clip
            g.DrawRectangle(Pens.Black, plot)
        End Sub

        ' Pixel of an axis-unit value: X runs left to right, Y bottom to top.
        Private Function Px(ByVal a As Axis, ByVal v As Double) As Single
            Return CSng(plot.Left + (v - a.Lo) / (a.Hi - a.Lo) * plot.Width)
        End Function
        Private Function Py(ByVal a As Axis, ByVal v As Double) As Single
            Return CSng(plot.Bottom - (v - a.Lo) / (a.Hi - a.Lo) * plot.Height)
        End Function

        Private Sub Griglia(ByVal g As Graphics, ByVal a As Axis, ByVal orizz As Boolean, ByVal f As Font)
            ' Uses the axis Interval alone: LabelStyle.Interval, MajorGrid.Interval, tick marks
            ' and the minor grid are never drawn or read here, unlike the library's chart, which
            ' honours each of them.
            Dim passo As Double = a.Interval
            If a.IsLogarithmic Then
                passo = 1
            ElseIf Not passo > 0 OrElse (a.Hi - a.Lo) / passo > 40 Then
                passo = Math.Pow(10, Math.Floor(Math.Log10((a.Hi - a.Lo) / 5)))
                If (a.Hi - a.Lo) / passo > 10 Then passo *= 2
            End If
            Dim v As Double = Math.Ceiling(a.Lo / passo - 0.000001) * passo
            Using pg As New Pen(a.MajorGrid.LineColor), bl As New SolidBrush(a.LabelStyle.ForeColor)
                While v <= a.Hi + passo * 0.000001
                    Dim valore As Double = If(a.IsLogarithmic, Math.Pow(10, v), v)
                    Dim etichetta As String = valore.ToString(a.LabelStyle.Format)
                    If orizz Then
                        Dim x As Single = Px(a, v)
                        If a.MajorGrid.Enabled Then g.DrawLine(pg, x, plot.Top, x, plot.Bottom)
                        If a.LabelStyle.Enabled And a.Enabled <> AxisEnabled.False Then g.DrawString(etichetta, f, bl, x - 10, plot.Bottom + 3)
                    Else
                        Dim y As Single = Py(a, v)
                        If a.MajorGrid.Enabled Then g.DrawLine(pg, plot.Left, y, plot.Right, y)
                        If a.LabelStyle.Enabled And a.Enabled <> AxisEnabled.False Then g.DrawString(etichetta, f, bl, 2, y - 6)
                    End If
                    v += passo
                End While
                If a.Title <> "" Then g.DrawString(a.Title, f, bl, plot.Right - 20, plot.Bottom + 16)
            End Using
        End Sub

        Private Sub DisegnaSerie(ByVal g As Graphics, ByVal area As ChartArea, ByVal s As Series)
            Dim punti As New List(Of PointF)
            For Each p As DataPoint In s.Points
                If area.AxisX.IsLogarithmic And p.XValue <= 0 Then Continue For
                punti.Add(New PointF(Px(area.AxisX, area.AxisX.ToAxis(p.XValue)), Py(area.AxisY, p.YValues(0))))
            Next
            If punti.Count = 0 Then Exit Sub
            ' A series with no Color set is drawn in SteelBlue, where the library's chart picks a
            ' colour for it from its palette.
            Dim colore As Color = If(s.Color.IsEmpty, Color.SteelBlue, s.Color)
            Dim base As Single = Py(area.AxisY, Math.Max(area.AxisY.Lo, Math.Min(0, area.AxisY.Hi)))
            Select Case s.ChartType
                Case SeriesChartType.Area
                    punti.Insert(0, New PointF(punti(0).X, base))
                    punti.Add(New PointF(punti(punti.Count - 1).X, base))
                    Using b As New SolidBrush(colore)
                        g.FillPolygon(b, punti.ToArray())
                    End Using
                Case SeriesChartType.Column
                    Dim largo As Single = Math.Max(plot.Width / (punti.Count + 1) * 0.6F, 1)
                    Using b As New SolidBrush(colore)
                        For Each p As PointF In punti
                            g.FillRectangle(b, p.X - largo / 2, Math.Min(p.Y, base), largo, Math.Abs(base - p.Y))
                        Next
                    End Using
                ' Spline and FastLine both fall through to straight segments, so a Spline series
                ' is drawn without the curve the library's chart draws through its points.
                Case Else
                    If punti.Count < 2 Then Exit Sub
                    Using pn As New Pen(colore, s.BorderWidth)
                        g.DrawLines(pn, punti.ToArray())
                    End Using
            End Select
        End Sub

        ' Axis units of a mouse position, on the axes of the first area.
        Private Function Valore(ByVal a As Axis, ByVal pixel As Single, ByVal orizz As Boolean) As Double
            If orizz Then Return a.Lo + (pixel - plot.Left) / plot.Width * (a.Hi - a.Lo)
            Return a.Lo + (plot.Bottom - pixel) / plot.Height * (a.Hi - a.Lo)
        End Function

        Private Sub Sposta(ByVal e As MouseEventArgs, ByVal selezione As Boolean)
            Dim area As ChartArea = ChartAreas(0)
            For Each c As Cursor In {area.CursorX, area.CursorY}
                Dim orizz As Boolean = c Is area.CursorX
                Dim a As Axis = If(orizz, area.AxisX, area.AxisY)
                Dim v As Double = c.Snap(Valore(a, If(orizz, e.X, e.Y), orizz))
                If c.IsUserEnabled Or c.IsUserSelectionEnabled Then c.Position = v
                If selezione And c.IsUserSelectionEnabled Then
                    c.SelectionEnd = v
                ElseIf c.IsUserSelectionEnabled Then
                    c.SelectionStart = v : c.SelectionEnd = v
                End If
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If ChartAreas.Count > 0 And e.Button = MouseButtons.Left Then
                Sposta(e, False)
                trascina = True
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If trascina Then
                Sposta(e, True)
                RaiseEvent CursorPositionChanging(Me, New CursorEventArgs(ChartAreas(0), ChartAreas(0).AxisX))
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        ''' <summary>
        ''' Ends a drag by setting the selection and raising CursorPositionChanged, but never zooms,
        ''' while the library's chart zooms the axis to the selection when ScaleView.Zoomable is
        ''' True.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            If trascina Then
                trascina = False
                Sposta(e, True)
                RaiseEvent CursorPositionChanged(Me, New CursorEventArgs(ChartAreas(0), ChartAreas(0).AxisX))
                Invalidate()
            End If
            MyBase.OnMouseUp(e)
        End Sub
    End Class
End Namespace
