<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_SAF_conv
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
        Me.Button_apri = New System.Windows.Forms.Button()
        Me.Button_salva = New System.Windows.Forms.Button()
        Me.Label_file = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'Button_apri
        '
        Me.Button_apri.Location = New System.Drawing.Point(20, 20)
        Me.Button_apri.Name = "Button_apri"
        Me.Button_apri.Size = New System.Drawing.Size(120, 30)
        Me.Button_apri.TabIndex = 0
        Me.Button_apri.Text = "Open SAF"
        Me.Button_apri.UseVisualStyleBackColor = True
        '
        'Button_salva
        '
        Me.Button_salva.Location = New System.Drawing.Point(160, 20)
        Me.Button_salva.Name = "Button_salva"
        Me.Button_salva.Size = New System.Drawing.Size(120, 30)
        Me.Button_salva.TabIndex = 1
        Me.Button_salva.Text = "Save SAF"
        Me.Button_salva.Enabled = False
        Me.Button_salva.UseVisualStyleBackColor = True
        '
        'Label_file
        '
        Me.Label_file.Location = New System.Drawing.Point(20, 65)
        Me.Label_file.Name = "Label_file"
        Me.Label_file.Size = New System.Drawing.Size(260, 20)
        Me.Label_file.TabIndex = 2
        Me.Label_file.Text = " "
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "saf file|*.saf"
        '
        'Form_SAF_conv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 100)
        Me.Controls.Add(Me.Label_file)
        Me.Controls.Add(Me.Button_salva)
        Me.Controls.Add(Me.Button_apri)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form_SAF_conv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SAF Conversion"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_apri As System.Windows.Forms.Button
    Friend WithEvents Button_salva As System.Windows.Forms.Button
    Friend WithEvents Label_file As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
