''' <summary>
''' Trova, preleva e visualizza gli orari dei treni di Trenitalia.
''' </summary>
''' <remarks>
''' La struttura <c>Treno</c> rappresenta i dettagli di ogni treno che compone le proposte di viaggio. Sono inclusi: Tipo, numero, nome,
''' stazioni e orario di partenza e arrivo di ogni treno, e l'elenco delle fermate intermedie.
''' <para>
''' La struttura <c>Proposta</c> rappresenta dettagli qualitativi e quantitativi di una proposta di viaggio cioè numero di cambi,
''' durata e tramite un array un'istanza della struttura <c>Treno</c> per ogni treno che compone il percorso.
''' </para>
''' </remarks>
Public Class Trenitalia
    Private Structure Treno
        ''' <summary>
        ''' Il tipo del treno
        ''' </summary>
        ''' <remarks>
        ''' Alcuni dei tipi di treno attualmente in uso sono: Eurostar, Intercity, CNL, Regionale,
        ''' Euronight, Intercity City, O.L. Eurocity Ext.
        ''' </remarks>
        Dim Tipo As String
        ''' <summary>
        ''' Il numero del treno
        ''' </summary>
        ''' <remarks>
        ''' Se questo parametro è uguale a una stringa vuota il treno non viene effettuato sulla base di ferrovie italiane.
        ''' </remarks>
        Dim Numero As String
        ''' <summary>
        ''' Il nome del treno
        ''' </summary>
        ''' <remarks>
        ''' Per esempio gli Eurostar fanno parte di treni chiamati Frecciargento, Frecciabianca, Frecciarossa. L'indicazione del nome, oltre a
        ''' quella del tipo e numero di treno offrono un quadro di riferimento migliore al viaggiatore.
        ''' </remarks>
        Dim Nome As String
        ''' <summary>
        ''' La stazione di partenza del treno
        ''' </summary>
        Dim StazPartenza As String
        ''' <summary>
        ''' L'ora di partenza del treno
        ''' </summary>
        Dim OraPartenza As String
        ''' <summary>
        ''' La stazione di arrivo del treno
        ''' </summary>
        Dim StazArrivo As String
        ''' <summary>
        ''' L'ora di arrivo del treno
        ''' </summary>
        Dim OraArrivo As String
        ''' <summary>
        ''' Le fermate intermedie del treno con i rispettivi orari, in formato testuale.
        ''' </summary>
        Dim Fermate As String
        ''' <summary>
        ''' I servizi di cui si dispone a bordo del treno
        ''' </summary>
        ''' <remarks>
        ''' I servizi denotano se sul treno è disponibile il buffet, il ristorante, oppure se gli spazi per l'occupazione delle
        ''' biciclette è limitata. Essendo informazioni di supporto del tutto indicative questo parametro è esposto in formato
        ''' testuale pieno prelevato dalla pagina web e non scomposto in singole variabili
        ''' </remarks>
        Dim Servizi As String
    End Structure

    ''' <summary>
    ''' Selects which panel Visualizza shows.
    ''' </summary>
    Private Enum Pannello
        Ricerca
        Risultato
    End Enum

    ''' <summary>
    ''' Wrapper della struttura <c>Treno</c> che rappresenta varie proposte di viaggio disponibili nei contesti di navigazione e visualizzazione della pagina web in
    ''' cui sono contenuti gli orari dei treni.
    ''' </summary>
    Private Structure Proposta
        ''' <summary>
        ''' L'insieme dei treni che comprende una proposta di viaggio.
        ''' </summary>
        Dim Treni() As Treno
        ''' <summary>
        ''' La durata della proposta di viaggio
        ''' </summary>
        ''' <remarks>
        ''' Indica in formato testuale la quantità di tempo che il treno impegna nel raggiungere la destinazione con le eventuali fermate e cambi. Il formato è: H:MM
        ''' </remarks>
        Dim Durata As String

        ''' <summary>
        ''' Riporta il valore dei cambi da fare per raggiungere la destinazione della proposta di viaggio
        ''' </summary>
        ''' <returns>Un valore intero non negativo</returns>
        Public Function NumeroCambi() As Integer
            ' One train gives 0 changes and three trains give 2. Treni must be assigned before
            ' this is called.
            Return Treni.Length - 1
        End Function
    End Structure

    ''' <summary>
    ''' Sized from My.Settings.NumeroProposte each time the search panel is shown and each time a
    ''' search starts; indices are 0-based while proposal numbers start at 1.
    ''' </summary>
    Dim Proposte() As Proposta
    ''' <summary>
    ''' Numero della proposta in elaborazione
    ''' </summary>
    Dim NumeroProposta As Integer
    ''' <summary>
    ''' Parametro indicante lo stato della ricerca. Controlla lo stato di elaborazione del programma, identificandolo come in
    ''' fase di ricerca o inattivo.
    ''' </summary>
    ''' <remarks>Un valore booleano a <b>VERO</b> indica lo stato di ricerca, mentre <b>FALSO</b> quello inattivo</remarks>
    Dim StoCercando As Boolean

    ''' <summary>
    ''' Visualizza uno dei due pannelli dell'interfaccia: Di ricerca o quello dei risultati.
    ''' </summary>
    ''' <param name="Cosa">
    ''' Un riferimento alla costante <c>Pannello</c> che indica quello da visualizzare.
    ''' <para>I pannelli selezionabili tramite questa riga di codice sono:</para>
    ''' <list type="number">
    ''' <item>
    ''' <term><c>Pannello.Ricerca</c></term>
    ''' </item>
    ''' <item>
    ''' <term><c>Pannello.Risultato</c></term>
    ''' </item>
    ''' </list>
    ''' </param>
    Private Sub Visualizza(ByVal Cosa As Pannello)
        ' PanelBrowser is added to the form first, so it sits on top of the other Fill-docked
        ' panels. Hiding it is what lets the chosen panel show through.
        PanelBrowser.Visible = False

        ' Plays in the background so the panel switch is not delayed.
        If My.Settings.Suoni Then My.Computer.Audio.Play(My.Resources.Messaggio, AudioPlayMode.Background)

        Select Case Cosa
            Case Pannello.Ricerca
                Me.Size = New Drawing.Size(240, 230)
                Me.Text = "Ricerca orari Trenitalia"
                ' Redimensioning discards any previous results. A setting of 5 gives indices 0 to
                ' 4, matching the loop in ScriviOutput.
                ReDim Proposte(My.Settings.NumeroProposte - 1)
                NumeroProposta = 1
                ' Centres the window on the screen; with a 1920-pixel width and a 240-pixel form,
                ' X = (1920 - 240) / 2 = 840.
                Me.Location = New Drawing.Point(CInt((My.Computer.Screen.Bounds.Size.Width - Me.Width) / 2), CInt((My.Computer.Screen.Bounds.Size.Height - Me.Height) / 2))
                PanelRisultato.Visible = False
                PanelRicerca.Visible = True
                TextBoxPartenza.Text = ""
                TextBoxArrivo.Text = ""
                TextBoxGiorno.Text = Now.Day
                ' Pads to two digits, e.g. day 5 becomes "05", the same form the validation
                ' produces.
                If TextBoxGiorno.Text.Length = 1 Then TextBoxGiorno.Text = "0" & TextBoxGiorno.Text
                TextBoxMese.Text = Now.Month
                If TextBoxMese.Text.Length = 1 Then TextBoxMese.Text = "0" & TextBoxMese.Text
                TextBoxAnno.Text = Now.Year
                TextBoxOra.Text = Now.Hour
                If TextBoxOra.Text.Length = 1 Then TextBoxOra.Text = "0" & TextBoxOra.Text
                TextBoxMinuti.Text = Now.Minute
                If TextBoxMinuti.Text.Length = 1 Then TextBoxMinuti.Text = "0" & TextBoxMinuti.Text
                TextBoxPartenza.Focus()
                StoCercando = False

            Case Pannello.Risultato
                ' Uses the working area, so the result window does not cover the taskbar.
                Me.SetBounds(0, 0, My.Computer.Screen.WorkingArea.Width, My.Computer.Screen.WorkingArea.Height)
                PanelRicerca.Visible = False
                PanelRisultato.Visible = True
                TextBoxRisultato.Focus()

                ' The result panel serves both the search output and the information text;
                ' StoCercando decides which one is written.
                If StoCercando Then
                    Me.Text = "ZalreRen: Proposte di viaggio"
                    TextBoxRisultato.AccessibleDescription = "ZalreRen: Risultati della ricerca"
                    TextBoxRisultato.AccessibleName = "ZalreRenRisultatiDellaricerca"
                    TextBoxRisultato.Text = vbCrLf & ScriviOutput() & "Fine"
                    ' Clearing the flag here means a later Visualizza(Pannello.Risultato) shows
                    ' the information text instead.
                    StoCercando = False
                Else
                    Me.Text = "Informazioni su ZalreRen"
                    TextBoxRisultato.AccessibleDescription = "Informazioni su ZalreRen"
                    TextBoxRisultato.AccessibleName = "InformazioniSuZalreRen"
                    TextBoxRisultato.Text = ScriviInfo()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Genera il testo delle informazioni contenute nella voce del menu denominato: Informazioni su...
    ''' </summary>
    ''' <returns>Il testo delle informazioni da visualizzare all'utente</returns>
    Public Function ScriviInfo() As String
        Dim Info As String = ""

        Info &= vbCrLf & "Informazioni su ZalreRen" & vbCrLf & "Versione " & My.Application.Info.Version.ToString & vbCrLf & " Copyright Drarito 2008 - " & Now.Year.ToString
        Info &= vbCrLf
        Info &= vbCrLf

        Info &= vbCrLf & "Funzioni, menu e tasti rapidi"
        Info &= vbCrLf

        Info &= vbCrLf & "*" & vbTab & "Nuova ricerca (CTRL + N)"
        Info &= vbCrLf
        Info &= vbCrLf & "Questa funzione predispone all'uso il modulo di ricerca."
        ' ChrW(160) is a non-breaking space.
        Info &= vbCrLf & "Svuota il contenuto, nel caso ci fosse, dei campi" & ChrW(160) & " 'Partenza' e 'Arrivo' portando il fuoco sul primo."
        Info &= vbCrLf & "Aggiorna i campi restanti della ricerca con l'ora e data corrente."
        Info &= vbCrLf
        Info &= vbCrLf

        Info &= vbCrLf & "*" & vbTab & "Opzioni... (CTRL + O)"
        Info &= vbCrLf
        Info &= vbCrLf & "Apre la finestra 'Opzioni' dove si possono personalizzare i seguenti aspetti del programma:"
        Info &= vbCrLf
        Info &= vbCrLf & "1. Attivare o Disattivare i suoni del programma che sottolineano la ricerca e segnalano la visualizzazione di una nuova finestra."
        Info &= vbCrLf
        Info &= vbCrLf & "2. Il numero delle proposte che si desidera vengano ricercate. (I valori disponibili sono compresi da 1 a 5)"
        Info &= vbCrLf & "Ovviamente nel caso di connessione lenta maggior numero di proposte equivale a maggior tempo di ricerca"
        Info &= vbCrLf
        Info &= vbCrLf & "3. Il contenuto del'output testuale" & ChrW(160) & " scegliendo di includere o escludere, dal testo contenente le proposte di viaggio, i seguenti dettagli:"
        Info &= vbCrLf & "    a. Il numero della proposta."
        Info &= vbCrLf & "    b. Il numero del treno."
        Info &= vbCrLf & "    c. Il nome del treno."
        Info &= vbCrLf & "    d. Il numero dei cambi."
        Info &= vbCrLf & "    e. La durata complessiva del viaggio."
        Info &= vbCrLf & "    f. Le fermate intermedie."
        Info &= vbCrLf & "    g. Servizi del treno."
        Info &= vbCrLf
        Info &= vbCrLf

        Info &= vbCrLf & "*" & vbTab & "Informazioni su... (CTRL + I)"
        Info &= vbCrLf
        Info &= vbCrLf & "Apre questa finestra."
        Info &= vbCrLf
        Info &= vbCrLf

        Info &= vbCrLf & "*" & vbTab & "Esci (CTRL + E)"
        Info &= vbCrLf
        Info &= vbCrLf & "Chiude il programma."
        Info &= vbCrLf
        Info &= vbCrLf & "." 'Serve a far visualizzare l'ultima riga del contenuto nel caso lo scroller della Textbox è attivo
        Return Info
    End Function

    ''' <summary>
    ''' Manda in navigazione la pagina web contenente le informazioni richieste dall'utente
    ''' </summary>
    ''' <remarks>L'indirizzo della pagina è generato dinamicamente al valore di alcuni elementi dell'interfaccia.</remarks>
    Private Sub Naviga()
        ' The station fields go into the query as typed. Day, month, hour and minute are already
        ' two digits after AvviaRicerca. The det parameter carries NumeroProposta, so each
        ' navigation asks for the details of one proposal, while nreq stays 5 whatever the options
        ' say.
        Browser.Navigate(New Uri("http://orario.trenitalia.com/b2c/TimeTableAbb?stazin=" & _
                        TextBoxPartenza.Text & _
                        "&stazout=" & _
                        TextBoxArrivo.Text & _
                        "&datag=" & _
                        TextBoxGiorno.Text & _
                        "&datam=" & _
                        TextBoxMese.Text & _
                        "&dataa=" & _
                        TextBoxAnno.Text & _
                        "&timsh=" & _
                        TextBoxOra.Text & _
                        "&timsm=" & _
                        TextBoxMinuti.Text & _
                        "&lang=it&nreq=5&channel=ABB&sort=0&npag=1&det=" & _
                        NumeroProposta & _
                        "&solotreno=0&noreservation=0&economy=0"))
    End Sub

    ''' <summary>
    ''' Legge dalla pagina caricata i dettagli della proposta in elaborazione e passa alla successiva
    ''' </summary>
    ''' <remarks>
    ''' Se la pagina non contiene la tabella dei risultati la ricerca termina e vengono letti i suggerimenti.
    ''' Dopo l'ultima proposta viene visualizzato il pannello dei risultati.
    ''' </remarks>
    Private Sub AnalizzaPaginaRisultati()
        Dim Righe As HtmlElementCollection = TrovaTabella()
        Dim Celle As HtmlElementCollection

        If Righe Is Nothing Then ' Nessuna tabella: stazioni errate o nessuna soluzione
            StoCercando = False
            LeggiSuggerimenti()
            Exit Sub
        End If

        ' La prima riga descrive la soluzione: numero e durata complessiva. Ogni riga seguente è un treno.
        Proposte(NumeroProposta - 1).Durata = Trim(Righe(0).GetElementsByTagName("td")(1).InnerText)
        ReDim Proposte(NumeroProposta - 1).Treni(Righe.Count - 2)
        For Indice As Integer = 1 To Righe.Count - 1
            Celle = Righe(Indice).GetElementsByTagName("td")
            With Proposte(NumeroProposta - 1).Treni(Indice - 1)
                .Tipo = Trim(Celle(0).InnerText)
                .Numero = Trim(Celle(1).InnerText)
                .Nome = Trim(Celle(2).InnerText)
                .StazPartenza = Trim(Celle(3).InnerText)
                .OraPartenza = Trim(Celle(4).InnerText)
                .StazArrivo = Trim(Celle(5).InnerText)
                .OraArrivo = Trim(Celle(6).InnerText)
                .Servizi = Trim(Celle(7).InnerText)
                .Fermate = ""
                If .Numero <> "" Then .Fermate = LeggiFermateIntermedie(.Numero)
            End With
        Next

        If NumeroProposta < Proposte.Length Then ' Restano proposte da leggere
            NumeroProposta += 1
            Naviga()
        Else ' StoCercando è ancora vero: Visualizza scrive le proposte
            Visualizza(Pannello.Risultato)
        End If
    End Sub

    ''' <summary>
    ''' Localizza la tabella contenente le informazioni sulle proposte del viaggio
    ''' </summary>
    ''' <returns>
    ''' Le righe (<c>tr</c>) della tabella che ha come valore dell'attributo <c>summary</c> la stringa <c>RISULTATI DELLA RICERCA</c>,
    ''' oppure <c>Nothing</c> se la tabella non viene trovata.
    ''' </returns>
    Private Function TrovaTabella() As HtmlElementCollection
        ' Only the first table whose summary matches, in any letter case, is used. Callers must
        ' handle Nothing when no table matches.
        For Each Elemento As HtmlElement In Browser.Document.GetElementsByTagName("table")
            If Elemento.GetAttribute("summary").ToUpper() = "RISULTATI DELLA RICERCA" Then ' Cerco una tabella con il parametro Summary contenente "risultati della ricerca"
                Return Elemento.GetElementsByTagName("tr") ' Ritorna le righe della tabella d'interesse
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Legge le fermate intermedie fra partenza e destinazione di ogni treno che compone tutte le proposte
    ''' </summary>
    ''' <param name="NumeroTreno">Il treno di cui si vogliono leggere le fermate intermedie</param>
    ''' <returns>Le fermate intermedie di un treno</returns>
    Private Function LeggiFermateIntermedie(ByVal NumeroTreno As String) As String
        ' The stop lists are read from the markup of the head element, not the body. Lowercasing
        ' makes the key search case-insensitive, but it also makes the returned station names
        ' lowercase.
        Dim HtmlTreni As String = Browser.Document.GetElementsByTagName("head").Item(0).OuterHtml.ToLower
        Dim Fermate As String
        Dim ArrayFermate() As String
        ' A train with no matching entry gets an empty stop list rather than an error.
        If Not HtmlTreni.Contains("showfermate" & NumeroTreno.ToLower) Then Return ""
        ' InStr is 1-based, so removing InStr characters drops everything before the match and
        ' also its first letter. For example, a match at position 10 removes 10 characters and the
        ' text resumes at "howfermate" plus the train number.
        HtmlTreni = HtmlTreni.Remove(0, InStr(HtmlTreni, "showfermate" & NumeroTreno.ToLower))
        Fermate = ""
        ' Splitting on ">" leaves each piece ending in the tag that followed the text, so the ends
        ' of rows, cells and the table can be told apart by suffix.
        ArrayFermate = HtmlTreni.Split(">"c)
        For Indice As Integer = 0 To ArrayFermate.Length - 1
            If ArrayFermate(Indice).EndsWith("</tr") Then Fermate &= vbCrLf
            ' A cell piece such as "10:05</td" becomes "10:05 " by cutting the four characters of
            ' "</td" at its first "<". Pieces containing "-:-" are skipped, so cells with that
            ' placeholder time never reach the output.
            If ArrayFermate(Indice).EndsWith("</td") And Not ArrayFermate(Indice).Contains("-:-") Then Fermate &= ArrayFermate(Indice).Remove(ArrayFermate(Indice).IndexOf("<"), 4) & " "
            ' Reading stops at the first table end after the match, so the stops of later trains
            ' in the same head are not appended.
            If ArrayFermate(Indice).EndsWith("</table") Then Exit For
        Next
        Return Fermate
    End Function

    ''' <summary>
    ''' Legge, quando sono disponibili, i suggerimenti di alcune stazioni se uno dei due campi partenza o arrivo, è scritto in maniera scorretta.
    ''' </summary>
    ''' <remarks>A seconda del campo (partenza o arrivo) interessato, viene aperta una finestra contenente la lista di stazioni suggerite</remarks>
    Private Sub LeggiSuggerimenti()
        Dim ListaDeiSuggerimenti As String
        For Each Elemento As HtmlElement In Browser.Document.GetElementsByTagName("input")
            ' An empty stazin or stazout input on the returned page means the station matched
            ' nothing. The first such field found clears its textbox and ends the check.
            If Elemento.GetAttribute("name").ToLower = "stazin" And Elemento.GetAttribute("value").Trim = "" Then
                MsgBox("Stazione di partenza: Nessuna stazione corrisponde ai criteri di ricerca impostati.")
                TextBoxPartenza.Text = ""
                TextBoxPartenza.Focus()
                Exit Sub
            End If
            If Elemento.GetAttribute("name").ToLower = "stazout" And Elemento.GetAttribute("value").Trim = "" Then
                MsgBox("Stazione di arrivo: Nessuna stazione corrisponde ai criteri di ricerca impostati.")
                TextBoxArrivo.Text = ""
                TextBoxArrivo.Focus()
                Exit Sub
            End If
        Next

        ' A select list named stazin or stazout means several stations matched; its options become
        ' the suggestions.
        For Each Elemento As HtmlElement In Browser.Document.GetElementsByTagName("select")
            If Elemento.GetAttribute("name").ToLower = "stazin" Then
                ListaDeiSuggerimenti = ""
                For Each Suggerimento As HtmlElement In Elemento.GetElementsByTagName("option")
                    ListaDeiSuggerimenti &= vbCrLf & Suggerimento.OuterText
                Next
                MsgBox("Attenzione!" & vbCrLf & "Più stazioni corrispondono con la stringa inserita nel campo 'partenza'. Scrivere un'altra stazione o una delle quelle in seguito suggerite:" & ListaDeiSuggerimenti)
                TextBoxPartenza.Text = ""
                TextBoxPartenza.Focus()
                Exit Sub
            End If
            If Elemento.GetAttribute("name").ToLower = "stazout" Then
                ListaDeiSuggerimenti = ""
                For Each Suggerimento As HtmlElement In Elemento.GetElementsByTagName("option")
                    ListaDeiSuggerimenti &= vbCrLf & Suggerimento.OuterText
                Next
                MsgBox("Attenzione!" & vbCrLf & "Più stazioni corrispondono con la stringa inserita nel campo 'Arrivo'. Scrivere un'altra stazione o una delle quelle in seguito suggerite:" & ListaDeiSuggerimenti)
                TextBoxArrivo.Text = ""
                TextBoxArrivo.Focus()
                Exit Sub
            End If
        Next
        ' Reached only when no empty input and no suggestion list was found.
        MsgBox("Nessuna Soluzione trovata." & vbCrLf & "Probabilmente si  è verificato un problema nel sito di trenitalia o un problema di rete.")
    End Sub

    ''' <summary>
    ''' Dà avvio alla ricerca dopo aver controllato la congruità dei campi della ricerca inseriti dall'utente
    ''' </summary>
    Private Sub AvviaRicerca()
        Dim Valido As Boolean
        Dim Giorno As Integer
        Dim Mese As Integer
        Dim Anno As Integer
        Dim NumeroIntero As Integer

        ' A second search is refused while one is in progress.
        If StoCercando Then
            Beep()
            Exit Sub
        End If

        ' Station names shorter than 3 characters are refused before any request is made.
        If TextBoxPartenza.Text.Length < 3 Then
            MsgBox("Inserire al meno 3 caratteri nel campo 'Partenza'.")
            TextBoxPartenza.Focus()
            Exit Sub
        End If
        If TextBoxArrivo.Text.Length < 3 Then
            MsgBox("Inserire al meno 3 caratteri nel campo 'Arrivo'.")
            TextBoxArrivo.Focus()
            Exit Sub
        End If

        ' Controllo che il giorno della partenza sia un valore intero tra 1 e 31
        Valido = False
        ' Only "1" to "31" or "01" to "09" pass. Input such as "007", " 7" or "32" is rejected,
        ' and a one-digit value is padded, e.g. "7" becomes "07".
        For Giorno = 1 To 31
            If TextBoxGiorno.Text = Giorno.ToString OrElse (Giorno < 10 AndAlso TextBoxGiorno.Text = "0" & Giorno.ToString) Then 'Soddisfa requisito
                If TextBoxGiorno.Text.Length = 1 Then TextBoxGiorno.Text = "0" & TextBoxGiorno.Text
                Valido = True
                Exit For
            End If
        Next
        If Not Valido Then 'insoddisfa requisito
            MsgBox("Attenzione! Inserire nel campo 'Giorno' un numero compreso da 1 a 31")
            TextBoxGiorno.Focus()
            Exit Sub
        End If
        ' Controllo che il mese della partenza sia un valore intero tra 1 e 12
        Valido = False
        For Mese = 1 To 12
            If TextBoxMese.Text = Mese.ToString OrElse (Mese < 10 AndAlso TextBoxMese.Text = "0" & Mese.ToString) Then 'Soddisfa requisito
                If TextBoxMese.Text.Length = 1 Then TextBoxMese.Text = "0" & TextBoxMese.Text
                Valido = True
                Exit For
            End If
        Next
        If Not Valido Then ' Insoddisfa requisito
            MsgBox("Attenzione! Inserire nel campo 'Mese' un numero compreso da 1 a 12")
            TextBoxMese.Focus()
            Exit Sub
        End If
        ' Controllo che l'anno della partenza sia il corrente o quello dopo
        Anno = Now.Year
        Try
            NumeroIntero = CInt(TextBoxAnno.Text)
            ' With a current year of 2024, only 2024 and 2025 are accepted.
            If Anno <> NumeroIntero And Anno <> NumeroIntero - 1 Then ' Insoddisfa requisito
                MsgBox("Inserire l'anno corrente (" & Anno & ") o il prossimo (" & Anno + 1 & ").")
                TextBoxAnno.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Inserire l'anno corrente (" & Anno & ") o il prossimo (" & Anno + 1 & ").")
            TextBoxAnno.Focus()
            Exit Sub
        End Try

        ' Controllo che l'ora della partenza sia un intero tra 0 e 23
        Valido = False
        For NumeroIntero = 0 To 23
            ' Accepts "0" to "23" or a leading-zero form such as "05"; a single digit is padded to
            ' two.
            If TextBoxOra.Text = NumeroIntero.ToString OrElse (NumeroIntero < 10 AndAlso TextBoxOra.Text = "0" & NumeroIntero.ToString) Then 'Soddisfa requisito
                If TextBoxOra.Text.Length = 1 Then TextBoxOra.Text = "0" & TextBoxOra.Text
                Valido = True
                Exit For
            End If
        Next
        If Not Valido Then 'Non soddisfa requisito
            MsgBox("Attenzione! Inserire nel campo 'Ora' un numero compreso da 0 a 23")
            TextBoxOra.Focus()
            Exit Sub
        End If
        ' Controllo che i minuti della partenza sia un valore intero compreso tra 0 e 59
        Valido = False
        For NumeroIntero = 0 To 59
            ' Accepts "0" to "59" or a leading-zero form such as "08"; a single digit is padded to
            ' two.
            If TextBoxMinuti.Text = NumeroIntero.ToString OrElse (NumeroIntero < 10 AndAlso TextBoxMinuti.Text = "0" & NumeroIntero.ToString) Then 'Soddisfa requisito
                If TextBoxMinuti.Text.Length = 1 Then TextBoxMinuti.Text = "0" & TextBoxMinuti.Text
                Valido = True
                Exit For
            End If
        Next
        If Not Valido Then ' Non soddisfa requisito
            MsgBox("Attenzione! Inserire nel campo 'Minuti' un numero compreso da 0 a 59")
            TextBoxMinuti.Focus()
            Exit Sub
        End If

        ' Checked last, after all fields are valid, so input errors are reported even when
        ' offline.
        If Not My.Computer.Network.IsAvailable Then
            MsgBox("Attenzione! Il computer non è connesso.")
            Exit Sub
        End If

        ' Each search starts again from the first proposal, with as many proposals as the options
        ' ask for now, even when they were changed after the search panel was shown.
        ReDim Proposte(My.Settings.NumeroProposte - 1)
        NumeroProposta = 1
        ' StoCercando must be set before Naviga: Browser_Navigating starts the sound and
        ' Browser_DocumentCompleted analyses the page only while it is true.
        StoCercando = True
        Naviga()
    End Sub

    ''' <summary>
    ''' Genera il corpo del testo dell'output riportando le proposte di ricerca calate nel documento
    ''' </summary>
    Private Function ScriviOutput() As String
        Dim Sintesi As String = ""
        For IndiceProposta As Integer = 0 To Proposte.Length - 1
            ' Parte descrittiva della Posizione in cui si trova la proposta corrente
            If My.Settings.Proposta Then Sintesi &= "Proposta " & (IndiceProposta + 1).ToString & ": "

            ' Parte fattuale del testo: Descrizione dell'effettiva rilevanza in senso logistico del percorso
            If My.Settings.Cambi Then Sintesi &= "Cambi " & Proposte(IndiceProposta).NumeroCambi & ", "
            If My.Settings.Durata Then Sintesi &= "Durata " & Proposte(IndiceProposta).Durata & ". "

            For Indice As Integer = 0 To Proposte(IndiceProposta).Treni.Length - 1 'Scorro tutti i treni che compongono la proposta di viaggio 
                Sintesi &= vbCrLf & Proposte(IndiceProposta).Treni(Indice).Tipo & " " 'Aggiungo il tipo del treno

                If My.Settings.NumeroTreno Then Sintesi &= Proposte(IndiceProposta).Treni(Indice).Numero & " " 'Aggiungo il numero del treno se richiesto
                If My.Settings.NomeTreno Then 'Aggiungo il nome del treno se richiesto
                    Sintesi &= Proposte(IndiceProposta).Treni(Indice).Nome & " "
                End If

                ' Stops are shown only for trains with a non-blank number. The others fall back to
                ' departure and arrival stations with their times, even when stops are enabled.
                If My.Settings.Fermate And Proposte(IndiceProposta).Treni(Indice).Numero.Trim <> "" Then
                    Sintesi &= Proposte(IndiceProposta).Treni(Indice).Fermate
                Else
                    Sintesi &= Proposte(IndiceProposta).Treni(Indice).StazPartenza & " " & Proposte(IndiceProposta).Treni(Indice).OraPartenza & " " & Proposte(IndiceProposta).Treni(Indice).StazArrivo & " " & Proposte(IndiceProposta).Treni(Indice).OraArrivo
                End If

                If My.Settings.Servizi Then Sintesi &= vbCrLf & Proposte(IndiceProposta).Treni(Indice).Servizi
            Next
            Sintesi &= vbCrLf & vbCrLf
        Next

        Return Sintesi
    End Function

    Private Sub Trenitalia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Visualizza(Pannello.Ricerca)
    End Sub

    Private Sub ButtonCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCerca.Click
        AvviaRicerca()
    End Sub

    Private Sub MenuNuovaRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNuovaRicerca.Click
        ' Opening the search panel mid-search would redimension Proposte and reset NumeroProposta
        ' under the running search.
        If StoCercando Then
            MsgBox("Attenzione! Ce già una ricerca in corso...")
            Exit Sub
        End If

        Visualizza(Pannello.Ricerca)
    End Sub

    Private Sub MenuOpzioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpzioni.Click
        If StoCercando Then
            MsgBox("Attenzione! Questa funzione non è disponibile durante la ricerca.")
            Exit Sub
        End If

        ' Options cannot be opened while a search is running.
        Opzioni.ShowDialog()
    End Sub

    Private Sub MenuEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEsci.Click
        Me.Close()
    End Sub

    Private Sub TextBoxPartenza_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPartenza.GotFocus, TextBoxMinuti.GotFocus, TextBoxOra.GotFocus, TextBoxMese.GotFocus, TextBoxGiorno.GotFocus, TextBoxArrivo.GotFocus, TextBoxAnno.GotFocus
        ' One handler serves all seven input boxes, so each box selects its whole text on focus
        ' and typing replaces it.
        sender.SelectAll()
    End Sub

    Private Sub Browser_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles Browser.DocumentCompleted
        ' Pages loaded while no search is running are ignored.
        If Not StoCercando Then Exit Sub

        ' Stops the looping sound started in Browser_Navigating.
        My.Computer.Audio.Stop()
        AnalizzaPaginaRisultati()
    End Sub

    Private Sub Browser_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles Browser.Navigating
        ' BackgroundLoop keeps playing until Audio.Stop in Browser_DocumentCompleted.
        If StoCercando AndAlso My.Settings.Suoni Then My.Computer.Audio.Play(My.Resources.start, AudioPlayMode.BackgroundLoop)
    End Sub

    Private Sub MenuInfoSu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuInfoSu.Click
        If StoCercando Then
            MsgBox("Attenzione! Questa funzione non è disponibile durante la ricerca.")
            Exit Sub
        End If

        ' StoCercando is false here, so Visualizza writes the information text.
        Visualizza(Pannello.Risultato)
    End Sub

End Class
