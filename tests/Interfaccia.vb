''' <summary>
''' Aiuti delle prove: le finestre vivono su un thread proprio con il contesto di Windows Forms, come nel programma,
''' e i messaggi modali (MsgBox, ShowDialog) vengono gestiti e chiusi da un timer.
''' </summary>
Friend Module Interfaccia
    ' Mono consegna ogni Post del contesto di Windows Forms al thread che lo ha usato per primo: tutte le prove
    ' girano quindi su un solo thread dell'interfaccia, che le esegue in coda.
    Private ReadOnly Coda As New Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly ThreadInterfaccia As Threading.Thread = AvviaThread()

    Private Function AvviaThread() As Threading.Thread
        Dim Thread As New Threading.Thread(Sub()
                                               Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
                                               For Each Prova As Action In Coda.GetConsumingEnumerable()
                                                   Prova()
                                               Next
                                           End Sub) With {.IsBackground = True}
        Thread.SetApartmentState(Threading.ApartmentState.STA)
        Thread.Start()
        Return Thread
    End Function

    ''' <summary>Esegue la prova sul thread dell'interfaccia e ne riporta gli errori.</summary>
    Sub SulThreadDellInterfaccia(ByVal Prova As Action)
        Dim Errore As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using Fatto As New Threading.ManualResetEventSlim
            Coda.Add(Sub()
                         Try
                             Prova()
                         Catch ex As Exception
                             Errore = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         Finally
                             Fatto.Set()
                         End Try
                     End Sub)
            Fatto.Wait()
        End Using
        If Errore IsNot Nothing Then Errore.Throw()
    End Sub

    ''' <summary>Elabora i messaggi finché la condizione è vera, per 20 secondi al massimo.</summary>
    Function Attendi(ByVal Condizione As Func(Of Boolean)) As Boolean
        Dim Limite As Date = Now.AddSeconds(20)
        While Not Condizione() AndAlso Now < Limite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return Condizione()
    End Function

    ''' <summary>
    ''' Esegue l'azione e attende la prima finestra visibile scelta da Quale: la passa a Gestisci, che la chiude.
    ''' Restituisce False se nessuna finestra si è aperta.
    ''' </summary>
    Function GestisciFinestra(ByVal Azione As Action, ByVal Quale As Func(Of Form, Boolean), ByVal Gestisci As Action(Of Form)) As Boolean
        Dim Gestita As Boolean = False
        Dim Timer As New Timer With {.Interval = 50}
        AddHandler Timer.Tick, Sub()
                                   Dim Finestra As Form = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(F) F.Visible AndAlso Quale(F))
                                   If Finestra Is Nothing OrElse Gestita Then Exit Sub
                                   Gestita = True
                                   Timer.Stop()
                                   Gestisci(Finestra)
                               End Sub
        Timer.Start()
        Azione()
        Attendi(Function() Gestita)
        Timer.Dispose()
        Return Gestita
    End Function

    ''' <summary>Esegue l'azione e restituisce il testo del MsgBox che ne segue, dopo averlo chiuso (Nothing se non ne segue).</summary>
    Function Messaggio(ByVal Azione As Action) As String
        Dim Testo As String = Nothing
        GestisciFinestra(Azione, Function(F) F.GetType.Name = "MessageBoxForm", Sub(F)
                                              Testo = CStr(F.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F))
                                              F.Close()
                                          End Sub)
        Return Testo
    End Function

    ''' <summary>Una finestra principale aperta sul pannello di ricerca, con le impostazioni predefinite.</summary>
    Function NuovaFinestra() As Trenitalia
        Global.ZalreRen.My.MySettings.Default.Reset()
        Dim Finestra As New Trenitalia
        Finestra.Show()
        Application.DoEvents()
        Return Finestra
    End Function

    ''' <summary>Riempie il modulo per domani alle 9.</summary>
    Sub Riempi(ByVal Finestra As Trenitalia, ByVal Partenza As String, ByVal Arrivo As String)
        Dim Domani As Date = Now.AddDays(1)
        Finestra.TextBoxPartenza.Text = Partenza
        Finestra.TextBoxArrivo.Text = Arrivo
        Finestra.TextBoxGiorno.Text = CStr(Domani.Day)
        Finestra.TextBoxMese.Text = CStr(Domani.Month)
        Finestra.TextBoxAnno.Text = CStr(Domani.Year)
        Finestra.TextBoxOra.Text = "9"
        Finestra.TextBoxMinuti.Text = "0"
    End Sub

    ''' <summary>Cerca per domani alle 9 e attende le proposte.</summary>
    Sub Cerca(ByVal Finestra As Trenitalia, ByVal Partenza As String, ByVal Arrivo As String)
        Riempi(Finestra, Partenza, Arrivo)
        Finestra.ButtonCerca.PerformClick()
        Assert.True(Attendi(Function() Finestra.PanelRisultato.Visible), "Nessun risultato")
    End Sub
End Module
