' Acquires three-axis samples from a serial device into the shared Table (rows 0, 1, 2), removes
' each row's mean and plots the rows on Form_base's three time charts; it also saves and reloads
' settings in init.txt and writes Table to saf text files. The spectral path starts in
' evaluate_HVSR: each window of settori_per_spettro_x/y/z passes through spettro_comp_xyz, which
' runs the in-place FFT calcola_spettro on the shared Re and Im. The smoothed ratio of horizontal
' to vertical magnitude goes into HV, which Grafico_HVSR averages into HVm, and SESAME_Criteria
' then reads both through Standard_Dev. Time filtering needs a coeff routine to load Acoeff and
' Bcoeff before filter or operazione_filtraggio runs; filtra_segnale_tempo keeps that order and
' writes Table_f. State such as Table, N_samples, Fs, Re, Im, HV and HVm lives in module-level
' variables and form controls, so the order of calls matters and the routines must run on the
' thread that owns the forms.
Option Explicit On
Imports System.IO
Imports System.Math
Imports System.Text
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Module Varie


    ''' <summary>
    ''' Appends every incr_graph_temp-th sample of row 0 of a, scaled by graph_ampl, to series 0 of
    ''' Chart_time_x, with the sample index as X. Points are only added, so the caller clears the
    ''' series first, as mostra_cond does. A step of 3 over 10 samples plots indices 0, 3, 6 and 9;
    ''' a step of 0 would never advance the loop.
    ''' </summary>
    Public Sub grafico_x(ByVal graph_ampl As Single, ByVal N_samples As Long, ByVal a(,) As Single, ByVal incr_graph_temp As Integer)
        Dim i As Long
        For i = 0 To N_samples - 1 Step incr_graph_temp
            Form_base.Chart_time_x.Series(0).Points.AddXY(i, a(0, i) * graph_ampl)
        Next i
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same as grafico_x for row 1 of a and Chart_time_y.
    ''' </summary>
    Public Sub grafico_y(ByVal graph_ampl As Single, ByVal N_samples As Long, ByVal a(,) As Single, ByVal incr_graph_temp As Integer)
        Dim i As Long
        For i = 0 To N_samples - 1 Step incr_graph_temp
            Form_base.Chart_time_y.Series(0).Points.AddXY(i, a(1, i) * graph_ampl)
        Next i
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same as grafico_x for row 2 of a and Chart_time_z.
    ''' </summary>
    Public Sub grafico_z(ByVal graph_ampl As Single, ByVal N_samples As Long, ByVal a(,) As Single, ByVal incr_graph_temp As Integer)
        Dim i As Long
        For i = 0 To N_samples - 1 Step incr_graph_temp
            Form_base.Chart_time_z.Series(0).Points.AddXY(i, a(2, i) * graph_ampl)
        Next i
        Exit Sub

    End Sub


    ''' <summary>
    ''' Acquires durata_running blocks through ricN and places the per-axis buffers dati_x, dati_y
    ''' and dati_z one block after another in Table rows 0, 1 and 2. It then removes each row's mean
    ''' and redraws the three time charts with automatic gain. Mean removal, the N_samples update
    ''' and plotting run only after the block loop finishes, so leaving early skips them all.
    ''' </summary>
    Public Sub mostra_cond()
        Dim k, status As Integer
        Dim j As Double
        ' Each block supplies buffer_ricezione_continua / 6 samples per axis, placed from column k
        ' times that count. For example, a buffer of 600 and 10 blocks give 100 samples per block
        ' and columns 0 to 1000. ReDim discards the previous recording.
        ReDim Table(3, durata_running * buffer_ricezione_continua / 6)
        mediax = 0
        mediay = 0
        mediaz = 0

        For k = 0 To durata_running - 1
            ' ricN's status picks the case. A status of 0 shows ERROR and moves on to the next
            ' block, leaving that block's columns at 0 from the ReDim. A status of 2 leaves the
            ' routine at once, before means are removed and before anything is plotted. Any other
            ' value copies the block.
            status = ricN(ALT, Timeout)
            If status = 0 Then
                Form_base.Label_msg.Visible = True : Form_base.Label_msg.Text = "ERROR"
            ElseIf status = 2 Then
                Exit Sub
            Else
                Form_base.Label_msg.Visible = False

                For j = 0 To buffer_ricezione_continua / 6
                    Table(0, j + k * buffer_ricezione_continua / 6) = dati_x(j)
                Next

                For j = 0 To buffer_ricezione_continua / 6
                    Table(1, j + k * buffer_ricezione_continua / 6) = dati_y(j)
                Next
                For j = 0 To buffer_ricezione_continua / 6
                    Table(2, j + k * buffer_ricezione_continua / 6) = dati_z(j)
                Next
            End If
        Next

        ' Each row's mean is computed and then subtracted from every column, so each trace is
        ' drawn around zero and auto_gain_x/y/z measure its swing rather than its offset.
        For k = 0 To durata_running * buffer_ricezione_continua / 6
            mediax = mediax + Table(0, k)
        Next
        mediax = mediax / (durata_running * buffer_ricezione_continua / 6)

        For k = 0 To durata_running * buffer_ricezione_continua / 6
            mediay = mediay + Table(1, k)
        Next
        mediay = mediay / (durata_running * buffer_ricezione_continua / 6)
        For k = 0 To durata_running * buffer_ricezione_continua / 6
            mediaz = mediaz + Table(2, k)
        Next
        mediaz = mediaz / (durata_running * buffer_ricezione_continua / 6)

        For k = 0 To durata_running * buffer_ricezione_continua / 6
            Table(0, k) = Table(0, k) - mediax
            Table(1, k) = Table(1, k) - mediay
            Table(2, k) = Table(2, k) - mediaz
        Next
        ' N_samples becomes the total sample count: the upper index later used by
        ' filtra_segnale_tempo, operazione_filtraggio and salva_saf.
        N_samples = durata_running * buffer_ricezione_continua / 6
        ' Cleared first because grafico_x/y/z only append.
        Form_base.Chart_time_x.Series(0).Points.Clear() : Form_base.Chart_time_y.Series(0).Points.Clear() : Form_base.Chart_time_z.Series(0).Points.Clear()


        ' With gain = 0, as setta_grafico_tempo sets it, each factor scales the trace's
        ' peak-to-peak span to 20000, filling the ±10000 Y axes. The step of 1 plots every sample.
        graph_ampl_x = auto_gain_x(N_samples, Table)
        grafico_x(graph_ampl_x, N_samples, Table, 1)

        graph_ampl_y = auto_gain_y(N_samples, Table)
        grafico_y(graph_ampl_y, N_samples, Table, 1)

        graph_ampl_z = auto_gain_z(N_samples, Table)
        grafico_z(graph_ampl_z, N_samples, Table, 1)

    End Sub


    ''' <summary>
    ''' Gives the sampling period as text for the nine supported rates: seconds for 125 to 500,
    ''' milliseconds for 1000 to 8000, and microseconds for 16000 and 32000. For example, Fs = 2000
    ''' gives 0.5 msec and Fs = 32000 gives 31.25 usec, using the current culture's decimal
    ''' separator. Any other Fs matches no case, and the function returns Nothing.
    ''' </summary>
    Function Ts_display() As String
        Select Case Fs
            Case 125
                Ts_display = (1 / Fs) & " sec"
            Case 250
                Ts_display = (1 / Fs) & " sec"
            Case 500
                Ts_display = (1 / Fs) & " sec"
            Case 1000
                Ts_display = (1000 / Fs) & " msec"
            Case 2000
                Ts_display = (1000 / Fs) & " msec"
            Case 4000
                Ts_display = (1000 / Fs) & " msec"
            Case 8000
                Ts_display = (1000 / Fs) & " msec"
            Case 16000
                Ts_display = (1000000 / Fs) & " usec"
            Case 32000
                Ts_display = (1000000 / Fs) & " usec"
        End Select
    End Function


    ''' <summary>
    ''' Sets ProgressBar1; DoEvents then lets the form repaint and handle input during a long loop,
    ''' and the 100 ms sleep adds that much to every call. A value outside the bar's Minimum to
    ''' Maximum throws ArgumentOutOfRangeException.
    ''' </summary>
    Sub update_progr_bar(ByVal i As Integer)
        Form_base.ProgressBar1.Value = i


        Application.DoEvents()
        Threading.Thread.Sleep(100)
    End Sub


    Sub leggi_init()
        Dim path As String

        Dim appinfo As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = My.Application.Info
        path = appinfo.DirectoryPath & "\init.txt"

        If System.IO.File.Exists(path) Then
            Try
                Dim a() As String = System.IO.File.ReadAllLines(path)
                ore = CInt(a(0))
                If ore > 24 Then ore = 24
                If ore < 0 Then ore = 0
                minuti = CInt(a(1))
                If minuti > 59 Then minuti = 59
                If minuti < 0 Then minuti = 0
                secondi = CInt(a(2))
                If secondi > 59 Then secondi = 59
                If secondi < 0 Then secondi = 0
                Fs = CInt(a(3))
                ' Only 250 and 500 are accepted from the file; for example, a stored 1000 becomes
                ' 500.
                If Fs <> 500 And Fs <> 250 Then Fs = 500

            Catch : GoTo ad

            End Try

        Else : GoTo ad

        End If
        Exit Sub
ad: Fs = 500 : NO_DC = False

    End Sub

    ''' <summary>
    ''' Returns the display factor for Table row 0, scanning from index 1. Max and min start at 0,
    ''' so the span always includes zero. With gain = 0 the span is mapped to 20000 units: max 150
    ''' and min -50 give 20000 / 200 = 100. Gains 1, 10, 100 and 1000 select fixed factors from
    ''' 1/1000 to 1, and any other gain leaves the factor at 0.
    ''' </summary>
    Function auto_gain_x(ByVal N_samples As Integer, ByVal a As Single(,)) As Single
        Dim i As Integer
        Dim max_amp As Single = 0
        Dim min_amp As Single = 0
        Dim gain_auto_x As Single
        For i = 1 To N_samples - 1
            If a(0, i) > max_amp Then max_amp = a(0, i)
            If a(0, i) < min_amp Then min_amp = a(0, i)
        Next i
        Select Case gain
            Case 0
                ' Int rounds down, so a span whose ends share an integer part returns 1 instead of
                ' dividing by a near-zero span; all samples between 0 and 0.9 are one example.
                If Int(max_amp) = Int(min_amp) Then auto_gain_x = 1 : Exit Function
                gain_auto_x = 20000 / (max_amp - min_amp)
            Case 1
                gain_auto_x = 1 / 1000
            Case 10
                gain_auto_x = 1 / 100
            Case 100
                gain_auto_x = 1 / 10
            Case 1000
                gain_auto_x = 1

        End Select


        auto_gain_x = gain_auto_x
    End Function

    ''' <summary>
    ''' Same as auto_gain_x for Table row 1. The three functions share the gain switch, so a new
    ''' gain value must be added to each.
    ''' </summary>
    Function auto_gain_y(ByVal N_samples As Integer, ByVal a As Single(,)) As Single
        Dim i As Integer
        Dim max_amp As Single = 0
        Dim min_amp As Single = 0
        Dim gain_auto_y As Single
        For i = 1 To N_samples - 1
            If a(1, i) > max_amp Then max_amp = a(1, i)
            If a(1, i) < min_amp Then min_amp = a(1, i)
        Next i
        Select Case gain
            Case 0
                If Int(max_amp) = Int(min_amp) Then auto_gain_y = 1 : Exit Function
                gain_auto_y = 20000 / (max_amp - min_amp)
            Case 1
                gain_auto_y = 1 / 1000
            Case 10
                gain_auto_y = 1 / 100
            Case 100
                gain_auto_y = 1 / 10
            Case 1000
                gain_auto_y = 1

        End Select


        auto_gain_y = gain_auto_y
    End Function

    ''' <summary>
    ''' Same as auto_gain_x for Table row 2.
    ''' </summary>
    Function auto_gain_z(ByVal N_samples As Integer, ByVal a As Single(,)) As Single
        Dim i As Integer
        Dim max_amp As Single = 0
        Dim min_amp As Single = 0
        Dim gain_auto_z As Single
        For i = 1 To N_samples - 1
            If a(2, i) > max_amp Then max_amp = a(2, i)
            If a(2, i) < min_amp Then min_amp = a(2, i)
        Next i
        Select Case gain
            Case 0
                If Int(max_amp) = Int(min_amp) Then auto_gain_z = 1 : Exit Function
                gain_auto_z = 20000 / (max_amp - min_amp)
            Case 1
                gain_auto_z = 1 / 1000
            Case 10
                gain_auto_z = 1 / 100
            Case 100
                gain_auto_z = 1 / 10
            Case 1000
                gain_auto_z = 1

        End Select


        auto_gain_z = gain_auto_z
    End Function


    ''' <summary>
    ''' Enables ApriToolStripButton, SalvaToolStripButton and StampaToolStripButton. dis_menu
    ''' disables the same three, so a button added to one routine must be added to the other.
    ''' </summary>
    Sub abil_menu()

        Form_base.ApriToolStripButton.Enabled = True
        Form_base.SalvaToolStripButton.Enabled = True
        Form_base.StampaToolStripButton.Enabled = True


    End Sub

    Sub dis_menu()


        Form_base.ApriToolStripButton.Enabled = False
        Form_base.SalvaToolStripButton.Enabled = False
        Form_base.StampaToolStripButton.Enabled = False
    End Sub


    ''' <summary>
    ''' Sends a 32-byte frame on SerialPort1 holding codice in bytes 0 and 1 (high byte first) and
    ''' 48 in byte 31, then returns what Read_Nbytes gives for exp_time 1000 and a length of 1. For
    ''' codice 1000, s(0) = 3 and s(1) = 1000 - 768 = 232. A codice below 0 or above 65535 throws
    ''' OverflowException when stored in a Byte.
    ''' </summary>
    Function power_detect(ByVal codice As Integer)
        Dim exp_time As Single
        Dim s(63) As Byte
        Dim k As Integer
        s(31) = 48
        s(0) = Int(codice / 256)
        k = codice - s(0) * 256
        s(1) = k
        ' Only the first 32 of the 64 bytes are sent; the others stay 0.
        Form_base.SerialPort1.Write(s, 0, 32)
        exp_time = 1000


        power_detect = Read_Nbytes(exp_time, 1)
    End Function
    ''' <summary>
    ''' Builds the same frame as power_detect, with 32 in byte 31, and asks Read_Nbytes for a length
    ''' of 2.
    ''' </summary>
    Function Leggi_Vbatt(ByVal codice As Integer)
        Dim exp_time As Single
        Dim s(63) As Byte
        Dim k As Integer
        s(31) = 32
        s(0) = Int(codice / 256)
        k = codice - s(0) * 256
        s(1) = k
        Form_base.SerialPort1.Write(s, 0, 32)
        exp_time = 1000

        Leggi_Vbatt = Read_Nbytes(exp_time, 2)


    End Function

    ''' <summary>
    ''' Computes the magnitude spectrum of Table row traccia by a direct transform. For each bin k
    ''' up to about half of N_camp, it sums the samples times the cosine and times the sine of
    ''' k·n·2π/N_camp. It squares both sums and stores the root of their total in X_s(k). The cost
    ''' grows with the square of N_camp, and the work arrays hold indices 0 to 8192.
    ''' </summary>
    Sub calcola_spettro_old(ByVal traccia As Integer, ByVal N_camp As Integer)

        Dim n, k As Integer
        Dim somma, angolo, alfa As Single
        Dim HXdaSX(8192), HXdaDX(8192) As Single

        alfa = (2 * PI) / N_camp

        For k = 0 To (N_camp - 1) / 2 Step 1
            somma = 0

            For n = 0 To N_camp - 1 Step 1
                angolo = alfa * k * n
                somma = Table(traccia, n) * Cos(angolo) + somma
            Next
            HXdaSX(k) = somma ^ 2

        Next
        For k = 0 To (N_camp - 1) / 2 Step 1
            somma = 0

            For n = 0 To N_camp - 1 Step 1
                angolo = alfa * k * n
                somma = Table(traccia, n) * Sin(angolo) + somma
            Next
            HXdaDX(k) = somma ^ 2

        Next

        For k = 0 To (N_camp - 1) / 2 Step 1
            X_s(k) = Sqrt(HXdaSX(k) + HXdaDX(k))

        Next


    End Sub


    ''' <summary>
    ''' Radix-2 FFT done in place on Re and Im over indices 1 to N_samples; index 0 is neither read
    ''' nor written. The arrays are references, so the caller's arrays receive the result. N_samples
    ''' must be a power of two for the butterflies to cover every point; for example, 1024 gives 10
    ''' stages. The forward pass (inverse_FFT False) divides the input by N first, so a forward pass
    ''' followed by an inverse pass returns the input.
    ''' </summary>
    Sub calcola_spettro(ByVal inverse_FFT As Boolean, ByVal Re() As Single, ByVal im() As Single, ByVal N_samples As Long)

        Dim k As Long
        Dim NumberOfBits As Long
        Dim i, j, i1, K1, K2, l1 As Long
        Dim X, Y As Single
        Dim tx, tz, u As Single
        Dim angle As Double
        Dim c1, c2 As Single
        Dim DIR As Long

        If inverse_FFT Then DIR = -1 Else DIR = 1
        Dim N As Integer


        N = N_samples
        ' The ratio is rounded into a Long, so a power of two yields its exact exponent.
        NumberOfBits = Log(N) / Log(2)

        If DIR = 1 Then
            For i = 1 To N

                Re(i) = Re(i) / N
                im(i) = im(i) / N

            Next
        End If

        ' Bit-reversal reorder for 1-based indices: j tracks the bit-reversed counterpart of i,
        ' and swapping only when i < j exchanges each pair once. For N = 8, positions 2 and 5 swap
        ' (binary 001 and 100 counted from 0), then 4 and 7; the others stay.
        K1 = N / 2 : K2 = N - 1
        j = 1
        For i = 1 To K2
            If i < j Then
                tx = Re(j) : Re(j) = Re(i) : Re(i) = tx


                X = im(j) : im(j) = im(i) : im(i) = X
            End If


            K1 = N / 2
            While K1 < j
                j = j - K1 : K1 = K1 / 2
            End While
            j = j + K1
        Next

        ' Stage k merges blocks of l1 = 2^k points from pairs K2 apart. u + iX is the twiddle
        ' factor: it restarts at 1 for each stage and is rotated by π/K2 after each j through the
        ' c1, c2 recurrence, which avoids a Cos and Sin call per butterfly. X, used above as a
        ' swap temporary, is reset to 0 here.
        For k = 1 To NumberOfBits
            u = 1 : X = 0
            l1 = 2 ^ k
            K2 = l1 / 2
            angle = PI / K2
            c1 = Cos(angle)
            ' DIR sets the rotation sign: -sin for the forward transform, +sin for the inverse.
            c2 = -1 * DIR * Sin(angle)
            For j = 1 To K2
                i = j
                Do
                    ' Butterfly: t is the twiddle times element i1; then i1 gets element i minus
                    ' t, and i gets element i plus t. The Do loop visits every block at the same
                    ' offset j.
                    i1 = i + K2
                    tx = Re(i1) * u - im(i1) * X
                    tz = Re(i1) * X + im(i1) * u
                    Re(i1) = Re(i) - tx
                    im(i1) = im(i) - tz
                    Re(i) = Re(i) + tx
                    im(i) = im(i) + tz


                    i = i + l1
                Loop While i <= N
                Y = u * c1 - X * c2
                X = u * c2 + X * c1
                u = Y
            Next
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds an IEEE 754 single-precision number from four bytes, with dato1 most significant.
    ''' The sign is bit 7 of dato1, and the exponent is the low 7 bits of dato1 followed by bit 7 of
    ''' dato2. The 23 mantissa bits are realigned by shifting each byte left one place and pulling
    ''' in the top bit of the next. For example, 3F 80 00 00 gives exponent 126 + 1 = 127 and
    ''' mantissa 1, so 1.0; C0 00 00 00 gives sign 1 and exponent 128, so -2.0.
    ''' </summary>
    Function Tofloat(ByVal dato1 As Long, ByVal dato2 As Long, ByVal dato3 As Long, ByVal dato4 As Long) As Single

        Dim s, esponente As Integer
        Dim manr As Single

        s = dato1 And &H80


        If (s = 128) Then
            s = 1
        End If

        esponente = ((dato1) And &H7F) * 2

        If ((dato2) And &H80) = 128 Then
            esponente = esponente + 1
        End If

        If ((dato3) And &H80) = 128 Then
            dato2 = (((dato2) And &H7F) * 2) + 1
        Else

            dato2 = ((dato2) And &H7F) * 2
        End If


        If ((dato4) And &H80) = 128 Then
            dato3 = (((dato3) And &H7F) * 2) + 1
        Else

            dato3 = ((dato3) And &H7F) * 2
        End If

        dato4 = ((dato4) And &H7F) * 2
        Dim frazione2 As Double
        frazione2 = dato2
        ' Each fraction is divided by 256 once per byte position: dato2 weighs 1/256, dato3
        ' 1/65536 and dato4 1/16777216.
        frazione2 = frazione2 / 256 : Dim frazione3 As Double : frazione3 = dato3 : frazione3 = frazione3 / 256 : frazione3 = frazione3 / 256
        Dim frazione4 As Double : frazione4 = dato4 : frazione4 = frazione4 / 256 : frazione4 = frazione4 / 256 : frazione4 = frazione4 / 256

        ' The implicit leading 1 is always added, even for exponent 0, so four zero bytes give
        ' 2^-127 rather than 0.
        manr = frazione2 + frazione3 + frazione4 + 1

        Tofloat = (-1) ^ s * 2 ^ (esponente - 127) * manr

    End Function
    ''' <summary>
    ''' Copies entries 0 to 7 of ACoeff_50_500 and BCoeff_50_500 into the working Acoeff and Bcoeff
    ''' read by filter. It must run before filter, and its values stay until another coeff routine
    ''' runs.
    ''' </summary>
    Sub coeffF50Hz_500()
        Dim k As Integer
        For k = 0 To 7 Step 1

            Acoeff(k) = ACoeff_50_500(k)
            Bcoeff(k) = BCoeff_50_500(k)
        Next


    End Sub
    ''' <summary>
    ''' Same pattern as coeffF50Hz_500, using the _10_500 tables.
    ''' </summary>
    Sub coeffF10Hz_500()
        Dim k As Integer
        For k = 0 To 7 Step 1
            Acoeff(k) = ACoeff_10_500(k)
            Bcoeff(k) = BCoeff_10_500(k)


        Next

    End Sub


    ''' <summary>
    ''' Same pattern, using the H_1_500 tables; filtra_segnale_tempo loads these before each
    ''' high-pass pass.
    ''' </summary>
    Sub coeff_H_1_500()
        Dim k As Integer
        For k = 0 To 7 Step 1
            Acoeff(k) = Acoeff_H_1_500(k)
            Bcoeff(k) = Bcoeff_H_1_500(k)


        Next

    End Sub

    ''' <summary>
    ''' Sets entries 0 to 4 of Acoeff and Bcoeff directly; entries above 4 keep whatever an earlier
    ''' coeff routine left. filter never reads Bcoeff(0), because y(n) stands alone on the left of
    ''' its recurrence.
    ''' </summary>
    Sub coeffF250Hz_8000()

        Acoeff(0) = 0.00006990701 : Acoeff(1) = 0.00027962803 : Acoeff(2) = 0.00041944205 : Acoeff(3) = 0.00027962803 : Acoeff(4) = 0.00006990701

        Bcoeff(0) = 1 : Bcoeff(1) = -3.4053147 : Bcoeff(2) = 4.3706326 : Bcoeff(3) = -2.5050187 : Bcoeff(4) = 0.5408131

    End Sub
    ''' <summary>
    ''' Same layout as coeffF250Hz_8000, with its own values.
    ''' </summary>
    Sub coeffF250Hz_16000()

        Acoeff(0) = 0.000005026196 : Acoeff(1) = 0.000020104784 : Acoeff(2) = 0.000030157176 : Acoeff(3) = 0.000020104784 : Acoeff(4) = 0.000005026196

        Bcoeff(0) = 1 : Bcoeff(1) = -3.6980064 : Bcoeff(2) = 5.134458 : Bcoeff(3) = -3.1721294 : Bcoeff(4) = 0.7357578

    End Sub
    ''' <summary>
    ''' Writes hours, minutes, seconds and Fs to init.txt in the order leggi_init reads them, ending
    ''' each of the first three with a carriage return. File.ReadAllLines treats a lone carriage
    ''' return as a line break, so the four values read back as four lines.
    ''' </summary>
    Sub save_init()
        Dim path As String
        Dim appinfo As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = My.Application.Info
        path = appinfo.DirectoryPath & "\init.txt"
        ' The empty append creates the file if it is missing, so DeleteFile does not throw; the
        ' delete then makes the appends below start from an empty file.
        My.Computer.FileSystem.WriteAllText(path, "", True)
        My.Computer.FileSystem.DeleteFile(path)
        My.Computer.FileSystem.WriteAllText(path, ore & vbCr, True)
        My.Computer.FileSystem.WriteAllText(path, minuti & vbCr, True)
        My.Computer.FileSystem.WriteAllText(path, secondi & vbCr, True)
        My.Computer.FileSystem.WriteAllText(path, Fs, True)


    End Sub

    ''' <summary>
    ''' Saves Table in the saf text layout: a fixed header with Fs, N_camp and the date and time
    ''' from DateTimePicker1, then one line of three integer columns per sample. Nothing is written
    ''' when the dialog returns no name, and WAIT... is hidden again either way.
    ''' </summary>
    Sub salva_file()
        Dim file_num As Integer
        Form_base.Label_msg.Visible = True
        Form_base.Label_msg.Text = "WAIT..."
        ' These locals hide the module-level ore and minuti used by leggi_init and save_init, so
        ' the saved start time comes only from the date picker and the stored settings stay
        ' unchanged.
        Dim anno, mese, giorno, ore, minuti As Integer
        Dim nome_file As String
        Dim k As Long
        anno = Form_base.DateTimePicker1.Value.Year
        mese = Form_base.DateTimePicker1.Value.Month
        giorno = Form_base.DateTimePicker1.Value.Day
        ore = Form_base.DateTimePicker1.Value.Hour
        minuti = Form_base.DateTimePicker1.Value.Minute

        Form_base.SaveFileDialog.Filter = "saf file|*.saf"
        Form_base.SaveFileDialog.Title = "Save a saf File"

        ' A cancel keeps the dialog's last name (a JPEG or the last recording), so it starts empty.
        Form_base.SaveFileDialog.FileName = ""
        Form_base.SaveFileDialog.ShowDialog()

        If Not Form_base.SaveFileDialog.FileName = "" Then 'controllo che sia stato selezionato un nome del file
            nome_file = Form_base.SaveFileDialog.FileName
            file_num = 1
            ' OpenMode.Output creates or overwrites the file. Print and FileClose use the literal
            ' 1, so file_num must stay 1, and no other file may hold number 1 while this runs.
            FileOpen(file_num, nome_file, OpenMode.Output)
            ' Print adds no line end, hence the explicit vbCrLf. Where several arguments are
            ' given, each further one starts at the next print zone, so values on a line are
            ' separated by spaces.
            Print(1, "SESAME ASCII data format (saf) v. 1    (this line must not be modified) " & vbCrLf)
            Print(1, "SAMP_FREQ =", Fs & vbCrLf)
            Print(1, "NDAT =", N_camp & vbCrLf)
            Print(1, "START_TIME =", giorno, mese, anno, ore, minuti & vbCrLf)
            Print(1, "CLIPPING SAMPLES = 0000000000 0000000000 0000000000" & vbCrLf)
            Print(1, "SENSOR_TYPE = seismometer" & vbCrLf)
            Print(1, "RESPFILE =" & vbCrLf)
            Print(1, "#The above response file is correlated only to the Z-channel" & vbCrLf)
            Print(1, "#The response file for the NS-channel is the following:" & vbCrLf)
            Print(1, "#" & vbCrLf)
            Print(1, "#The response file for the EW-channel is the following:" & vbCrLf)
            Print(1, "#" & vbCrLf)
            Print(1, "ACQ_SYSTEM = --" & vbCrLf)
            Print(1, "#SURVEY_NAME = --" & vbCrLf)
            Print(1, "STA_CODE =" & vbCrLf)
            Print(1, "STA_COORD_TYPE = 0" & vbCrLf)
            Print(1, "STA_X = 0" & vbCrLf)
            Print(1, "STA_Y = 0" & vbCrLf)
            Print(1, "STA_Z = 0" & vbCrLf)
            Print(1, "NORTH_ROT = 0" & vbCrLf)
            Print(1, "units = Counts" & vbCrLf)
            Print(1, "CH0_ID = V" & vbCrLf)
            Print(1, "CH1_ID = N" & vbCrLf)
            Print(1, "CH2_ID = E" & vbCrLf)
            Print(1, "####--------------------------------" & vbCrLf)

            For k = 0 To N_camp
                ' Column order V, N, E follows CH0_ID to CH2_ID: Table rows 2, 1, 0, as Open reads
                ' them. Int rounds toward negative infinity, so -2.5 becomes -3.
                Print(1, Int(Table(2, k)), Int(Table(1, k)), Int(Table(0, k)) & vbCrLf)
            Next

            FileClose(1)
        End If
        Form_base.Label_msg.Visible = False
    End Sub


    ''' <summary>
    ''' Turns the first N_camp values of xin into a spectrum in the shared Re and Im, which are
    ''' redimensioned and so lose their previous contents. After calcola_spettro and the shift
    ''' below, Re(j) and Im(j) hold frequency bin j for j from 0 to N_camp / 2 - 1, the layout
    ''' evaluate_HVSR reads. The transform direction comes from the shared inverse_FFT flag.
    ''' </summary>
    Sub spettro_comp_xyz(ByVal xin() As Single, ByVal N_camp As Long)
        Dim res As MsgBoxResult

        ' Longer inputs are cut to 524288 = 2^19 samples after a message box.
        If N_camp > 524288 Then N_camp = 524288 : res = MsgBox("Signal too long, Spectrum reduced to first 524288 samples")
        ' calcola_spettro works on indices 1 to N_camp, so the value copied into Re(0) is not
        ' transformed, and Re(N_camp), which is never copied, enters as 0.
        ReDim Re(N_camp), Im(N_camp)

        Dim k As Long

        For k = 0 To N_camp - 1 : Re(k) = xin(k) : Im(k) = 0 : Next
        calcola_spettro(inverse_FFT, Re, Im, N_camp)
        ' Output index 1 holds bin 0, so moving each entry down one place puts bin j at index j.
        ' Only the lower half is moved.
        For j As Double = 0 To (N_camp / 2) - 1 : Re(j) = Re(j + 1) : Im(j) = Im(j + 1) : Next


        Exit Sub

    End Sub
    ''' <summary>
    ''' Single-row form of the recurrence in filter: y starts as x, row traccia is recomputed sample
    ''' by sample with up to ten past terms, and the matrix is returned. When no_filter is not 0, x
    ''' is returned as it came. Because y = x copies only the array reference, the row is rewritten
    ''' in the caller's matrix too.
    ''' </summary>
    Function filter_old(ByVal traccia As Integer, ByVal N_samples As Long, ByVal x(,) As Single) As Single(,)

        Dim y(3, N_samples) As Single
        Dim ia As Long
        Dim t1, t2 As Double

        y = x
        y(traccia, 0) = 0
        If no_filter = 0 Then

            For ia = 1 To N_samples
                Select Case ia - 1

                    Case 0
                        t2 = Bcoeff(1) * y(traccia, ia - 1)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1)
                        y(traccia, ia) = -t2 + t1

                    Case 1
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2)
                        y(traccia, ia) = -t2 + t1

                    Case 2
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2) + Bcoeff(3) * y(traccia, ia - 3)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2) + Acoeff(3) * x(traccia, ia - 3)
                        y(traccia, ia) = -t2 + t1

                    Case 3
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2) + Bcoeff(3) * y(traccia, ia - 3) + Bcoeff(4) * x_f(ia - 4)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2) + Acoeff(3) * x(traccia, ia - 3) + Acoeff(4) * x(traccia, ia - 4)
                        y(traccia, ia) = -t2 + t1

                    Case 4
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2) + Bcoeff(3) * y(traccia, ia - 3) + Bcoeff(4) * x_f(ia - 4) + Bcoeff(5) * x_f(ia - 5)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2) + Acoeff(3) * x(traccia, ia - 3) + Acoeff(4) * x(traccia, ia - 4) + Acoeff(5) * x(traccia, ia - 5)
                        y(traccia, ia) = -t2 + t1

                    Case 5
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2) + Bcoeff(3) * y(traccia, ia - 3) + Bcoeff(4) * y(traccia, ia - 4) + Bcoeff(5) * y(traccia, ia - 5) + Bcoeff(6) * y(traccia, ia - 6)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2) + Acoeff(3) * x(traccia, ia - 3) + Acoeff(4) * x(traccia, ia - 4) + Acoeff(5) * x(traccia, ia - 5) + Acoeff(6) * x(traccia, ia - 6)
                        y(traccia, ia) = -t2 + t1

                    Case 6
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2) + Bcoeff(3) * y(traccia, ia - 3) + Bcoeff(4) * y(traccia, ia - 4) + Bcoeff(5) * y(traccia, ia - 5) + Bcoeff(6) * y(traccia, ia - 6) + Bcoeff(7) * y(traccia, ia - 7)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2) + Acoeff(3) * x(traccia, ia - 3) + Acoeff(4) * x(traccia, ia - 4) + Acoeff(5) * x(traccia, ia - 5) + Acoeff(6) * x(traccia, ia - 6) + Acoeff(7) * x(traccia, ia - 7)
                        y(traccia, ia) = -t2 + t1

                    Case 7
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2) + Bcoeff(3) * y(traccia, ia - 3) + Bcoeff(4) * y(traccia, ia - 4) + Bcoeff(5) * y(traccia, ia - 5) + Bcoeff(6) * y(traccia, ia - 6) + Bcoeff(7) * y(traccia, ia - 7) + Bcoeff(8) * y(traccia, ia - 8)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2) + Acoeff(3) * x(traccia, ia - 3) + Acoeff(4) * x(traccia, ia - 4) + Acoeff(5) * x(traccia, ia - 5) + Acoeff(6) * x(traccia, ia - 6) + Acoeff(7) * x(traccia, ia - 7) + Acoeff(8) * x(traccia, ia - 8)
                        y(traccia, ia) = -t2 + t1

                    Case 8
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2) + Bcoeff(3) * y(traccia, ia - 3) + Bcoeff(4) * y(traccia, ia - 4) + Bcoeff(5) * y(traccia, ia - 5) + Bcoeff(6) * y(traccia, ia - 6) + Bcoeff(7) * y(traccia, ia - 7) + Bcoeff(8) * y(traccia, ia - 8) + Bcoeff(9) * y(traccia, ia - 9)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2) + Acoeff(3) * x(traccia, ia - 3) + Acoeff(4) * x(traccia, ia - 4) + Acoeff(5) * x(traccia, ia - 5) + Acoeff(6) * x(traccia, ia - 6) + Acoeff(7) * x(traccia, ia - 7) + Acoeff(8) * x(traccia, ia - 8) + Acoeff(9) * x(traccia, ia - 9)
                        y(traccia, ia) = -t2 + t1

                    Case Else
                        t2 = Bcoeff(1) * y(traccia, ia - 1) + Bcoeff(2) * y(traccia, ia - 2) + Bcoeff(3) * y(traccia, ia - 3) + Bcoeff(4) * y(traccia, ia - 4) + Bcoeff(5) * y(traccia, ia - 5) + Bcoeff(6) * y(traccia, ia - 6) + Bcoeff(7) * y(traccia, ia - 7) + Bcoeff(8) * y(traccia, ia - 8) + Bcoeff(9) * y(traccia, ia - 9) + Bcoeff(10) * y(traccia, ia - 10)
                        t1 = Acoeff(0) * x(traccia, ia) + Acoeff(1) * x(traccia, ia - 1) + Acoeff(2) * x(traccia, ia - 2) + Acoeff(3) * x(traccia, ia - 3) + Acoeff(4) * x(traccia, ia - 4) + Acoeff(5) * x(traccia, ia - 5) + Acoeff(6) * x(traccia, ia - 6) + Acoeff(7) * x(traccia, ia - 7) + Acoeff(8) * x(traccia, ia - 8) + Acoeff(9) * x(traccia, ia - 9) + Acoeff(10) * x(traccia, ia - 10)
                        y(traccia, ia) = -t2 + t1
                End Select
            Next ia
        Else
            y = x

        End If


        filter_old = y

        Exit Function

    End Function


    ''' <summary>
    ''' Direct-form IIR recurrence over indices 1 to N_samples: y(n) = A0·x(n) + … + Am·x(n-m) -
    ''' (B1·y(n-1) + … + Bm·y(n-m)). Here m = n up to n = 9 and m = 10 after, so no index goes below
    ''' 0. Acoeff and Bcoeff are read up to index 10, so a coeff routine must load them first. x
    ''' needs indices 0 to N_samples, and x(0) enters only as a past input.
    ''' </summary>
    Function filter(ByVal N_samples As Long, ByVal x() As Single) As Single()

        Dim t1, t2 As Single
        ' The shared Variables.y is redimensioned to a new zeroed array on each call. y(0)
        ' therefore stays 0, and an array returned to an earlier caller is not overwritten by the
        ' next call.
        ReDim Variables.y(N_samples)

        For ic As Long = 1 To N_samples
            Select Case ic - 1

                ' For example, n = 1 gives y(1) = A0·x(1) + A1·x(0) - B1·y(0), with y(0) = 0.
                Case 0
                    t2 = Bcoeff(1) * y(ic - 1)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1)
                    y(ic) = -t2 + t1

                Case 1
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2)
                    y(ic) = -t2 + t1

                Case 2
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2) + Bcoeff(3) * y(ic - 3)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2) + Acoeff(3) * x(ic - 3)
                    y(ic) = -t2 + t1

                Case 3
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2) + Bcoeff(3) * y(ic - 3) + Bcoeff(4) * y(ic - 4)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2) + Acoeff(3) * x(ic - 3) + Acoeff(4) * x(ic - 4)
                    y(ic) = -t2 + t1

                Case 4
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2) + Bcoeff(3) * y(ic - 3) + Bcoeff(4) * y(ic - 4) + Bcoeff(5) * y(ic - 5)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2) + Acoeff(3) * x(ic - 3) + Acoeff(4) * x(ic - 4) + Acoeff(5) * x(ic - 5)
                    y(ic) = -t2 + t1

                Case 5
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2) + Bcoeff(3) * y(ic - 3) + Bcoeff(4) * y(ic - 4) + Bcoeff(5) * y(ic - 5) + Bcoeff(6) * y(ic - 6)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2) + Acoeff(3) * x(ic - 3) + Acoeff(4) * x(ic - 4) + Acoeff(5) * x(ic - 5) + Acoeff(6) * x(ic - 6)
                    y(ic) = -t2 + t1

                Case 6
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2) + Bcoeff(3) * y(ic - 3) + Bcoeff(4) * y(ic - 4) + Bcoeff(5) * y(ic - 5) + Bcoeff(6) * y(ic - 6) + Bcoeff(7) * y(ic - 7)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2) + Acoeff(3) * x(ic - 3) + Acoeff(4) * x(ic - 4) + Acoeff(5) * x(ic - 5) + Acoeff(6) * x(ic - 6) + Acoeff(7) * x(ic - 7)
                    y(ic) = -t2 + t1
                Case 7
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2) + Bcoeff(3) * y(ic - 3) + Bcoeff(4) * y(ic - 4) + Bcoeff(5) * y(ic - 5) + Bcoeff(6) * y(ic - 6) + Bcoeff(7) * y(ic - 7) + Bcoeff(8) * y(ic - 8)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2) + Acoeff(3) * x(ic - 3) + Acoeff(4) * x(ic - 4) + Acoeff(5) * x(ic - 5) + Acoeff(6) * x(ic - 6) + Acoeff(7) * x(ic - 7) + Acoeff(8) * x(ic - 8)
                    y(ic) = -t2 + t1
                Case 8
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2) + Bcoeff(3) * y(ic - 3) + Bcoeff(4) * y(ic - 4) + Bcoeff(5) * y(ic - 5) + Bcoeff(6) * y(ic - 6) + Bcoeff(7) * y(ic - 7) + Bcoeff(8) * y(ic - 8) + Bcoeff(9) * y(ic - 9)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2) + Acoeff(3) * x(ic - 3) + Acoeff(4) * x(ic - 4) + Acoeff(5) * x(ic - 5) + Acoeff(6) * x(ic - 6) + Acoeff(7) * x(ic - 7) + Acoeff(8) * x(ic - 8) + Acoeff(9) * x(ic - 9)
                    y(ic) = -t2 + t1
                Case Else
                    t2 = Bcoeff(1) * y(ic - 1) + Bcoeff(2) * y(ic - 2) + Bcoeff(3) * y(ic - 3) + Bcoeff(4) * y(ic - 4) + Bcoeff(5) * y(ic - 5) + Bcoeff(6) * y(ic - 6) + Bcoeff(7) * y(ic - 7) + Bcoeff(8) * y(ic - 8) + Bcoeff(9) * y(ic - 9) + Bcoeff(10) * y(ic - 10)
                    t1 = Acoeff(0) * x(ic) + Acoeff(1) * x(ic - 1) + Acoeff(2) * x(ic - 2) + Acoeff(3) * x(ic - 3) + Acoeff(4) * x(ic - 4) + Acoeff(5) * x(ic - 5) + Acoeff(6) * x(ic - 6) + Acoeff(7) * x(ic - 7) + Acoeff(8) * x(ic - 8) + Acoeff(9) * x(ic - 9) + Acoeff(10) * x(ic - 10)
                    y(ic) = -t2 + t1
            End Select

        Next ic


        filter = y

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the factor mapping the span of a(1..N_samples) to amp_graf, with 0 always inside the
    ''' span because max and min start at 0. Values from -20 to 60 with amp_graf 1000 give 1000 / 80
    ''' = 12.5. An all-zero input gives 1. The factor is also stored in the shared graph_ampl.
    ''' </summary>
    Function auto_gain(ByVal a As Single(), ByVal amp_graf As Integer, ByVal N_samples As Integer) As Single
        Dim i As Integer
        Dim max_amp As Double = 0
        Dim min_amp As Double = 0

        For i = 1 To N_samples
            If a(i) > max_amp Then max_amp = a(i)
            If a(i) < min_amp Then min_amp = a(i)

        Next i

        If max_amp = min_amp Then
            graph_ampl = 1
        Else
            graph_ampl = amp_graf / (max_amp - min_amp)
        End If

        auto_gain = graph_ampl

        Exit Function
    End Function

    ''' <summary>
    ''' Computes one output sample of a 100-tap FIR at index i: the sum of FIRCoef(m)·x_in(i - m)
    ''' for m from 0 to 99, skipping taps that fall before the signal start, so i = 2 uses only taps
    ''' 0 to 2. It also copies x_in(i) into the shared x(0).
    ''' </summary>
    Function FIR_old(ByVal i As Long, ByVal x_in() As Double) As Double 'i indice del segnale, x_in=segnale di input
        Dim ia As Integer
        Dim MM As Integer = 100
        Dim y As Double

        x(0) = x_in(i)

        For ia = 0 To MM - 1
            If i - ia < 0 Then Continue For
            y = y + FIRCoef(ia) * x_in(i - ia)
        Next

        FIR_old = y

    End Function

    'Prende in ingresso la traccia( 0 x, 1 y, 2 z). indice scorrimentp, matrice da convolvere (ritorna matrice di uscita)
    Function FIR(ByVal traccia As Integer, ByVal i As Long, ByVal x_in(,) As Single) As Single(,) 'i indice del segnale, x_in=segnale di input
        Dim ia As Integer
        ' Each call builds a new zeroed matrix of 3 rows by N_samples + 1 columns and fills only
        ' entry (traccia, i) with the same 100-tap sum as FIR_old. A full trace therefore takes
        ' one call per index, and each returned matrix carries a single filtered value.
        Dim y(3, N_samples) As Single

        Dim MM As Integer = 100


        For ia = 0 To MM - 1
            If i - ia < 0 Then Continue For
            y(traccia, i) = y(traccia, i) + FIRCoef(ia) * x_in(traccia, i - ia)
        Next

        FIR = y

    End Function

    ''' <summary>
    ''' Multiplies row traccia of a by 2 for columns 1 to the shared N_samples and returns a.
    ''' Because a is a reference, the caller's matrix changes as well.
    ''' </summary>
    Function windowing(ByVal traccia As Integer, ByVal a(,) As Double) As Double(,)
        'n tiene conto di N-samples.
        Dim n As Long

        For n = 1 To N_samples
            a(traccia, n) = 2 * a(traccia, n)
        Next n
        windowing = a

    End Function
    ''' <summary>
    ''' Smooths x with a fixed 201-point triangle: the ramp weights 2k/201 rise to the centre and
    ''' fall after it. Each output is the weighted sum around n divided by 201. The local array Sin
    ''' holds the weights and hides Math.Sin inside this function.
    ''' </summary>
    Function smoothing_old(ByVal N_samples As Long, ByVal x() As Single) As Single()

        Dim n, k As Long
        Dim y() As Single
        Dim Sin(1000) As Double
        ReDim y(N_samples)
        Dim Sm As Single
        Dim lunghezza_filtro As Long

        Sm = 1
        lunghezza_filtro = 201

        For k = 1 To Int(lunghezza_filtro / 2) + 1
            Sin(k) = Sm * (2 * k / lunghezza_filtro)
        Next

        For k = 1 To Int(lunghezza_filtro / 2)
            Sin(k + Int(lunghezza_filtro / 2)) = Sm * (1 - (2 * k / lunghezza_filtro))
        Next

        For n = 0 To N_samples - 1 'conta il numero di spezzoni
            For k = 0 To lunghezza_filtro 'conta il passo all'interno dello spezzone da concol
                If n + lunghezza_filtro / 2 - k >= 0 Then
                    y(n) = y(n) + x(n + lunghezza_filtro / 2 - k) * Sin(k)
                End If

            Next

            y(n) = y(n) / lunghezza_filtro


        Next


        smoothing_old = y
    End Function

    ''' <summary>
    ''' Triangular smoothing of x(0..N_samples-1), used by evaluate_HVSR on spectra and ratios. With
    ''' Triang_band_cost the width is constant. Otherwise the width grows with the index beyond the
    ''' 10 Hz bin, by smoothing_fattore_prop_triang per bin, and is capped. Neighbours outside the
    ''' signal are skipped rather than replaced while the divisor stays the same, so near both ends
    ''' fewer samples feed each output.
    ''' </summary>
    Function smoothing(ByVal N_samples As Long, ByVal x() As Single) As Single()

        Dim n As Long
        Dim k As Integer
        Dim y_f() As Single
        ' Sin holds the window weights and hides Math.Sin here. Its upper index, N_samples, bounds
        ' the width, because weights are indexed up to the width.
        Dim Sin(N_samples) As Double
        ReDim y_f(N_samples)
        Dim Sm, lunghezza_filtro_1, fattore_lung_filtro_1 As Single
        Dim lunghezza_filtro, lunghezza_filtro_int, riferimento_lunghezza_filtro As Integer

        Sm = 1


        If Triang_band_cost Then
            ' The width is forced odd: 10 becomes 11, and 9 stays 9.
            lunghezza_filtro = 2 * Int(smoothing_Triangolo_B / 2) + 1

            ' For width 11 the weights for k = 0 to 11 are 0, 2, 4, 6, 8, 10, 9, 7, 5, 3, 1, 0
            ' elevenths. With centre offset 5, k = 5 weighs x(n) by 10/11, and the weights fall
            ' off to either side.
            For k = 1 To Int(lunghezza_filtro / 2) + 1
                Sin(k) = Sm * (2 * k / lunghezza_filtro)
            Next

            For k = 1 To Int(lunghezza_filtro / 2)
                Sin(k + Int(lunghezza_filtro / 2)) = Sm * (1 - (2 * k / lunghezza_filtro))
            Next
            riferimento_lunghezza_filtro = Int(lunghezza_filtro / 2)

            For n = 0 To N_samples - 1 'conta il numero di spezzoni

                For k = 0 To lunghezza_filtro 'conta il passo all'interno dello spezzone da concol
                    If (n + riferimento_lunghezza_filtro - k >= 0) And (n + riferimento_lunghezza_filtro - k < N_samples) Then
                        y_f(n) = y_f(n) + x(n + riferimento_lunghezza_filtro - k) * Sin(k)
                    End If

                Next

                y_f(n) = (2 * y_f(n)) / lunghezza_filtro


            Next

        Else
            fattore_lung_filtro_1 = smoothing_fattore_prop_triang
            ' Bin n lies at n·Fs / larghezza_settori_spettro, so this Integer is the bin of 10 Hz;
            ' for example, 4096 at Fs = 500 gives 81.92, stored as 82. Up to that bin the base
            ' width applies.
            riferimento_lunghezza_filtro = larghezza_settori_spettro * 10 / Fs
            lunghezza_filtro = 2 * Int(smoothing_Triangolo_B / 2) + 1


            For n = 0 To N_samples - 1 'conta il numero di spezzoni

                ' Past the reference bin the width grows linearly; for example, base 11 and factor
                ' 0.5 give 61 at 100 bins past it.
                If n > riferimento_lunghezza_filtro Then
                    lunghezza_filtro_1 = lunghezza_filtro + fattore_lung_filtro_1 * (n - riferimento_lunghezza_filtro)
                    lunghezza_filtro_int = lunghezza_filtro_1
                Else
                    lunghezza_filtro_1 = lunghezza_filtro
                    lunghezza_filtro_int = lunghezza_filtro_1
                End If

                ' The cap, larghezza_settori_spettro / 4, equals the length evaluate_HVSR passes,
                ' which keeps the weight indices inside Sin.
                If lunghezza_filtro_1 > (larghezza_settori_spettro) / 4 Then
                    lunghezza_filtro_1 = larghezza_settori_spettro / 4
                    lunghezza_filtro_int = lunghezza_filtro_1
                End If

                For k = 1 To Int(lunghezza_filtro_int / 2) + 1
                    Sin(k) = Sm * (2 * k / lunghezza_filtro_int)
                Next
                For k = 1 To Int(lunghezza_filtro_int / 2)
                    Sin(k + Int(lunghezza_filtro_int / 2)) = Sm * (1 - (2 * k / lunghezza_filtro_int))
                Next

                Dim riferimento_lunghezza_filtro1 As Long

                ' The Integer width is rounded from the Single and halved into the Long centre
                ' offset, while the final division below uses the unrounded lunghezza_filtro_1.
                riferimento_lunghezza_filtro1 = lunghezza_filtro_int / 2

                For k = 0 To lunghezza_filtro_int 'conta il passo all'interno dello spezzone da concol
                    If (n + riferimento_lunghezza_filtro1 - k >= 0) And (n + riferimento_lunghezza_filtro1 - k < N_samples) Then
                        y_f(n) = y_f(n) + x(n + riferimento_lunghezza_filtro1 - k) * Sin(k)
                    End If

                Next

                y_f(n) = (2 * y_f(n)) / lunghezza_filtro_1


            Next

        End If

        smoothing = y_f

    End Function


    ''' <summary>
    ''' Series 0 of each time chart carries the trace as a black line filled by grafico_x/y/z;
    ''' series 1 to max_N_settori+1 are light area series, one for each of the 17 windows. Setting
    ''' gain = 0 selects automatic scaling in auto_gain_x/y/z.
    ''' </summary>
    Sub setta_grafico_tempo()

        Dim k As Integer
        gain = 0


        ' Series names must be unique within a chart, and the names built below from k repeat on
        ' every call, so all series are removed first.
        Form_base.Chart_time_z.Series.Clear() : Form_base.Chart_time_x.Series.Clear() : Form_base.Chart_time_y.Series.Clear()
        ' The marks go with their series, so no window stays marked.
        N_settore = 0
        ' New Series(k) converts k into the name "0", "1" and so on, in the same order as the
        ' indices.
        For k = 0 To max_N_settori + 1
            Form_base.Chart_time_z.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(k))
            Form_base.Chart_time_x.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(k))
            Form_base.Chart_time_y.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(k))
        Next

        For k = 1 To max_N_settori + 1
            Form_base.Chart_time_z.Series(k).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
            Form_base.Chart_time_z.Series(k).Color = System.Drawing.Color.LightCoral

            Form_base.Chart_time_x.Series(k).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
            Form_base.Chart_time_x.Series(k).Color = System.Drawing.Color.LightCoral

            Form_base.Chart_time_y.Series(k).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
            Form_base.Chart_time_y.Series(k).Color = System.Drawing.Color.LightCoral
        Next

        Form_base.Chart_time_z.Series(0).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Form_base.Chart_time_z.Series(0).Color = System.Drawing.Color.Black
        Form_base.Chart_time_x.Series(0).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Form_base.Chart_time_x.Series(0).Color = System.Drawing.Color.Black
        Form_base.Chart_time_y.Series(0).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Form_base.Chart_time_y.Series(0).Color = System.Drawing.Color.Black

        Form_base.Chart_time_z.ChartAreas(0).AxisY.LabelStyle.ForeColor = System.Drawing.Color.Black
        Form_base.Chart_time_z.ChartAreas(0).AxisY.MajorTickMark.LineColor = (System.Drawing.Color.White) 'importante..le tacche del grafico.

        ' ±10000 fits the 20000 span that auto_gain_x/y/z target when gain = 0.
        Form_base.Chart_time_z.ChartAreas(0).AxisY.Maximum = 10000
        Form_base.Chart_time_z.ChartAreas(0).AxisY.Minimum = -10000
        ' The X range is fixed to the N_samples current at this call, so a recording of another
        ' length needs this routine run again.
        Form_base.Chart_time_z.ChartAreas(0).AxisX.Maximum = N_samples
        Form_base.Chart_time_z.ChartAreas(0).AxisX.ScaleView.Zoomable = False


        Form_base.Chart_time_x.ChartAreas(0).AxisY.LabelStyle.ForeColor = System.Drawing.Color.Black
        Form_base.Chart_time_x.ChartAreas(0).AxisY.MajorTickMark.LineColor = (System.Drawing.Color.White)
        Form_base.Chart_time_x.ChartAreas(0).AxisY.Maximum = 10000
        Form_base.Chart_time_x.ChartAreas(0).AxisY.Minimum = -10000
        Form_base.Chart_time_x.ChartAreas(0).AxisX.Maximum = N_samples
        Form_base.Chart_time_x.ChartAreas(0).AxisX.ScaleView.Zoomable = False

        Form_base.Chart_time_y.ChartAreas(0).AxisY.LabelStyle.ForeColor = System.Drawing.Color.Black
        Form_base.Chart_time_y.ChartAreas(0).AxisY.MajorTickMark.LineColor = (System.Drawing.Color.White)
        Form_base.Chart_time_y.ChartAreas(0).AxisY.Maximum = 10000
        Form_base.Chart_time_y.ChartAreas(0).AxisY.Minimum = -10000
        Form_base.Chart_time_y.ChartAreas(0).AxisX.Maximum = N_samples
        Form_base.Chart_time_y.ChartAreas(0).AxisX.ScaleView.Zoomable = False


    End Sub

    ''' <summary>
    ''' Rebuilds Chart_HVSR. Series 0 is the mean curve (black spline, width 2), and series 1 to
    ''' N_sub_pezzi are the window curves: thin lines in random colours with the opacita
    ''' transparency. All sit on a base-10 log X axis from 0.1 to max_freq_HVSR and a Y axis from 0
    ''' to 100, which Grafico_HVSR later rescales. Grafico_HVSR fills series k1 with HV row k1 - 1,
    ''' following this numbering.
    ''' </summary>
    Sub setta_grafici_HVSR()
        Dim k As Integer
        Dim alfa As Long


        Form_Spettro.Chart_HVSR.Series.Clear()

        ' The alpha of the window curves: 0 to 255 for 0 to 100 %.
        alfa = opacita * 255 / 100


        ' An exception while adding window series is caught and ignored. The chart keeps the
        ' series added so far, and the axis settings below still run.
        Try


            Form_Spettro.Chart_HVSR.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(0)) ' Aggiunta della linea principale. 
            For k = 1 To N_sub_pezzi
                Form_Spettro.Chart_HVSR.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(k))
                Form_Spettro.Chart_HVSR.Series(k).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine

                ' opacita 50 gives alfa 127.5, stored as 128. RGB packs red in the low byte,
                ' whereas Color.FromArgb reads blue there, so red and blue trade places; the outer
                ' FromArgb then replaces the alpha. opacita above 100 gives an alpha FromArgb
                ' rejects; the Try catches that, and the remaining window series are not added.
                Form_Spettro.Chart_HVSR.Series(k).Color = Color.FromArgb(alfa, Color.FromArgb(RGB(CInt(255 * Rnd()), CInt(255 * Rnd()), CInt(255 * Rnd()))))

                Form_Spettro.Chart_HVSR.Series(k).BorderWidth = 1

                Form_Spettro.Chart_HVSR.Series(k).LabelBorderDashStyle = True
            Next

        Catch
        End Try


        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.LabelStyle.Enabled = True
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.IsLogarithmic = True
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.LogarithmBase = 10

        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.MajorGrid.Enabled = True
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.MinorGrid.Enabled = True
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.LightGray
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.MinorGrid.Interval = 1
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.LightGray
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.ScaleView.Zoomable = False
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisY.ScaleView.Zoomable = False
        Form_Spettro.Chart_HVSR.ChartAreas(0).CursorX.AutoScroll = False


        Form_Spettro.Chart_HVSR.ChartAreas(0).CursorY.IsUserEnabled = True
        Form_Spettro.Chart_HVSR.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
        Form_Spettro.Chart_HVSR.ChartAreas(0).CursorY.AutoScroll = False


        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.LightGray
        Form_Spettro.Chart_HVSR.Series(0).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Form_Spettro.Chart_HVSR.Series(0).BorderWidth = 2


        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisY.Maximum = 100
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisY.Minimum = 0


        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.Maximum = max_freq_HVSR
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.Minimum = 0.1
        Form_Spettro.Chart_HVSR.ChartAreas(0).CursorX.IsUserEnabled = True
        Form_Spettro.Chart_HVSR.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
        Form_Spettro.Chart_HVSR.ChartAreas(0).CursorX.Interval = 0.001
        Form_Spettro.Chart_HVSR.ChartAreas(0).CursorY.Interval = 0.001

        Form_Spettro.Chart_HVSR.Series(0).Color = Color.Black
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisY.LabelStyle.Format = ("#.#")
        ' This point at 0.001 lies left of the 0.1 minimum. Grafico_HVSR appends after it, so it
        ' stays the first point of series 0.
        Form_Spettro.Chart_HVSR.Series(0).Points.AddXY(10 ^ -3, 1)


    End Sub


    ''' <summary>
    ''' Fills Table_f from Table according to three flags. With none set, it copies Table; with one
    ''' set, it runs that filter; with the high-pass and one low-pass set, it runs the high-pass on
    ''' Table and then the low-pass on the result. With both low-pass flags set, no branch matches
    ''' and Table_f stays zeroed from the ReDim. Each coeff routine must precede its pass, since
    ''' operazione_filtraggio reads whatever Acoeff and Bcoeff hold.
    ''' </summary>
    Sub filtra_segnale_tempo()
        ReDim Table_f(3, N_samples)
        If HP_filtro_abilitato = False And LP_filtro_10Hz = False And LP_filtro_50Hz = False Then

            For k As Long = 0 To N_samples
                Table_f(0, k) = Table(0, k)
                Table_f(1, k) = Table(1, k)
                Table_f(2, k) = Table(2, k)
            Next
        ElseIf (HP_filtro_abilitato = True) And (LP_filtro_10Hz = False) And (LP_filtro_50Hz = False) Then
            coeff_H_1_500()
            operazione_filtraggio(Table)

        ElseIf (HP_filtro_abilitato = False) And (LP_filtro_10Hz = True) And (LP_filtro_50Hz = False) Then
            coeffF10Hz_500()
            operazione_filtraggio(Table)

        ElseIf (HP_filtro_abilitato = False) And (LP_filtro_10Hz = False) And (LP_filtro_50Hz = True) Then
            coeffF50Hz_500()
            operazione_filtraggio(Table)

        ElseIf (HP_filtro_abilitato = True) And (LP_filtro_10Hz = True) And (LP_filtro_50Hz = False) Then
            coeff_H_1_500()
            operazione_filtraggio(Table)
            coeffF10Hz_500()
            ' Passing Table_f works because operazione_filtraggio redimensions Table_f to a new
            ' array before reading, while its parameter still refers to the high-pass output.
            operazione_filtraggio(Table_f)
        ElseIf (HP_filtro_abilitato = True) And (LP_filtro_10Hz = False) And (LP_filtro_50Hz = True) Then
            coeff_H_1_500()
            operazione_filtraggio(Table)
            coeffF50Hz_500()
            operazione_filtraggio(Table_f)

        End If

    End Sub
    ''' <summary>
    ''' Processes each of the N_sub_pezzi windows from settori_per_spettro_x, _y and _z in turn. It
    ''' gets each axis's magnitude spectrum through spettro_comp_xyz and adds it to the per-axis
    ''' sums. It then divides the root of the summed squares of X and Y by Z per bin, smooths the
    ''' ratio, and stores it in HV row k1. Afterwards it plots the smoothed mean spectra of the
    ''' three axes and passes HV to Grafico_HVSR.
    ''' </summary>
    Sub evaluate_HVSR()

        Dim responso As MsgBoxResult
        Dim k, k1 As Long

        ' With no data, the GoTo skips every step but still runs the cleanup at fine, which
        ' re-enables the two buttons.
        If N_samples = 0 Then responso = MsgBox("No File !") : GoTo fine


        If (sensor_type = "mems") Or (sensor_type = "accelerometer") Then Form_Spettro.Label_acc_vel.Visible = True Else Form_Spettro.Label_acc_vel.Visible = False


        Form_Spettro.Show() : Form_Spettro.Location = New System.Drawing.Point(20, 20)
        Form_base.GroupBox_settori.Visible = True
        setta_spettro_XYZ()
        setta_grafici_HVSR()


        Form_Spettro.Label_messaggio.Visible = True : Form_Spettro.ProgressBar_waiting.Visible = True : Application.DoEvents()
        Form_Spettro.Chart_centrale.Visible = False : Form_Spettro.Chart_HVSR.Visible = True
        Form_Spettro.Chart_Spettri_XYZ.Visible = True : Form_Spettro.HVSR_sett.Visible = True
        Form_Spettro.Label_num_finestre.Text = N_sub_pezzi


        Form_Spettro.Chart_centrale.ChartAreas(0).AxisX.Maximum = Fs / 2


        ' ReDim zeroes the sums S_xm, S_ym and S_zm and the HVm array that are added to below. HV
        ' has rows 0 to 220, so N_sub_pezzi must not exceed 221.
        ReDim S_x(larghezza_settori_spettro), S_y(larghezza_settori_spettro), S_z(larghezza_settori_spettro), S_xm(larghezza_settori_spettro), S_ym(larghezza_settori_spettro), S_zm(larghezza_settori_spettro), HV(220, larghezza_settori_spettro), HVm(larghezza_settori_spettro), passaggio(larghezza_settori_spettro), passaggio2(larghezza_settori_spettro)

        For k1 = 0 To N_sub_pezzi - 1 Step 1
            ' Only indices from 1 are filled; spettro_comp_xyz hands index 0 to Re(0), which the
            ' FFT does not use.
            For k = 1 To larghezza_settori_spettro - 1 Step 1
                passaggio(k) = settori_per_spettro_x(k1, k)
            Next
            spettro_comp_xyz(passaggio, larghezza_settori_spettro)
            ' After spettro_comp_xyz, Re(k) and Im(k) hold bin k, so S_x(k) is the magnitude at
            ' k·Fs / larghezza_settori_spettro.
            For k = 1 To larghezza_settori_spettro / 2 - 1 Step 1

                S_x(k) = (Sqrt((Re(k) ^ 2) + (Im(k) ^ 2)))
            Next

            ' Only bins below a quarter of the window length (frequencies under Fs / 4) go into
            ' the sums and the ratio; for example, 4096 samples at Fs = 500 keep bins 1 to 1023,
            ' up to about 124.8 Hz.
            For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1
                S_xm(k) = S_xm(k) + S_x(k)
            Next
            For k = 1 To larghezza_settori_spettro - 1 Step 1
                passaggio(k) = settori_per_spettro_y(k1, k)


            Next
            spettro_comp_xyz(passaggio, larghezza_settori_spettro)
            For k = 1 To larghezza_settori_spettro / 2 - 1 Step 1

                S_y(k) = (Sqrt((Re(k) ^ 2) + (Im(k) ^ 2)))
            Next
            For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1
                S_ym(k) = S_ym(k) + S_y(k)
            Next

            For k = 1 To larghezza_settori_spettro - 1 Step 1
                passaggio(k) = settori_per_spettro_z(k1, k)

            Next
            spettro_comp_xyz(passaggio, larghezza_settori_spettro)
            For k = 1 To larghezza_settori_spettro / 2 - 1 Step 1

                S_z(k) = (Sqrt((Re(k) ^ 2) + (Im(k) ^ 2)))
            Next

            For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1
                S_zm(k) = S_zm(k) + S_z(k)
            Next
            ' The horizontal magnitude is the root of the two squared horizontal spectra. A zero
            ' S_z(k) gives infinity or NaN in Single arithmetic rather than an exception.
            For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1
                passaggio(k) = Sqrt(S_x(k) ^ 2 + S_y(k) ^ 2)
            Next
            For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1
                passaggio(k) = passaggio(k) / S_z(k)
            Next

            ' smoothing returns a new array on each call, so HV rows do not share storage.
            passaggio2 = smoothing(larghezza_settori_spettro / 4, passaggio)


            For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1

                HV(k1, k) = passaggio2(k)

            Next
            Form_Spettro.ProgressBar_waiting.Value = (100 * k1 / N_sub_pezzi)
        Next k1

        ' Sums become means over all N_sub_pezzi windows, whatever elimina_settore holds.
        For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1
            S_xm(k) = S_xm(k) / N_sub_pezzi
        Next

        passaggio = smoothing(larghezza_settori_spettro / 4, S_xm)

        ' Passing 0 to massimo starts the Y maximum at the X curve's peak. The Y and Z calls pass
        ' the current maximum, so the axis ends at the highest of the three curves.
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.Maximum = massimo(passaggio, larghezza_settori_spettro / 4, 0)


        ' Points for k = 1 to L/4 sit at k·Fs / L; for example, Fs = 500 and L = 4096 put bin 82
        ' at about 10.01 Hz.
        For k = 1 To larghezza_settori_spettro / 4 Step 1
            Form_Spettro.Chart_Spettri_XYZ.Series(0).Points.AddXY((k * Fs) / larghezza_settori_spettro, passaggio(k))

        Next

        For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1
            S_ym(k) = S_ym(k) / N_sub_pezzi
        Next

        passaggio = smoothing(larghezza_settori_spettro / 4, S_ym)
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.Maximum = massimo(passaggio, larghezza_settori_spettro / 4, Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.Maximum)


        For k = 1 To larghezza_settori_spettro / 4 Step 1
            Form_Spettro.Chart_Spettri_XYZ.Series(1).Points.AddXY((k * Fs) / larghezza_settori_spettro, passaggio(k))
        Next

        For k = 1 To larghezza_settori_spettro / 4 - 1 Step 1
            S_zm(k) = S_zm(k) / N_sub_pezzi
        Next

        passaggio = smoothing(larghezza_settori_spettro / 4, S_zm)
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.Maximum = massimo(passaggio, larghezza_settori_spettro / 4, Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.Maximum)


        For k = 1 To larghezza_settori_spettro / 4 Step 1
            Form_Spettro.Chart_Spettri_XYZ.Series(2).Points.AddXY((k * Fs) / larghezza_settori_spettro, passaggio(k))
        Next
        Application.DoEvents()

        ' HVm arrives zeroed from the ReDim above, as Grafico_HVSR requires, since it adds into
        ' it.
        Grafico_HVSR(HVm, HV)

