Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports cytaVan
Imports NPOI.HSSF.UserModel

''' <summary>
''' File di presenze, collaboratori e riepilogo. I parametri della linea di comando si provano
''' lanciando il programma con essi, come li lancia un file batch di CreaBatch; i salvataggi e le
''' aperture della finestra principale premendo i pulsanti della barra, con la finestra del file a
''' cui risponde la classe Risponditore (cmDialog_Save / cmDialog_Load). Cultura italiana come il
''' programma.
''' </summary>
Public Class FileTests
    Implements IDisposable

    ' La cartella di tests.dll e di cytaVan.exe (CodeBase: xunit carica tests.dll da una copia).
    Private Shared ReadOnly Bin As String = Path.GetDirectoryName(New Uri(GetType(FileTests).Assembly.CodeBase).LocalPath)
    Private ReadOnly _Cartella As String = Path.Combine(Path.GetTempPath(), "cytaVan_file_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _CulturaPrecedente As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly _FileProgramma As String() = {"_cytaVan.xml", "_cytaVan_Config.xml", "file_reg_ko.txt", "utenti.csv"}

    ' Tre timbrature nel tracciato CSV del programma: Mario entra e esce, Anna entra soltanto.
    Private Shared ReadOnly Timbrature As String() = {
        "0001,1,0000000007,ROSSI MARIO,15/12/2026,08:00:00,000033",
        "0001,4,0000000007,ROSSI MARIO,15/12/2026,12:30:00,000033",
        "0002,2,0000000009,VERDI ANNA,15/12/2026,09:15:00,000035"}

    Private Shared ReadOnly Collaboratori As String() = {
        "000007,ROSSI MARIO,42,1234,0,1,0",
        "000009,VERDI ANNA,43,,0,1,1"}

    ' Tiene questo processo sul display di Xvfb tra un lancio del programma e l'altro: Xvfb si
    ' azzera, e rifiuta i nuovi client, ogni volta che il suo ultimo client se ne va.
    Shared Sub New()
        Application.DoEvents()
    End Sub

    Public Sub New()
        Directory.CreateDirectory(_Cartella)
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        For Each nome In _FileProgramma
            File.Delete(Path.Combine(Bin, nome))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each nome In _FileProgramma.Concat({"_cytaVan_Presenze.xml", "_cytaVan_Utenti.xml"})
            File.Delete(Path.Combine(Bin, nome))
            File.Delete(Path.Combine(Application.StartupPath, nome))
        Next
        Directory.Delete(_Cartella, True)
        Thread.CurrentThread.CurrentCulture = _CulturaPrecedente
    End Sub

    Private Function F(ByVal nome As String) As String
        Return Path.Combine(_Cartella, nome)
    End Function

    Private Function Scrivi(ByVal nome As String, ByVal righe As String()) As String
        File.WriteAllLines(F(nome), righe)
        Return F(nome)
    End Function

    ''' <summary>Lancia cytaVan.exe con i parametri dati e ne attende la fine.</summary>
    Private Sub Esegui(ByVal parametri As String)
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(Bin, "cytaVan.exe") & """ " & parametri) With {
            .UseShellExecute = False, .WorkingDirectory = _Cartella}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("LANG") = "it_IT.UTF-8"
        Using p = Process.Start(psi)
            Assert.True(p.WaitForExit(120000), "cytaVan.exe " & parametri & " non termina")
        End Using
    End Sub

    ''' <summary>Esegue l'azione con una cartella al posto del file, che così non si può scrivere.</summary>
    Private Shared Sub NonScrivibile(ByVal nome As String, ByVal azione As Action)
        File.Delete(nome)
        Directory.CreateDirectory(nome)
        Try
            azione()
        Finally
            Directory.Delete(nome)
        End Try
    End Sub

    ''' <summary>Collaboratori e timbrature caricati come li carica l'apertura dei due CSV.</summary>
    Private Sub CaricaTimbrature()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        RegistrazioneAzienda.listaDispositivi = New List(Of ipsDevice)
        FiltroUtente = -1
        ConfigurazioneIniziale()
        ' Opzione "foglio per operatore": il file XLS lo scrive il foglio di lavoro (quello via OleDb
        ' chiede un componente di Windows).
        Programma.Opzioni.opz_XMLFoglioOperatore = 1
        utenti_importTXT(mp.Collaboratori, Scrivi("u.csv", Collaboratori))
        presenze_importTXT(mp.Presenze, Scrivi("in.csv", Timbrature))
    End Sub

    <Fact>
    Public Sub RigaComando_PresenzeCSV_EntranoEdEsconoUguali()
        ' Anche un ID oltre 32767: il tracciato ne ha 10 cifre.
        Dim righe = Timbrature.Concat({"0003,1,0000040000,NERI LUCA,15/12/2026,10:00:00,000034"}).ToArray
        Scrivi("in.csv", righe)
        Esegui("/pit=" & F("in.csv") & ",/pet=" & F("out.csv"))
        Assert.Equal(righe, File.ReadAllLines(F("out.csv")))
    End Sub

    <Fact>
    Public Sub RigaComando_CollaboratoriCSV_EntranoEdEsconoUguali()
        Scrivi("u.csv", Collaboratori)
        Esegui("/uit=" & F("u.csv") & ",/uet=" & F("u2.csv"))
        Assert.Equal(Collaboratori, File.ReadAllLines(F("u2.csv")))
    End Sub

    <Fact>
    Public Sub RigaComando_UetSenzaNomeFile_ScriveUtentiCsv_ELaCatenaProsegue()
        ' CreaBatch scrive /UET senza "=" quando non si sceglie il file.
        Scrivi("u.csv", Collaboratori)
        Scrivi("in.csv", Timbrature)
        Esegui("/uit=" & F("u.csv") & ",/uet,/pit=" & F("in.csv") & ",/pet=" & F("out.csv"))
        Assert.Equal(Collaboratori, File.ReadAllLines(Path.Combine(Bin, "utenti.csv")))
        Assert.Equal(Timbrature, File.ReadAllLines(F("out.csv")))
    End Sub

    <Fact>
    Public Sub RigaComando_PresenzeXML_UnaTableRowPerTimbratura()
        Scrivi("in.csv", Timbrature)
        Esegui("/pit=" & F("in.csv") & ",/pex=" & F("out.xml"))
        Dim doc As New XmlDocument
        doc.Load(F("out.xml"))
        Dim righe = doc.SelectNodes("/Table/TableRow")
        Assert.Equal(3, righe.Count)
        Dim valori = righe(2).ChildNodes.Cast(Of XmlNode).Select(Function(n) n.Name & "=" & n.InnerText)
        Assert.Equal({"Numero=3", "Dispositivo=0002 ", "Data=15/12/2026 ", "Ora=09:15 ", "Card_ID=0009 ",
                      "Nome=VERDI ANNA", "Tipo_Rilevazione=Badge", "Ingresso_Uscita=Ingresso 2"}, valori)
    End Sub

    <Theory>
    <InlineData("/pei", "0001 1 0000000007 15/12/2026 12:30 000033", 3)>
    <InlineData("/peb", "0001 4 0000000007 15/12/2026 12:30 000033", 6)>
    Public Sub RigaComando_PresenzeTestoFisso_PeiSovrascrive_PebAccoda(ByVal parametro As String, ByVal seconda As String, ByVal righe As Integer)
        Scrivi("in.csv", Timbrature)
        Esegui("/pit=" & F("in.csv") & "," & parametro & "=" & F("out.txt") & "," & parametro & "=" & F("out.txt"))
        Dim scritte = File.ReadAllLines(F("out.txt"))
        Assert.Equal(righe, scritte.Length)
        Assert.Equal(seconda, scritte(1))
    End Sub

    <Fact>
    Public Sub RigaComando_TracciatoPersonalizzato_OgniCampoComeIlSuoSegno()
        File.WriteAllText(Path.Combine(Bin, "_cytaVan_Config.xml"),
            "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Tracciati>" &
            "<Tracciato Codice=""T1"" Nome=""Prova""><Configurazione Formato=""0"" LarghezzaFissa=""0"">" &
            "dd/MM/yyyy;HH:mm:ss;d;H;r;RRR;n;NNN;i;IIIIII;v;VV;p;PPP</Configurazione>" &
            "<Separatori Campo="";"" Data=""/"" Ora="":"" Decimali="","" Migliaia="".""/>" &
            "<Valori><Verso Ingresso_01=""E"" Ingresso_02=""E2"" Uscita_01=""U"" Uscita_02=""U2""/>" &
            "<Timbrata Badge=""3"" Impronta=""1"" Password=""2""/></Valori></Tracciato></Tracciati>")
        Scrivi("in.csv", Timbrature)
        Esegui("/pit=" & F("in.csv") & ",/pep=T1|" & F("out.txt"))
        Assert.Equal({"15/12/2026;08:00:00;15;8;1;001;ROSSI MARIO;ROS;7;000007;E;E ;1;001;",
                      "15/12/2026;12:30:00;15;12;1;001;ROSSI MARIO;ROS;7;000007;U;U ;1;001;",
                      "15/12/2026;09:15:00;15;9;2;002;VERDI ANNA;VER;9;000009;E2;E2;3;003;"}, File.ReadAllLines(F("out.txt")))
    End Sub

    <Fact>
    Public Sub RigaComando_PresenzeXLS_UnFoglioPerCollaboratore()
        ' Opz006 = opz_XMLFoglioOperatore 1: il foglio di lavoro (un foglio per collaboratore).
        File.WriteAllText(Path.Combine(Bin, "_cytaVan.xml"),
            "<NewDataSet><Opzioni><Opz000>0</Opz000><Opz001>0</Opz001><Opz002>0</Opz002><Opz003>0</Opz003>" &
            "<Opz004>1</Opz004><Opz005>,</Opz005><Opz006>1</Opz006></Opzioni></NewDataSet>")
        ' Per prima una timbratura senza ID (0): va nel foglio di chi non è in anagrafica. Una barra
        ' nel nome, che Excel non vuole nel nome di un foglio, diventa "_".
        Scrivi("in.csv", {"0001,1,0000000000,,15/12/2026,07:00:00,000035"}.Concat(Timbrature).Concat({"0003,1,0000000011,NERI/LUCA,15/12/2026,10:00:00,000035"}).ToArray)
        Scrivi("u.csv", Collaboratori.Concat({"000011,NERI/LUCA,44,,0,1,0"}).ToArray)
        Esegui("/uit=" & F("u.csv") & ",/pit=" & F("in.csv") & ",/pee=" & F("out.xls"))
        Using fs As New FileStream(F("out.xls"), FileMode.Open, FileAccess.Read)
            Dim libro As New HSSFWorkbook(fs)
            Assert.Equal(4, libro.NumberOfSheets)
            Assert.Equal("NERI/LUCA", libro.GetSheet("(11) NERI_LUCA").GetRow(1).GetCell(5).StringCellValue)
            Assert.Equal("0000", libro.GetSheet("Utenti non anagrafati").GetRow(1).GetCell(4).StringCellValue)
            Dim mario = libro.GetSheet("(7) ROSSI MARIO")
            Assert.Equal("Progressivo", mario.GetRow(0).GetCell(0).StringCellValue)
            Assert.Equal("12:30:00", mario.GetRow(2).GetCell(3).StringCellValue)
            Assert.Equal(2, mario.LastRowNum)
            Assert.Equal("VERDI ANNA", libro.GetSheet("(9) VERDI ANNA").GetRow(1).GetCell(5).StringCellValue)
        End Using
    End Sub

    <Fact>
    Public Sub Finestra_PresenzeXLS_TimbraturaNascostaNonCambiaFoglio()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        CaricaTimbrature()
        ' Anna timbra di nuovo alle 17:00; la sua prima timbratura, nascosta, non si esporta.
        presenze_importTXT(mp.Presenze, Scrivi("in.csv", Timbrature.Concat({"0002,5,0000000009,VERDI ANNA,15/12/2026,17:00:00,000035"}).ToArray))
        mp.Presenze.rowHidden(3) = True
        Using u As New Risponditore(F("p.xls"))
            mp.btnPresenze_SaveXLS.PerformClick()
        End Using
        Using fs As New FileStream(F("p.xls"), FileMode.Open, FileAccess.Read)
            Dim libro As New HSSFWorkbook(fs)
            Assert.Equal(2, libro.GetSheet("(7) ROSSI MARIO").LastRowNum)
            Assert.Equal({"17:00:00", "VERDI ANNA"}, {3, 5}.Select(Function(c) libro.GetSheet("(9) VERDI ANNA").GetRow(1).GetCell(c).StringCellValue))
        End Using
    End Sub

    <Fact>
    Public Sub RigaComando_IlLogNonSovrascriveIlBufferKO()
        ' Le timbrature non inviate al cloud restano in file_reg_ko.txt fino al prossimo invio.
        Dim buffer = Path.Combine(Bin, "file_reg_ko.txt")
        Dim attesa = "0001|000001|0000000007|ROSSI MARIO|1|15/12/2026|08:00:00|33"
        File.WriteAllText(buffer, attesa & Environment.NewLine)
        Scrivi("in.csv", Timbrature)
        Esegui("/pit=" & F("in.csv") & ",/pet=" & F("out.csv"))
        Assert.Equal({attesa}, File.ReadAllLines(buffer))
    End Sub

    Private Shared Function Elenco() As List(Of String)
        Return timbrate.Select(Function(t) String.Join("|", t.Dispositivo, t.InOut, t.CardID, t.Nome, t.Data, t.ora.TimeOfDay, t.Verifica)).ToList
    End Function

    <Fact>
    Public Sub Finestra_PresenzeXML_SalvaERiapre()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        CaricaTimbrature()
        Dim prima = Elenco()
        Using u As New Risponditore(F("p.xml"), F("p.xml"))
            mp.btnPresenze_SaveXML.PerformClick()
            timbrate.Clear()
            mp.btnPresenze_OpenXML.PerformClick()
            Assert.Equal({"Operazione completata", "Operazione completata"}, u.Messaggi)
        End Using
        Assert.Equal(prima, Elenco())
        Assert.Equal("VERDI ANNA", mp.Presenze.GetText(6, 3))
    End Sub

    <Fact>
    Public Sub Finestra_CollaboratoriXML_SalvaERiapre()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        CaricaTimbrature()
        Using u As New Risponditore(F("u.xml"), F("u.xml"), F("u2.csv"))
            mp.btnUser_SaveXML.PerformClick()
            utenti.Clear()
            mp.btnUser_OpenXML.PerformClick()
            mp.btnUser_SaveTXT.PerformClick()
            ' Registra: se il file degli utenti non si può scrivere, lo dice.
            NonScrivibile(Path.Combine(Application.StartupPath, "_cytaVan_Utenti.xml"), Sub() mp.btnUser_Register.PerformClick())
            Assert.Contains("_cytaVan_Utenti.xml", u.Messaggi.Last)
        End Using
        Assert.Equal(Collaboratori, File.ReadAllLines(F("u2.csv")))
        Assert.Equal("VERDI ANNA", mp.Collaboratori.GetText(2, 2))
    End Sub

    <Fact>
    Public Sub Finestra_Riepilogo_GiornoDispariIncompleto_SalvatoInCSV_XML_XLS()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        CaricaTimbrature()
        Programma.Opzioni.opz_CSVChar = ";"
        ' Aggiorna: ore per persona e giorno dalle coppie di timbrature; Anna ne ha una sola.
        mp.btnRiepilogo_Aggiona.PerformClick()
        Assert.Equal({"15/12/2026", "7", "ROSSI MARIO", "4,5", "4,3", ""}, Enumerable.Range(1, 6).Select(Function(c) mp.RiepilogoPresenze.GetText(c, 1)))
        Assert.Equal("Dati incompleti", mp.RiepilogoPresenze.GetText(6, 2))
        Assert.Equal(2, Programma.ipsStat.NumeroGiorni)
        Assert.Equal(1, Programma.ipsStat.NumeroGiorniErrori)
        Using u As New Risponditore(F("r.csv"), F("r.xml"), F("r.xls"))
            mp.btnRiepilogo_SaveCSV.PerformClick()
            mp.btnRiepilogo_SaveXML.PerformClick()
            mp.btnRiepilogo_SalveXLS.PerformClick()
        End Using
        Assert.Equal({"15/12/2026;0000000007;ROSSI MARIO;4,5;4,3;False", "15/12/2026;0000000009;VERDI ANNA;0;0;True"},
                     File.ReadAllLines(F("r.csv")))
        Dim doc As New XmlDocument
        doc.Load(F("r.xml"))
        Assert.Equal("4,3", doc.SelectSingleNode("/NewDataSet/RiepilogoPresenze/Ore-60").InnerText)
        Using fs As New FileStream(F("r.xls"), FileMode.Open, FileAccess.Read)
            Dim anna = New HSSFWorkbook(fs).GetSheet("(9) VERDI ANNA")
            Assert.Equal({"15/12/2026", "0009", "VERDI ANNA", "0", "0"}, anna.GetRow(1).Cells.Select(Function(c) c.ToString))
        End Using
        ' Uscita di Mario alle 12:59:40: 4 ore e 59 minuti e 40 secondi fanno 5 ore, non 4,60.
        mp.Presenze.SetText(4, 2, "12:59:40")
        mp.btnRiepilogo_Aggiona.PerformClick()
        Assert.Equal("5", mp.RiepilogoPresenze.GetText(5, 1))
        ' Senza collaboratori i nomi restano quelli delle timbrature, in entrambe le griglie.
        utenti.Clear()
        _presenze_CaricaGriglia(mp.Presenze)
        mp.btnRiepilogo_Aggiona.PerformClick()
        Assert.Equal("VERDI ANNA", mp.Presenze.GetText(6, 3))
        Assert.Equal("VERDI ANNA", mp.RiepilogoPresenze.GetText(3, 2))
    End Sub

    <Fact>
    Public Sub Finestra_RiepilogoDiUnCollaboratoreDalNomeLungo()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        CaricaTimbrature()
        ' Filtro "Utente" sulla barra, poi Aggiorna: "ROSSI MARIO" supera i 10 caratteri.
        mp.cmbUtenti.EditValue = "0007 - ROSSI MARIO"
        mp.btnRiepilogo_Aggiona.PerformClick()
        Assert.Equal(1, mp.RiepilogoPresenze.MaxRows)
        Assert.Equal("4,5", mp.RiepilogoPresenze.GetText(4, 1))
    End Sub

    ''' <summary>Clic sul pulsante "+" di una cella della griglia (colonna e riga da 1).</summary>
    Private Shared Sub Premi(ByVal g As GARVAREN.milaBex, ByVal col As Integer, ByVal row As Integer)
        Dim vista = Risponditore.Controlli(g).OfType(Of DataGridView).First
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(vista, {New DataGridViewCellEventArgs(col - 1, row - 1)})
    End Sub

    ''' <summary>La voce di menu della barra con quel testo, ovunque stia.</summary>
    Private Shared Function Voce(ByVal finestra As Form, ByVal testo As String) As ToolStripItem
        Dim tutte As Func(Of ToolStripItemCollection, IEnumerable(Of ToolStripItem)) = Nothing
        tutte = Function(c) c.Cast(Of ToolStripItem).SelectMany(Function(v) {v}.Concat(If(TypeOf v Is ToolStripDropDownItem, tutte(DirectCast(v, ToolStripDropDownItem).DropDownItems), {})))
        Return Risponditore.Controlli(finestra).OfType(Of ToolStrip).SelectMany(Function(b) tutte(b.Items)).First(Function(v) v.Text = testo)
    End Function

    <Fact>
    Public Sub Finestra_TracciatoDallaTavolozza_SalvatoNelMenu_Esporta()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        Dim bv = Global.cytaVan.My.MyProject.Forms.backstageView_info
        CaricaTimbrature()
        TracciatiEsportazione.Clear()
        Using u As New Risponditore(F("t.txt"))
            mp.Show()
            ' File > Tracciati: nuovo tracciato, codice e nome, poi i "+" di dd MM yy HH mm I N v.
            mp.RibbonMenu.ShowApplicationButtonContentControl()
            bv.BackStageControl.SelectedTab = bv.bvtExport
            bv.btnAggiungiTracciato.PerformClick()
            bv.CodiceTracciato.Text = "T2"
            bv.NomeTraccitato.Text = "Paghe"
            bv.chkInserisciSeparatori.Checked = True
            For Each cella In {(7, 7), (7, 5), (4, 4), (7, 1), (7, 2), (7, 11), (7, 10), (4, 13)}
                Premi(bv.GrigliaCampi, cella.Item1, cella.Item2)
            Next
            Assert.Equal("dd/MM/yy HH:mm I N v", bv.Tracciato.Text)
            bv.btnRegistraTracciati.PerformClick()
            Dim config = Path.Combine(Application.StartupPath, "_cytaVan_Config.xml")
            Assert.Contains("Codice=""T2""", File.ReadAllText(config))
            ' Se il file non si può riscrivere, lo dice.
            NonScrivibile(config, Sub() bv.btnRegistraTracciati.PerformClick())
            mp.RibbonMenu.HideApplicationButtonContentControl()
            Voce(mp, "T2 - Paghe").PerformClick()
            mp.Close()
            Assert.Equal(3, u.Messaggi.Count)
            Assert.Contains("_cytaVan_Config.xml", u.Messaggi(1))
            Assert.Equal({"Operazione eseguita!", "Operazione completata"}, {u.Messaggi(0), u.Messaggi(2)})
        End Using
        Assert.Equal({"15/12/26 08:00 7 R 1 ", "15/12/26 12:30 7 R 4 ", "15/12/26 09:15 9 V 2 "}, File.ReadAllLines(F("t.txt")))
    End Sub

    <Fact>
    Public Sub Finestra_UscitaSalva_AvvioRicaricaPresenzeECollaboratori()
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        CaricaTimbrature()
        Programma.Opzioni.flag_Presenze_SalvaUscita = 1
        Programma.Opzioni.flag_Collaboratori_SalvaUscita = 1
        Dim prima = Elenco()
        mp.Show()
        ' Se le presenze non si possono salvare, l'uscita lo dice e si può restare.
        NonScrivibile(Path.Combine(Application.StartupPath, "_cytaVan_Presenze.xml"),
                      Sub()
                          Using u As New Risponditore
                              u.Risposte.Enqueue("No")
                              mp.Close()
                              Assert.StartsWith("Salvataggio non riuscito:", u.Messaggi.Single)
                          End Using
                      End Sub)
        Assert.True(mp.Visible)
        mp.Close()
        timbrate.Clear()
        utenti.Clear()
        ' Riavvio come in Main: configurazione, caricamenti che le opzioni chiedono, finestra.
        ConfigurazioneIniziale()
        Programma.Opzioni.flag_Presenze_CaricaAvvio = 1
        Dim nuova = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        If Programma.Opzioni.flag_Collaboratori_CaricaAvvio = 1 Then UtentiDisponibili_Carica()
        _importXML(nuova.Presenze, Path.Combine(Application.StartupPath, "_cytaVan_Presenze.xml"))
        nuova.Show()
        Assert.Equal(prima, Elenco())
        Assert.Equal({"ROSSI MARIO|42|1234", "VERDI ANNA|43|"}, utenti.Select(Function(c) c.UserName & "|" & c.CardID & "|" & c.Password))
        Assert.Equal("VERDI ANNA", nuova.Presenze.GetText(6, 3))
        Assert.Equal("VERDI ANNA", nuova.Collaboratori.GetText(2, 2))
        nuova.Close()
    End Sub

End Class
