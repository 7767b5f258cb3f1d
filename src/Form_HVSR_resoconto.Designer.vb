<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_HVSR_resoconto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_HVSR_resoconto))
        Me.Label_A0 = New System.Windows.Forms.Label()
        Me.Label_f_ris = New System.Windows.Forms.Label()
        Me.Label_A1 = New System.Windows.Forms.Label()
        Me.Label_f1 = New System.Windows.Forms.Label()
        Me.Label_A2 = New System.Windows.Forms.Label()
        Me.Label_f2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label_sesame = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_A1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_f1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_A1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_f1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_A0
        '
        Me.Label_A0.BackColor = System.Drawing.Color.White
        Me.Label_A0.Location = New System.Drawing.Point(49, 57)
        Me.Label_A0.Name = "Label_A0"
        Me.Label_A0.Size = New System.Drawing.Size(53, 30)
        Me.Label_A0.TabIndex = 42
        Me.Label_A0.Text = " "
        Me.Label_A0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_A0.Visible = False
        '
        'Label_f_ris
        '
        Me.Label_f_ris.BackColor = System.Drawing.Color.White
        Me.Label_f_ris.Location = New System.Drawing.Point(40, 11)
        Me.Label_f_ris.Name = "Label_f_ris"
        Me.Label_f_ris.Size = New System.Drawing.Size(62, 32)
        Me.Label_f_ris.TabIndex = 39
        Me.Label_f_ris.Text = " "
        Me.Label_f_ris.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_f_ris.Visible = False
        '
        'Label_A1
        '
        Me.Label_A1.BackColor = System.Drawing.Color.White
        Me.Label_A1.Location = New System.Drawing.Point(49, 149)
        Me.Label_A1.Name = "Label_A1"
        Me.Label_A1.Size = New System.Drawing.Size(53, 30)
        Me.Label_A1.TabIndex = 46
        Me.Label_A1.Text = " "
        Me.Label_A1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_A1.Visible = False
        '
        'Label_f1
        '
        Me.Label_f1.BackColor = System.Drawing.Color.White
        Me.Label_f1.Location = New System.Drawing.Point(40, 103)
        Me.Label_f1.Name = "Label_f1"
        Me.Label_f1.Size = New System.Drawing.Size(62, 32)
        Me.Label_f1.TabIndex = 43
        Me.Label_f1.Text = " "
        Me.Label_f1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_f1.Visible = False
        '
        'Label_A2
        '
        Me.Label_A2.BackColor = System.Drawing.Color.White
        Me.Label_A2.Location = New System.Drawing.Point(49, 240)
        Me.Label_A2.Name = "Label_A2"
        Me.Label_A2.Size = New System.Drawing.Size(44, 30)
        Me.Label_A2.TabIndex = 50
        Me.Label_A2.Text = " "
        Me.Label_A2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_A2.Visible = False
        '
        'Label_f2
        '
        Me.Label_f2.BackColor = System.Drawing.Color.White
        Me.Label_f2.Location = New System.Drawing.Point(40, 194)
        Me.Label_f2.Name = "Label_f2"
        Me.Label_f2.Size = New System.Drawing.Size(62, 32)
        Me.Label_f2.TabIndex = 47
        Me.Label_f2.Text = " "
        Me.Label_f2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_f2.Visible = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(11, 349)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(109, 22)
        Me.Button1.TabIndex = 51
        Me.Button1.Text = "See More"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label_sesame
        '
        Me.Label_sesame.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_sesame.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label_sesame.Location = New System.Drawing.Point(7, 294)
        Me.Label_sesame.Name = "Label_sesame"
        Me.Label_sesame.Size = New System.Drawing.Size(161, 52)
        Me.Label_sesame.TabIndex = 52
        Me.Label_sesame.Text = "SESAME Reliability Conditions Satisfied"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(11, 240)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(35, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 49
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(11, 194)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(35, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 48
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'PictureBox_A1
        '
        Me.PictureBox_A1.Image = CType(resources.GetObject("PictureBox_A1.Image"), System.Drawing.Image)
        Me.PictureBox_A1.Location = New System.Drawing.Point(11, 149)
        Me.PictureBox_A1.Name = "PictureBox_A1"
        Me.PictureBox_A1.Size = New System.Drawing.Size(34, 30)
        Me.PictureBox_A1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_A1.TabIndex = 45
        Me.PictureBox_A1.TabStop = False
        Me.PictureBox_A1.Visible = False
        '
        'PictureBox_f1
        '
        Me.PictureBox_f1.Image = CType(resources.GetObject("PictureBox_f1.Image"), System.Drawing.Image)
        Me.PictureBox_f1.Location = New System.Drawing.Point(11, 103)
        Me.PictureBox_f1.Name = "PictureBox_f1"
        Me.PictureBox_f1.Size = New System.Drawing.Size(35, 32)
        Me.PictureBox_f1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_f1.TabIndex = 44
        Me.PictureBox_f1.TabStop = False
        Me.PictureBox_f1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(11, 57)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(34, 30)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 41
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(35, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Form_HVSR_resoconto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(172, 377)
        Me.Controls.Add(Me.Label_sesame)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label_A2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Label_f2)
        Me.Controls.Add(Me.Label_A1)
        Me.Controls.Add(Me.PictureBox_A1)
        Me.Controls.Add(Me.PictureBox_f1)
        Me.Controls.Add(Me.Label_f1)
        Me.Controls.Add(Me.Label_A0)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label_f_ris)
        Me.Name = "Form_HVSR_resoconto"
        Me.ShowIcon = False
        Me.Text = " "
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_A1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_f1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_A0 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_f_ris As System.Windows.Forms.Label
    Friend WithEvents Label_A1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_A1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_f1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_f1 As System.Windows.Forms.Label
    Friend WithEvents Label_A2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_f2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label_sesame As System.Windows.Forms.Label
End Class