fine:
        Form_Spettro.Label_messaggio.Visible = False
        Form_base.GroupBox_settori.Visible = False
        Form_Spettro.ProgressBar_waiting.Visible = False
        Form_Spettro.Button_evaluate.Enabled = True
        Form_Spettro.Button_HVSR.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs each row of a through filter with the current Acoeff and Bcoeff and writes the results
    ''' into a new Table_f. Columns 1 to N_samples are filled, and column 0 stays 0 from the ReDim.
    ''' The single work array x_tempi is refilled for each row; its index 0 is never set, so filter
    ''' sees 0 as the sample before the first.
    ''' </summary>
    Sub operazione_filtraggio(ByVal a(,) As Single)

        ReDim Table_f(3, N_samples)

        Dim x_tempi(), x_filter_t() As Single

        ReDim x_tempi(N_samples), x_filter_t(N_samples)

        For k As Long = 1 To N_samples
            x_tempi(k) = a(0, k)
        Next

        x_filter_t = filter(N_samples, x_tempi)

        For k As Long = 1 To N_samples
            Table_f(0, k) = x_filter_t(k)
        Next


        For k As Long = 1 To N_samples
            x_tempi(k) = a(1, k)
        Next

        x_filter_t = filter(N_samples, x_tempi)

        For k As Long = 1 To N_samples
            Table_f(1, k) = x_filter_t(k)
        Next

        For k As Long = 1 To N_samples
            x_tempi(k) = a(2, k)
        Next

        x_filter_t = filter(N_samples, x_tempi)

        For k As Long = 1 To N_samples
            Table_f(2, k) = x_filter_t(k)
        Next


    End Sub

    ''' <summary>
    ''' Averages the HV rows of windows not flagged in elimina_settore into HVm and stores their
    ''' count in N_sub_pezzi_pulito. It then sets the Y maximum and plots every window curve,
    ''' flagged ones included, together with the mean over the first N_bin bins. HVm is added to in
    ''' place, so it must arrive zeroed. If every window is flagged, the count stays 0 and the means
    ''' become NaN.
    ''' </summary>
    Sub Grafico_HVSR(ByVal HVm() As Single, ByVal HV(,) As Single)
        Dim k2, N_bin, k, k1 As Integer
        Dim HVm_t As Single


        For k1 = 0 To N_sub_pezzi - 1 Step 1

            If elimina_settore(k1) Then Continue For 'aggiornato. adesso un settore eliminato non fa danno.
            For j As Double = 0 To (larghezza_settori_spettro / 4) Step 1


                HVm(j) = HVm(j) + HV(k1, j)
            Next

            k2 = k2 + 1

        Next

        For j As Double = 0 To larghezza_settori_spettro / 4 - 1 Step 1

            HVm(j) = HVm(j) / k2

        Next

        N_sub_pezzi_pulito = k2


        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisX.Maximum = max_freq_HVSR


        graph_ampl = 1  'non utile, da plottare dividendo per la velocit, in maniera automatica.


        ' N_bin is the bin of max_freq_HVSR, rounded to Integer; for example, 4096 samples at Fs =
        ' 500 with max_freq_HVSR 20 give 163.84, stored as 164. The plotted X values
        ' k·max_freq_HVSR / N_bin therefore approximate the bin frequencies k·Fs / 4096.
        N_bin = larghezza_settori_spettro * max_freq_HVSR / Fs
        HVm_t = 0

        For j As Double = 1 To (larghezza_settori_spettro / 4) Step 1

            If HVm(j) > HVm_t Then HVm_t = HVm(j)
        Next

        ' Uses the integer part of the peak plus one; for example, a peak of 4.7 gives 5.
        Form_Spettro.Chart_HVSR.ChartAreas(0).AxisY.Maximum = Int(HVm_t) + 1
        ' Series k1 shows HV row k1 - 1, matching the numbering in setta_grafici_HVSR.
        For k1 = 1 To N_sub_pezzi Step 1
            For k = 1 To N_bin Step 1

                Form_Spettro.Chart_HVSR.Series(k1).Points.AddXY((k * max_freq_HVSR) / N_bin, (graph_ampl * HV(k1 - 1, k)))
            Next

        Next
        For k = 1 To N_bin Step 1

            Form_Spettro.Chart_HVSR.Series(0).Points.AddXY((k * max_freq_HVSR) / N_bin, (graph_ampl * HVm(k)))
        Next

    End Sub

    ''' <summary>
    ''' For each window, fills chi(k1) with the sum over bins 1 to L/4 - 1 of (HV - HVm)² / HVm. chi
    ''' is redimensioned first, so the sums start at 0 on every call. A bin where HVm is 0 makes
    ''' that window's value infinite or NaN.
    ''' </summary>
    Sub chi_quadro(ByVal HV(,) As Single, ByVal HVm() As Single)

        ReDim chi(N_sub_pezzi)
        Dim k1, k2 As Integer
        For k1 = 0 To N_sub_pezzi - 1
            For k2 = 1 To larghezza_settori_spettro / 4 - 1 Step 1

                chi(k1) = chi(k1) + (((HV(k1, k2) - HVm(k2)) ^ 2) / HVm(k2))


            Next


        Next

    End Sub
    ''' <summary>
    ''' For each bin m from 0 to N / 4 - 1, computes the spread of the HV rows of all N_sub_pezzi
    ''' windows around x(m): the summed squares are divided by N_sub_pezzi - 1 before taking the
    ''' root. For example, row values 2 and 4 around 3 give (1 + 1) / 1 = 2, a deviation of about
    ''' 1.414. A single window divides by 0 and gives NaN or infinity.
    ''' </summary>
    Function Standard_Dev(ByVal x() As Single, ByVal y(,) As Single, ByVal N As Long) As Single()
        Dim m, k3 As Long
        Dim St_Dev_temp(N) As Single
        For m = 0 To N / 4 - 1
            St_Dev_temp(m) = 0
            For k3 = 0 To N_sub_pezzi - 1
                St_Dev_temp(m) = St_Dev_temp(m) + (y(k3, m) - x(m)) ^ 2
            Next k3
            St_Dev_temp(m) = St_Dev_temp(m) / (N_sub_pezzi - 1)
            St_Dev_temp(m) = Math.Sqrt(St_Dev_temp(m))
        Next m
        Return (St_Dev_temp)
    End Function

    ''' <summary>
    ''' Runs three checks and colours CheckBox1 to CheckBox3 on Form_SESAME_Cond green when a check
    ''' passes and red when it fails. It returns a five-element array in which entries 0 to 2 are
    ''' set. It reads f0, Fs, N_sub_pezzi, larghezza_settori_spettro, HV and HVm, so it must run
    ''' after evaluate_HVSR and Grafico_HVSR have filled them.
    ''' </summary>
    Function SESAME_Criteria() As Boolean()
        Dim Sesame_factor(4) As Boolean
        Dim nc As Integer
        Dim st_dev_passo As Single
        Dim f_min, f_max As Integer


        ReDim St_Dev(larghezza_settori_spettro)
        ' Window length divided by Fs; for example, 4096 samples at Fs = 500 give 8.192.
        st_dev_passo = larghezza_settori_spettro / Fs


        ' First check: f0 must exceed 10 divided by that value (1.22 in the example).
        If f0 > (10 / st_dev_passo) Then
            Sesame_factor(0) = True : Form_SESAME_Cond.CheckBox1.BackColor = Color.Green : Form_SESAME_Cond.CheckBox1.Checked = True
        Else

            Form_SESAME_Cond.CheckBox1.BackColor = Color.Red : Form_SESAME_Cond.CheckBox1.Checked = False
            Sesame_factor(0) = False

        End If


        ' nc is that value times the window count times f0, rounded to Integer; for example, 8.192
        ' × 20 × 2 = 327.68 gives 328, which passes.
        nc = st_dev_passo * N_sub_pezzi * f0

        If nc > 200 Then
            Sesame_factor(1) = True : Form_SESAME_Cond.CheckBox2.BackColor = Color.Green : Form_SESAME_Cond.CheckBox2.Checked = True
        Else : Sesame_factor(1) = False : Form_SESAME_Cond.CheckBox2.BackColor = Color.Red : Form_SESAME_Cond.CheckBox2.Checked = False
        End If

        St_Dev = Standard_Dev(HVm, HV, larghezza_settori_spettro)



        ' HV bin k lies at k * Fs / L, so the band 0.5 * f0 to 2 * f0 runs over these bins.
        f_min = larghezza_settori_spettro * 0.5 * f0 / Fs

        ' With f0 = 2 in the example, the band runs over bins 8 to 33 (8.192 and 32.768 rounded).
        f_max = larghezza_settori_spettro * 2 * f0 / Fs
        ' The third check starts as passed. It fails if the band reaches past
        ' larghezza_settori_spettro, or if any bin in it has a deviation of at least 2 when f0
        ' exceeds 0.5, or at least 3 otherwise.
        Sesame_factor(2) = True : Form_SESAME_Cond.CheckBox3.BackColor = Color.Green : Form_SESAME_Cond.CheckBox3.Checked = True
        If f_max > larghezza_settori_spettro Then
            Sesame_factor(2) = False : Form_SESAME_Cond.CheckBox3.BackColor = Color.Red
        ElseIf f0 > 0.5 Then
            For k3 As Integer = f_min To f_max Step 1
                If St_Dev(k3) >= 2 Then Sesame_factor(2) = False : Form_SESAME_Cond.CheckBox3.BackColor = Color.Red : Form_SESAME_Cond.CheckBox3.Checked = False
            Next k3
        Else
            For k3 As Integer = f_min To f_max Step 1
                If St_Dev(k3) >= 3 Then Sesame_factor(2) = False : Form_SESAME_Cond.CheckBox3.BackColor = Color.Red : Form_SESAME_Cond.CheckBox3.Checked = False
            Next k3
        End If

        SESAME_Criteria = Sesame_factor

    End Function
    ''' <summary>
    ''' Finds up to three successive peaks of x from forward differences. A candidate is an index
    ''' where the difference turns from positive to negative, and it is kept only if the differences
    ''' around it confirm the turn over der_limit + 1 steps on each side. Kept indices go into the
    ''' shared f0, f1 and f2, each search starting after the previous one. The returned array holds
    ''' each peak as a frequency followed by the value of x there.
    ''' </summary>
    Function trova_picco(ByVal x() As Single, ByVal N As Long) As Single()
        Dim d, e, f As Single

        Dim k As Integer
        Dim piccol(6) As Single
        ' Sized N + der_limit so the forward check can read past N - 1; those extra entries stay 0
        ' and count as not rising. x needs indices 0 to N.
        Dim derivata(N + der_limit) As Single
        For k = 0 To N - 1
            derivata(k) = x(k + 1) - x(k)
        Next

10:     Do
            ' The search starts after the current f0, so f0 must hold the index to search from
            ' before the call.
            For k = f0 + 1 To N - 1
                If derivata(k) < 0 And derivata(k - 1) > 0 Then
                    f0 = k
                    d = x(k)
                    GoTo 11
                End If

            Next

            GoTo 18

11:
            ' A candidate is accepted only if none of the der_limit + 1 differences from it onward
            ' is positive, and none of the der_limit + 1 before it (where they exist) is negative;
            ' otherwise the search resumes after it. Example: x = 0, 1, 3, 2, 1 with der_limit 1
            ' and f0 = 0 gives differences 1, 2, -1, -1; index 2 passes both checks, so f0 = 2 and
            ' d = 3.
            For k = f0 To (f0 + der_limit)
                If derivata(k) > 0 Then GoTo 10


            Next

            For k = f0 - der_limit - 1 To (f0 - 1)
                If k >= 0 Then
                    If (derivata(k) < 0) Then GoTo 10
                End If


            Next
            Exit Do

        Loop

12:
        ' f1 starts at f0, and f2 at f1. A search that finds no candidate jumps to 18, so the
        ' later indices keep whatever they held, and their values stay 0.
        f1 = f0
13:
        Do

            For k = f1 + 1 To N - 1
                If derivata(k) < 0 And derivata(k - 1) > 0 Then
                    f1 = k
                    e = x(k)
                    GoTo 14
                End If
            Next

            GoTo 18

14:
            For k = f1 To (f1 + der_limit)
                If derivata(k) > 0 Then GoTo 13


            Next

            For k = f1 - der_limit - 1 To (f1 - 1)
                If (k >= 0) Then
                    If (derivata(k) < 0) Then GoTo 13
                End If


            Next
            Exit Do

        Loop

15:
        f2 = f1

16:     Do


            For k = f2 + 1 To N - 1
                If derivata(k) < 0 And derivata(k - 1) > 0 Then
                    f2 = k
                    f = x(k)
                    GoTo 17
                End If


            Next
            Exit Do

17:         For k = f2 To (f2 + der_limit)
                If derivata(k) > 0 Then GoTo 16


            Next

            For k = f2 - der_limit - 1 To (f2 - 1)
                If (k >= 0) Then
                    If (derivata(k) < 0) Then GoTo 16
                End If

            Next
            Exit Do

        Loop

18:

        ' Indices become frequencies: (Fs / 4)·index / (L / 4) equals index·Fs / L, so with Fs =
        ' 500 and L = 4096, index 2 gives about 0.244. Even entries hold the frequencies, odd
        ' entries the values of x there, and entry 6 stays 0.
        piccol(0) = (Fs / 4) * f0 / (larghezza_settori_spettro / 4)
        piccol(1) = d
        piccol(2) = (Fs / 4) * f1 / (larghezza_settori_spettro / 4)
        piccol(3) = e
        piccol(4) = (Fs / 4) * f2 / (larghezza_settori_spettro / 4)
        piccol(5) = f


        trova_picco = piccol


    End Function

    ''' <summary>
    ''' Writes the stored header lines Linee_lette(0 to fine_header) unchanged, then Table rows 0, 1
    ''' and 2 as integer columns for indices 0 to N_samples. The columns start with row 0, whereas
    ''' salva_file writes rows 2, 1, 0. File number 1 is fixed, as in salva_file.
    ''' </summary>
    Sub salva_saf()
        Dim k As Long

        Dim file_num As Integer
        Form_SAF_conv.SaveFileDialog1.Filter = "saf file|*.saf"
        Form_SAF_conv.SaveFileDialog1.Title = "Save a saf File"

        Form_SAF_conv.SaveFileDialog1.ShowDialog()

        If Not Form_SAF_conv.SaveFileDialog1.FileName = "" Then 'controllo che sia stato selezionato un nome del file
            Dim nome_file As String
            nome_file = Form_SAF_conv.SaveFileDialog1.FileName
            file_num = 1
            FileOpen(file_num, nome_file, OpenMode.Output)
            For k = 0 To fine_header
                Print(1, Linee_lette(k) & vbCrLf)
            Next

            For k = 0 To N_samples
                Print(1, Int(Table(0, k)), Int(Table(1, k)), Int(Table(2, k)) & vbCrLf)
            Next

            FileClose(1)
        End If

    End Sub

    ''' <summary>
    ''' Returns the larger of max and the largest of a(1) to a(N); a(0) is not examined. Passing 0
    ''' gives the curve's own peak if it is positive. Passing an earlier result keeps a running
    ''' maximum over several curves, as evaluate_HVSR does.
    ''' </summary>
    Function massimo(ByVal a() As Single, ByVal N As Long, ByVal max As Single) As Single
        Dim min As Single = 0

        For k1 As Long = 1 To N Step 1
            If a(k1) > max Then max = a(k1)
            If a(k1) < min Then min = a(k1)
        Next k1
        massimo = max
    End Function
    ''' <summary>
    ''' Rebuilds Chart_Spettri_XYZ with three spline series (red X, blue Y, green Z) in the index
    ''' order evaluate_HVSR fills them. The X axis is base-10 log from 0.1 to Fs / 4, the highest
    ''' bin evaluate_HVSR plots. evaluate_HVSR replaces the 0 to 100 Y range through massimo.
    ''' </summary>
    Sub setta_spettro_XYZ()
        Form_Spettro.Chart_Spettri_XYZ.Series.Clear()
        Form_Spettro.Chart_Spettri_XYZ.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(0)) ' Aggiunta della linea principale.
        Form_Spettro.Chart_Spettri_XYZ.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(1))
        Form_Spettro.Chart_Spettri_XYZ.Series.Add(New System.Windows.Forms.DataVisualization.Charting.Series(2))

        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.LabelStyle.Enabled = True

        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.IsLogarithmic = True
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.LogarithmBase = 10
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.MajorGrid.Enabled = True
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.MinorGrid.Enabled = True
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.LightGray
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.MinorGrid.Interval = 1

        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.LightGray
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.LightGray
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.Maximum = 100
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.Minimum = 0


        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.LabelStyle.Format = Format("#.####", "")

        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.Maximum = Fs / 4
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.Minimum = 0.1
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).CursorX.IsUserEnabled = True
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).CursorX.Interval = 0.0001
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisX.ScaleView.Zoomable = False

        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).CursorX.IsUserSelectionEnabled = True
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).CursorY.IsUserEnabled = True
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).CursorY.IsUserSelectionEnabled = True
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).CursorY.AutoScroll = False
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).CursorY.Interval = 0.001
        Form_Spettro.Chart_Spettri_XYZ.ChartAreas(0).AxisY.ScaleView.Zoomable = False

        Form_Spettro.Chart_Spettri_XYZ.Series(0).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
        Form_Spettro.Chart_Spettri_XYZ.Series(0).Color = Color.Red

        Form_Spettro.Chart_Spettri_XYZ.Series(1).Color = Color.Blue
        Form_Spettro.Chart_Spettri_XYZ.Series(1).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline

        Form_Spettro.Chart_Spettri_XYZ.Series(2).Color = Color.Green
        Form_Spettro.Chart_Spettri_XYZ.Series(2).ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline

        Form_Spettro.Chart_Spettri_XYZ.Series(0).LegendText = "X"
        Form_Spettro.Chart_Spettri_XYZ.Series(1).LegendText = "Y"
        Form_Spettro.Chart_Spettri_XYZ.Series(2).LegendText = "Z"

        ' As in setta_grafici_HVSR, this point at 0.001 lies left of the axis minimum and stays
        ' the first point of series 0.
        Form_Spettro.Chart_Spettri_XYZ.Series(0).Points.AddXY(10 ^ -3, 1)
    End Sub
End Module
