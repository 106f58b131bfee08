Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Threading
Imports cytaVan

''' <summary>
''' Il servizio cloud sostituito dal server di prova (stubs/server) sugli indirizzi che il programma
''' sceglie con /ldb. Ogni prova registra una propria azienda (contratto scaduto) e la paga con la
''' propria chiamata di controllo quando serve il contratto attivo.
''' </summary>
Public Class ServerCloudProva
    Implements IDisposable

    Public ReadOnly Dati As String = Path.Combine(Path.GetTempPath(), "cytaVan_cloud_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _Server As Process
    Private ReadOnly _Uscita As String = Dati & ".out"

    Public Sub New()
        Directory.CreateDirectory(Dati)
        Dim bin As String = Path.GetDirectoryName(New Uri(GetType(ServerCloudProva).Assembly.CodeBase).LocalPath)
        Dim exe As String = Path.GetFullPath(Path.Combine(bin, "..", "..", "..", "..", "stubs", "server", "bin", Path.GetFileName(Path.GetDirectoryName(bin)), "net48", "server.exe"))
        ' L'uscita va in un file, così la pipe non si riempie.
        _Server = Process.Start(New ProcessStartInfo("sh", String.Format("-c 'exec mono ""{0}"" --dati ""{1}"" > ""{2}"" 2>&1'", exe, Dati, _Uscita)) With {.UseShellExecute = False})
        Dim limite As Date = Date.Now.AddSeconds(60)
        Do Until File.Exists(_Uscita) AndAlso File.ReadAllText(_Uscita).Contains("In ascolto")
            If _Server.HasExited OrElse Date.Now > limite Then Throw New Exception("server di prova non avviato: " & If(File.Exists(_Uscita), File.ReadAllText(_Uscita), ""))
            Thread.Sleep(200)
        Loop
    End Sub

    ''' <summary>Chiamata di controllo del server (/stub/azienda|..., /stub/paga|...).</summary>
    Public Sub Controllo(comando As String)
        Using w As New WebClient
            Assert.Equal("OK", w.DownloadString("http://localhost:44399/stub/" & comando))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            _Server.Kill()
            _Server.WaitForExit(10000)
        Catch
        End Try
        Directory.Delete(Dati, True)
        File.Delete(_Uscita)
    End Sub
End Class

