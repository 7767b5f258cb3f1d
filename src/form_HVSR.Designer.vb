<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class form_HVSR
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
        Me.CheckBox_HP = New System.Windows.Forms.CheckBox()
        Me.GroupBox_LP = New System.Windows.Forms.GroupBox()
        Me.RadioButton_LP_no = New System.Windows.Forms.RadioButton()
        Me.RadioButton_LP_10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_LP_50 = New System.Windows.Forms.RadioButton()
        Me.Button_sel_settori = New System.Windows.Forms.Button()
        Me.GroupBox_LP.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox_HP
        '
        Me.CheckBox_HP.AutoSize = True
        Me.CheckBox_HP.Location = New System.Drawing.Point(20, 15)
        Me.CheckBox_HP.Name = "CheckBox_HP"
        Me.CheckBox_HP.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox_HP.TabIndex = 0
        Me.CheckBox_HP.Text = "High Pass 1 Hz"
        Me.CheckBox_HP.UseVisualStyleBackColor = True
        '
        'GroupBox_LP
        '
        Me.GroupBox_LP.Controls.Add(Me.RadioButton_LP_no)
        Me.GroupBox_LP.Controls.Add(Me.RadioButton_LP_10)
        Me.GroupBox_LP.Controls.Add(Me.RadioButton_LP_50)
        Me.GroupBox_LP.Location = New System.Drawing.Point(20, 45)
        Me.GroupBox_LP.Name = "GroupBox_LP"
        Me.GroupBox_LP.Size = New System.Drawing.Size(200, 95)
        Me.GroupBox_LP.TabIndex = 1
        Me.GroupBox_LP.TabStop = False
        Me.GroupBox_LP.Text = "Low Pass"
        '
        'RadioButton_LP_no
        '
        Me.RadioButton_LP_no.AutoSize = True
        Me.RadioButton_LP_no.Checked = True
        Me.RadioButton_LP_no.Location = New System.Drawing.Point(15, 20)
        Me.RadioButton_LP_no.Name = "RadioButton_LP_no"
        Me.RadioButton_LP_no.Size = New System.Drawing.Size(60, 17)
        Me.RadioButton_LP_no.TabIndex = 0
        Me.RadioButton_LP_no.TabStop = True
        Me.RadioButton_LP_no.Text = "None"
        Me.RadioButton_LP_no.UseVisualStyleBackColor = True
        '
        'RadioButton_LP_10
        '
        Me.RadioButton_LP_10.AutoSize = True
        Me.RadioButton_LP_10.Location = New System.Drawing.Point(15, 43)
        Me.RadioButton_LP_10.Name = "RadioButton_LP_10"
        Me.RadioButton_LP_10.Size = New System.Drawing.Size(60, 17)
        Me.RadioButton_LP_10.TabIndex = 1
        Me.RadioButton_LP_10.Text = "10 Hz"
        Me.RadioButton_LP_10.UseVisualStyleBackColor = True
        '
        'RadioButton_LP_50
        '
        Me.RadioButton_LP_50.AutoSize = True
        Me.RadioButton_LP_50.Location = New System.Drawing.Point(15, 66)
        Me.RadioButton_LP_50.Name = "RadioButton_LP_50"
        Me.RadioButton_LP_50.Size = New System.Drawing.Size(60, 17)
        Me.RadioButton_LP_50.TabIndex = 2
        Me.RadioButton_LP_50.Text = "50 Hz"
        Me.RadioButton_LP_50.UseVisualStyleBackColor = True
        '
        'Button_sel_settori
        '
        Me.Button_sel_settori.Location = New System.Drawing.Point(20, 150)
        Me.Button_sel_settori.Name = "Button_sel_settori"
        Me.Button_sel_settori.Size = New System.Drawing.Size(200, 30)
        Me.Button_sel_settori.TabIndex = 2
        Me.Button_sel_settori.Text = "Window Selection"
        Me.Button_sel_settori.UseVisualStyleBackColor = True
        '
        'form_HVSR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(240, 195)
        Me.Controls.Add(Me.Button_sel_settori)
        Me.Controls.Add(Me.GroupBox_LP)
        Me.Controls.Add(Me.CheckBox_HP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "form_HVSR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HVSR Filters"
        Me.TopMost = True
        Me.GroupBox_LP.ResumeLayout(False)
        Me.GroupBox_LP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox_HP As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_LP As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_LP_no As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_LP_10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_LP_50 As System.Windows.Forms.RadioButton
    Friend WithEvents Button_sel_settori As System.Windows.Forms.Button
End Class
