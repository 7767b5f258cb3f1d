Imports System.IO

''' <summary>Acquisition through the serial port stand-in: CONNECT, a block, RUN / ALT, a timed recording.</summary>
Public Class Acquisizione

    ' One block of known counts, x, y, z per frame, negative ones among them.
    Private Shared ReadOnly conteggi As Integer()() = Enumerable.Range(0, 40).Select(Function(k) {k * 1000 - 20000, If(k Mod 2 = 0, -1, 8388607), -8388608 + k}).ToArray()

    ''' <summary>
    ''' The port's Open refuses any name missing from the machine's serial port list, so the tests
    ''' take the first listed name; with an empty list this initializer throws.
    ''' </summary>
    Private Shared ReadOnly porta As String = New Microsoft.VisualBasic.Devices.Ports().SerialPortNames.First()

    ''' <summary>A new main window whose port, opened as CONNECT opens it, sends the counts above.</summary>
    Private Shared Sub Collega()
        Dim file_conteggi As String = NuovoFile(".txt")
        File.WriteAllLines(file_conteggi, conteggi.Select(Function(c) String.Join(" ", c)))
        ' The port reads this file only when it opens, so the variable must be set before CONNECT;
        ' its rows are then replayed in order and from the top again, so sample k carries
        ' conteggi(k Mod 40).
        Environment.SetEnvironmentVariable("CONTEGGI", file_conteggi)
        NuovaFinestra()
        ' The Action runs inside the port list's modal loop and selects the listed port; the OK
        ' then answers the message box that follows.
        Rispondi(CType(Sub() Forme.Form_COM.ListBox1.SelectedItem = porta, Action), "OK")
        Forme.Form_base.RS485_ToolStrip.PerformClick()
    End Sub

    ''' <summary>A new main window, with a port not yet open, and a new port list.</summary>
    Private Shared Sub NuovaFinestra()
        ' Assigning Nothing to a My.Forms default instance disposes it, so the next use of
        ' Form_base or Form_COM builds a new form.
        Forme.Form_base = Nothing
        Forme.Form_COM = Nothing
        Forme.Form_base.Show()
    End Sub

    <Fact>
    Public Sub Connect_refuses_a_port_that_names_no_device_and_opens_a_listed_one()
        Esegui(Sub()
                   NuovaFinestra()
                   Dim lista As ListBox = Nothing
                   Rispondi(CType(Sub()
                                      lista = Forme.Form_COM.ListBox1
                                      ' The bogus entry is selected first; its message box has no
                                      ' queued answer, so its first button closes it, and the list
                                      ' must stay enabled for the real choice.
                                      lista.SelectedIndex = lista.Items.Add("/dev/nessuna")
                                      Assert.True(lista.Enabled)
                                      lista.SelectedItem = porta
                                  End Sub, Action))
                   Forme.Form_base.RS485_ToolStrip.PerformClick()
                   Assert.Equal({"Port Number not correct", "Port Number correct"}, Messaggi)
                   Assert.False(lista.Enabled)
                   Assert.True(Forme.Form_base.SerialPort1.IsOpen)
                   Assert.False(Forme.Form_base.RS485_ToolStrip.Enabled)
                   Forme.Form_base = Nothing
               End Sub)
    End Sub

    <Fact>
    Public Sub A_block_read_by_ricN_gives_the_counts_sent()
        Esegui(Sub()
                   Collega()
                   Variables.ALT = False
                   acq_setup(500)
                   ' ricN must return 1 after one block; -1, 8388607 and -8388608 + k reach both
                   ' ends of the 24-bit two's-complement range, so this checks each count's sign
                   ' is rebuilt from its three bytes, -1 arriving as FF FF FF.
                   Assert.Equal(1, ricN(False, False))
                   For k As Integer = 0 To 39
                       Assert.Equal(conteggi(k), {CInt(dati_x(k)), CInt(dati_y(k)), CInt(dati_z(k))})
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub RUN_plots_the_blocks_again_and_again_until_ALT()
        Esegui(Sub()
                   Collega()
                   Dim b = Forme.Form_base
                   Clicca(b.RUN)
                   Dim limite As Date = Now.AddSeconds(20)
                   ' Six blocks of 40 frames make 240 points; pumping messages lets the
                   ' acquisition timer tick, and the 20-second limit makes a stalled run fail at
                   ' the count below.
                   While b.Chart_time_x.Series(0).Points.Count < 240 AndAlso Now < limite
                       Application.DoEvents()
                   End While
                   ' Six blocks, the mean taken out: the x counts rise by 1000 a frame.
                   Dim punti = b.Chart_time_x.Series(0).Points
                   Assert.Equal(240, punti.Count)
                   ' Taking out the mean shifts every point alike, so neighbours still differ by
                   ' the 1000 counts x rises per frame, times graph_ampl_x, to one decimal.
                   Assert.Equal(1000 * graph_ampl_x, punti(1).YValues(0) - punti(0).YValues(0), 1)
                   Assert.True(b.Timer_acq.Enabled)
                   Clicca(b.ALT)
                   Assert.False(b.Timer_acq.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub A_timed_recording_is_saved_with_the_counts_sent()
        Dim saf As String = NuovoFile(".saf")
        Esegui(Sub()
                   Collega()
                   Dim b = Forme.Form_base
                   Clicca(b.Button_reset)
                   ' One second at 500 Hz asks for the 500 samples checked as NDAT below.
                   secondi = 1
                   b.RadioButton_500.Checked = True
                   Rispondi("Yes", saf)
                   Clicca(b.Button_Start_ACQ)
                   Dim righe As String() = File.ReadAllLines(saf)
                   Assert.Matches("^SAMP_FREQ = +500$", righe(1))
                   Assert.Matches("^NDAT = +500$", righe(2))
                   Dim dati As String() = righe.SkipWhile(Function(r) r <> "####--------------------------------").Skip(1).ToArray()
                   For k As Integer = 0 To 499
                       ' The file's columns run z, y, x, and 500 samples span 12.5 blocks, so
                       ' sample 45, say, carries row 5 of the counts.
                       Dim c As Integer() = conteggi(k Mod 40)
                       Assert.Equal({c(2), c(1), c(0)}, dati(k).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) CInt(v)))
                   Next
                   ' A second recording whose save is cancelled does not write over the first file.
                   File.Delete(saf)
                   ' Cancel closes the second recording's save dialog, so nothing is written.
                   Rispondi("Yes", "Cancel")
                   Clicca(b.Button_Start_ACQ)
                   Assert.False(File.Exists(saf))
               End Sub)
    End Sub
End Class