Public Class CloudTests
    Implements IClassFixture(Of ServerCloudProva), IDisposable

    Private Shared ReadOnly Bin As String = Path.GetDirectoryName(New Uri(GetType(CloudTests).Assembly.CodeBase).LocalPath)
    Private ReadOnly _Server As ServerCloudProva
    Private ReadOnly _Cartella As String = Path.Combine(Path.GetTempPath(), "cytaVan_cloudp_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _Codice As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
    Private Const PIVA As String = "01234567890"
    Private ReadOnly _CulturaPrecedente As CultureInfo = Thread.CurrentThread.CurrentCulture

    Private Shared ReadOnly Timbrature As String() = {
        "0001,1,0000000007,ROSSI MARIO,15/12/2026,08:00:00,000033",
        "0002,4,0000000009,VERDI ANNA,15/12/2026,17:30:00,000035"}
    Private Const Inviate As String = "0001~0~0000000007~2026-12-15~08:00~000033⌂0002~1~0000000009~2026-12-15~17:30~000035"

    Shared Sub New()
        Application.DoEvents()
    End Sub

    Public Sub New(server As ServerCloudProva)
        _Server = server
        Directory.CreateDirectory(_Cartella)
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        _Server.Controllo(String.Format("azienda|{0}|{1}|Ditta di prova|0|1", _Codice, PIVA))
        ' I dati del contratto come li registra la pagina Cloud del backstage.
        File.WriteAllText(Path.Combine(Bin, "_cytaVan.xml"), String.Format(
            "<NewDataSet><Cloud><CodiceCliente>5</CodiceCliente><CodiceAzienda>{0}</CodiceAzienda><PIVA>{1}</PIVA>" &
            "<DataScadenza>01/01/1900</DataScadenza><DataScadenzaHash></DataScadenzaHash><Flag_Attivo>0</Flag_Attivo></Cloud></NewDataSet>", _Codice, PIVA))
        File.WriteAllLines(F("u.csv"), {"000007,ROSSI MARIO,42,1234,0,1,0", "000009,VERDI ANNA,43,,0,1,1"})
        File.WriteAllLines(F("p.csv"), Timbrature)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each nome In {Path.Combine(Bin, "_cytaVan.xml"), Path.Combine(Bin, "file_reg_ko.txt"), PercorsoBuffer}
            File.Delete(nome)
        Next
        For Each cartella In {Path.Combine(Bin, "Cloud"), Path.Combine(Application.StartupPath, "Cloud")}
            If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Next
        Directory.Delete(_Cartella, True)
        Thread.CurrentThread.CurrentCulture = _CulturaPrecedente
    End Sub

    Private Function F(nome As String) As String
        Return Path.Combine(_Cartella, nome)
    End Function

    Private Sub Esegui(parametri As String)
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(Bin, "cytaVan.exe") & """ /ldb " & parametri) With {
            .UseShellExecute = False, .WorkingDirectory = _Cartella, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("LANG") = "it_IT.UTF-8"
        Using p = Process.Start(psi)
            p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(120000), "cytaVan.exe " & parametri & " non termina")
        End Using
    End Sub

    ''' <summary>I file di timbrature ricevuti dal servizio per l'azienda della prova.</summary>
    Private Function Ricevute() As String()
        Dim cartella As String = Path.Combine(_Server.Dati, "presenze_" & _Codice)
        If Not Directory.Exists(cartella) Then Return {}
        Return Directory.GetFiles(cartella, "FileReg_*").Select(Function(f) File.ReadAllText(f)).ToArray
    End Function

    <Fact>
    Public Sub Collaboratori_AndataERitornoDalCloud()
        _Server.Controllo(String.Format("paga|{0}|{1}", _Codice, PIVA))
        Esegui("/uit=u.csv /uec")
        Esegui("/uic /uet=out.csv")
        Assert.Equal(File.ReadAllLines(F("u.csv")), File.ReadAllLines(F("out.csv")))
    End Sub

    <Fact>
    Public Sub Presenze_InviateAlCloud()
        _Server.Controllo(String.Format("paga|{0}|{1}", _Codice, PIVA))
        ' Senza collaboratori sul cloud la tabella del personale non è configurata: nessun invio.
        Esegui("/pit=p.csv /pec")
        Assert.Empty(Ricevute())
        Esegui("/uit=u.csv /uec /pit=p.csv /pec")
        Assert.Equal({Inviate}, Ricevute())
        ' La copia locale in Cloud\Send ha gli stessi record, uno per riga.
        Dim locale As String = Directory.GetFiles(Path.Combine(Bin, "Cloud", "Send"), "FileReg_" & _Codice & "_*.txt").OrderBy(Function(n) n).Last
        Assert.Equal(Inviate.Split("⌂"c), File.ReadAllLines(locale))
    End Sub

    <Fact>
    Public Sub ContrattoScaduto_RifiutaOgniInvio()
        Esegui("/uit=u.csv /uec /pit=p.csv /pec")
        Assert.False(File.Exists(Path.Combine(_Server.Dati, "utenti_" & _Codice & ".txt")))
        Assert.Empty(Ricevute())
    End Sub

    <Fact>
    Public Sub ServizioIrraggiungibile_TimbratureNelBufferEInviateDopo()
        CommandLine = True
        OnlyNew = True
        Programma.DatiCloud.CodiceAzienda = _Codice
        Programma.DatiCloud.PIVA = PIVA
        timbrate = New List(Of ipsTimbrate) From {
            New ipsTimbrate With {.Dispositivo = 1, .InOut = 1, .CardID = 7, .Nome = "ROSSI MARIO", .Data = #12/15/2026 8:00:00 AM#, .ora = #12/15/2026 8:00:00 AM#, .Verifica = 33},
            New ipsTimbrate With {.Dispositivo = 2, .InOut = 4, .CardID = 9, .Nome = "VERDI ANNA", .Data = #12/15/2026 5:30:00 PM#, .ora = #12/15/2026 5:30:00 PM#, .Verifica = 35}}
        Try
            _URICLOUD = "https://localhost:9/api/ak"
            presenze_exportCloud(False)
            Assert.True(File.Exists(PercorsoBuffer))
            Assert.False(FileReportDownload().Esito)
            _Server.Controllo(String.Format("paga|{0}|{1}", _Codice, PIVA))
            Esegui("/uit=u.csv /uec")
            _URICLOUD = "https://localhost:44399/api/ak"
            ' Un invio interrotto lascia le timbrature nel buffer e non risulta riuscito.
            _Server.Controllo("interrompi|1")
            timbrate = New List(Of ipsTimbrate)
            Assert.False(presenze_exportCloud(False).Esito)
            Assert.True(File.Exists(PercorsoBuffer))
            _Server.Controllo("interrompi|0")
            timbrate = New List(Of ipsTimbrate)
            presenze_exportCloud(False)
            Assert.Equal({Inviate}, Ricevute())
            Assert.False(File.Exists(PercorsoBuffer))
        Finally
            _Server.Controllo("interrompi|0")
            OnlyNew = False
            CommandLine = False
        End Try
    End Sub

    <Fact>
    Public Sub Finestra_PaginaCloudEPulsanti()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        Dim bv = Global.cytaVan.My.MyProject.Forms.backstageView_info
        _URICLOUD = "https://localhost:44399/api/ak"
        Using r As New Risponditore
            RegistrazioneAzienda.listaDispositivi = New List(Of ipsDevice)
            ConfigurazioneIniziale()
            utenti_importTXT(mp.Collaboratori, F("u.csv"))
            presenze_importTXT(mp.Presenze, F("p.csv"))
            mp.Show()
            ' File > Cloud: codici dell'azienda, poi Registra.
            mp.RibbonMenu.ShowApplicationButtonContentControl()
            bv.BackStageControl.SelectedTab = bv.bvtCloud
            bv.Cloud_CodiceAzienda.Text = _Codice
            bv.Cloud_CodiceCliente.Value = 5
            bv.Cloud_PIVA.Text = PIVA
            ' Contratto scaduto: gruppi cloud disabilitati, nessun invio.
            bv.btnCloud_Registra.PerformClick()
            ' Il pannello informazioni si ricarica quando la finestra torna attiva (Activated).
            mp.Lista_CaricaInfo()
            Assert.Contains("Cod. Azienda:" & _Codice, mp.Lista.Items.Cast(Of Object).Select(Function(o) o.ToString))
            Assert.Contains("Servizio Attivo: No", mp.Lista.Items.Cast(Of Object).Select(Function(o) o.ToString))
            Assert.False(mp.grpCloud_Utenti.Enabled)
            mp.btnUser_EsportaCloud.PerformClick()
            Assert.False(File.Exists(Path.Combine(_Server.Dati, "utenti_" & _Codice & ".txt")))
            ' Pagato: la registrazione lo rileva e i gruppi si abilitano.
            _Server.Controllo(String.Format("paga|{0}|{1}", _Codice, PIVA))
            bv.btnCloud_Registra.PerformClick()
            mp.Lista_CaricaInfo()
            Assert.Contains("Servizio Attivo: Si", mp.Lista.Items.Cast(Of Object).Select(Function(o) o.ToString))
            Assert.True(mp.grpCloud_Utenti.Enabled AndAlso mp.grpCloud_Timbrate.Enabled)
            bv.btnCloud_Test.PerformClick()
            Assert.Contains("Ragione Sociale: Ditta di prova", bv.listaCloud.Items.Cast(Of Object).Select(Function(o) o.ToString))
            mp.btnUser_EsportaCloud.PerformClick()
            Assert.Equal(2, File.ReadAllLines(Path.Combine(_Server.Dati, "utenti_" & _Codice & ".txt")).Length)
            ' Se la copia locale in Cloud\Send non si può creare, l'invio lo dice.
            Dim cloud = Path.Combine(Application.StartupPath, "Cloud")
            If Directory.Exists(cloud) Then Directory.Move(cloud, cloud & ".prova")
            File.WriteAllText(cloud, "")
            Try
                mp.btnRecPresenze_EsportaCloud.PerformClick()
            Finally
                File.Delete(cloud)
                If Directory.Exists(cloud & ".prova") Then Directory.Move(cloud & ".prova", cloud)
            End Try
            Assert.Equal("Errore durante la trasmissione dei dati al server in cloud.", r.Messaggi.Last)
            mp.btnRecPresenze_EsportaCloud.PerformClick()
            Assert.Equal({Inviate}, Ricevute())
            mp.btnUser_ImportaCloud.PerformClick()
            Assert.Equal("VERDI ANNA", mp.Collaboratori.GetText(2, 2))
            bv.btnCloud_CancellaRegistrazione.PerformClick()
            Assert.Equal("", Programma.DatiCloud.CodiceAzienda)
            mp.RibbonMenu.HideApplicationButtonContentControl()
            mp.Close()
        End Using
    End Sub
End Class
