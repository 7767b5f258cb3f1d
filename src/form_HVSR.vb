''' <summary>
''' HVSR set-up: the filters that filtra_segnale_tempo applies, then the window selection on the
''' main window, whose END computes the HVSR.
''' </summary>
Public Class form_HVSR

    Private Sub Button_sel_settori_Click(sender As Object, e As EventArgs) Handles Button_sel_settori.Click
        HP_filtro_abilitato = CheckBox_HP.Checked
        LP_filtro_10Hz = RadioButton_LP_10.Checked
        LP_filtro_50Hz = RadioButton_LP_50.Checked
        Hide()
        ' With no file loaded evaluate_HVSR says "No File !".
        If N_samples = 0 Then evaluate_HVSR() : Exit Sub
        filtra_segnale_tempo()
        ' Hiding the spectrum window, as its EXIT does, leaves the time charts free for the selection.
        Form_Spettro.Hide()
        Form_base.GroupBox_settori.Visible = True
        Form_base.Timer_blink.Enabled = True
    End Sub
End Class
