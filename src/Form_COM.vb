Public Class Form_COM

    Private Sub Form_COM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each sp As String In My.Computer.Ports.SerialPortNames
            Me.ListBox1.Items.Add(sp)
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Hide()
    End Sub
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click

    End Sub

    Public Sub ListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim PortName As String

        REM Devi dare il numero della porta serial da utilizzare per connettersi al PC
        REM La COM1 sarà in alto nella lista. -->(selectedIndex = 0
        REM Il selectedIndex è la posizione dell'elemento selezionato
        PortName = ListBox1.SelectedItem
        Try
            ' All of these must be applied while the port is closed. Setting PortName or
            ' ReadBufferSize on an open port throws InvalidOperationException, which is caught
            ' below.
            Form_base.SerialPort1.PortName = PortName
            REM ilBaud rule e' sempre a 1000000
            Form_base.SerialPort1.BaudRate = 1000000
            Form_base.SerialPort1.Parity = System.IO.Ports.Parity.None
            Form_base.SerialPort1.DataBits = 8
            Form_base.SerialPort1.StopBits = System.IO.Ports.StopBits.One

            Form_base.SerialPort1.ReadTimeout = 500
            Form_base.SerialPort1.WriteTimeout = 500
            Form_base.SerialPort1.ReadBufferSize = 50000
        Catch ex As InvalidOperationException
            MsgBox("Port Number not correct")
            Exit Sub
        End Try

        Try

            Form_base.SerialPort1.Open()

        Catch ex As System.IO.IOException
            MsgBox("Port Number not correct")
        Catch ex As UnauthorizedAccessException
            ' A port that another program holds open.
            MsgBox("Port Number not correct")
        End Try
        ' Neither exception from Open exits, so IsOpen decides success. Disabling the list
        ' stops a second pick from reopening the port.
        If Form_base.SerialPort1.IsOpen = True Then
            Me.ListBox1.Enabled = False
            MsgBox("Port Number correct")
            Form_base.RS485_ToolStrip.Enabled = False

            ' Under Mono hiding does not end ShowDialog; a DialogResult does, as on Windows.
            DialogResult = DialogResult.OK
            Hide()
            ' Reset_micro blocks in a DoEvents loop until its wait ends, so the form is hidden
            ' first.
            Reset_micro()

        End If
    End Sub

End Class
