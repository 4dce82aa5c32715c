' STAND-IN (stubs/): non è il sito delle ferrovie. Un piccolo server locale che il programma raggiunge come
' proxy HTTP (http_proxy=http://127.0.0.1:PORTA): risponde a GET .../b2c/TimeTableAbb?... con la pagina
' calcolata dall'orario accanto a sé (orario.txt, logica in Orario.vb); ogni altro indirizzo riceve 404.
' Avvio: mono orario.exe [porta], porta predefinita 8765; ascolta solo su 127.0.0.1.
Module Server
    Sub Main(ByVal Argomenti As String())
        Dim Porta As Integer = If(Argomenti.Length > 0, CInt(Argomenti(0)), 8765)
        Dim Sito As New Orario(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "orario.txt"))
        Dim Ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, Porta)
        Ascolto.Start()
        Console.WriteLine("Orario in ascolto su 127.0.0.1:" & Porta)
        Do
            Dim Cliente As Net.Sockets.TcpClient = Ascolto.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(Sub(s) Rispondi(Cliente, Sito))
        Loop
    End Sub

    ''' <summary>Legge una richiesta e invia la risposta, poi chiude la connessione.</summary>
    Private Sub Rispondi(ByVal Cliente As Net.Sockets.TcpClient, ByVal Sito As Orario)
        Try
            Using Cliente
                Dim Flusso As Net.Sockets.NetworkStream = Cliente.GetStream()
                Dim Lettore As New IO.StreamReader(Flusso, Text.Encoding.ASCII)
                Dim Richiesta As String() = (Lettore.ReadLine() & "").Split(" "c)
                While Lettore.ReadLine() <> "" ' Intestazioni: non servono
                End While
                Dim Stato As String = "404 Not Found"
                Dim Corpo As String = "<html><body>Pagina non trovata</body></html>"
                Dim Indirizzo As Uri = Nothing
                ' Come proxy la richiesta porta l'indirizzo intero; chiamato direttamente, solo il percorso.
                If Richiesta.Length = 3 AndAlso Richiesta(0) = "GET" AndAlso Uri.TryCreate(New Uri("http://orario.trenitalia.com"), Richiesta(1), Indirizzo) _
                   AndAlso Indirizzo.AbsolutePath = "/b2c/TimeTableAbb" Then
                    Dim Parametri As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    For Each Coppia As String In Indirizzo.Query.TrimStart("?"c).Split("&"c)
                        Dim Parti As String() = Coppia.Split({"="c}, 2)
                        If Parti.Length = 2 Then Parametri(Uri.UnescapeDataString(Parti(0))) = Uri.UnescapeDataString(Parti(1).Replace("+", " "))
                    Next
                    Stato = "200 OK"
                    Corpo = Sito.Pagina(Parametri)
                End If
                Dim Dati As Byte() = Text.Encoding.UTF8.GetBytes(Corpo)
                Dim Intestazione As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & Stato & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf &
                                                                        "Content-Length: " & Dati.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                Flusso.Write(Intestazione, 0, Intestazione.Length)
                Flusso.Write(Dati, 0, Dati.Length)
            End Using
        Catch ex As IO.IOException ' Il cliente ha chiuso la connessione prima della risposta
        End Try
    End Sub
End Module
