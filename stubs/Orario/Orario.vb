' STAND-IN (stubs/): la logica del sito degli orari sostitutivo. Legge l'orario (orario.txt), riconosce
' le stazioni, calcola le soluzioni di viaggio (un treno, o due con un cambio) e scrive le pagine che il
' programma legge (../shared/orario.md): la tabella dei risultati, le fermate nella testa della pagina,
' oppure il modulo senza risultati per le stazioni sconosciute, ambigue o senza soluzione.

''' <summary>Una fermata di un treno, con gli orari in minuti dalla mezzanotte (-1 dove non c'è).</summary>
Public Class Fermata
    Public Stazione As String
    Public Arrivo As Integer = -1
    Public Partenza As Integer = -1
End Class

''' <summary>Un treno dell'orario, che circola ogni giorno.</summary>
Public Class Treno
    Public Tipo, Numero, Nome, Servizi As String
    Public Fermate As New List(Of Fermata)
End Class

''' <summary>Il tratto di una soluzione: un treno, in un giorno, dalla fermata Da alla fermata A.</summary>
Public Class Tratta
    Public Treno As Treno
    Public Giorno As Date
    Public Da, A As Integer

    Public ReadOnly Property Partenza As Date
        Get
            Return Giorno.AddMinutes(Treno.Fermate(Da).Partenza)
        End Get
    End Property
    Public ReadOnly Property Arrivo As Date
        Get
            Return Giorno.AddMinutes(Treno.Fermate(A).Arrivo)
        End Get
    End Property
End Class

Public Class Orario
    Private ReadOnly Treni As New List(Of Treno)

    ''' <summary>Legge l'orario: una riga per treno, le righe che iniziano con # sono commenti.</summary>
    Public Sub New(ByVal File As String)
        For Each Riga As String In IO.File.ReadAllLines(File)
            If Riga.Trim = "" OrElse Riga.StartsWith("#") Then Continue For
            Dim Campi As String() = Riga.Split(";"c)
            Dim T As New Treno With {.Tipo = Campi(0), .Numero = Campi(1), .Nome = Campi(2), .Servizi = Campi(3)}
            For Indice As Integer = 4 To Campi.Length - 1
                Dim Parole As New List(Of String)(Campi(Indice).Trim.Split(" "c))
                Dim Orari As New List(Of Integer)
                While Parole.Last.Contains(":")
                    Orari.Insert(0, CInt(TimeSpan.Parse(Parole.Last).TotalMinutes))
                    Parole.RemoveAt(Parole.Count - 1)
                End While
                Dim F As New Fermata With {.Stazione = String.Join(" ", Parole)}
                If Indice = 4 Then
                    F.Partenza = Orari(0)
                ElseIf Indice = Campi.Length - 1 Then
                    F.Arrivo = Orari(0)
                Else
                    F.Arrivo = Orari(0)
                    F.Partenza = Orari(1)
                End If
                T.Fermate.Add(F)
            Next
            Treni.Add(T)
        Next
    End Sub

    ''' <summary>
    ''' Le stazioni il cui nome contiene il testo, senza badare a maiuscole e minuscole; un nome uguale al testo
    ''' prevale sugli altri.
    ''' </summary>
    Public Function Stazioni(ByVal Testo As String) As List(Of String)
        Testo = Testo.Trim
        Dim Tutte = Treni.SelectMany(Function(T) T.Fermate).Select(Function(F) F.Stazione).Distinct.OrderBy(Function(S) S).ToList
        Dim Uguali = Tutte.Where(Function(S) String.Equals(S, Testo, StringComparison.OrdinalIgnoreCase)).ToList
        If Uguali.Count > 0 OrElse Testo = "" Then Return Uguali
        Return Tutte.Where(Function(S) S.IndexOf(Testo, StringComparison.OrdinalIgnoreCase) >= 0).ToList
    End Function

    ''' <summary>I tratti di tutti i treni da una stazione a un'altra, in un giorno.</summary>
    Private Iterator Function Tratte(ByVal Da As String, ByVal A As String, ByVal Giorno As Date) As IEnumerable(Of Tratta)
        For Each T As Treno In Treni
            Dim I As Integer = T.Fermate.FindIndex(Function(F) F.Stazione = Da AndAlso F.Partenza >= 0)
            Dim J As Integer = T.Fermate.FindIndex(Function(F) F.Stazione = A AndAlso F.Arrivo >= 0)
            If I >= 0 AndAlso J > I Then Yield New Tratta With {.Treno = T, .Giorno = Giorno, .Da = I, .A = J}
        Next
    End Function

    ''' <summary>
    ''' Le prime soluzioni da una stazione a un'altra che partono da Dopo in poi, per ordine di partenza: un treno
    ''' diretto, oppure due con un cambio in una stazione dove il secondo parte dopo l'arrivo del primo.
    ''' Se il giorno non basta si passa ai successivi, per una settimana al massimo.
    ''' </summary>
    Public Function Soluzioni(ByVal Da As String, ByVal A As String, ByVal Dopo As Date, ByVal Quante As Integer) As List(Of List(Of Tratta))
        Dim Trovate As New List(Of List(Of Tratta))
        If Da = A Then Return Trovate
        For Giorni As Integer = 0 To 6
            Dim Giorno As Date = Dopo.Date.AddDays(Giorni)
            Dim DelGiorno As New List(Of List(Of Tratta))
            For Each Diretto As Tratta In Tratte(Da, A, Giorno)
                DelGiorno.Add(New List(Of Tratta) From {Diretto})
            Next
            For Each T As Treno In Treni
                Dim I As Integer = T.Fermate.FindIndex(Function(F) F.Stazione = Da AndAlso F.Partenza >= 0)
                If I < 0 OrElse T.Fermate.Any(Function(F) F.Stazione = A) Then Continue For
                For J As Integer = I + 1 To T.Fermate.Count - 1
                    Dim Primo As New Tratta With {.Treno = T, .Giorno = Giorno, .Da = I, .A = J}
                    ' Il primo treno in coincidenza, nello stesso giorno o nel successivo
                    Dim Secondo As Tratta = Tratte(T.Fermate(J).Stazione, A, Giorno).Concat(Tratte(T.Fermate(J).Stazione, A, Giorno.AddDays(1))) _
                        .Where(Function(S) S.Treno IsNot T AndAlso S.Partenza > Primo.Arrivo).OrderBy(Function(S) S.Arrivo).FirstOrDefault
                    If Secondo IsNot Nothing Then DelGiorno.Add(New List(Of Tratta) From {Primo, Secondo})
                Next
            Next
            Trovate.AddRange(DelGiorno.Where(Function(S) S(0).Partenza >= Dopo).OrderBy(Function(S) S(0).Partenza).ThenBy(Function(S) S.Last.Arrivo))
            If Trovate.Count >= Quante Then Exit For
        Next
        Return Trovate.Take(Quante).ToList
    End Function

    ''' <summary>
    ''' La pagina che risponde a una richiesta, con i parametri di TimeTableAbb: stazin, stazout, la data e l'ora
    ''' (datag, datam, dataa, timsh, timsm), il numero di soluzioni cercate (nreq) e quella da mostrare (det).
    ''' </summary>
    Public Function Pagina(ByVal Parametri As Dictionary(Of String, String)) As String
        Dim Valore = Function(Nome As String) If(Parametri.ContainsKey(Nome), Parametri(Nome), "")
        Dim Partenze As List(Of String) = Stazioni(Valore("stazin"))
        Dim Arrivi As List(Of String) = Stazioni(Valore("stazout"))
        Dim Testa As New Text.StringBuilder
        Dim Corpo As New Text.StringBuilder
        Corpo.Append("<form action=""TimeTableAbb"">" & Campo("stazin", Partenze) & Campo("stazout", Arrivi) & "</form>" & vbLf)

        Dim Quando As Date
        Dim Richieste, Dettaglio As Integer
        If Partenze.Count = 1 AndAlso Arrivi.Count = 1 AndAlso
           Date.TryParseExact(Valore("dataa") & Valore("datam").PadLeft(2, "0"c) & Valore("datag").PadLeft(2, "0"c) & Valore("timsh").PadLeft(2, "0"c) & Valore("timsm").PadLeft(2, "0"c),
                              "yyyyMMddHHmm", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Quando) AndAlso
           Integer.TryParse(Valore("nreq"), Richieste) AndAlso Integer.TryParse(Valore("det"), Dettaglio) AndAlso Dettaglio >= 1 Then
            Dim Trovate = Soluzioni(Partenze(0), Arrivi(0), Quando, Richieste)
            If Dettaglio <= Trovate.Count Then
                Dim Soluzione As List(Of Tratta) = Trovate(Dettaglio - 1)
                Dim Durata As TimeSpan = Soluzione.Last.Arrivo - Soluzione(0).Partenza
                Corpo.Append("<table summary=""RISULTATI DELLA RICERCA"">" & vbLf)
                Corpo.Append("<tr><td>Soluzione " & Dettaglio & "</td><td>" & Math.Floor(Durata.TotalHours) & ":" & Durata.Minutes.ToString("00") & "</td></tr>" & vbLf)
                For Each Tratto As Tratta In Soluzione
                    Dim T As Treno = Tratto.Treno
                    Corpo.Append("<tr>" & Cella(T.Tipo) & Cella(T.Numero) & Cella(T.Nome) & Cella(T.Fermate(Tratto.Da).Stazione) & Cella(Tratto.Partenza.ToString("HH:mm")) &
                                 Cella(T.Fermate(Tratto.A).Stazione) & Cella(Tratto.Arrivo.ToString("HH:mm")) & Cella(T.Servizi) & "</tr>" & vbLf)
                    If T.Numero = "" Then Continue For
                    ' Le fermate del treno dove il viaggiatore sale fino a dove scende
                    Testa.Append("function showFermate" & T.Numero & "() { apri('<table>")
                    For Indice As Integer = Tratto.Da To Tratto.A
                        Dim F As Fermata = T.Fermate(Indice)
                        Testa.Append("<tr><td>" & F.Stazione & "</td><td>" & If(Indice = Tratto.Da, "-:-", Ora(F.Arrivo)) & "</td><td>" & If(Indice = Tratto.A, "-:-", Ora(F.Partenza)) & "</td></tr>")
                    Next
                    Testa.Append("</table>'); }" & vbLf)
                Next
                Corpo.Append("</table>" & vbLf)
            End If
        End If
        Return "<html><head><title>Orario</title><script type=""text/javascript"">" & vbLf & Testa.ToString & "</script></head><body>" & vbLf & Corpo.ToString & "</body></html>" & vbLf
    End Function

    ''' <summary>Il campo del modulo: vuoto se nessuna stazione corrisponde, un elenco se più d'una.</summary>
    Private Shared Function Campo(ByVal Nome As String, ByVal Trovate As List(Of String)) As String
        If Trovate.Count = 1 Then Return "<input name=""" & Nome & """ value=""" & Codifica(Trovate(0)) & """>"
        If Trovate.Count = 0 Then Return "<input name=""" & Nome & """ value="""">"
        Return "<select name=""" & Nome & """>" & String.Concat(Trovate.Select(Function(S) "<option>" & Codifica(S) & "</option>")) & "</select>"
    End Function

    Private Shared Function Cella(ByVal Testo As String) As String
        Return "<td>" & Codifica(Testo) & "</td>"
    End Function

    Private Shared Function Codifica(ByVal Testo As String) As String
        Return Net.WebUtility.HtmlEncode(Testo)
    End Function

    Private Shared Function Ora(ByVal Minuti As Integer) As String
        Return (Minuti \ 60).ToString("00") & ":" & (Minuti Mod 60).ToString("00")
    End Function
End Class
