' Stand-in for the two web servers the program talks to under its /ldb switch (base.vb:639-642):
' the activation/licence server on http://localhost:50518/api/ak (ServerLicenze, always refuses) and
' the cloud service on https://localhost:44399/api/ak (ServerCloud). One small HTTP/1.1 server on
' TcpListener: a connection whose first byte is a TLS handshake is served through SslStream with a
' self-signed "localhost" certificate made by openssl at the first start (kept per user and trusted
' for the user's Mono, since the program sets no certificate callback), any other as plain http.
' Usage: mono server.exe [--dati <cartella>]   (default: the folder "dati" next to server.exe)
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Public Module Programma

    Public Const PortaLicenze As Integer = 50518
    Public Const PortaCloud As Integer = 44399

    Public CartellaDati As String
    Private Certificato As X509Certificate2

    Public Function Main(args As String()) As Integer
        CartellaDati = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dati")
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--dati" Then CartellaDati = Path.GetFullPath(args(i + 1))
        Next
        Directory.CreateDirectory(CartellaDati)
        Try
            ' Ports first: a second server (ports taken) stops here, before touching the certificate.
            Dim ascoltatori As New List(Of KeyValuePair(Of TcpListener, Integer))
            For Each porta As Integer In {PortaLicenze, PortaCloud}
                For Each indirizzo As IPAddress In {IPAddress.Loopback, IPAddress.IPv6Loopback}
                    Dim ascoltatore As New TcpListener(indirizzo, porta)
                    Try
                        ascoltatore.Start()
                    Catch ex As SocketException When indirizzo Is IPAddress.IPv6Loopback AndAlso ex.SocketErrorCode <> SocketError.AddressAlreadyInUse
                        Continue For ' niente IPv6 su questa macchina
                    End Try
                    ascoltatori.Add(New KeyValuePair(Of TcpListener, Integer)(ascoltatore, porta))
                Next
            Next
            Certificato = CaricaCertificato()
            For Each a As KeyValuePair(Of TcpListener, Integer) In ascoltatori
                Dim filo As New Thread(Sub() Ascolta(a.Key, a.Value))
                filo.IsBackground = True
                filo.Start()
            Next
        Catch ex As Exception
            Console.Error.WriteLine("Avvio non riuscito: " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("In ascolto: http://localhost:{0}/api/ak (licenze), https://localhost:{1}/api/ak (cloud); dati in {2}", PortaLicenze, PortaCloud, CartellaDati)
        Console.WriteLine("Certificato (fidato per questo utente di Mono): {0}", Certificato.Subject)
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

    ''' <summary>Loads the self-signed localhost certificate, kept once per user in
    ''' ~/.config/cytaVan-server (so every copy of this server on the machine serves the same one),
    ''' making it with openssl the first time, and puts it among the current user's Mono trusted roots
    ''' (~/.config/.mono/new-certs/Trust/(subject hash).0, the store Mono's TLS checks): the program
    ''' sets no certificate callback, so it accepts https://localhost:44399 only once trusted.</summary>
    Private Function CaricaCertificato() As X509Certificate2
        Dim cartella As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "cytaVan-server")
        Dim pfx As String = Path.Combine(cartella, "localhost.pfx")
        Dim pem As String = Path.Combine(cartella, "localhost.pem")
        If Not File.Exists(pfx) Then
            Directory.CreateDirectory(cartella)
            Dim chiave As String = Path.Combine(cartella, "localhost.key")
            Openssl(String.Format("req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=localhost -addext subjectAltName=DNS:localhost -keyout ""{0}"" -out ""{1}""", chiave, pem))
            Openssl(String.Format("pkcs12 -export -in ""{0}"" -inkey ""{1}"" -out ""{2}"" -passout pass:server -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1", pem, chiave, pfx))
        End If
        Dim fidati As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "new-certs", "Trust")
        Directory.CreateDirectory(fidati)
        File.Copy(pem, Path.Combine(fidati, Openssl(String.Format("x509 -in ""{0}"" -noout -subject_hash", pem)).Trim & ".0"), True)
        Return New X509Certificate2(pfx, "server")
    End Function

    Private Function Openssl(argomenti As String) As String
        Dim info As New ProcessStartInfo("openssl", argomenti)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        Using p As Process = Process.Start(info)
            Dim uscita As String = p.StandardOutput.ReadToEnd()
            Dim errori As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("openssl " & argomenti & ": " & errori)
            Return uscita
        End Using
    End Function

    Private Sub Ascolta(ascoltatore As TcpListener, porta As Integer)
        Do
            Dim cliente As TcpClient = ascoltatore.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Servi(cliente, porta))
        Loop
    End Sub

    ''' <summary>Serves one request on one connection, then closes it.</summary>
    Private Sub Servi(cliente As TcpClient, porta As Integer)
        Try
            Using cliente
                cliente.ReceiveTimeout = 10000
                Dim primo(0) As Byte
                If cliente.Client.Receive(primo, 0, 1, SocketFlags.Peek) = 0 Then Exit Sub
                Dim flusso As Stream = cliente.GetStream()
                If primo(0) = &H16 Then
                    Dim ssl As New SslStream(flusso, False)
                    ssl.AuthenticateAsServer(Certificato, False, System.Security.Authentication.SslProtocols.Tls12 Or System.Security.Authentication.SslProtocols.Tls11 Or System.Security.Authentication.SslProtocols.Tls, False)
                    flusso = ssl
                End If
                Using flusso
                    Dim righe As List(Of String) = LeggiIntestazione(flusso)
                    If righe.Count = 0 Then Exit Sub
                    Dim parti As String() = righe(0).Split(" "c)
                    Dim metodo As String = parti(0)
                    Dim percorso As String = Uri.UnescapeDataString(parti(1))
                    Dim lunghezza As Integer = 0
                    For Each riga As String In righe.Skip(1)
                        Dim nome As String = riga.Split(":"c)(0).Trim.ToLowerInvariant
                        Dim valore As String = riga.Substring(riga.IndexOf(":"c) + 1).Trim
                        If nome = "content-length" Then lunghezza = CInt(valore)
                        If nome = "expect" AndAlso valore.ToLowerInvariant = "100-continue" Then
                            Dim continua As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                            flusso.Write(continua, 0, continua.Length)
                        End If
                    Next
                    Dim corpo(lunghezza - 1) As Byte
                    Dim letti As Integer = 0
                    While letti < lunghezza
                        Dim n As Integer = flusso.Read(corpo, letti, lunghezza - letti)
                        If n = 0 Then Exit While
                        letti += n
                    End While
                    If metodo = "POST" AndAlso porta <> PortaLicenze AndAlso ServerCloud.InviiInterrotti Then Exit Sub
                    Dim risposta As String
                    If porta = PortaLicenze Then
                        risposta = ServerLicenze.Rispondi(percorso)
                    Else
                        risposta = ServerCloud.Rispondi(percorso, corpo)
                    End If
                    Console.WriteLine("{0} {1} {2} -> {3}", porta, metodo, percorso, risposta)
                    Dim dati As Byte() = Encoding.UTF8.GetBytes(risposta)
                    Dim testa As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf &
                        "Content-Type: text/plain; charset=utf-8" & vbCrLf &
                        "Content-Length: " & dati.Length & vbCrLf &
                        "Connection: close" & vbCrLf & vbCrLf)
                    flusso.Write(testa, 0, testa.Length)
                    flusso.Write(dati, 0, dati.Length)
                    flusso.Flush()
                End Using
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("Richiesta non servita: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Reads the request line and header lines up to the empty line.</summary>
    Private Function LeggiIntestazione(flusso As Stream) As List(Of String)
        Dim righe As New List(Of String)
        Dim riga As New List(Of Byte)
        Do
            Dim b As Integer = flusso.ReadByte()
            If b < 0 Then Return righe
            If b = 10 Then
                Dim testo As String = Encoding.ASCII.GetString(riga.ToArray).TrimEnd(ChrW(13))
                If testo.Length = 0 Then Return righe
                righe.Add(testo)
                riga.Clear()
            Else
                riga.Add(CByte(b))
            End If
        Loop
    End Function

End Module
