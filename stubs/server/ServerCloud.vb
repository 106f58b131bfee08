' Stand-in for the cloud service (modWEB commands sent to _URICLOUD: ~SCA/~SCB company record, ~CHK
' configured tables, ~NSL/~NSR staff list and record, ~NRR staff write, ~PRR single punch, ~PRN punch
' file upload). It keeps, in the data folder: aziende.txt (one company per line), utenti_<Codice>.txt
' (the staff sent with ~NRR, one "id~nome~badge~password~abilitato~livello" line each) and
' presenze_<Codice>\ (each uploaded punch file as sent, single punches in singole.txt).
' A company exists only once a test's own control call creates it, and its contract is expired
' (unpaid) until a test's own control call pays it:
'   GET /stub/azienda|Codice|PIVA|RagioneSociale[|Festivita|Turni]   (Festivita/Turni: 0 or 1)
'   GET /stub/paga|Codice|PIVA
'   GET /stub/interrompi|1 (or 0)   every upload (POST) is dropped with no answer (or served again)
' (plain http or https, on port 44399). These answer "OK" or "KO|messaggio".
Imports System.Globalization

Public Module ServerCloud

    Private Class Azienda
        Public Codice As String
        Public PIVA As String
        Public Descrizione As String
        Public Attivazione As Date
        Public Scadenza As Date
        Public Festivita As Integer
        Public Turni As Integer
    End Class

    Private ReadOnly Blocco As New Object

    ''' <summary>Set by /stub/interrompi|1: the connection of each upload is closed with no answer.</summary>
    Public InviiInterrotti As Boolean

    Private Function FileAziende() As String
        Return Path.Combine(CartellaDati, "aziende.txt")
    End Function

    Private Function Data(Valore As Date) As String
        Return Valore.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    Private Function LeggiAziende() As List(Of Azienda)
        Dim aziende As New List(Of Azienda)
        If File.Exists(FileAziende()) Then
            For Each riga As String In File.ReadAllLines(FileAziende())
                Dim c As String() = riga.Split("|"c)
                If c.Length < 7 Then Continue For
                aziende.Add(New Azienda With {.Codice = c(0), .PIVA = c(1), .Descrizione = c(2),
                    .Attivazione = Date.ParseExact(c(3), "dd/MM/yyyy", CultureInfo.InvariantCulture),
                    .Scadenza = Date.ParseExact(c(4), "dd/MM/yyyy", CultureInfo.InvariantCulture),
                    .Festivita = CInt(c(5)), .Turni = CInt(c(6))})
            Next
        End If
        Return aziende
    End Function

    Private Sub ScriviAziende(aziende As List(Of Azienda))
        File.WriteAllLines(FileAziende(), aziende.Select(Function(a) String.Join("|", a.Codice, a.PIVA, a.Descrizione, Data(a.Attivazione), Data(a.Scadenza), a.Festivita, a.Turni)).ToArray)
    End Sub

    ''' <summary>The company with this code (and VAT number, unless PIVA is Nothing), or Nothing.</summary>
    Private Function TrovaAzienda(aziende As List(Of Azienda), Codice As String, PIVA As String) As Azienda
        Return aziende.FirstOrDefault(Function(a) a.Codice = Codice AndAlso (PIVA Is Nothing OrElse a.PIVA = PIVA))
    End Function

    Private Function FileUtenti(az As Azienda) As String
        Return Path.Combine(CartellaDati, "utenti_" & az.Codice & ".txt")
    End Function

    Private Function LeggiUtenti(az As Azienda) As List(Of String)
        If Not File.Exists(FileUtenti(az)) Then Return New List(Of String)
        Return File.ReadAllLines(FileUtenti(az)).Where(Function(r) r.Length > 0).ToList
    End Function

    Private Function CartellaPresenze(az As Azienda) As String
        Dim cartella As String = Path.Combine(CartellaDati, "presenze_" & az.Codice)
        Directory.CreateDirectory(cartella)
        Return cartella
    End Function

    ''' <summary>Answers one request; Percorso is the unescaped path, Corpo the POST body.</summary>
    Public Function Rispondi(Percorso As String, Corpo As Byte()) As String
        SyncLock Blocco
            Dim metodo As Integer = 0
            Try
                If Percorso.StartsWith("/stub/") Then Return Controllo(Percorso.Substring(6).Split("|"c))
                Dim richiesta As String = Percorso.Substring(Percorso.IndexOf("/api/ak/") + 8)
                Dim firmaRichiesta As String = richiesta.Split("|"c)(0)
                Dim comando As String = richiesta.Substring(firmaRichiesta.Length + 1)
                Dim campi As String() = comando.Split("|"c)
                If campi(0) = "~SCB" Then metodo = 1
                If firmaRichiesta <> If(metodo = 1, Firma1(comando), Firma0(comando)) Then Return Rifiuto("Richiesta non valida (firma errata).", metodo)

                Dim az As Azienda = TrovaAzienda(LeggiAziende(), campi(1), If(campi(0) = "~PRN", Nothing, campi(2)))
                If az Is Nothing Then Return Rifiuto("Azienda non trovata.", metodo)
                Dim utenti As List(Of String) = LeggiUtenti(az)
                If campi(0) = "~SCA" OrElse campi(0) = "~SCB" Then
                    ' Codice, Descrizione, Indirizzo, Citta, Provincia, CAP, PIVA, Telefono, Telefax,
                    ' Nazione, Lingua, Valuta, CodiceCliFor, CFISC, Logo, Data_Attivazione,
                    ' Data_Scadenza, DB_Connection, Flag_Bloccato, Flag_Sospeso, Messaggio,
                    ' Collaboratori_Max (modWEB.Azienda_Leggi reads them by position).
                    Return Firmata(String.Join("|", "OK", az.Codice, az.Descrizione, "", "", "", "", az.PIVA, "", "", "", "", "", "0", "", "",
                                               Data(az.Attivazione), Data(az.Scadenza), "", "0", "0", "", utenti.Count), metodo)
                End If
                If az.Scadenza < Date.Today Then Return Rifiuto("Contratto scaduto il " & Data(az.Scadenza) & ".")

                Select Case campi(0)
                    Case "~CHK" ' Festivita, Personale, Turni configurate (1) o no (0), campi 3-5
                        Return Firmata(String.Join("|", "OK", az.Codice, az.Festivita, If(utenti.Count > 0, 1, 0), az.Turni))
                    Case "~NSL" ' elenco degli id separati da "~", campo 3
                        Return Firmata(String.Join("|", "OK", utenti.Count, String.Join("~", utenti.Select(Function(r) r.Split("~"c)(0)))))
                    Case "~NSR" ' record del collaboratore, campo 3
                        Dim utente As String = utenti.FirstOrDefault(Function(r) r.Split("~"c)(0) = campi(3))
                        If utente Is Nothing Then Return Rifiuto("Collaboratore non trovato.")
                        Return Firmata(String.Join("|", "OK", campi(3), utente))
                    Case "~NRR" ' id|nome|badge|password|abilitato|livello: sostituisce o aggiunge
                        Dim nuovo As String = String.Join("~", campi.Skip(3).Take(6))
                        Dim pos As Integer = utenti.FindIndex(Function(r) r.Split("~"c)(0) = campi(3))
                        If pos >= 0 Then utenti(pos) = nuovo Else utenti.Add(nuovo)
                        File.WriteAllLines(FileUtenti(az), utenti.ToArray)
                        Return Firmata("OK|" & campi(3))
                    Case "~PRR" ' una timbratura: dispositivo|verso|badge|nome|data|ora|verifica
                        File.AppendAllText(Path.Combine(CartellaPresenze(az), "singole.txt"), String.Join("~", campi.Skip(3)) & vbLf)
                        Return Firmata("OK|1")
                    Case "~PRN" ' file delle timbrature (record separati da "⌂") nel corpo del POST
                        File.WriteAllBytes(Path.Combine(CartellaPresenze(az), "FileReg_" & Date.Now.ToString("yyyyMMdd_HHmmssfff") & ".txt"), Corpo)
                        Dim testo As String = Text.Encoding.UTF8.GetString(Corpo)
                        Return Firmata("OK|" & If(testo.Length = 0, 0, testo.Split("⌂"c).Length))
                End Select
                Return Rifiuto("Comando non gestito: " & campi(0))
            Catch ex As Exception
                Return Rifiuto("Richiesta non valida.", metodo)
            End Try
        End SyncLock
    End Function

    ''' <summary>The tests' own control calls: create a company (unpaid), pay its contract.</summary>
    Private Function Controllo(campi As String()) As String
        Dim aziende As List(Of Azienda) = LeggiAziende()
        Select Case campi(0)
            Case "azienda"
                If campi.Length < 4 OrElse campi(1).Length = 0 OrElse campi(1).IndexOfAny(Path.GetInvalidFileNameChars) >= 0 Then Return "KO|Codice azienda non valido."
                Dim az As Azienda = TrovaAzienda(aziende, campi(1), Nothing)
                If az Is Nothing Then
                    az = New Azienda With {.Codice = campi(1), .Attivazione = Date.Today, .Scadenza = Date.Today.AddDays(-1)}
                    aziende.Add(az)
                End If
                az.PIVA = campi(2)
                az.Descrizione = campi(3)
                az.Festivita = If(campi.Length > 4, CInt(campi(4)), 0)
                az.Turni = If(campi.Length > 5, CInt(campi(5)), 0)
            Case "paga"
                Dim az As Azienda = TrovaAzienda(aziende, campi(1), campi(2))
                If az Is Nothing Then Return "KO|Azienda non trovata."
                az.Scadenza = Date.Today.AddYears(1)
            Case "interrompi"
                InviiInterrotti = campi.Length > 1 AndAlso campi(1) = "1"
            Case Else
                Return "KO|Comando di controllo sconosciuto."
        End Select
        ScriviAziende(aziende)
        Return "OK"
    End Function

End Module
