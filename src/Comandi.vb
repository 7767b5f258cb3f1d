Imports System.Threading

REM ************************SET_UP ACQ ****************
Module Comandi

    Public Sub acq_setup(ByVal Fs As Long)
        Dim send() As Byte = New Byte(32) {}

        send(0) = &H90
        send(1) = &H1A
        ' Only 125, 250, 500 and 1000 map to a rate code. Any other Fs still sends the frame, with
        ' byte 2 left at zero.
        Select Case Fs
            Case 125
                send(2) = &H9
                Exit Select
            Case 250
                send(2) = &H8
                Exit Select
            Case 500
                send(2) = &H7
                Exit Select
            Case 1000
                send(2) = &H6
                Exit Select
        End Select
        ' Only the first 11 bytes go out, and bytes 3 to 10 are always zero.
        Form_base.SerialPort1.Write(send, 0, 11)


    End Sub


    Public Sub Reset_micro()
        Dim send() As Byte = New Byte(32) {}

        Form_base.Label_msg.Visible = True
        Form_base.Label_msg.Text = "RESET..."
        System.Windows.Forms.Application.DoEvents()
        dis_menu()
        send(0) = &HFF
        Form_base.SerialPort1.Write(send, 0, 1)
        REM attiva timeout acquisizione dato
        Form_base.timer_ric.Enabled = True
        Form_base.timer_ric.Interval = 1000
        Form_base.timer_ric.Start()
        Time_expired = False

        ' The wait ends only when Time_expired is set elsewhere, paced by the 1000 ms timer_ric
        ' started above. DoEvents keeps the form responsive meanwhile.
        While Time_expired = False
            Application.DoEvents()
        End While
        abil_menu()
        Form_base.Label_msg.Visible = False
    End Sub

    Public Function ricN(ByVal fine As Boolean, ByVal NO_DC As Boolean) As Integer
        Dim send() As Byte = New Byte(63) {}
        Dim i As Long
        Dim numbytes As Integer
        REM configura la seriale per aspettare x byte prima di emettere l'evento

        numbytes = 3 * buffer_ricezione_continua / 2
        Form_base.SerialPort1.ReceivedBytesThreshold = numbytes
        REM BYTES_TO_BE_RECEIVED

        dati_ricevuti = False
        REM flush the incoming queue
        Form_base.SerialPort1.DiscardInBuffer()


        N_bytes_da_ricevere = numbytes
        ' i_loop starts at 0 as a local, so every call refills dati_x, dati_y and dati_z from
        ' index 0.
        Dim i_loop As Long
        Dim time_loop As Single
        Dim byte1, byte2, byte3 As Integer

        time_loop = 1000
        Form_base.timer_ric.Enabled = True
        Form_base.timer_ric.Interval = time_loop
        Form_base.timer_ric.Start()
        Time_expired = False
        dati_ricevuti = False
        REM flush the data incoming queue
        Form_base.SerialPort1.DiscardInBuffer()
        send(0) = &H80
        Form_base.SerialPort1.Write(send, 0, 1)
        ' Returns 0 on timeout, 2 when ALT is set, and 1 after decoding.
        While dati_ricevuti = False
            System.Windows.Forms.Application.DoEvents()
            If Time_expired = True Then
                Return 0
            End If
            If ALT = True Then
                Return 2
            End If
        End While

        Form_base.timer_ric.Stop()
        Form_base.timer_ric.Enabled = False


        REM Esegue la lettura dei bytes ricevuti

        REM READ_BYTES_RECEIVED
        i = Form_base.SerialPort1.Read(data_rx, 0, numbytes)




        REM parse looking for numbers
        REM each geophone is composed by 3 bytes so the number of the geophone can be obtained as follows
        REM dataint=LSB+256*CSB+65536*MSB;
        For i = 0 To numbytes - 3 Step 9
            REM GEOPHONE_NUMBER
            byte1 = data_rx(i)
            ' Each 9-byte frame holds x, y and z in that order. Since i+8 can reach numbytes+5,
            ' data_rx (20001 bytes) limits how large numbytes may be.
            byte2 = data_rx(i + 1)
            byte3 = data_rx(i + 2)
            ' The first byte of each triple is the most significant. Values above 8388607 are
            ' two's-complement negatives: 8388608 gives -8388608, and 16777215 gives -1.
            dati_x(i_loop) = byte3 + (byte2 * 256) + (byte1 * 65536)
            If dati_x(i_loop) > 8388607 Then
                dati_x(i_loop) = -16777216 + dati_x(i_loop)
            End If

            REM GEOPHONE_NUMBER
            byte1 = data_rx(i + 3)
            byte2 = data_rx(i + 4)
            byte3 = data_rx(i + 5)
            dati_y(i_loop) = byte3 + (byte2 * 256) + (byte1 * 65536)
            If dati_y(i_loop) > 8388607 Then
                dati_y(i_loop) = -16777216 + dati_y(i_loop)
            End If

            REM GEOPHONE_NUMBER
            byte1 = data_rx(i + 6)
            byte2 = data_rx(i + 7)
            byte3 = data_rx(i + 8)
            dati_z(i_loop) = byte3 + (byte2 * 256) + (byte1 * 65536)
            If dati_z(i_loop) > 8388607 Then
                dati_z(i_loop) = -16777216 + dati_z(i_loop)
            End If

            i_loop = i_loop + 1
        Next
        Return 1
    End Function

    Public Function data_ready() As Integer
        REM configura la seriale per aspettare x byte prima di emettere l'evento
        Form_base.SerialPort1.ReceivedBytesThreshold = 1
        dati_ricevuti = False
        REM WAIT UNTIL DATA ARE READY
        While dati_ricevuti = False
            ' There is no timeout here; only dati_ricevuti or ALT ends the wait. Returns 0 on ALT
            ' and 1 otherwise.
            System.Windows.Forms.Application.DoEvents()
            If ALT = True Then
                Return 0
            End If
        End While
        Return 1

    End Function
    REM *******************************************

    REM ********************* READ UNIT AND CALIBRATION DATE *********************
    REM *********************************************************
    Public Function read_Unit() As Integer
        Dim send() As Byte = New Byte(63) {}
        Dim exp_time As Single

        REM codice per dire al micro che deve esportare la versione
        send(31) = &H10
        ' Command frames are 32 bytes, with the opcode in byte 31 and every other byte zero.
        Form_base.SerialPort1.Write(send, 0, 32)
        REM This timeout is a response timeout
        exp_time = 1000
        ' The two-byte reply is returned as a big-endian value, or -1 if nothing arrives within
        ' 1000 ms.
        Return Read_Nbytes(exp_time, 2)
    End Function
    REM********************************************
    REM CODICE CHE INVIA IL DATO DA SALVARE IN E2PROM UNITA Byte 31
    REM CODICE CHE INVIA IL DATO CALIBRAZIONE
    REM ***********************************
    Public Sub write_Unit(ByVal codice As Integer)
        REM codice e' la versione dell'unita'

        Dim send() As Byte = New Byte(63) {}
        ' Splits codice into high and low bytes, so 1000 gives 3 and 232. Outside 0..65535 the
        ' Byte assignment throws OverflowException.
        send(0) = Int(codice / 256)
        send(1) = codice - (send(0) * 256)
        REM codice del comando
        send(31) = &H12
        Form_base.SerialPort1.Write(send, 0, 32)
    End Sub
    REM CODICE CHE INVIA IL COMANDO DI SET
    REM TRIGGER DEL CAMPIONE. E' IL COMANDO DA SEGUIRE ALL'INVIO
    REM DELLA SEQUENZA DI ACQUISIZIONE
    REM ****************************************************
    Public Sub manda_Trigger()
        Dim send() As Byte = New Byte(63) {}
        send(31) = &H58
        Form_base.SerialPort1.Write(send, 0, 32)

    End Sub
    REM ******************************************************
    REM *****************************************************

    REM ***********************************************************
    REM *******leggi Num_bytes dalla linea seriale in Data() vettore di 32 bytes
    REM ******************
    Public Function Read_Nbytes(ByVal attesa As Single, ByVal Num_bytes As Single) As Integer
        Form_base.SerialPort1.ReceivedBytesThreshold = Num_bytes
        dati_ricevuti = False
        REM svuota il buffer
        Form_base.SerialPort1.DiscardInBuffer()
        N_bytes_da_ricevere = Num_bytes

        REM attiva timeout acquisizione dato
        Form_base.timer_ric.Enabled = True
        Form_base.timer_ric.Interval = attesa
        Form_base.timer_ric.Start()
        Time_expired = False

        While dati_ricevuti = False
            Application.DoEvents()
            If dati_ricevuti = True Then
                Exit While
            End If
            If Time_expired = True Then
                ' Returns -1 on timeout. On ALT or a failed Read, Exit Function returns the
                ' default 0.
                Return -1
            End If
            If ALT = True Then
                Exit Function
            End If
        End While
        Form_base.timer_ric.Stop()
        REM Esegue la lettura dei bytes ricevuti


        Try


            ' Data holds 33 bytes, so Num_bytes must not exceed 33.
            Form_base.SerialPort1.Read(Data, 0, Num_bytes)

        Catch ex As Exception
            Exit Function
        End Try

        If (Num_bytes = 1) Then
            Read_Nbytes = Data(0)
        Else
            ' The first two bytes form a big-endian value, so 0x01 0x2C gives 300. Any later bytes
            ' stay in Data.
            Read_Nbytes = Data(0) * 256 + Data(1)
        End If

        Return Read_Nbytes
    End Function
End Module
