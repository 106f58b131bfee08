Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports cytaVan

''' <summary>
''' Finestra principale e backstage, create come le crea il programma (ConfigurazioneIniziale, poi la
''' finestra); i pulsanti si premono, le griglie ricevono gli eventi della loro vista, le finestre di
''' messaggio e dei file le guida la classe Risponditore. Cultura italiana come il programma.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    ' La cartella di tests.dll e di cytaVan.exe; il programma avviato da un batch vi legge _cytaVan.xml.
    Private Shared ReadOnly Bin As String = Path.GetDirectoryName(New Uri(GetType(MainWindowTests).Assembly.CodeBase).LocalPath)
    Private ReadOnly _Cartella As String = Path.Combine(Path.GetTempPath(), "cytaVan_mw_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _CulturaPrecedente As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly _FileProgramma As String() = {"_cytaVan.xml", "_cytaVanR.xml", "_cytaVan_Presenze.xml", "_cytaVan_Utenti.xml", "FK_Terminale_3.txt", "FK_Terminale_7.txt"}

    ' Due terminali: il 3 (Ingresso) e il 7 (Magazzino); il 7 ha già consegnato la prima timbratura.
    Private Const Terminale7 As String = "[INFO]" & vbLf & "Matricola=ABC77777777" & vbLf & "LogLetti=1" & vbLf &
        "[UTENTI]" & vbLf & "7;0;1;ROSSI MARIO" & vbLf & "9;0;1;VERDI ANNA" & vbLf & "[ENROLL]" & vbLf & "7;11;42" & vbLf & "9;10;4321" & vbLf &
        "[LOG]" & vbLf & "7;35;1;2026-12-14 08:00:00" & vbLf & "7;35;4;2026-12-15 17:00:00" & vbLf & "9;34;1;2026-12-15 09:00:00" & vbLf
    Private Const Terminale3 As String = "[INFO]" & vbLf & "Matricola=ABC33333333" & vbLf & "[LOG]" & vbLf & "9;34;4;2026-12-15 18:00:00" & vbLf

    Public Sub New()
        Directory.CreateDirectory(_Cartella)
        ' La finestra dei file di Mono parte dalla cartella Desktop.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Dim tabella = "<NewDataSet>" & Dispositivo("33333333", 3, "Ingresso") & Dispositivo("77777777", 7, "Magazzino") & "</NewDataSet>"
        For Each cartella In {Bin, Application.StartupPath}
            File.WriteAllText(Path.Combine(cartella, "_cytaVan.xml"), tabella)
        Next
        File.WriteAllText(Path.Combine(Bin, "FK_Terminale_3.txt"), Terminale3)
        File.WriteAllText(Path.Combine(Bin, "FK_Terminale_7.txt"), Terminale7)
        ' I terminali registrati (la licenza, qui data dal test) fra cui si configurano i dispositivi.
        RegistrazioneAzienda.listaDispositivi = {"33333333", "77777777", "55555555"}.Select(Function(m) New ipsDevice With {.Matricola = m, .Data_ScadenzaGaranzia = #1/1/2030#}).ToList
        RegistrazioneAzienda.Dispositivi_ComboBox = "33333333" & vbTab & "77777777" & vbTab & "55555555" & vbTab
        utenti.Clear()
        timbrate.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each nome In _FileProgramma
            File.Delete(Path.Combine(Bin, nome))
            File.Delete(Path.Combine(Application.StartupPath, nome))
        Next
        Directory.Delete(_Cartella, True)
        Thread.CurrentThread.CurrentCulture = _CulturaPrecedente
    End Sub

    Private Shared Function Dispositivo(matricola As String, numero As Integer, luogo As String) As String
        Return String.Format("<Dispositivi><Matricola>{0}</Matricola><NumeroDispositivo>{1}</NumeroDispositivo><TipoConnessione>2</TipoConnessione>" &
                             "<taRead_OnlyNewRecords>0</taRead_OnlyNewRecords><IndirizzoIP>127.0.0.1</IndirizzoIP><Porta>5005</Porta><Ubicazione>{2}</Ubicazione></Dispositivi>", matricola, numero, luogo)
    End Function

    ''' <summary>La finestra principale come la apre il programma, con gli utenti caricati all'avvio.</summary>
    Private Function Apri(Optional conUtenti As Boolean = False) As MenuPrincipale
        ' Un backstage nuovo, come all'avvio (un test precedente può averne già caricato le pagine).
        Global.cytaVan.My.MyProject.Forms.backstageView_info = Nothing
        Dim mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        ConfigurazioneIniziale()
        If conUtenti Then
            File.WriteAllLines(Path.Combine(_Cartella, "u.csv"), {"000007,ROSSI MARIO,42,1234,0,1,0", "000009,VERDI ANNA,43,,0,1,1"})
            utenti_importTXT(mp.Collaboratori, Path.Combine(_Cartella, "u.csv"))
        End If
        mp.Show()
        Return mp
    End Function

    Private Shared Sub Chiama(o As Object, metodo As String, ParamArray argomenti As Object())
        o.GetType.GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o, argomenti)
    End Sub

    Private Shared Function Vista(g As GARVAREN.milaBex) As DataGridView
        Return g.Controls.OfType(Of DataGridView).First
    End Function

    Private Shared Function Colonna(g As GARVAREN.milaBex, c As Integer) As String()
        Return Enumerable.Range(1, g.MaxRows).Select(Function(r) g.GetText(c, r)).ToArray
    End Function

    ''' <summary>Preme la voce del backstage con quel testo.</summary>
    Private Shared Sub Premi(bv As backstageView_info, testo As String)
        Risponditore.Controlli(bv.BackStageControl).OfType(Of Button).First(Function(b) b.Text = testo).PerformClick()
    End Sub

    <Fact>
    Public Sub Griglia_CodiceDaNome_NomeDaCodice_IntestazioneOrdina_BarraSuOgniGriglia()
        Dim mp = Apri(conUtenti:=True)
        File.WriteAllLines(Path.Combine(_Cartella, "p.csv"), {"0001,1,0000000007,ROSSI MARIO,15/12/2026,12:30:00,000033", "0001,4,0000000009,VERDI ANNA,15/12/2026,08:00:00,000033"})
        presenze_importTXT(mp.Presenze, Path.Combine(_Cartella, "p.csv"))
        mp.RibbonMenu.SelectedPage = mp.pagePresenze
        Dim v = Vista(mp.Presenze)
        ' Un codice scritto nella riga 1 e lasciata la cella: il nome.
        mp.Presenze.SetText(5, 1, "9")
        v.CurrentCell = v(4, 0)
        v.CurrentCell = v(0, 0)
        Assert.Equal("VERDI ANNA", mp.Presenze.GetText(6, 1))
        ' Un nome scelto nella tendina della riga 2: il codice.
        v.CurrentCell = v(5, 1)
        v.BeginEdit(True)
        Dim tendina = DirectCast(v.EditingControl, ComboBox)
        tendina.SelectedIndex = 0
        Chiama(tendina, "OnSelectionChangeCommitted", EventArgs.Empty)
        v.EndEdit()
        Assert.Equal({"9", "7"}, Colonna(mp.Presenze, 5))
        ' Clic sull'intestazione "Ora": righe in ordine di ora.
        Dim clic = New MouseEventArgs(MouseButtons.Left, 1, v.GetCellDisplayRectangle(3, -1, False).X + 5, 5, 0)
        Chiama(v, "OnMouseDown", clic)
        Chiama(v, "OnMouseUp", clic)
        Chiama(v, "OnMouseClick", clic)
        Assert.Equal({"08:00:00", "12:30:00"}, Colonna(mp.Presenze, 4))
        ' "Inserisci riga" della barra di ogni griglia.
        For Each barra In {mp.OblaVex1, mp.GalleVel, mp.OblaVex2}
            Dim g = DirectCast(barra.Griglia_Base, GARVAREN.milaBex)
            Dim righe = g.MaxRows
            Risponditore.Controlli(barra).OfType(Of ToolStrip).First.Items("btn_InsertRow").PerformClick()
            Assert.Equal(righe + 1, g.MaxRows)
        Next
        mp.Close()
    End Sub

    <Fact>
    Public Sub Filtri_Dispositivo_Periodo_SoloNuove_Utente()
        Dim mp = Apri(conUtenti:=True)
        mp.RibbonMenu.SelectedPage = mp.pagePresenze
        Dim leggi = Function()
                        mp.btnRecPresenze_ImportaDispositivo.PerformClick()
                        Return Enumerable.Range(1, mp.Presenze.MaxRows).Select(Function(r) mp.Presenze.GetText(2, r) & " " & mp.Presenze.GetText(3, r) & " " & mp.Presenze.GetText(5, r)).ToArray
                    End Function
        Assert.Equal({"0003 15/12/2026 9", "0007 14/12/2026 7", "0007 15/12/2026 7", "0007 15/12/2026 9"}, leggi())
        mp.cmbDispositivi.EditValue = "002 - Magazzino"
        Assert.Equal(3, leggi().Length)
        mp.checkData.PerformClick()
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, mp.daData.Visibility)
        mp.daData.EditValue = New Date(2026, 12, 15)
        mp.aData.EditValue = New Date(2026, 12, 15)
        Assert.Equal({"0007 15/12/2026 7", "0007 15/12/2026 9"}, leggi())
        mp.checkData.PerformClick()
        mp.checkNuovi.PerformClick()
        Assert.Equal(2, leggi().Length)
        Assert.Empty(leggi())
        ' Per persona: le righe di altri nascoste, elenco e riepilogo ricalcolati.
        mp.checkNuovi.PerformClick()
        leggi()
        mp.cmbUtenti.EditValue = "0009 - VERDI ANNA"
        Assert.Equal({"9"}, Enumerable.Range(1, mp.Presenze.MaxRows).Where(Function(r) mp.Presenze.ActiveSheet.Rows(r - 1).Visible).Select(Function(r) mp.Presenze.GetText(5, r)))
        Assert.Equal({"VERDI ANNA"}, Colonna(mp.RiepilogoPresenze, 3).Where(Function(n) n <> ""))
        Assert.Contains("Tot. Giorni con anomalie: 1", mp.Lista.Items.Cast(Of Object).Select(Function(x) x.ToString))
        mp.Close()
    End Sub

    <Fact>
    Public Sub Backstage_DispositiviEOpzioni_SalvatiERiletti()
        Dim mp = Apri()
        Dim bv = Global.cytaVan.My.MyProject.Forms.backstageView_info
        Using r As New Risponditore
            mp.RibbonMenu.ShowApplicationButtonContentControl()
            Premi(bv, "Dispositivi")
            Assert.Equal({"33333333", "77777777", ""}, Colonna(bv.Griglia, 1))
            ' Il 7 passa all'USB: porta 0 e nessun indirizzo.
            bv.Griglia.SetValue(4, 2, "USB")
            Dim v = Vista(bv.Griglia)
            v.CurrentCell = v(3, 1)
            v.CurrentCell = v(4, 1)
            Assert.Equal({"0", ""}, {bv.Griglia.GetText(5, 2), bv.Griglia.GetText(6, 2)})
            ' Una LAN senza indirizzo non passa IP_Valido: nulla è scritto.
            bv.Griglia.SetText(6, 1, "")
            bv.btnSaveConfig.PerformClick()
            Assert.Equal(2, Programma.Dispositivi.Count)
            bv.Griglia.SetText(6, 1, "127.0.0.2")
            bv.Griglia.SetText(3, 1, "Portineria")
            bv.btnSaveConfig.PerformClick()
            ' Pagina Informazioni: 3 registrati, 2 configurati.
            Assert.Equal({"3", "2"}, {bv.lblDispositivi.Text, bv.lblDispositiviConfigurati.Text})
            Premi(bv, "Opzioni")
            bv.flag_Presenze_SalvaUscita.IsOn = True
            bv.opz_CSVChar.Text = ";"
            bv.opz_XMLFoglioOperatore.IsOn = True
            bv.btnOpzioni_Registra.PerformClick()
            Premi(bv, "< Indietro")
            Assert.Equal({"Attenzione! Parametri di configurazione di rete non corretti, impossibile continuare.", "Operazione eseguita.",
                          "Confermi la registrazione delle opzioni specificate ?"}, r.Messaggi)
        End Using
        Assert.Equal({"000 - TUTTI DISPOSITIVI", "001 - Portineria", "002 - Magazzino"}, mp.RepositoryItemComboBox2.Items.Cast(Of String))
        mp.Close()
        Programma.Opzioni = Nothing
        Configurazione_Carica()
        Assert.Equal({"33333333|3|2|127.0.0.2|5005|Portineria", "77777777|7|0||0|Magazzino"},
                     Programma.Dispositivi.Select(Function(d) String.Join("|", d.Matricola, d.NumeroDispositivo, d.TipoConnessione, d.IndirizzoIP, d.Porta, d.Ubicazione)))
        Assert.Equal({1, 1, 0}, {Programma.Opzioni.flag_Presenze_SalvaUscita, Programma.Opzioni.opz_XMLFoglioOperatore, Programma.Opzioni.flag_Presenze_CaricaAvvio})
        Assert.Equal(";", Programma.Opzioni.opz_CSVChar)
    End Sub

    ''' <summary>Percorre CreaBatch dal backstage: archivio, origine dispositivo n, file di destinazione.</summary>
    Private Function CreaBatchDa(archivio As Integer, dispositivo As Integer, destinazione As Integer, tipoFile As Integer, nomeFile As String) As String
        Dim mp = Apri()
        Dim bv = Global.cytaVan.My.MyProject.Forms.backstageView_info
        Dim batch = Path.Combine(_Cartella, "b" & archivio & ".cmd")
        Using r As New Risponditore, orologio As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler orologio.Tick,
                Sub()
                    Dim cb = Application.OpenForms.OfType(Of CreaBatch).FirstOrDefault
                    If cb Is Nothing OrElse Not cb.Visible Then Return
                    orologio.Stop()
                    Dim avanti = Risponditore.Controlli(cb).OfType(Of Button).First(Function(b) b.Text = "&Avanti >")
                    avanti.PerformClick() : avanti.PerformClick()
                    cb.cmbArchivio.SelectedIndex = archivio
                    avanti.PerformClick()
                    cb.cmbO_Dispositivo.SelectedIndex = dispositivo
                    avanti.PerformClick()
                    cb.cmbDestinazione.SelectedIndex = destinazione
                    cb.cmbD_TipoFile.SelectedIndex = tipoFile
                    cb.txtD_File.Text = nomeFile
                    avanti.PerformClick()
                    r.FileDaDare.Enqueue(batch)
                    For Each risposta In {"Yes", "OK", "No"}
                        r.Risposte.Enqueue(risposta)
                    Next
                    Risponditore.Controlli(cb).OfType(Of Button).First(Function(b) b.Text = "&Fine").PerformClick()
                End Sub
            orologio.Start()
            mp.RibbonMenu.ShowApplicationButtonContentControl()
            Premi(bv, "Crea file batch")
            Assert.Equal("Il file [" & batch & "] è stato creato correttamente.", r.Messaggi(1))
        End Using
        mp.Close()
        Return File.ReadAllLines(batch).Last
    End Function

    ''' <summary>Lancia cytaVan.exe con i parametri della riga del batch.</summary>
    Private Sub Esegui(rigaBatch As String)
        Dim parametri = rigaBatch.Substring(rigaBatch.IndexOf(""" ") + 2)
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(Bin, "cytaVan.exe") & """ " & parametri) With {.UseShellExecute = False, .WorkingDirectory = _Cartella}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("LANG") = "it_IT.UTF-8"
        Using p = Process.Start(psi)
            Assert.True(p.WaitForExit(120000), "cytaVan.exe " & parametri & " non termina")
        End Using
    End Sub

    <Fact>
    Public Sub CreaBatch_UtentiDalTerminaleInCSV_TimbratureDalTerminaleInXML()
        Dim csv = Path.Combine(_Cartella, "utenti dal 7.csv")
        Dim riga = CreaBatchDa(0, 2, 1, 0, csv)
        Assert.EndsWith(""" /NLP=7 /USR /UET=""" & csv & """ ", riga)
        Esegui(riga)
        Assert.Equal({"000007,ROSSI MARIO,42,,,1,0", "000009,VERDI ANNA,,4321,,1,0"}, File.ReadAllLines(csv))

        Dim xml = Path.Combine(_Cartella, "timbrature.xml")
        riga = CreaBatchDa(1, 2, 0, 3, xml)
        Assert.EndsWith(""" /NLP=7 /PRA /PEX=""" & xml & """ ", riga)
        Esegui(riga)
        Dim doc As New Xml.XmlDocument
        doc.Load(xml)
        Assert.Equal({"ROSSI MARIO", "ROSSI MARIO", "VERDI ANNA"}, doc.SelectNodes("/Table/TableRow/Nome").Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText))
    End Sub

End Class
