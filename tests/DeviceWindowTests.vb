' Terminal jobs from the main window and its backstage, pressed as a user presses them: two terminals
' (FK_Terminale_<n>.txt beside the program) configured in _cytaVan.xml, the forms created directly
' (the licence check of a GUI start stays in base.Main).
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Threading
Imports cytaVan

Public Class DeviceWindowTests
    Implements IDisposable

    Private Shared ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly _CulturaPrecedente As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly _Messaggi As New List(Of String)
    Private WithEvents _Orologio As New System.Windows.Forms.Timer With {.Interval = 100}
    Private ReadOnly mp As MenuPrincipale

    Private Shared Function Disp(matricola As String, numero As Integer, luogo As String) As String
        Return String.Format("<Dispositivi><Matricola>{0}</Matricola><NumeroDispositivo>{1}</NumeroDispositivo><TipoConnessione>2</TipoConnessione>" &
                             "<taRead_OnlyNewRecords>0</taRead_OnlyNewRecords><IndirizzoIP>127.0.0.1</IndirizzoIP><Porta>5005</Porta><Ubicazione>{2}</Ubicazione></Dispositivi>", matricola, numero, luogo)
    End Function

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        File.WriteAllText(Path.Combine(Application.StartupPath, "_cytaVan.xml"), "<NewDataSet>" & Disp("11111111", 1, "Ingresso") & Disp("22222222", 2, "Magazzino") & "</NewDataSet>")
        File.WriteAllText(Terminale(1), "[INFO]" & vbLf & "Matricola=ABC11111111" & vbLf & "LogLetti=1" & vbLf & "[UTENTI]" & vbLf & "7;0;1;ROSSI MARIO" & vbLf &
                          "[ENROLL]" & vbLf & "7;11;42" & vbLf & "7;0;AQIDBA==" & vbLf & "[LOG]" & vbLf & "7;35;1;2026-12-14 08:00:00" & vbLf & "7;35;2;2026-12-15 17:00:00" & vbLf &
                          "[CAMPANELLE]" & vbLf & "Squilli=3" & vbLf & "0;1;08:00" & vbLf & "1;1;12:30" & vbLf)
        File.WriteAllText(Terminale(2), "[INFO]" & vbLf & "Matricola=22222222" & vbLf & "[UTENTI]" & vbLf & "9;1;1;VERDI ANNA" & vbLf &
                          "[ENROLL]" & vbLf & "9;10;4321" & vbLf & "[LOG]" & vbLf & "9;34;1;2026-12-15 09:00:00" & vbLf)
        ' Forms of earlier tests (a closed main window takes the backstage control with it) are dropped.
        Global.cytaVan.My.MyProject.Forms.MenuPrincipale = Nothing
        Global.cytaVan.My.MyProject.Forms.backstageView_info = Nothing
        RegistrazioneAzienda.listaDispositivi = New List(Of ipsDevice)
        utenti.Clear()
        ConfigurazioneIniziale()
        mp = Global.cytaVan.My.MyProject.Forms.MenuPrincipale
        mp.Show()
        _Orologio.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Orologio.Dispose()
        mp.RibbonMenu.HideApplicationButtonContentControl()
        mp.Close()
        For Each f In {Path.Combine(Application.StartupPath, "_cytaVan.xml"), Terminale(1), Terminale(2),
                       Path.Combine(Application.StartupPath, "_cytaVan_Presenze.xml"), Path.Combine(Application.StartupPath, "_cytaVan_Utenti.xml")}
            File.Delete(f)
        Next
        Thread.CurrentThread.CurrentCulture = _CulturaPrecedente
    End Sub

    ''' <summary>Reads and closes the program's message boxes (Mono's MessageBoxForm).</summary>
    Private Sub Rispondi(sender As Object, e As EventArgs) Handles _Orologio.Tick
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm").ToList
            _Messaggi.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
            f.Close()
        Next
    End Sub

    Private Shared Function Terminale(n As Integer) As String
        Return Path.Combine(Bin, "FK_Terminale_" & n & ".txt")
    End Function

    Private Shared Function Righe(g As GARVAREN.milaBex, ParamArray colonne As Integer()) As String()
        Return Enumerable.Range(1, g.DataRowCnt).Select(Function(r) String.Join("|", colonne.Select(Function(c) g.GetText(c, r)))).ToArray
    End Function

    ''' <summary>File, then the backstage tab with the given caption.</summary>
    Private Function Scheda(testo As String) As backstageView_info
        Dim bs = Global.cytaVan.My.MyProject.Forms.backstageView_info
        mp.RibbonMenu.ShowApplicationButtonContentControl()
        bs.BackStageControl.Controls.OfType(Of FlowLayoutPanel).First.Controls.OfType(Of Button).First(Function(b) b.Text = testo).PerformClick()
        Return bs
    End Function

    <Fact>
    Public Sub LeggiTimbrate_TuttiUnoPerPeriodoSoloNuove()
        mp.btnRecPresenze_ImportaDispositivo.PerformClick()
        Assert.Equal({"0001|14/12/2026|08:00:00|7", "0001|15/12/2026|17:00:00|7", "0002|15/12/2026|09:00:00|9"}, Righe(mp.Presenze, 2, 3, 4, 5))
        mp.cmbDispositivi.EditValue = mp.RepositoryItemComboBox2.Items(1)
        mp.checkData.PerformClick()
        mp.daData.EditValue = New Date(2026, 12, 15) : mp.aData.EditValue = New Date(2026, 12, 15)
        mp.btnRecPresenze_ImportaDispositivo.PerformClick()
        Assert.Equal({"0001|15/12/2026|17:00:00|7|Badge"}, Righe(mp.Presenze, 2, 3, 4, 5, 7))
        mp.checkData.PerformClick()
        mp.cmbDispositivi.EditValue = mp.RepositoryItemComboBox2.Items(0)
        mp.checkNuovi.PerformClick()
        mp.btnRecPresenze_ImportaDispositivo.PerformClick()
        Assert.Equal({"0001|17:00:00", "0002|09:00:00"}, Righe(mp.Presenze, 2, 4))
        mp.btnRecPresenze_ImportaDispositivo.PerformClick()
        Assert.Empty(Righe(mp.Presenze, 2))
    End Sub

    <Fact>
    Public Sub LeggiUtenti_DaTuttiITerminali()
        mp.btnUser_Importa.PerformClick()
        Assert.Equal({"00007|ROSSI MARIO|42||Sì|Utente", "00009|VERDI ANNA||4321|Sì|Amministratore"}, Righe(mp.Collaboratori, 1, 2, 3, 4, 6, 9))
    End Sub

    <Fact>
    Public Sub InviaUtenti_AlTerminaleScelto()
        For Each c In {(1, "00011"), (2, "NERI LUCA"), (3, "77"), (6, "Sì"), (9, "Amministratore")}
            mp.Collaboratori.SetText(c.Item1, 1, c.Item2)
        Next
        mp.cmbDispositivi.EditValue = mp.RepositoryItemComboBox2.Items(2)
        mp.btnUser_SendToDevice.PerformClick()
        Dim r = File.ReadAllLines(Terminale(2))
        Assert.Contains("11;1;1;NERI LUCA", r)
        Assert.Contains("11;11;77", r)
    End Sub

    ' The grid shows only "Sì" for a fingerprint: the users it sends keep the fingerprint data read.
    <Fact>
    Public Sub InviaUtenti_LettiDaUnTerminale_PortanoLImpronta()
        mp.cmbDispositivi.EditValue = mp.RepositoryItemComboBox2.Items(1)
        mp.btnUser_Importa.PerformClick()
        mp.cmbDispositivi.EditValue = mp.RepositoryItemComboBox2.Items(2)
        mp.btnUser_SendToDevice.PerformClick()
        Assert.Contains("7;0;AQIDBA==", File.ReadAllLines(Terminale(2)))
    End Sub

    <Fact>
    Public Sub DataOra_InviataAlTerminaleScelto()
        Dim bs = Scheda("Data e ora")
        bs.ComboBox1.SelectedIndex = 2
        bs.SetDATA.Text = "24/12/2026"
        bs.setORA.Focus() : bs.setORA.Text = "10:30:00" : bs.ComboBox1.Focus()
        bs.SetDataOra_Invio.PerformClick()
        Assert.Equal({"Operazione eseguita."}, _Messaggi)
        Assert.Contains("DataOra=2026-12-24 10:30:00", File.ReadAllLines(Terminale(2)))
        Assert.DoesNotContain(File.ReadAllLines(Terminale(1)), Function(r) r.StartsWith("DataOra="))
    End Sub

    <Fact>
    Public Sub Campanelle_LetteDaUnTerminaleScritteSuUnAltro()
        Dim bs = Scheda("Campanelle")
        bs.ComboBox2.SelectedIndex = 1
        bs.btnLeggiAllarmi.PerformClick()
        Assert.Equal("3", bs.TextBOX_Squilli.Text)
        Assert.Equal({"08:00|1", "12:30|1", "|0"}, Righe(bs.GrigliaA, 1, 2).Take(3))
        bs.GrigliaA.SetText(1, 3, "17:45") : bs.GrigliaA.SetText(2, 3, "1")
        bs.TextBOX_Squilli.Text = "5"
        bs.ComboBox2.SelectedIndex = 2
        bs.btnRegistraAllarmi.PerformClick()
        Assert.Equal({"Operazione eseguita.", "Operazione eseguita."}, _Messaggi)
        Assert.Equal({"Squilli=5", "0;1;08:00", "1;1;12:30", "2;1;17:45"}, File.ReadAllLines(Terminale(2)).SkipWhile(Function(r) r <> "[CAMPANELLE]").Skip(1).Where(Function(r) r <> ""))
    End Sub

End Class
