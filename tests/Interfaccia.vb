Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one STA thread, as the program does (My.Forms keeps its default
''' instances per thread), and answers the modal dialogs that they open: a timer on that thread,
''' which ticks inside every modal loop, takes the answers queued with Rispondi in order.
''' </summary>
Public Module Interfaccia
    Private ReadOnly lavori As New BlockingCollection(Of Action)
    Private filo As Thread
    Private ReadOnly risposte As New Queue(Of Object)
    ''' <summary>Why the forms' thread is out of use: it ended (no display, say) or a test held it.</summary>
    Private guasto As Exception
    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messaggi As New List(Of String)

    Friend ReadOnly Property Forme As Global.Quasano.My.MyProject.MyForms
        Get
            Return Global.Quasano.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs lavoro on the forms' thread with a fresh queue of answers.</summary>
    Public Sub Esegui(lavoro As Action)
        SyncLock lavori
            If filo Is Nothing Then
                filo = New Thread(AddressOf Ciclo) With {.IsBackground = True}
                filo.SetApartmentState(ApartmentState.STA)
                filo.Start()
            End If
        End SyncLock
        If guasto IsNot Nothing Then Throw New InvalidOperationException("The forms' thread is out of use", guasto)
        Dim errore As Exception = Nothing
        Using fatto As New ManualResetEventSlim()
            lavori.Add(Sub()
                           risposte.Clear() : Messaggi.Clear()
                           Try
                               Forme.Form_base.Show()
                               lavoro()
                           Catch ex As Exception
                               errore = ex
                           Finally
                               fatto.Set()
                           End Try
                       End Sub)
            Dim limite As Date = Now.AddMinutes(2)
            Do Until fatto.Wait(100)
                If guasto Is Nothing AndAlso Now > limite Then guasto = New TimeoutException("A test held the forms' thread over 2 minutes")
                If guasto IsNot Nothing Then Throw New InvalidOperationException("The forms' thread is out of use", guasto)
            Loop
        End Using
        If errore IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(errore).Throw()
    End Sub

    Private Sub Ciclo()
        Try
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
            Dim orologio As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler orologio.Tick, AddressOf Tick
            orologio.Start()
            For Each lavoro In lavori.GetConsumingEnumerable()
                lavoro()
            Next
        Catch ex As Exception
            guasto = ex
        End Try
    End Sub

    ''' <summary>
    ''' Queues answers: a path for a file dialog, the caption of the button to press in a message
    ''' box or page set-up ("OK", "Yes", "No", "Cancel"), or an Action to run inside the modal loop
    ''' of the form that is up. A dialog with no answer left is cancelled (a message box gets its first button).
    ''' </summary>
    Public Sub Rispondi(ParamArray valori() As Object)
        For Each v In valori
            risposte.Enqueue(v)
        Next
    End Sub

    Private visto As Form
    Private apparso As Date
    Private ReadOnly cartella As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "prove_" & Process.GetCurrentProcess().Id)).FullName

    ''' <summary>A new file name in this run's own folder.</summary>
    Public Function NuovoFile(estensione As String) As String
        Return IO.Path.Combine(cartella, Guid.NewGuid().ToString("N") & estensione)
    End Function

    Private Sub Tick(sender As Object, e As EventArgs)
        ' Answers go to a modal form once it has been up for half a second: Mono's file dialog fills
        ' its list from a worker thread and can deadlock if accepted while it does, and a form's Load
        ' must have run before an Action works on it.
        Dim modale As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If modale IsNot visto Then visto = modale : apparso = Now
        If modale Is Nothing OrElse Now < apparso.AddMilliseconds(500) Then Exit Sub
        If risposte.Count > 0 AndAlso TypeOf risposte.Peek() Is Action Then
            ' Run outside this Tick: Mono does not tick again while a Tick runs, and the Action may
            ' open a dialog of its own.
            visto = Nothing
            modale.BeginInvoke(CType(risposte.Dequeue(), Action))
            Exit Sub
        End If
        If modale.GetType().Assembly IsNot GetType(Form).Assembly Then Exit Sub
        visto = Nothing
        Dim risposta As String = If(risposte.Count > 0, CStr(risposte.Dequeue()), Nothing)
        Dim testo As FieldInfo = modale.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If testo IsNot Nothing Then
            Messaggi.Add(CStr(testo.GetValue(modale)))
            Dim pulsanti = modale.Controls.OfType(Of Button)().ToList()
            Dim scelto As Button = pulsanti.FirstOrDefault(Function(b) b.Text = risposta)
            If scelto Is Nothing Then scelto = pulsanti.First()
            Clicca(scelto)
        Else
            If risposta IsNot Nothing AndAlso risposta.Contains("/") Then
                Dim nome As ComboBox = Controlli(modale).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                nome.Text = risposta
            End If
            Clicca(CType(If(risposta Is Nothing OrElse risposta = "Cancel", modale.CancelButton, modale.AcceptButton), Button))
        End If
    End Sub

    ''' <summary>The X value where the series is highest, as the frequency of a spectrum's peak.</summary>
    Public Function Picco(serie As DataVisualization.Charting.Series) As Double
        Return serie.Points.OrderByDescending(Function(p) p.YValues(0)).First().XValue
    End Function

    Private Function Controlli(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Controlli(x)))
    End Function

    ''' <summary>
    ''' A click as the user makes it; PerformClick does nothing on a button that cannot take the focus yet.
    ''' </summary>
    Public Sub Clicca(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Open on the main window's toolbar, answering its dialog with percorso.</summary>
    Public Sub Apri(percorso As String)
        Rispondi(percorso)
        Forme.Form_base.ApriToolStripButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Writes a SAF file as salva_file lays it out, columns V, N, E from campione(i); chiave_assente
    ''' names a header key to leave out.
    ''' </summary>
    Public Function ScriviSaf(n As Integer, campione As Func(Of Integer, Double()), Optional chiave_assente As String = "", Optional fs As Integer = 500) As String
        Dim percorso As String = NuovoFile(".saf")
        Dim righe As New List(Of String) From {
            "SESAME ASCII data format (saf) v. 1    (this line must not be modified) ",
            "SAMP_FREQ =   " & fs, "NDAT =        " & n, "START_TIME =  15            12            2026          10            30",
            "SENSOR_TYPE = seismometer", "CH0_ID = V", "CH1_ID = N", "CH2_ID = E", "####--------------------------------"}
        righe.RemoveAll(Function(r) chiave_assente <> "" AndAlso r.StartsWith(chiave_assente))
        For i As Integer = 0 To n - 1
            righe.Add(String.Join(" ", campione(i).Select(Function(v) v.ToString("0.##", Globalization.CultureInfo.InvariantCulture))))
        Next
        IO.File.WriteAllLines(percorso, righe)
        Return percorso
    End Function
End Module
