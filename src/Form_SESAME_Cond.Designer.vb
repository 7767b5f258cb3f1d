<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SESAME_Cond
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_SESAME_Cond))
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label_cr2 = New System.Windows.Forms.Label()
        Me.Label_Cr1 = New System.Windows.Forms.Label()
        Me.Label_cr3b = New System.Windows.Forms.Label()
        Me.Label_Cr3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CheckBox3
        '
        Me.CheckBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CheckBox3.Enabled = False
        Me.CheckBox3.Location = New System.Drawing.Point(285, 141)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(29, 14)
        Me.CheckBox3.TabIndex = 14
        Me.CheckBox3.Text = " "
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Location = New System.Drawing.Point(285, 78)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(29, 14)
        Me.CheckBox2.TabIndex = 13
        Me.CheckBox2.Text = " "
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(285, 22)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(29, 14)
        Me.CheckBox1.TabIndex = 12
        Me.CheckBox1.Text = " "
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Label_cr2
        '
        Me.Label_cr2.Image = CType(resources.GetObject("Label_cr2.Image"), System.Drawing.Image)
        Me.Label_cr2.Location = New System.Drawing.Point(3, 68)
        Me.Label_cr2.Name = "Label_cr2"
        Me.Label_cr2.Size = New System.Drawing.Size(164, 36)
        Me.Label_cr2.TabIndex = 11
        Me.Label_cr2.Text = " "
        '
        'Label_Cr1
        '
        Me.Label_Cr1.Image = CType(resources.GetObject("Label_Cr1.Image"), System.Drawing.Image)
        Me.Label_Cr1.Location = New System.Drawing.Point(12, 9)
        Me.Label_Cr1.Name = "Label_Cr1"
        Me.Label_Cr1.Size = New System.Drawing.Size(114, 42)
        Me.Label_Cr1.TabIndex = 10
        Me.Label_Cr1.Text = " "
        '
        'Label_cr3b
        '
        Me.Label_cr3b.Image = CType(resources.GetObject("Label_cr3b.Image"), System.Drawing.Image)
        Me.Label_cr3b.Location = New System.Drawing.Point(3, 128)
        Me.Label_cr3b.Name = "Label_cr3b"
        Me.Label_cr3b.Size = New System.Drawing.Size(261, 44)
        Me.Label_cr3b.TabIndex = 9
        Me.Label_cr3b.Text = " "
        '
        'Label_Cr3
        '
        Me.Label_Cr3.Image = CType(resources.GetObject("Label_Cr3.Image"), System.Drawing.Image)
        Me.Label_Cr3.Location = New System.Drawing.Point(3, 128)
        Me.Label_Cr3.Name = "Label_Cr3"
        Me.Label_Cr3.Size = New System.Drawing.Size(261, 39)
        Me.Label_Cr3.TabIndex = 8
        Me.Label_Cr3.Text = " "
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(126, 190)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(68, 33)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form_SESAME_Cond
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(328, 235)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label_cr2)
        Me.Controls.Add(Me.Label_Cr1)
        Me.Controls.Add(Me.Label_cr3b)
        Me.Controls.Add(Me.Label_Cr3)
        Me.Name = "Form_SESAME_Cond"
        Me.ShowIcon = False
        Me.Text = " Criteria for a reliable H/V curve"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label_cr2 As System.Windows.Forms.Label
    Friend WithEvents Label_Cr1 As System.Windows.Forms.Label
    Friend WithEvents Label_cr3b As System.Windows.Forms.Label
    Friend WithEvents Label_Cr3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
