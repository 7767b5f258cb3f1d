<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_acq_scorr
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.PictureBox_z = New System.Windows.Forms.PictureBox()
        Me.PictureBox_x = New System.Windows.Forms.PictureBox()
        Me.PictureBox_y = New System.Windows.Forms.PictureBox()
        Me.VScrollBar_Z = New System.Windows.Forms.VScrollBar()
        Me.VScrollBar_X = New System.Windows.Forms.VScrollBar()
        Me.VScrollBar_Y = New System.Windows.Forms.VScrollBar()
        CType(Me.PictureBox_z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_x, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_y, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_z
        '
        Me.PictureBox_z.BackColor = System.Drawing.Color.Black
        Me.PictureBox_z.Location = New System.Drawing.Point(21, 32)
        Me.PictureBox_z.Name = "PictureBox_z"
        Me.PictureBox_z.Size = New System.Drawing.Size(204, 69)
        Me.PictureBox_z.TabIndex = 0
        Me.PictureBox_z.TabStop = False
        '
        'PictureBox_x
        '
        Me.PictureBox_x.BackColor = System.Drawing.Color.Black
        Me.PictureBox_x.Location = New System.Drawing.Point(21, 120)
        Me.PictureBox_x.Name = "PictureBox_x"
        Me.PictureBox_x.Size = New System.Drawing.Size(204, 59)
        Me.PictureBox_x.TabIndex = 1
        Me.PictureBox_x.TabStop = False
        '
        'PictureBox_y
        '
        Me.PictureBox_y.BackColor = System.Drawing.Color.Black
        Me.PictureBox_y.Location = New System.Drawing.Point(21, 202)
        Me.PictureBox_y.Name = "PictureBox_y"
        Me.PictureBox_y.Size = New System.Drawing.Size(204, 60)
        Me.PictureBox_y.TabIndex = 2
        Me.PictureBox_y.TabStop = False
        '
        'VScrollBar_Z
        '
        Me.VScrollBar_Z.Location = New System.Drawing.Point(350, 50)
        Me.VScrollBar_Z.Minimum = 1
        Me.VScrollBar_Z.Name = "VScrollBar_Z"
        Me.VScrollBar_Z.Size = New System.Drawing.Size(19, 60)
        Me.VScrollBar_Z.TabIndex = 4
        Me.VScrollBar_Z.Value = 100
        Me.VScrollBar_Z.Visible = False
        '
        'VScrollBar_X
        '
        Me.VScrollBar_X.Location = New System.Drawing.Point(350, 130)
        Me.VScrollBar_X.Minimum = 1
        Me.VScrollBar_X.Name = "VScrollBar_X"
        Me.VScrollBar_X.Size = New System.Drawing.Size(16, 58)
        Me.VScrollBar_X.TabIndex = 5
        Me.VScrollBar_X.Value = 50
        Me.VScrollBar_X.Visible = False
        '
        'VScrollBar_Y
        '
        Me.VScrollBar_Y.Location = New System.Drawing.Point(350, 206)
        Me.VScrollBar_Y.Minimum = 1
        Me.VScrollBar_Y.Name = "VScrollBar_Y"
        Me.VScrollBar_Y.Size = New System.Drawing.Size(15, 48)
        Me.VScrollBar_Y.TabIndex = 6
        Me.VScrollBar_Y.Value = 50
        Me.VScrollBar_Y.Visible = False
        '
        'Form_acq_scorr
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(388, 274)
        Me.Controls.Add(Me.VScrollBar_Y)
        Me.Controls.Add(Me.VScrollBar_X)
        Me.Controls.Add(Me.VScrollBar_Z)
        Me.Controls.Add(Me.PictureBox_y)
        Me.Controls.Add(Me.PictureBox_x)
        Me.Controls.Add(Me.PictureBox_z)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "Form_acq_scorr"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " "
        CType(Me.PictureBox_z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_x, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_y, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox_z As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_x As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_y As System.Windows.Forms.PictureBox
    Friend WithEvents VScrollBar_Z As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBar_X As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBar_Y As System.Windows.Forms.VScrollBar
End Class
