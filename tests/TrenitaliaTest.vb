''' <summary>
''' Le prove dei compiti del programma, attraverso la sua finestra principale. Le ricerche passano per il motore
''' e il sito sostitutivi di stubs/ (avviati da tests/run.sh): i risultati attesi vengono da stubs/Orario/orario.txt.
''' </summary>
Public Class TrenitaliaTest
    Private Shared Function Due(ByVal Numero As Integer) As String
        Return Numero.ToString("00")
    End Function

    <Fact>
    Sub Avvio_MostraLaRicercaConDataEOraCorrenti()
        SulThreadDellInterfaccia(Sub()
                                     Dim Adesso As Date = Now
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

    <Fact>
    Sub Ricerca_MostraLeProposteCalcolateDallOrario()
        SulThreadDellInterfaccia(Sub()
                                     Using F As Trenitalia = NuovaFinestra()
                                         Dim Pagine As Integer = 0
                                         AddHandler F.Browser.Navigating, Sub() Pagine += 1
                                         Cerca(F, "Roma Termini", "Venezia")
                                         Assert.Equal(3, Pagine) ' Una pagina per proposta (NumeroProposte = 3)
                                         Assert.Equal("09", F.TextBoxOra.Text)
                                         Assert.Equal("00", F.TextBoxMinuti.Text)
                                         Assert.Equal("ZalreRen: Proposte di viaggio", F.Text)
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
                                         Dim Casella As TextBox = CType(F.Controls.Find("TextBox" & Campo, True)(0), TextBox)
                                         Dim Testo As String = Messaggio(Sub()
                                                                             Riempi(F, "Roma Termini", "Venezia")
                                                                             Casella.Text = Valore
                                                                             F.ButtonCerca.PerformClick()
                                                                         End Sub)
                                         Assert.Equal(Atteso.Replace("PROSSIMO", CStr(Now.Year + 1)).Replace("ANNO", CStr(Now.Year)), Testo)
                                         Assert.Same(Casella, F.ActiveControl)
                                         Dim Fine As Date = Now.AddMilliseconds(300)
                                         Attendi(Function() Now > Fine)
                                         Assert.Equal(0, Pagine)
                                     End Using
                                 End Sub)
    End Sub
End Class
