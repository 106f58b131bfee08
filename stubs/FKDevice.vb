' Stand-in for the clock-in terminal vendor SDK: the FK_* functions, the helpers CreatePassEnrollData
' and PassDecrypt, and the result and backup codes that modR0701.VB calls and compares with. Also the
' two Windows kernel32 calls made there (Sleep, ZeroMemory), which Mono does not have.
' Written from the callers only. A "terminal" is a plain text file in the program's folder:
'     FK_Terminale_<numero macchina>.txt
' Connecting (USB, serial or network) looks for the file of the machine number given; no file means
' no terminal answering, and the connect call returns a negative handle (the program takes only a
' handle > 0 as connected). The file is read at each connect and rewritten by each call that changes it.
'
' File format (UTF-8, one item a line; blank lines and lines beginning with # are ignored;
' dates are yyyy-MM-dd HH:mm:ss):
'   [INFO]
'   Matricola=<serial>       returned by FK_GetProductData(h, 1, ...); _Device_Connect compares it
'                            with the configured Matricola (all digits, or 3 letters + the serial)
'   IndirizzoIP=<ip>         optional: if present, FK_ConnectNet must name this address
'   Porta=<port>             optional: if present, FK_ConnectNet must name this port
'   PasswordRete=<n>         optional: if present and not 0, FK_ConnectNet must give it
'   LogLetti=<n>             read mark: the first n [LOG] lines are no longer "new"
'   [OROLOGIO]
'   DataOra=<date>           the time last set with FK_SetDeviceTime
'   ImpostataIl=<date>       the PC time when it was set
'   [UTENTI]
'   <numero>;<privilegio>;<abilitato 0/1>;<nome>
'   [ENROLL]
'   <numero>;<backup>;<dato>     backup 0-9 fingerprint (dato = bytes in Base64),
'                                10 password, 11 card (dato = the number)
'   [LOG]
'   <numero>;<verifica>;<verso>;<date>   verifica 33 fingerprint, 34 password, 35 card;
'                                        verso 1/2 entrata/uscita, 4/5 straordinario
'   [CAMPANELLE]
'   Squilli=<n>
'   <posizione 0-23>;<valida 0/1>;<HH:mm>
'
' Behaviour: FK_LoadGeneralLogData(h, 1) loads only the [LOG] lines after LogLetti; when
' FK_GetGeneralLogData has handed over the last of them, LogLetti moves to the end and is written back.
' FK_LoadGeneralLogData(h, 0) loads every line and leaves the mark alone.
' FK_GetDeviceStatus indexes: 3 users, 4 fingerprints, 6 new log lines, 8 all log lines,
' 9 passwords and cards.
' Results: cnsRisultatoOK 1; cnsRisultatoKO 0 (no such handle, or refused); cnsAddressOutOfRange at
' the end of the loaded log (and for an enroll entry the user lacks); NessunUtente at the end of the
' user-id list and for an enroll number with no user; PasswordScaduta is declared for the callers'
' comparison and never returned.
' FK_PutEnrollData keeps the data until FK_SaveEnrollData; a password or card 0, or an empty
' fingerprint, is refused. FK_SetUserName adds the user when missing. The licence number and the
' timeouts are not checked.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Public Module FKDevice

    Public Const cnsRisultatoOK As Integer = 1
    Public Const cnsRisultatoKO As Integer = 0
    Public Const cnsAddressOutOfRange As Integer = -2
    Public Const NessunUtente As Integer = -3
    Public Const PasswordScaduta As Integer = -4
    Public Const cnsAbilitazionePW As Integer = 10
    Public Const cnsAbilitazioneCarta As Integer = 11

    Private Const NessunaRisposta As Integer = -1
    Private Const FormatoData As String = "yyyy-MM-dd HH:mm:ss"

    Private Class EnrollTerminale
        Public Numero As Integer
        Public Backup As Integer
        Public Dato() As Byte
        Public Valore As Integer
        Public Privilegio As Integer
    End Class

    Private Class UtenteTerminale
        Public Numero As Integer
        Public Privilegio As Integer
        Public Abilitato As Integer = 1
        Public Nome As String = ""
    End Class

    Private Class LogTerminale
        Public Numero As Integer
        Public Verifica As Integer
        Public Verso As Integer
        Public DataOra As Date
    End Class

    Private Class Terminale
        Public Percorso As String
        Public Info As New List(Of String())
        Public Orologio As New List(Of String())
        Public Utenti As New SortedDictionary(Of Integer, UtenteTerminale)
        Public Enroll As New List(Of EnrollTerminale)
        Public Log As New List(Of LogTerminale)
        Public Squilli As Integer
        Public Campanelle(23, 2) As Byte
        ' stato della connessione
        Public Abilitato As Boolean = True
        Public LogCaricato As List(Of LogTerminale)
        Public LogPosizione As Integer
        Public LogNuoveFine As Integer = -1
        Public ElencoID As List(Of EnrollTerminale)
        Public ElencoPosizione As Integer
        Public EnrollInSospeso As New List(Of EnrollTerminale)

        Public Function InfoLeggi(chiave As String) As String
            For Each v In Info
                If String.Equals(v(0), chiave, StringComparison.OrdinalIgnoreCase) Then Return v(1)
            Next
            Return Nothing
        End Function

        Public Sub InfoScrivi(chiave As String, valore As String)
            For Each v In Info
                If String.Equals(v(0), chiave, StringComparison.OrdinalIgnoreCase) Then v(1) = valore : Return
            Next
            Info.Add(New String() {chiave, valore})
        End Sub

        Public ReadOnly Property LogLetti As Integer
            Get
                Return Math.Min(Math.Max(CInt(Val(InfoLeggi("LogLetti"))), 0), Log.Count)
            End Get
        End Property

        Public Function Utente(numero As Integer) As UtenteTerminale
            If Not Utenti.ContainsKey(numero) Then Utenti(numero) = New UtenteTerminale With {.Numero = numero}
            Return Utenti(numero)
        End Function
    End Class

    Private ReadOnly Connessioni As New Dictionary(Of Integer, Terminale)
    Private UltimoHandle As Integer = 0

    ''' <summary>Percorso del file del terminale con il numero macchina dato.</summary>
    Private Function PercorsoTerminale(ByVal vnMachineNumber As Integer) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FK_Terminale_" & vnMachineNumber.ToString(CultureInfo.InvariantCulture) & ".txt")
    End Function

    Private Function DataLeggi(testo As String) As Date
        Return Date.ParseExact(testo.Trim, FormatoData, CultureInfo.InvariantCulture)
    End Function

    Private Function Carica(percorso As String) As Terminale
        Dim t As New Terminale With {.Percorso = percorso}
        Dim sezione As String = ""
        For Each riga As String In File.ReadAllLines(percorso, Encoding.UTF8)
            Dim r As String = riga.Trim
            If r = "" OrElse r.StartsWith("#") Then Continue For
            If r.StartsWith("[") AndAlso r.EndsWith("]") Then
                sezione = r.Substring(1, r.Length - 2).ToUpperInvariant
                Continue For
            End If
            Select Case sezione
                Case "INFO", "OROLOGIO"
                    Dim p As Integer = r.IndexOf("="c)
                    If p < 0 Then Continue For
                    Dim coppia As String() = {r.Substring(0, p).Trim, r.Substring(p + 1).Trim}
                    If sezione = "INFO" Then t.Info.Add(coppia) Else t.Orologio.Add(coppia)
                Case "UTENTI"
                    Dim c As String() = r.Split(New Char() {";"c}, 4)
                    Dim u As UtenteTerminale = t.Utente(CInt(c(0)))
                    u.Privilegio = CInt(c(1))
                    u.Abilitato = CInt(c(2))
                    u.Nome = If(c.Length > 3, c(3), "")
                Case "ENROLL"
                    Dim c As String() = r.Split(";"c)
                    Dim e As New EnrollTerminale With {.Numero = CInt(c(0)), .Backup = CInt(c(1))}
                    If e.Backup < cnsAbilitazionePW Then e.Dato = Convert.FromBase64String(c(2)) Else e.Valore = CInt(c(2))
                    t.Enroll.Add(e)
                Case "LOG"
                    Dim c As String() = r.Split(";"c)
                    t.Log.Add(New LogTerminale With {.Numero = CInt(c(0)), .Verifica = CInt(c(1)), .Verso = CInt(c(2)), .DataOra = DataLeggi(c(3))})
                Case "CAMPANELLE"
                    If r.StartsWith("Squilli", StringComparison.OrdinalIgnoreCase) Then
                        t.Squilli = CInt(r.Substring(r.IndexOf("="c) + 1))
                    Else
                        Dim c As String() = r.Split(";"c)
                        Dim pos As Integer = CInt(c(0))
                        Dim ora As String() = c(2).Split(":"c)
                        t.Campanelle(pos, 0) = CByte(c(1))
                        t.Campanelle(pos, 1) = CByte(ora(0))
                        t.Campanelle(pos, 2) = CByte(ora(1))
                    End If
            End Select
        Next
        Return t
    End Function

    Private Sub Salva(t As Terminale)
        Dim sb As New StringBuilder
        sb.AppendLine("# Terminale di rilevazione presenze simulato (formato descritto in stubs/FKDevice.vb)")
        sb.AppendLine("[INFO]")
        For Each v In t.Info
            sb.AppendLine(v(0) & "=" & v(1))
        Next
        sb.AppendLine("[OROLOGIO]")
        For Each v In t.Orologio
            sb.AppendLine(v(0) & "=" & v(1))
        Next
        sb.AppendLine("[UTENTI]")
        For Each u In t.Utenti.Values
            sb.AppendLine(String.Join(";", u.Numero, u.Privilegio, u.Abilitato, u.Nome))
        Next
        sb.AppendLine("[ENROLL]")
        For Each e In t.Enroll
            sb.AppendLine(String.Join(";", e.Numero, e.Backup, If(e.Backup < cnsAbilitazionePW, Convert.ToBase64String(e.Dato), e.Valore.ToString(CultureInfo.InvariantCulture))))
        Next
        sb.AppendLine("[LOG]")
        For Each l In t.Log
            sb.AppendLine(String.Join(";", l.Numero, l.Verifica, l.Verso, l.DataOra.ToString(FormatoData, CultureInfo.InvariantCulture)))
        Next
        sb.AppendLine("[CAMPANELLE]")
        sb.AppendLine("Squilli=" & t.Squilli)
        For pos As Integer = 0 To 23
            If t.Campanelle(pos, 0) <> 0 OrElse t.Campanelle(pos, 1) <> 0 OrElse t.Campanelle(pos, 2) <> 0 Then
                sb.AppendLine(String.Format("{0};{1};{2:00}:{3:00}", pos, t.Campanelle(pos, 0), t.Campanelle(pos, 1), t.Campanelle(pos, 2)))
            End If
        Next
        File.WriteAllText(t.Percorso, sb.ToString, New UTF8Encoding(False))
    End Sub

    Private Function Connetti(vnMachineNumber As Integer, Optional ip As String = Nothing, Optional porta As Integer = 0, Optional password As Integer = 0) As Integer
        Try
            Dim percorso As String = PercorsoTerminale(vnMachineNumber)
            If Not File.Exists(percorso) Then Return NessunaRisposta
            Dim t As Terminale = Carica(percorso)
            If ip IsNot Nothing Then
                Dim ipTerminale As String = t.InfoLeggi("IndirizzoIP")
                Dim portaTerminale As String = t.InfoLeggi("Porta")
                Dim pwTerminale As String = t.InfoLeggi("PasswordRete")
                If Not String.IsNullOrEmpty(ipTerminale) AndAlso ipTerminale <> ip.Trim Then Return NessunaRisposta
                If Not String.IsNullOrEmpty(portaTerminale) AndAlso CInt(portaTerminale) <> porta Then Return NessunaRisposta
                If Val(pwTerminale) <> 0 AndAlso CInt(Val(pwTerminale)) <> password Then Return NessunaRisposta
            End If
            SyncLock Connessioni
                UltimoHandle += 1
                Connessioni(UltimoHandle) = t
                Return UltimoHandle
            End SyncLock
        Catch ex As Exception
            Return NessunaRisposta
        End Try
    End Function

    Private Function Trova(h As Integer) As Terminale
        SyncLock Connessioni
            Dim t As Terminale = Nothing
            Connessioni.TryGetValue(h, t)
            Return t
        End SyncLock
    End Function

    Public Function FK_ConnectUSB(ByVal vnMachineNumber As Integer, ByVal vnLicense As Long) As Integer
        Return Connetti(vnMachineNumber)
    End Function

    Public Function FK_ConnectComm(ByVal vnMachineNumber As Integer, ByVal vnCommPort As Integer, ByVal vnCommBaudrate As Integer, ByVal vpszLogicalAddress As String, ByVal vnComKey As Long, ByVal vnLicense As Long, ByVal vnTimeOut As Long) As Integer
        Return Connetti(vnMachineNumber)
    End Function

    Public Function FK_ConnectNet(ByVal vnMachineNumber As Integer, ByVal vpszIPAddress As String, ByVal vnNetPort As Integer, ByVal vnTimeOut As Long, ByVal vnProtocolType As Long, ByVal vnNetPassword As Integer, ByVal vnLicense As Long) As Integer
        Return Connetti(vnMachineNumber, If(vpszIPAddress, ""), vnNetPort, vnNetPassword)
    End Function

    Public Sub FK_DisConnect(ByVal vnHandle As Integer)
        SyncLock Connessioni
            Connessioni.Remove(vnHandle)
        End SyncLock
    End Sub

    Public Function FK_EnableDevice(ByVal vnHandle As Integer, ByVal vnEnableFlag As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        t.Abilitato = (vnEnableFlag <> 0)
        Return cnsRisultatoOK
    End Function

    Public Function FK_GetProductData(ByVal vnHandle As Integer, ByVal vnDataIndex As Integer, ByRef vpszData As String) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing OrElse vnDataIndex <> 1 Then Return cnsRisultatoKO
        Dim matricola As String = t.InfoLeggi("Matricola")
        If String.IsNullOrEmpty(matricola) Then Return cnsRisultatoKO
        vpszData = matricola
        Return cnsRisultatoOK
    End Function

    Public Function FK_SetDeviceTime(ByVal vnHandle As Integer, ByVal vdwDateTime As Date) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        t.Orologio.Clear()
        t.Orologio.Add(New String() {"DataOra", vdwDateTime.ToString(FormatoData, CultureInfo.InvariantCulture)})
        t.Orologio.Add(New String() {"ImpostataIl", Now.ToString(FormatoData, CultureInfo.InvariantCulture)})
        Salva(t)
        Return cnsRisultatoOK
    End Function

    Public Function FK_GetDeviceStatus(ByVal vnHandle As Integer, ByVal vnStatusIndex As Integer, ByRef vnValue As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        Select Case vnStatusIndex
            Case 3
                vnValue = t.Utenti.Count
            Case 4
                vnValue = t.Enroll.FindAll(Function(e) e.Backup < cnsAbilitazionePW).Count
            Case 6
                vnValue = t.Log.Count - t.LogLetti
            Case 8
                vnValue = t.Log.Count
            Case 9
                vnValue = t.Enroll.FindAll(Function(e) e.Backup >= cnsAbilitazionePW).Count
            Case Else
                Return cnsRisultatoKO
        End Select
        Return cnsRisultatoOK
    End Function

    Public Function FK_LoadGeneralLogData(ByVal vnHandle As Integer, ByVal vnReadMark As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        Dim inizio As Integer = If(vnReadMark <> 0, t.LogLetti, 0)
        t.LogCaricato = t.Log.GetRange(inizio, t.Log.Count - inizio)
        t.LogPosizione = 0
        t.LogNuoveFine = If(vnReadMark <> 0, t.Log.Count, -1)
        Return cnsRisultatoOK
    End Function

    Public Function FK_USBLoadGeneralLogDataFromFile(ByVal vnHandle As Integer, ByVal vpszFileName As String) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing OrElse String.IsNullOrEmpty(vpszFileName) OrElse Not File.Exists(vpszFileName) Then Return cnsRisultatoKO
        Try
            t.LogCaricato = Carica(vpszFileName).Log
        Catch ex As Exception
            Return cnsRisultatoKO
        End Try
        t.LogPosizione = 0
        t.LogNuoveFine = -1
        Return cnsRisultatoOK
    End Function

    Public Function FK_GetGeneralLogData(ByVal vnHandle As Integer, ByRef vnEnrollNumber As Integer, ByRef vnVerifyMode As Integer, ByRef vnInOutMode As Integer, ByRef vdwDateTime As Date) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing OrElse t.LogCaricato Is Nothing Then Return cnsRisultatoKO
        If t.LogPosizione >= t.LogCaricato.Count Then
            If t.LogNuoveFine >= 0 Then
                t.InfoScrivi("LogLetti", t.LogNuoveFine.ToString(CultureInfo.InvariantCulture))
                t.LogNuoveFine = -1
                Salva(t)
            End If
            Return cnsAddressOutOfRange
        End If
        Dim l As LogTerminale = t.LogCaricato(t.LogPosizione)
        t.LogPosizione += 1
        vnEnrollNumber = l.Numero
        vnVerifyMode = l.Verifica
        vnInOutMode = l.Verso
        vdwDateTime = l.DataOra
        Return cnsRisultatoOK
    End Function

    Public Function FK_ReadAllUserID(ByVal vnHandle As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        t.ElencoID = New List(Of EnrollTerminale)(t.Enroll)
        t.ElencoID.Sort(Function(a, b) If(a.Numero <> b.Numero, a.Numero.CompareTo(b.Numero), a.Backup.CompareTo(b.Backup)))
        t.ElencoPosizione = 0
        Return cnsRisultatoOK
    End Function

    Public Function FK_GetAllUserID(ByVal vnHandle As Integer, ByRef vnEnrollNumber As Integer, ByRef vnBackupNumber As Integer, ByRef vnPrivilege As Integer, ByRef vnEnableFlag As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        If t.ElencoID Is Nothing OrElse t.ElencoPosizione >= t.ElencoID.Count Then Return NessunUtente
        Dim e As EnrollTerminale = t.ElencoID(t.ElencoPosizione)
        t.ElencoPosizione += 1
        Dim u As UtenteTerminale = t.Utente(e.Numero)
        vnEnrollNumber = e.Numero
        vnBackupNumber = e.Backup
        vnPrivilege = u.Privilegio
        vnEnableFlag = u.Abilitato
        Return cnsRisultatoOK
    End Function

    Public Function FK_GetEnrollData(ByVal vnHandle As Integer, ByVal vnEnrollNumber As Integer, ByRef vnBackupNumber As Integer, ByRef vnMachinePrivilege As Integer, ByRef vbytEnrollData() As Byte, ByRef vnPassWord As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        Dim n As Integer = vnBackupNumber
        Dim e As EnrollTerminale = t.Enroll.Find(Function(x) x.Numero = vnEnrollNumber AndAlso x.Backup = n)
        If e Is Nothing Then Return If(t.Utenti.ContainsKey(vnEnrollNumber), cnsAddressOutOfRange, NessunUtente)
        vnMachinePrivilege = t.Utente(vnEnrollNumber).Privilegio
        If e.Backup < cnsAbilitazionePW Then
            If vbytEnrollData Is Nothing OrElse vbytEnrollData.Length < e.Dato.Length Then
                vbytEnrollData = New Byte(e.Dato.Length - 1) {}
            Else
                Array.Clear(vbytEnrollData, 0, vbytEnrollData.Length)
            End If
            Array.Copy(e.Dato, vbytEnrollData, e.Dato.Length)
            vnPassWord = e.Dato.Length
        Else
            vnPassWord = e.Valore
        End If
        Return cnsRisultatoOK
    End Function

    Public Function FK_PutEnrollData(ByVal vnHandle As Integer, ByVal vnEnrollNumber As Integer, ByVal vnBackupNumber As Integer, ByVal vnMachinePrivilege As Integer, ByVal vbytEnrollData() As Byte, ByVal vnPassWord As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing OrElse vnBackupNumber < 0 OrElse vnBackupNumber > cnsAbilitazioneCarta Then Return cnsRisultatoKO
        Dim e As New EnrollTerminale With {.Numero = vnEnrollNumber, .Backup = vnBackupNumber, .Privilegio = vnMachinePrivilege}
        If vnBackupNumber < cnsAbilitazionePW Then
            If vbytEnrollData Is Nothing Then Return cnsRisultatoKO
            Dim fine As Integer = vbytEnrollData.Length
            While fine > 0 AndAlso vbytEnrollData(fine - 1) = 0
                fine -= 1
            End While
            If fine = 0 Then Return cnsRisultatoKO
            e.Dato = New Byte(fine - 1) {}
            Array.Copy(vbytEnrollData, e.Dato, fine)
        Else
            If vnPassWord <= 0 Then Return cnsRisultatoKO
            e.Dato = New Byte() {}
            e.Valore = vnPassWord
        End If
        t.EnrollInSospeso.Add(e)
        Return cnsRisultatoOK
    End Function

    Public Function FK_SaveEnrollData(ByVal vnHandle As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        For Each e In t.EnrollInSospeso
            t.Utente(e.Numero).Privilegio = e.Privilegio
            t.Enroll.RemoveAll(Function(x) x.Numero = e.Numero AndAlso x.Backup = e.Backup)
            t.Enroll.Add(e)
        Next
        t.EnrollInSospeso.Clear()
        Salva(t)
        Return cnsRisultatoOK
    End Function

    Public Function FK_DeleteEnrollData(ByVal vnHandle As Integer, ByVal vnEnrollNumber As Integer, ByVal vnBackupNumber As Integer) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        If t.Enroll.RemoveAll(Function(x) x.Numero = vnEnrollNumber AndAlso x.Backup = vnBackupNumber) = 0 Then Return cnsAddressOutOfRange
        Salva(t)
        Return cnsRisultatoOK
    End Function

    Public Function FK_GetUserName(ByVal vnHandle As Integer, ByVal vnEnrollNumber As Integer, ByRef vstrUserName As String) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        If Not t.Utenti.ContainsKey(vnEnrollNumber) Then Return NessunUtente
        vstrUserName = t.Utenti(vnEnrollNumber).Nome
        Return cnsRisultatoOK
    End Function

    Public Function FK_SetUserName(ByVal vnHandle As Integer, ByVal vnEnrollNumber As Integer, ByVal vstrUserName As String) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing Then Return cnsRisultatoKO
        t.Utente(vnEnrollNumber).Nome = If(vstrUserName, "").Trim
        Salva(t)
        Return cnsRisultatoOK
    End Function

    ''' <summary>Come FK_SetUserName; gli altri sette valori non sono gestiti dal terminale simulato.</summary>
    Public Function FK_SetUserInfo(ByVal vnHandle As Integer, ByVal vnEnrollNumber As Integer, ByVal vstrUserName As String, ByVal vnInfo1 As Integer, ByVal vnInfo2 As Integer, ByVal vnInfo3 As Integer, ByVal vnInfo4 As Integer, ByVal vnInfo5 As Integer, ByVal vnInfo6 As Integer, ByVal vnInfo7 As Integer) As Integer
        Return FK_SetUserName(vnHandle, vnEnrollNumber, vstrUserName)
    End Function

    Public Function FK_GetBellTime(ByVal vnHandle As Integer, ByRef vnBellCount As Integer, ByVal vbytBellInfo() As Byte) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing OrElse vbytBellInfo Is Nothing OrElse vbytBellInfo.Length < 72 Then Return cnsRisultatoKO
        vnBellCount = t.Squilli
        For pos As Integer = 0 To 23
            vbytBellInfo(pos) = t.Campanelle(pos, 0)
            vbytBellInfo(24 + pos) = t.Campanelle(pos, 1)
            vbytBellInfo(48 + pos) = t.Campanelle(pos, 2)
        Next
        Return cnsRisultatoOK
    End Function

    Public Function FK_SetBellTime(ByVal vnHandle As Integer, ByVal vnBellCount As Integer, ByVal vbytBellInfo() As Byte) As Integer
        Dim t As Terminale = Trova(vnHandle)
        If t Is Nothing OrElse vbytBellInfo Is Nothing OrElse vbytBellInfo.Length < 72 Then Return cnsRisultatoKO
        t.Squilli = vnBellCount
        For pos As Integer = 0 To 23
            t.Campanelle(pos, 0) = vbytBellInfo(pos)
            t.Campanelle(pos, 1) = vbytBellInfo(24 + pos)
            t.Campanelle(pos, 2) = vbytBellInfo(48 + pos)
        Next
        Salva(t)
        Return cnsRisultatoOK
    End Function

    ''' <summary>Il terminale simulato tiene password e carte come numeri: il dato è il numero stesso.</summary>
    Public Function CreatePassEnrollData(ByVal vnBackupNumber As Integer, ByVal vstrPassword As String, ByVal vnLength As Integer) As Long
        Dim testo As String = If(vstrPassword, "")
        If vnLength < testo.Length Then testo = testo.Substring(0, Math.Max(vnLength, 0))
        Return CLng(Val(testo))
    End Function

    Public Function PassDecrypt(ByVal vnPassWord As Integer) As String
        Return vnPassWord.ToString(CultureInfo.InvariantCulture)
    End Function

    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        Threading.Thread.Sleep(dwMilliseconds)
    End Sub

    <DllImport("kernel32", EntryPoint:="RtlZeroMemory")>
    Private Sub RtlZeroMemory(ByRef Destination As Byte, ByVal Length As IntPtr)
    End Sub

    <DllImport("libc", EntryPoint:="memset")>
    Private Function memset(ByRef Destination As Byte, ByVal Value As Integer, ByVal Length As IntPtr) As IntPtr
    End Function

    ''' <summary>Azzera Length byte a partire da Destination (kernel32 su Windows, libc altrove).</summary>
    Public Sub ZeroMemory(ByRef Destination As Byte, ByVal Length As Integer)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            RtlZeroMemory(Destination, New IntPtr(Length))
        Else
            memset(Destination, 0, New IntPtr(Length))
        End If
    End Sub

End Module
