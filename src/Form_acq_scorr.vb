''' <summary>
''' Shows three stacked strip charts for the z, x and y sample arrays, drawn as connected line
''' segments in green, red and blue. The Load handler places the form just below the acquisition
''' group box on Form_base and sizes it down to the bottom of that form's time-axis chart. It then
''' splits the height into three equal picture boxes, with a vertical scroll bar beside each. Each
''' Paint handler walks its samples, stepping x1 by delta_x and scaling values by that axis's gain
''' plus a vertical offset. Each scroll bar sets its axis's gain, and the pens and offsets set in
''' Load must exist before any Paint runs.
''' </summary>
Public Class Form_acq_scorr

    Private Sub Form_acq_scorr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Size = New System.Drawing.Size(400, 300)

        Dim offset_height As Integer = 36
        Dim spazio_tra_pcbox As Integer = 5
        'setto le dimensione della form base: larga come la groupbox ACQ, e alta da fine acq fino all'ultimo canale asse tempi

        Top = Form_base.GroupBox_ACQ.Top + Form_base.GroupBox_ACQ.Height + 20

        Left = Form_base.GroupBox_ACQ.Left
        Width = Form_base.GroupBox_ACQ.Width
        Height = Form_base.Chart_time_y.Top + Form_base.Chart_time_y.Height - Form_base.GroupBox_ACQ.Height - Form_base.GroupBox_ACQ.Top

        'setto l'altezza e posizione delle tre picturebox
        PictureBox_z.Height = (Height - 4 * spazio_tra_pcbox - offset_height) / 3
        ' Each box gets a third of the height left after four 5-pixel gaps and the 36 offset; a
        ' height of 600 gives (600 - 20 - 36) / 3 = 181.33, stored as 181 in the Integer property.
        PictureBox_x.Height = (Height - 4 * spazio_tra_pcbox - offset_height) / 3
        PictureBox_y.Height = (Height - 4 * spazio_tra_pcbox - offset_height) / 3

        PictureBox_z.Top = (spazio_tra_pcbox)
        ' Each box's top is the gaps above it plus the heights of the boxes already stacked above
        ' it.
        PictureBox_x.Top = 2 * (spazio_tra_pcbox) + PictureBox_x.Height
        PictureBox_y.Top = 3 * (spazio_tra_pcbox) + PictureBox_x.Height + PictureBox_y.Height

        'setto la larghezza delle picturebox come larghezza della form - 20%
        PictureBox_z.Left = Width / 10
        ' The left margin is a tenth of the form width and is taken off both sides, so a 500-wide
        ' form gives left 50 and width 400.
        PictureBox_z.Width = Width - 2 * PictureBox_z.Left

        PictureBox_x.Left = Width / 10
        PictureBox_x.Width = Width - 2 * PictureBox_z.Left

        PictureBox_y.Left = Width / 10
        PictureBox_y.Width = Width - 2 * PictureBox_z.Left

        'setto i pen
        myPen1 = New System.Drawing.Pen(Color.Green, 1)
        myPen2 = New System.Drawing.Pen(Color.Red, 1)
        myPen3 = New System.Drawing.Pen(Color.Blue, 1)

        ' Half the box height puts a zero sample on the box's vertical midline.
        offsetz = PictureBox_z.Height / 2
        offsetx = PictureBox_x.Height / 2
        offsety = PictureBox_y.Height / 2

        'setto la lunghezza delle scrollbar
        VScrollBar_X.Size = New System.Drawing.Size(15, PictureBox_z.Height)
        VScrollBar_Y.Size = New System.Drawing.Size(15, PictureBox_z.Height)
        VScrollBar_Z.Size = New System.Drawing.Size(15, PictureBox_z.Height)

        ' Scroll bars sit at left plus width, flush against the right edge of the picture boxes.
        VScrollBar_Z.Location = New System.Drawing.Point(PictureBox_x.Width + PictureBox_z.Left, PictureBox_z.Top)
        VScrollBar_X.Location = New System.Drawing.Point(PictureBox_x.Width + PictureBox_z.Left, PictureBox_x.Top)
        VScrollBar_Y.Location = New System.Drawing.Point(PictureBox_x.Width + PictureBox_z.Left, PictureBox_y.Top)

    End Sub

    Private Sub PictureBox_z_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_z.Paint

        Dim new_font As New Font("Arial", 10)
        Dim sbrush As New SolidBrush(Color.LightGray)
        Dim index As Long

        ' The lowercased label is drawn 30 pixels in from the right and 20 up from the bottom.
        e.Graphics.DrawString(StrConv(fine_finestra_scorr, VbStrConv.Lowercase), new_font, sbrush, PictureBox_z.Width - 30, PictureBox_z.Height - 20)

        ' x1 is shared, so it is reset to start every repaint at the left edge.
        x1 = 0

        For index = 0 To N_samples
            ' Each segment joins the previous sample to the current one, and the first segment
            ' starts from the last value left in yprecz; the loop includes N_samples, so asse_z
            ' needs at least N_samples + 1 entries.
            e.Graphics.DrawLine(myPen1, x1, gain_scorr_z * yprecz + offsetz, x1 + delta_x, gain_scorr_z * asse_z(index) + offsetz)
            yprecz = asse_z(index)
            x1 = x1 + delta_x
        Next
        ' The font and brush hold GDI handles until they are disposed.
        new_font.Dispose() : sbrush.Dispose()

    End Sub

    Private Sub PictureBox_x_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_x.Paint
        'devo impostare i punti da rappresentare
        Dim new_font As New Font("Arial", 10)
        Dim sbrush As New SolidBrush(Color.LightGray)
        Dim index As Long

        e.Graphics.DrawString(StrConv(fine_finestra_scorr, VbStrConv.Lowercase), new_font, sbrush, PictureBox_x.Width - 30, PictureBox_x.Height - 20)

        x1 = 0

        For index = 0 To N_samples
            e.Graphics.DrawLine(myPen2, x1, gain_scorr_x * yprecx + offsetz, x1 + delta_x, gain_scorr_x * asse_x(index) + offsetz)
            yprecx = asse_x(index)
            x1 = x1 + delta_x
        Next
        new_font.Dispose() : sbrush.Dispose()

    End Sub

    Private Sub PictureBox_y_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_y.Paint
        Dim new_font As New Font("Arial", 10)
        Dim sbrush As New SolidBrush(Color.LightGray)
        Dim index As Long

        e.Graphics.DrawString(StrConv(fine_finestra_scorr, VbStrConv.Lowercase), new_font, sbrush, PictureBox_y.Width - 30, PictureBox_y.Height - 20)

        x1 = 0

        For index = 0 To N_samples
            e.Graphics.DrawLine(myPen3, x1, gain_scorr_y * yprecy + offsetz, x1 + delta_x, gain_scorr_y * asse_y(index) + offsetz)
            yprecy = asse_y(index)
            x1 = x1 + delta_x
        Next
        new_font.Dispose() : sbrush.Dispose()

    End Sub

    Private Sub VScrollBar_Z_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar_Z.Scroll
        ' The gain is zero with the thumb at Maximum and grows as the thumb moves up, and it takes
        ' effect at the next repaint.
        gain_scorr_z = (VScrollBar_Z.Maximum - VScrollBar_Z.Value) / 100000
    End Sub

    Private Sub VScrollBar_X_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar_X.Scroll
        gain_scorr_x = (VScrollBar_X.Maximum - VScrollBar_X.Value) / 100000
    End Sub

    Private Sub VScrollBar_Y_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar_Y.Scroll
        gain_scorr_y = (VScrollBar_Y.Maximum - VScrollBar_Y.Value) / 100000
    End Sub

    Private Sub PictureBox_z_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_z.Click

    End Sub
End Class
