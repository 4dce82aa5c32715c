''' <summary>
''' Le prove dei compiti del programma, attraverso la sua finestra principale. Le ricerche passano per il motore
''' e il sito sostitutivi di stubs/ (avviati da tests/run.sh): i risultati attesi vengono da stubs/Orario/orario.txt.
''' </summary>
Public Class TrenitaliaTest
    ''' <summary>
    ''' Pads to two digits (5 gives "05", 12 stays "12"), the format in which the form shows day,
    ''' month, hour and minute; the year is compared with plain CStr instead.
    ''' </summary>
    Private Shared Function Due(ByVal Numero As Integer) As String
        Return Numero.ToString("00")
    End Function

    ''' <summary>
    ''' A new window must open on the search panel, with the date and time fields prefilled from the
    ''' clock; the time is read just before the window is built so that both use the same minute.
    ''' </summary>
    <Fact>
    Sub Avvio_MostraLaRicercaConDataEOraCorrenti()
        ' The body runs on the shared interface thread, and any failed Assert is captured there
        ' and thrown again here, so xUnit reports it against this test.
        SulThreadDellInterfaccia(Sub()
                                     Dim Adesso As Date = Now
                                     ' NuovaFinestra resets the settings before building the form,
                                     ' so the test starts from the defaults; Using disposes the
                                     ' window even when an assertion fails.
                                     Using F As Trenitalia = NuovaFinestra()
                                         Assert.Equal("Ricerca orari Trenitalia", F.Text)
                                         Assert.True(F.PanelRicerca.Visible)
                                         Assert.False(F.PanelRisultato.Visible)
                                         Assert.Equal("", F.TextBoxPartenza.Text)
                                         Assert.Equal(Due(Adesso.Day), F.TextBoxGiorno.Text)
                                         Assert.Equal(Due(Adesso.Month), F.TextBoxMese.Text)
                                         Assert.Equal(CStr(Adesso.Year), F.TextBoxAnno.Text)
                                         Assert.Equal(Due(Adesso.Hour), F.TextBoxOra.Text)
                                         Assert.Equal(Due(Adesso.Minute), F.TextBoxMinuti.Text)
                                     End Using
                                 End Sub)
    End Sub

    ''' <summary>
    ''' Searches Roma Termini to Venezia for tomorrow at 9:00, with the default settings, and checks
    ''' the exact text built from the timetable.
    ''' </summary>
    <Fact>
    Sub Ricerca_MostraLeProposteCalcolateDallOrario()
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         Dim Pagine As Integer = 0
                                         ' Each page loaded into the browser raises Navigating
                                         ' once, so the counter tells how many result pages the
                                         ' search requested.
                                         AddHandler F.Browser.Navigating, Sub() Pagine += 1
                                         Cerca(F, "Roma Termini", "Venezia")
                                         ' Three navigations for three proposals show that the
                                         ' program fetches one page per proposal, not one page for
                                         ' all of them.
                                         Assert.Equal(3, Pagine) ' Una pagina per proposta (NumeroProposte = 3)
                                         ' Riempi wrote "9" and "0"; reading "09" and "00" back
                                         ' shows that the search rewrites the time fields in
                                         ' two-digit form.
                                         Assert.Equal("09", F.TextBoxOra.Text)
                                         Assert.Equal("00", F.TextBoxMinuti.Text)
                                         Assert.Equal("ZalreRen: Proposte di viaggio", F.Text)
                                         ' Each proposal has a header with its changes and
                                         ' duration, one line per train and a blank line, and the
                                         ' text ends with "Fine". The duration runs from first
                                         ' departure to last arrival: 10:00 to 16:35 is 6:35, and
                                         ' 12:00 to 20:35 is 8:35. Regional lines have a double
                                         ' space where Eurostar lines show the name Frecciarossa.
                                         Assert.Equal(vbCrLf &
                                             "Proposta 1: Cambi 1, Durata 6:35. " & vbCrLf &
                                             "Eurostar 9509 Frecciarossa Roma Termini 10:00 Milano Centrale 13:10" & vbCrLf &
                                             "Regionale 2005  Milano Centrale 13:20 Venezia Santa Lucia 16:35" & vbCrLf & vbCrLf &
                                             "Proposta 2: Cambi 1, Durata 8:35. " & vbCrLf &
                                             "Eurostar 9513 Frecciarossa Roma Termini 12:00 Milano Centrale 15:10" & vbCrLf &
                                             "Regionale 2007  Milano Centrale 17:20 Venezia Santa Lucia 20:35" & vbCrLf & vbCrLf &
                                             "Proposta 3: Cambi 1, Durata 6:35. " & vbCrLf &
                                             "Eurostar 9517 Frecciarossa Roma Termini 14:00 Milano Centrale 17:10" & vbCrLf &
                                             "Regionale 2007  Milano Centrale 17:20 Venezia Santa Lucia 20:35" & vbCrLf & vbCrLf &
                                             "Fine", F.TextBoxRisultato.Text)
                                     End Using
                                 End Sub)
    End Sub

    ''' <summary>
    ''' Each row fills a valid form, spoils a single field, and expects the warning for that field;
    ''' ANNO and PROSSIMO are placeholders for the current year and the next one, so the rows hold
    ''' no fixed year.
    ''' </summary>
    <Theory>
    <InlineData("Partenza", "Ro", "Inserire al meno 3 caratteri nel campo 'Partenza'.")>
    <InlineData("Arrivo", "Ve", "Inserire al meno 3 caratteri nel campo 'Arrivo'.")>
    <InlineData("Giorno", "32", "Attenzione! Inserire nel campo 'Giorno' un numero compreso da 1 a 31")>
    <InlineData("Mese", "13", "Attenzione! Inserire nel campo 'Mese' un numero compreso da 1 a 12")>
    <InlineData("Anno", "1999", "Inserire l'anno corrente (ANNO) o il prossimo (PROSSIMO).")>
    <InlineData("Anno", "abc", "Inserire l'anno corrente (ANNO) o il prossimo (PROSSIMO).")>
    <InlineData("Ora", "24", "Attenzione! Inserire nel campo 'Ora' un numero compreso da 0 a 23")>
    <InlineData("Minuti", "60", "Attenzione! Inserire nel campo 'Minuti' un numero compreso da 0 a 59")>
    Sub RicercaConDatiErrati_AvvisaEPortaIlFuocoSulCampo(ByVal Campo As String, ByVal Valore As String, ByVal Atteso As String)
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         Dim Pagine As Integer = 0
                                         AddHandler F.Browser.Navigating, Sub() Pagine += 1
                                         ' The search covers child controls, because the text
                                         ' boxes sit inside the panels and not directly on the
                                         ' form; the name is "TextBox" followed by the field name
                                         ' of the row.
                                         Dim Casella As TextBox = CType(F.Controls.Find("TextBox" & Campo, True)(0), TextBox)
                                         ' The timer in Messaggio finds and closes the modal
                                         ' MsgBox while PerformClick is still waiting on it, and
                                         ' returns its text.
                                         Dim Testo As String = Messaggio(Sub()
                                                                             Riempi(F, "Roma Termini", "Venezia")
                                                                             Casella.Text = Valore
                                                                             F.ButtonCerca.PerformClick()
                                                                         End Sub)
                                         ' For example, in a given year, "1999" must be rejected
                                         ' with that year and the following one written into the
                                         ' message.
                                         Assert.Equal(Atteso.Replace("PROSSIMO", CStr(Now.Year + 1)).Replace("ANNO", CStr(Now.Year)), Testo)
                                         ' After the warning, the focus must go to the wrong field
                                         ' so that the user can correct it at once.
                                         Assert.Same(Casella, F.ActiveControl)
                                         ' Waits 300 ms while still processing messages, giving
                                         ' any navigation started by mistake time to show up; a
                                         ' count of zero means that the search never reached the
                                         ' browser.
                                         Dim Fine As Date = Now.AddMilliseconds(300)
                                         Attendi(Function() Now > Fine)
                                         Assert.Equal(0, Pagine)
                                     End Using
                                 End Sub)
    End Sub

    ''' <summary>
    ''' In the expected text "|" stands for a line break. Svuotato names the field that must be
    ''' emptied and given the focus; the last row names none, because both stations are valid and
    ''' only the route is missing from the timetable.
    ''' </summary>
    <Theory>
    <InlineData("xyz", "Venezia", "Stazione di partenza: Nessuna stazione corrisponde ai criteri di ricerca impostati.", "Partenza")>
    <InlineData("Roma", "xyz", "Stazione di arrivo: Nessuna stazione corrisponde ai criteri di ricerca impostati.", "Arrivo")>
    <InlineData("Milano", "Venezia", "Attenzione!|Più stazioni corrispondono con la stringa inserita nel campo 'partenza'. Scrivere un'altra stazione o una delle quelle in seguito suggerite:|Milano Centrale|Milano Rogoredo", "Partenza")>
    <InlineData("Venezia", "Milano", "Attenzione!|Più stazioni corrispondono con la stringa inserita nel campo 'Arrivo'. Scrivere un'altra stazione o una delle quelle in seguito suggerite:|Milano Centrale|Milano Rogoredo", "Arrivo")>
    <InlineData("Roma Termini", "Trento", "Nessuna Soluzione trovata.|Probabilmente si  è verificato un problema nel sito di trenitalia o un problema di rete.", "")>
    Sub StazioniSconosciuteOAmbigue_LeggiSuggerimenti(ByVal Partenza As String, ByVal Arrivo As String, ByVal Atteso As String, ByVal Svuotato As String)
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         Dim Testo As String = Messaggio(Sub()
                                                                             Riempi(F, Partenza, Arrivo)
                                                                             F.ButtonCerca.PerformClick()
                                                                         End Sub)
                                         Assert.Equal(Atteso.Replace("|", vbCrLf), Testo)
                                         If Svuotato <> "" Then
                                             Dim Casella As Control = F.Controls.Find("TextBox" & Svuotato, True)(0)
                                             Assert.Equal("", Casella.Text)
                                             Assert.Same(Casella, F.ActiveControl)
                                         End If
                                         ' A normal search afterwards must succeed, which shows
                                         ' that the failed one did not leave the window stuck in
                                         ' its searching state.
                                         Cerca(F, "Roma Termini", "Venezia") ' Una nuova ricerca può partire
                                     End Using
                                 End Sub)
    End Sub

    ''' <summary>
    ''' After a search, "new search" must bring back the form with empty stations and the date and
    ''' time of now.
    ''' </summary>
    <Fact>
    Sub NuovaRicerca_TornaAlModuloDiRicercaVuoto()
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         Cerca(F, "Roma Termini", "Venezia")
                                         F.MenuNuovaRicerca.PerformClick()
                                         Assert.True(F.PanelRicerca.Visible)
                                         Assert.False(F.PanelRisultato.Visible)
                                         Assert.Equal("Ricerca orari Trenitalia", F.Text)
                                         Assert.Equal("", F.TextBoxPartenza.Text)
                                         Assert.Equal("", F.TextBoxArrivo.Text)
                                         ' Riempi had set tomorrow's day, so finding today's day
                                         ' shows that the date fields are refilled from the clock,
                                         ' not only cleared.
                                         Assert.Equal(Due(Now.Day), F.TextBoxGiorno.Text)
                                         ' "Napoli" alone must resolve to Napoli Centrale, and the
                                         ' route to Milano Centrale passes through Roma Termini on
                                         ' an Intercity.
                                         Cerca(F, "Napoli", "Milano Centrale")
                                         Assert.Contains("Intercity 1503  Napoli Centrale 09:30 Roma Termini 11:40", F.TextBoxRisultato.Text)
                                     End Using
                                 End Sub)
    End Sub

    ''' <summary>
    ''' The click starts the search and no wait follows, so the menu commands below arrive while it
    ''' is still running.
    ''' </summary>
    <Fact>
    Sub DuranteLaRicerca_LeAltreFunzioniSonoRifiutate()
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         Riempi(F, "Roma Termini", "Venezia")
                                         F.ButtonCerca.PerformClick()
                                         ' "New search" gets its own warning, while Opzioni and
                                         ' Info share another; none of them may interrupt the
                                         ' search, which must still finish with its first
                                         ' proposal.
                                         Assert.Equal("Attenzione! Ce già una ricerca in corso...", Messaggio(Sub() F.MenuNuovaRicerca.PerformClick()))
                                         Assert.Equal("Attenzione! Questa funzione non è disponibile durante la ricerca.", Messaggio(Sub() F.MenuOpzioni.PerformClick()))
                                         Assert.Equal("Attenzione! Questa funzione non è disponibile durante la ricerca.", Messaggio(Sub() F.MenuInfoSu.PerformClick()))
                                         Assert.True(Attendi(Function() F.PanelRisultato.Visible))
                                         Assert.StartsWith(vbCrLf & "Proposta 1: Cambi 1, Durata 6:35. ", F.TextBoxRisultato.Text)
                                     End Using
                                 End Sub)
    End Sub

    ''' <summary>Apre le opzioni dal menu, le passa a Gestisci e restituisce lo stato delle caselle all'apertura.</summary>
    Private Shared Function Opzioni(ByVal F As Trenitalia, ByVal Gestisci As Action(Of ZalreRen.Opzioni)) As String
        ' The state is captured inside the dialog handler, so it is Nothing if the dialog never
        ' opened; the Assert below fails first in that case.
        Dim Stato As String = Nothing
        ' PerformClick opens the options modally, so the timer tick of GestisciFinestra is what
        ' finds the dialog, while ShowDialog is still running.
        Assert.True(GestisciFinestra(Sub() F.MenuOpzioni.PerformClick(), Function(D) TypeOf D Is ZalreRen.Opzioni,
                                     Sub(D)
                                         Dim O As ZalreRen.Opzioni = CType(D, ZalreRen.Opzioni)
                                         ' The text of the checked radio button (the number of
                                         ' proposals) is followed by the eight check boxes, in the
                                         ' same order as Impostazioni, so the two strings can be
                                         ' compared directly.
                                         Stato = String.Join(",", {O.RadioButton1, O.RadioButton2, O.RadioButton3, O.RadioButton4, O.RadioButton5}.First(Function(R) R.Checked).Text,
                                                             O.CheckBoxSuoni.Checked, O.CheckBoxNumeroProposta.Checked, O.CheckBoxNumerocambi.Checked, O.CheckBoxDurata.Checked,
                                                             O.CheckBoxNumeroTreno.Checked, O.CheckBoxNomeTreno.Checked, O.CheckBoxServizi.Checked, O.CheckBoxFermateIntermedie.Checked)
                                         ' Gestisci must close the dialog with Ok, Annulla or
                                         ' Ripristina; otherwise the PerformClick above never
                                         ' returns and the test hangs.
                                         Gestisci(O)
                                     End Sub))
        Return Stato
    End Function

    ''' <summary>
    ''' Joins the saved settings in the same order as the state read by Opzioni.
    ''' </summary>
    Private Shared Function Impostazioni() As String
        Dim S As Global.ZalreRen.My.MySettings = Global.ZalreRen.My.MySettings.Default
        ' Durata and Servizi hold strings (see CStr in the test on proposal text), but Join writes
        ' "True" or "False" for both kinds, so the strings match.
        Return String.Join(",", S.NumeroProposte, S.Suoni, S.Proposta, S.Cambi, S.Durata, S.NumeroTreno, S.NomeTreno, S.Servizi, S.Fermate)
    End Function

    ''' <summary>
    ''' Ok saves the changes, Annulla discards them, and Ripristina brings back the defaults; each
    ''' step is checked against the saved settings and against the next search.
    ''' </summary>
    <Fact>
    Sub Opzioni_OkSalvaAnnullaConservaRipristinaLePredefinite()
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         ' The defaults are three proposals, with every field
                                         ' shown except services and intermediate stops.
                                         Const Predefinite As String = "3,True,True,True,True,True,True,False,False"
                                         ' The dialog must open with the defaults. The changes
                                         ' choose the first radio button ("1"), turn sounds and
                                         ' duration off, and turn services and stops on.
                                         Assert.Equal(Predefinite, Opzioni(F, Sub(O)
                                                                                O.RadioButton1.Checked = True
                                                                                O.CheckBoxSuoni.Checked = False
                                                                                O.CheckBoxDurata.Checked = False
                                                                                O.CheckBoxServizi.Checked = True
                                                                                O.CheckBoxFermateIntermedie.Checked = True
                                                                                O.ButtonOk.PerformClick()
                                                                            End Sub))
                                         ' The changes traced into the order of Impostazioni: 1,
                                         ' sounds False, proposal True, changes True, duration
                                         ' False, number True, name True, services True, stops
                                         ' True.
                                         Const Scelte As String = "1,False,True,True,False,True,True,True,True"
                                         Assert.Equal(Scelte, Impostazioni())
                                         ' With a single proposal chosen, the result must not
                                         ' contain a second one.
                                         Cerca(F, "Roma Termini", "Venezia") ' Senza una nuova ricerca il numero scelto vale già
                                         Assert.DoesNotContain("Proposta 2: ", F.TextBoxRisultato.Text)
                                         ' Reopening the dialog shows the saved choices; the new
                                         ' changes are then cancelled and must not reach the
                                         ' settings.
                                         Assert.Equal(Scelte, Opzioni(F, Sub(O)
                                                                            O.RadioButton5.Checked = True
                                                                            O.CheckBoxNumeroTreno.Checked = False
                                                                            O.ButtonAnnulla.PerformClick()
                                                                        End Sub))
                                         Assert.Equal(Scelte, Impostazioni())
                                         ' Ripristina must save the defaults right away, not just
                                         ' show them in the dialog.
                                         Opzioni(F, Sub(O) O.ButtonRipristina.PerformClick())
                                         Assert.Equal(Predefinite, Impostazioni())
                                         F.MenuNuovaRicerca.PerformClick()
                                         ' Back at three proposals, a third one appears again.
                                         Cerca(F, "Roma Termini", "Venezia") ' Le proposte seguono le impostazioni
                                         Assert.Contains("Proposta 3: ", F.TextBoxRisultato.Text)
                                     End Using
                                 End Sub)
    End Sub

    ''' <summary>
    ''' With everything on, the proposal shows a header (10:20 to 13:50 gives 3:30), intermediate
    ''' stops in lower case with arrival and departure times, and the "Biciclette" service after the
    ''' train. With everything off, only the train type, stations and times remain.
    ''' </summary>
    <Theory>
    <InlineData(True, "Proposta 1: Cambi 1, Durata 3:30. |Regionale 2003  milano centrale 10:20 |brescia 11:18 11:20 |verona porta nuova 12:10 ||Biciclette|Regionale   Verona Porta Nuova 12:30 Trento 13:50||")>
    <InlineData(False, "|Regionale Milano Centrale 10:20 Verona Porta Nuova 12:10|Regionale Verona Porta Nuova 12:30 Trento 13:50|")>
    Sub LeOpzioniDecidonoIlTestoDelleProposte(ByVal Tutto As Boolean, ByVal Atteso As String)
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         Dim S As Global.ZalreRen.My.MySettings = Global.ZalreRen.My.MySettings.Default
                                         ' One proposal keeps the expected text to a single
                                         ' journey.
                                         S.NumeroProposte = 1
                                         S.Proposta = Tutto
                                         S.Cambi = Tutto
                                         ' Durata and Servizi are string settings, so the Boolean
                                         ' is written as "True" or "False".
                                         S.Durata = CStr(Tutto)
                                         S.NumeroTreno = Tutto
                                         S.NomeTreno = Tutto
                                         S.Servizi = CStr(Tutto)
                                         S.Fermate = Tutto
                                         ' The settings are written straight into MySettings,
                                         ' bypassing the dialog, and the window returns to the
                                         ' search panel before searching.
                                         F.MenuNuovaRicerca.PerformClick()
                                         Cerca(F, "Milano Centrale", "Trento")
                                         ' The expected text is wrapped like the program's output:
                                         ' a leading line break, and a final line break followed
                                         ' by "Fine".
                                         Assert.Equal(vbCrLf & Atteso.Replace("|", vbCrLf) & vbCrLf & "Fine", F.TextBoxRisultato.Text)
                                     End Using
                                 End Sub)
    End Sub

    <Fact>
    Sub Informazioni_MostraIlTestoConLaVersione()
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         F.MenuInfoSu.PerformClick()
                                         Assert.True(F.PanelRisultato.Visible)
                                         Assert.Equal("Informazioni su ZalreRen", F.Text)
                                         ' The panel must show exactly what ScriviInfo returns,
                                         ' and that text must start with the title and the
                                         ' assembly version.
                                         Assert.Equal(F.ScriviInfo(), F.TextBoxRisultato.Text)
                                         Assert.StartsWith(vbCrLf & "Informazioni su ZalreRen" & vbCrLf & "Versione " & Global.ZalreRen.My.MyProject.Application.Info.Version.ToString & vbCrLf, F.TextBoxRisultato.Text)
                                     End Using
                                 End Sub)
    End Sub

    ''' <summary>
    ''' Starts the program through its application framework and presses Esci; the settings must be
    ''' saved on the way out.
    ''' </summary>
    <Fact>
    Sub Esci_ChiudeIlProgrammaESalvaLeImpostazioni()
        SulThreadDellInterfaccia(Sub()
                                     Dim S As Global.ZalreRen.My.MySettings = Global.ZalreRen.My.MySettings.Default
                                     ' Reset brings back the defaults, and the 4 is only held in
                                     ' memory until the program saves it.
                                     S.Reset()
                                     S.NumeroProposte = 4
                                     Dim Principale As Trenitalia = Nothing
                                     ' Application.Run blocks until the main window closes, so a
                                     ' timer, ticking inside that message loop, finds the visible
                                     ' main window and clicks Esci.
                                     Dim Timer As New Timer With {.Interval = 50}
                                     AddHandler Timer.Tick, Sub()
                                                                Principale = Application.OpenForms.OfType(Of Trenitalia).FirstOrDefault(Function(F) F.Visible)
                                                                If Principale Is Nothing Then Exit Sub
                                                                Timer.Stop()
                                                                Principale.MenuEsci.PerformClick()
                                                            End Sub
                                     Timer.Start()
                                     ' Runs the program's own startup, which creates the main
                                     ' window and processes messages until that window closes.
                                     Global.ZalreRen.My.MyProject.Application.Run(New String() {}) ' Come all'avvio del programma
                                     Timer.Dispose()
                                     ' Esci must close the main window, not just hide it.
                                     Assert.True(Principale.IsDisposed)
                                     ' 2 is never saved, so Reload replaces it with the stored
                                     ' value; reading 4 proves that the exit saved, and the
                                     ' remaining values show that the untouched defaults were
                                     ' stored too.
                                     S.NumeroProposte = 2
                                     S.Reload() ' Le impostazioni salvate all'uscita, anche quelle mai cambiate
                                     Assert.Equal("4,True,True,True,True,True,True,False,False", Impostazioni())
                                 End Sub)
    End Sub

    ''' <summary>Il suono in corso o l'ultimo suonato da My.Computer.Audio.</summary>
    Private Shared Function Suono() As Media.SoundPlayer
        ' Reads a non-public field of the Visual Basic Audio object by reflection, so the test
        ' depends on how that runtime stores its player.
        Return CType(GetType(Devices.Audio).GetField("m_Player", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Global.ZalreRen.My.MyProject.Computer.Audio), Media.SoundPlayer)
    End Function

    ''' <summary>
    ''' A sound plays at each change of panel, and a different one repeats while the pages load;
    ''' with sounds turned off, nothing plays.
    ''' </summary>
    <Fact>
    Sub Suoni_UnoACambioDiPannelloEUnoRipetutoDuranteIlCaricamento()
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         ' Sounds are told apart by the byte length of their
                                         ' resources, compared with the length of the stream in
                                         ' the player.
                                         Dim Messaggio As Long = Global.ZalreRen.My.Resources.Messaggio.Length
                                         ' Opening the window already played the Messaggio sound.
                                         Assert.Equal(Messaggio, Suono().Stream.Length)
                                         Dim Caricamento As Media.SoundPlayer = Nothing
                                         ' The player is read at each navigation, so the value
                                         ' kept is the one playing during the last page load.
                                         AddHandler F.Browser.Navigating, Sub() Caricamento = Suono()
                                         Cerca(F, "Roma Termini", "Venezia")
                                         ' While pages loaded, the start sound was playing.
                                         Assert.Equal(Global.ZalreRen.My.Resources.start.Length, Caricamento.Stream.Length)
                                         ' Reads the non-public stopped flag of SoundPlayer: the
                                         ' loading sound must have been stopped once the result
                                         ' was shown.
                                         Assert.True(CBool(GetType(Media.SoundPlayer).GetField("stopped", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Caricamento)))
                                         ' Showing the result panel played Messaggio again.
                                         Assert.Equal(Messaggio, Suono().Stream.Length)
                                         Global.ZalreRen.My.MySettings.Default.Suoni = False ' Senza suoni nulla suona
                                         Dim Ultimo As Media.SoundPlayer = Suono()
                                         F.MenuNuovaRicerca.PerformClick()
                                         Cerca(F, "Roma Termini", "Venezia")
                                         ' Audio still holds the same player object, so no new
                                         ' sound was started by the panel changes or by the
                                         ' loading.
                                         Assert.Same(Ultimo, Suono())
                                     End Using
                                 End Sub)
    End Sub
End Class
