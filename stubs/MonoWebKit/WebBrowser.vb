' STAND-IN (stubs/): non è il motore di un vero browser. Mono carica questo assembly ("mono-webkit")
' quando è impostata la variabile MONO_BROWSER_ENGINE=webkit e crea Mono.WebKit.WebBrowser al posto
' del motore che Debian non fornisce. Scarica la pagina con il client web di .NET (che rispetta
' http_proxy), ne costruisce il documento (Documento.vb) e segnala al controllo WebBrowser l'inizio
' e la fine del caricamento. Non disegna nulla e non esegue script; i membri che nessuno chiama
' sollevano NotSupportedException.
Namespace Mono.WebKit
    ''' <summary>
    ''' Il tipo che Mono crea: il suo attributo Inoltro restituisce al suo posto un proxy che si presenta
    ''' come IWebBrowser e passa le chiamate al Motore (Inoltro.vb).
    ''' </summary>
    <Inoltro()> _
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    ''' <summary>
    ''' Il motore, con i membri di IWebBrowser che il controllo chiama. Non dichiara l'interfaccia perché
    ''' Visual Basic non può dichiararne l'evento CreateNewWindow, il cui delegato restituisce un valore.
    ''' </summary>
    Public Class Motore
        Implements INavigation

        ''' <summary>Il contesto del thread dell'interfaccia, su cui vengono sollevati gli eventi.</summary>
        Private Contesto As Global.System.Threading.SynchronizationContext
        Private Pagina As Documento

        Public Event LoadStarted As LoadStartedEventHandler
        Public Event LoadCommited As LoadCommitedEventHandler
        Public Event LoadFinished As LoadFinishedEventHandler

        Public Function Load(ByVal handle As IntPtr, ByVal width As Integer, ByVal height As Integer) As Boolean
            Contesto = Global.System.Threading.SynchronizationContext.Current
            If Contesto Is Nothing Then Contesto = New Global.System.Threading.SynchronizationContext
            Return True
        End Function

        Public ReadOnly Property Document As IDocument
            Get
                Return Pagina
            End Get
        End Property

        Public ReadOnly Property Navigation As INavigation
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Avvia il caricamento: l'inizio viene segnalato sul thread dell'interfaccia, la pagina viene scaricata
        ''' e analizzata su un thread di lavoro, poi documento e fine del caricamento tornano sul thread dell'interfaccia.
        ''' </summary>
        Public Sub Go(ByVal url As String) Implements INavigation.Go
            Contesto.Post(Sub(s)
                              Dim Inizio As New LoadStartedEventArgs(url, "")
                              RaiseEvent LoadStarted(Me, Inizio)
                              If Inizio.Cancel Then Exit Sub
                              Global.System.Threading.ThreadPool.QueueUserWorkItem(Sub(t) Scarica(url))
                          End Sub, Nothing)
        End Sub

        Private Sub Scarica(ByVal url As String)
            Dim Testo As String
            Try
                Using Client As New Global.System.Net.WebClient
                    Client.Encoding = Global.System.Text.Encoding.UTF8
                    Testo = Client.DownloadString(url)
                End Using
            Catch ex As Global.System.Net.WebException
                ' Come un browser, mostra una pagina d'errore invece di fermarsi.
                Testo = "<html><head><title>Errore</title></head><body>" & Global.System.Net.WebUtility.HtmlEncode(ex.Message) & "</body></html>"
            End Try
            Dim Nuova As New Documento(Testo, url)
            Contesto.Post(Sub(s)
                              Pagina = Nuova
                              RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(url))
                              RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(url))
                          End Sub, Nothing)
        End Sub

        ' Chiamati dal controllo per le dimensioni, la visibilità, il fuoco e la chiusura: non c'è nulla da fare.
        Public Sub Resize(ByVal width As Integer, ByVal height As Integer)
        End Sub
        Public Sub Activate()
        End Sub
        Public Sub Deactivate()
        End Sub
        Public Sub FocusOut()
        End Sub
        Public Sub Shutdown()
        End Sub

        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
        Public Sub [Stop]() Implements INavigation.Stop
        End Sub
        ' Il controllo ricarica quando cambia il suo stato Enabled (per esempio sotto un MsgBox): la pagina è già
        ' caricata e non c'è nulla da ridisegnare, quindi, come per un vero aggiornamento, nessun evento.
        Public Sub Reload() Implements INavigation.Reload
        End Sub
        Public Sub Reload(ByVal opzione As ReloadOption) Implements INavigation.Reload
        End Sub
        Public Function Back() As Boolean Implements INavigation.Back
            Throw New Global.System.NotSupportedException()
        End Function
        Public Function Forward() As Boolean Implements INavigation.Forward
            Throw New Global.System.NotSupportedException()
        End Function
        Public Sub Go(ByVal index As Integer) Implements INavigation.Go
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub Go(ByVal index As Integer, ByVal relative As Boolean) Implements INavigation.Go
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub Go(ByVal url As String, ByVal flags As LoadFlags) Implements INavigation.Go
            Throw New Global.System.NotSupportedException()
        End Sub
        Public Sub Home() Implements INavigation.Home
            Throw New Global.System.NotSupportedException()
        End Sub
    End Class
End Namespace
