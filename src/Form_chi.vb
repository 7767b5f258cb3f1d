''' <summary>
''' Shows the per-sector values in chi as a column chart beside a grid of numbered checkboxes, one
''' per sector, so that sectors can be marked for exclusion. Loading the form builds the checkboxes
''' and fills the chart. Clicking Button1 copies every checkbox state into elimina_settore and
''' closes Form_SESAME_Cond. It then calls setta_grafici_HVSR and evaluate_HVSR, in that order, and
''' shows N_sub_pezzi_pulito on Form_Spettro.
''' </summary>
Public Class Form_chi
    Private Sub Form_chi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim j As Integer
        Dim jmax As Integer

        ' ReDim gives N_sub_pezzi+1 slots, but only indices 0 to N_sub_pezzi-1 receive checkboxes.
        ReDim CheckBox_settori(N_sub_pezzi)

        Chart_chi.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Column
        Chart_chi.ChartAreas(0).AxisX.Maximum = N_sub_pezzi
        Chart_chi.ChartAreas(0).AxisX.Minimum = 0
        Chart_chi.ChartAreas(0).AxisY.Minimum = 0
        Chart_chi.ChartAreas(0).AxisX.LabelStyle.Enabled = True
        Chart_chi.ChartAreas(0).AxisX.MajorGrid.Enabled = True
        Chart_chi.ChartAreas(0).AxisX.MajorGrid.Interval = 1
        Chart_chi.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.LightGray
        Chart_chi.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.LightGray

        ' This point at (0,0) is added before the sector data, so x=0 carries both it and sector
        ' 0.
        Chart_chi.Series(0).Points.AddXY(0, 0)


        For j = 0 To N_sub_pezzi - 1
            CheckBox_settori(j) = New CheckBox
            Me.Controls.Add(CheckBox_settori(j))
            CheckBox_settori(j).Size = New System.Drawing.Size(50, 20) 'dimensioni
            CheckBox_settori(j).Text = CStr(j)
            CheckBox_settori(j).Font = New Drawing.Font(app_path, 8) 'font
            ' Checkboxes stack 20 pixels apart in columns right of the chart: sectors 0-16 in the
            ' first, 17-32 in the second, 33 onward in the third; for example, j=20 sits one
            ' checkbox width right and 60 pixels below the chart top.
            If (j > 32) Then
                CheckBox_settori(j).Location = New Drawing.Size(Chart_chi.Left + Chart_chi.Width + 2 * CheckBox_settori(j).Width, Chart_chi.Top + 20 * (j - 33))
            ElseIf (j > 16) Then
                CheckBox_settori(j).Location = New Drawing.Size(Chart_chi.Left + Chart_chi.Width + CheckBox_settori(j).Width, Chart_chi.Top + 20 * (j - 17))
            Else
                CheckBox_settori(j).Location = New Drawing.Size(Chart_chi.Left + Chart_chi.Width, Chart_chi.Top + 20 * (j))
            End If

        Next

        ' Starting at 0 keeps the Y axis maximum at 0 when no chi value is above 0.
        jmax = 0

        For j = 0 To N_sub_pezzi - 1
            If (chi(j) > jmax) Then
                jmax = chi(j)
            End If
        Next

        Chart_chi.ChartAreas(0).AxisY.Maximum = jmax

        For j = 0 To N_sub_pezzi - 1
            Chart_chi.Series(0).Points.AddXY(j, chi(j))
        Next


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim j As Integer

        For j = 0 To N_sub_pezzi - 1
            ' Every sector's flag is rewritten on each click, so a box unchecked since an earlier
            ' click clears its flag.
            If (CheckBox_settori(j).Checked = True) Then
                elimina_settore(j) = True
            Else
                elimina_settore(j) = False
            End If
        Next

        Form_SESAME_Cond.Close()

        setta_grafici_HVSR()
        evaluate_HVSR()
        Form_Spettro.Label_num_finestre.Text = N_sub_pezzi_pulito

    End Sub
End Class
