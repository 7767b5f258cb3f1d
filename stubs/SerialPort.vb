' STAND-IN for System.IO.Ports.SerialPort and the three-axis digitizer behind it. Mono's SerialPort
' cannot serve the program (ReceivedBytesThreshold throws, DataReceived is never raised) and the
' digitizer is a device that is not here. Declared in System.IO.Ports, this class is taken by the
' compiler over System.dll's. It holds the members the project uses and answers as Comandi.vb
' talks to the device:
' - 0x90 0x1A and a rate code (9, 8, 7, 6 for 125, 250, 500, 1000 Hz) sets the rate; 0xFF resets;
'   other commands are taken and not answered;
' - 0x80 asks for one block: 40 frames of 9 bytes, x then y then z, each a 24-bit big-endian
'   two's-complement count, ready after 40 samples' time at the set rate; DataReceived is raised,
'   on a worker thread as the real port does, once BytesToRead reaches ReceivedBytesThreshold.
' The counts come from the text file named by the environment variable CONTEGGI (three
' whole-number columns x, y, z, read in turn and again from the top); without it, three sines.
Imports System.ComponentModel
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Class SerialDataReceivedEventArgs
        Inherits EventArgs
    End Class

    Public Class SerialPort
        Inherits Component

        Public Event DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

        Private nome As String = "COM1"
        Private dimensione As Integer = 4096
        Private aperta As Boolean
        Private ReadOnly ricevuti As New Queue(Of Byte)
        Private frequenza As Integer = 500
        Private campione As Long
        Private conteggi As List(Of Integer())

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property BaudRate As Integer = 9600
        Public Property Parity As Parity = Parity.None
        Public Property DataBits As Integer = 8
        Public Property StopBits As StopBits = StopBits.One
        Public Property ReadTimeout As Integer = -1
        Public Property WriteTimeout As Integer = -1
        Public Property ReceivedBytesThreshold As Integer = 1

        Public Property PortName As String
            Get
                Return nome
            End Get
            Set(ByVal value As String)
                If aperta Then Throw New InvalidOperationException("The port is open.")
                nome = value
            End Set
        End Property

        Public Property ReadBufferSize As Integer
            Get
                Return dimensione
            End Get
            Set(ByVal value As Integer)
                If aperta Then Throw New InvalidOperationException("The port is open.")
                dimensione = value
            End Set
        End Property

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return aperta
            End Get
        End Property

        Public ReadOnly Property BytesToRead As Integer
            Get
                SyncLock ricevuti
                    Return ricevuti.Count
                End SyncLock
            End Get
        End Property

        ''' <summary>Opens a port that names a serial device of this machine.</summary>
        Public Sub Open()
            If aperta Then Throw New InvalidOperationException("The port is already open.")
            If Not New Global.Microsoft.VisualBasic.Devices.Ports().SerialPortNames.Contains(nome) Then
                Throw New IOException("The port '" & nome & "' does not exist.")
            End If
            Dim percorso As String = Environment.GetEnvironmentVariable("CONTEGGI")
            If Not String.IsNullOrEmpty(percorso) Then
                conteggi = File.ReadAllLines(percorso).Where(Function(r) r.Trim() <> "").Select(Function(r) r.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) CInt(v)).ToArray()).ToList()
            End If
            aperta = True
        End Sub

        Public Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
            If Not aperta Then Throw New InvalidOperationException("The port is closed.")
            If count >= 3 AndAlso buffer(offset) = &H90 AndAlso buffer(offset + 1) = &H1A Then
                Select Case buffer(offset + 2)
                    Case 9 : frequenza = 125
                    Case 8 : frequenza = 250
                    Case 7 : frequenza = 500
                    Case 6 : frequenza = 1000
                End Select
            ElseIf count = 1 AndAlso buffer(offset) = &HFF Then
                DiscardInBuffer()
            ElseIf count = 1 AndAlso buffer(offset) = &H80 Then
                Dim attesa As Integer = 40 * 1000 \ frequenza
                ThreadPool.QueueUserWorkItem(Sub()
                                                 Thread.Sleep(attesa)
                                                 Consegna()
                                             End Sub)
            End If
        End Sub

        ' One block of 40 frames, then DataReceived as the threshold is reached.
        Private Sub Consegna()
            Dim blocco(40 * 9 - 1) As Byte
            For f As Integer = 0 To 39
                Dim valori() As Integer = Prossimo()
                For asse As Integer = 0 To 2
                    Dim v As Integer = valori(asse) And &HFFFFFF
                    blocco(f * 9 + asse * 3) = CByte(v >> 16)
                    blocco(f * 9 + asse * 3 + 1) = CByte((v >> 8) And &HFF)
                    blocco(f * 9 + asse * 3 + 2) = CByte(v And &HFF)
                Next
            Next
            SyncLock ricevuti
                For Each b As Byte In blocco
                    ricevuti.Enqueue(b)
                Next
            End SyncLock
            If BytesToRead >= ReceivedBytesThreshold Then RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs())
        End Sub

        Private Function Prossimo() As Integer()
            campione += 1
            If conteggi IsNot Nothing AndAlso conteggi.Count > 0 Then Return conteggi(CInt((campione - 1) Mod conteggi.Count))
            Dim t As Double = campione / frequenza
            Return {CInt(30000 * Math.Sin(2 * Math.PI * 5 * t)), CInt(20000 * Math.Sin(2 * Math.PI * 12 * t)), CInt(10000 * Math.Sin(2 * Math.PI * 30 * t))}
        End Function

        ''' <summary>Waits up to ReadTimeout for the first byte, then takes what is there.</summary>
        Public Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            If Not aperta Then Throw New InvalidOperationException("The port is closed.")
            Dim limite As Date = If(ReadTimeout < 0, Date.MaxValue, Date.Now.AddMilliseconds(ReadTimeout))
            While BytesToRead = 0
                If Date.Now > limite Then Throw New TimeoutException()
                Thread.Sleep(1)
            End While
            SyncLock ricevuti
                Dim n As Integer = Math.Min(count, ricevuti.Count)
                For i As Integer = 0 To n - 1
                    buffer(offset + i) = ricevuti.Dequeue()
                Next
                Return n
            End SyncLock
        End Function

        Public Sub DiscardInBuffer()
            SyncLock ricevuti
                ricevuti.Clear()
            End SyncLock
        End Sub
    End Class
End Namespace
