' Drives the main ribbon window of the attendance program. At startup it prepares grids, combos
' and warning panels, then routes each ribbon button to device, file or cloud routines kept
' elsewhere in the class. Inizializza runs once, guarded by InizializzazioneCompletata, and the
' custom export menu is rebuilt whenever ListaTracciati is assigned. Long operations are bracketed
' by _ElaborazioneInCorso(True) and (False), which lock the ribbon and tabs while they run. File
' commands all go through cmDialog_Save or cmDialog_Load with a _TipoFile and a target grid, and
' hand the RispostaFunzioni result to RispostaAnalizza. On closing, users and attendance can be
' saved according to the options.
Imports System.IO
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DevExpress.XtraBars
Imports GARVAREN
Imports cytaVan.Dichiarazioni.Programma
Imports cytaVan.base
Imports cytaVan.modUtenti

Partial Public Class MenuPrincipale
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Set at the end of Inizializza so that a later Load does not repeat the whole setup if
    ''' Inizializza has already been called.
    ''' </summary>
    Private InizializzazioneCompletata As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Works as a trigger rather than a store: assigning any value raises _ListaTracciatiChanghe,
    ''' which _Load wires to _Aggiorna_TracciatiEsportazione, and reading it gives an empty string.
    ''' </summary>
    Public Property ListaTracciati As String
        Get
            Return ""
        End Get
        Set(value As String)
            RaiseEvent _ListaTracciatiChanghe()
        End Set
    End Property

    Private Sub _Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Inizializza may already have been called before the form is shown, and the flag keeps it
        ' from running a second time.
        If InizializzazioneCompletata = False Then Inizializza()
        ' From here on, each assignment to ListaTracciati clears and rebuilds the custom export
        ' buttons.
        AddHandler _ListaTracciatiChanghe, AddressOf _Aggiorna_TracciatiEsportazione
    End Sub

    ''' <summary>
    ''' Order matters here: users are loaded into Collaboratori before the user combo and the user
    ''' dropdown columns of Presenze (column 6) and RiepilogoPresenze (column 3) are filled. The
    ''' splash progress bar is advanced by one at three points along the way.
    ''' </summary>
    Public Sub Inizializza()
        Splash.PB.Position += 1
        Splash.PB.Refresh()
        cmbDispositivi_Carica(cmbDispositivi)
        Splash.PB.Position += 1
        Splash.PB.Refresh()
        'Nasconde la tab dei caricamenti
        tabScreen.ShowTabHeader = DevExpress.Utils.DefaultBoolean.False
        'Associa la backstageview con il menù principale
        RibbonMenu.ApplicationButtonDropDownControl = backstageView_info.BackStageControl
        ' Opens the backstage view on its first tab, and both date pickers start on today's date.
        backstageView_info.BackStageControl.SelectedTabIndex = 0
        daData.EditValue = Now.Date
        aData.EditValue = Now.Date
        PresenzeValue_Set(0)
        UtentiValue_Set(0)
        _Utenti_CaricaElenco(Collaboratori)
        cmbUtenti_Carica(cmbUtenti)
        _PageSelect("pageutenti")
        _Aggiorna_TracciatiEsportazione()
        cmbUtenti_CaricaGriglia(Presenze, 6)
        cmbUtenti_CaricaGriglia(RiepilogoPresenze, 3)

        'Carico gli elenchi a discesa delle cellette del foglio presenze
        Presenze.TypeComboBoxList(8, -1, 0, False) = "INGRESSO 1" & vbTab & "USCITA 1" & vbTab & "INGRESSO 2" & vbTab & "USCITA 2"
        Presenze.TypeComboBoxList(7, -1, 0, False) = "Impronta" & vbTab & "Password" & vbTab & "Badge"

        'formatto la colonna della data utilizzando il range dei valori
        SheetView1.Columns.Get(2).CellType = New DateTimeCellType With {
            .DateDefault = New DateTime(Now.Year, Now.Month, Now.Day),
            .DateTimeFormat = DateTimeFormat.UserDefined,
            .MaximumTime = TimeSpan.Parse("23:59:59.9999999"),
            .UserDefinedFormat = "dd/MM/yyyy"
        }

        'formatto la colonna dell'ora utilizzando il range dei valori
        SheetView1.Columns.Get(3).CellType = New DateTimeCellType With {
            .DateDefault = New DateTime(Now.Year, Now.Month, Now.Day, 0, 0, 0, 0),
            .DateTimeFormat = DateTimeFormat.UserDefined,
            .MaximumTime = TimeSpan.Parse("23:59:59.9999999"),
            .TimeDefault = New DateTime(Now.Year, Now.Month, Now.Day, 0, 0, 0, 0),
            .UserDefinedFormat = "HH:mm:ss"
        }

        Splash.PB.Position += 1
        Splash.PB.Refresh()

        _GestioneAvvisi()
        InizializzazioneCompletata = True
    End Sub

    ''' <summary>
    ''' Decides the expired-warranty panel and the cloud promotion panel, each in its own Try so a
    ''' failure in the first still lets the second run. When either panel is shown the btnNotifiche
    ''' item is hidden; otherwise it is shown.
    ''' </summary>
    Private Sub _GestioneAvvisi()
        Dim flagAvviso As Boolean = False
        Dim iContD As Integer = 0

        Try
            Dim intAppoLetture As Integer = _DispositiviGaranziaScaduta()
            ' The panel appears only when its hide flag is 0 and at least one device has a
            ' warranty end at or before the current time.
            If RegistrazioneAzienda.Flag_Nascondi_GaranziaScaduta = 0 And intAppoLetture > 0 Then
                'vado a verificare se la garanzia è scaduta
                panelGaranzia.Visible = True
                flagAvviso = True
                ' Rows are cleared, sized to all devices, then trimmed to the matches. With 3
                ' devices where only the second has expired, MaxRows goes 0, then 3, then 1, and
                ' that device lands in row 1.
                Scaduti.MaxRows = 0
                'popolo la griglia
                Scaduti.MaxRows = RegistrazioneAzienda.listaDispositivi.Count
                For i = 1 To RegistrazioneAzienda.listaDispositivi.Count
                    If RegistrazioneAzienda.listaDispositivi(i - 1).Data_ScadenzaGaranzia <= Now Then
                        ' Rows are 1-based, so the n-th expired device goes to row iContD+1.
                        ' Columns 1 to 4 hold serial number, hardware version, purchase date and
                        ' warranty end.
                        Scaduti.SetText(1, iContD + 1, RegistrazioneAzienda.listaDispositivi(i - 1).Matricola)
                        Scaduti.SetText(2, iContD + 1, CStr(RegistrazioneAzienda.listaDispositivi(i - 1).VersioneHW))
                        Scaduti.SetText(3, iContD + 1, CStr(RegistrazioneAzienda.listaDispositivi(i - 1).Acquisto_Data))
                        Scaduti.SetText(4, iContD + 1, CStr(RegistrazioneAzienda.listaDispositivi(i - 1).Data_ScadenzaGaranzia))
                        iContD += 1
                    End If
                Next
                Scaduti.MaxRows = iContD
            Else
                panelGaranzia.Visible = False
            End If
        Catch ex As Exception

        End Try

        Try
            ' The promotion panel shows only when its hide flag is 0 and the cloud service is not
            ' active.
            If RegistrazioneAzienda.Flag_Nascondi_PromoCloud = 0 And Dichiarazioni.Programma.DatiCloud.Flag_Attivo = 0 Then
                flagAvviso = True
                panelPromo.Visible = True
            Else
                panelPromo.Visible = False
            End If
        Catch ex As Exception

        End Try

        If flagAvviso = True Then
            btnNotifiche.Visibility = BarItemVisibility.Never
        Else
            btnNotifiche.Visibility = BarItemVisibility.Always
        End If

    End Sub

    ''' <summary>
    ''' Counts devices whose warranty end is at or before now. An empty list gives 0, and an
    ''' exception part way through returns the count reached so far.
    ''' </summary>
    Private Function _DispositiviGaranziaScaduta() As Integer
        Dim intRit As Integer = 0
        Try
            For i = 1 To RegistrazioneAzienda.listaDispositivi.Count
                If RegistrazioneAzienda.listaDispositivi(i - 1).Data_ScadenzaGaranzia <= Now Then
                    intRit = intRit + 1
                End If
            Next
        Catch ex As Exception

        End Try

        Return intRit
    End Function


    ''' <summary>
    ''' Failed saves can veto closing. Each failing save appends its message to Errori, and if any
    ''' failed the user is asked whether to close anyway; answering No cancels the close.
    ''' </summary>
    Private Sub MenuPrincipale_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}
        Dim Errori As String = ""
        Try
            ' Users are written only when the list is non-empty and the option is 1. A save that
            ' fails asks whether to close all the same.
            If utenti.Count > 0 Then
                If Opzioni.flag_Collaboratori_SalvaUscita = 1 Then _resp = UtentiDisponibili_ScriviFile()
                If _resp.Errore Then Errori &= vbCrLf & _resp.Messaggio
            End If

            ' The attendance grid is written as XML to a fixed file name in the program's startup
            ' folder.
            If Opzioni.flag_Presenze_SalvaUscita = 1 Then
                _resp = _exportXML(Presenze, Path.Combine(Application.StartupPath, "_cytaVan_Presenze.xml"))
                If _resp.Errore Then Errori &= vbCrLf & _resp.Messaggio
            End If

            ' With no errors nothing is asked and the form closes normally.
            If Errori <> "" AndAlso MsgBox("Salvataggio non riuscito:" & Errori & vbCrLf & "Chiudere comunque il programma?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.No Then e.Cancel = True

        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuPrincipale_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Runs on every activation, so the info list is refreshed each time the window regains
        ' focus.
        Lista_CaricaInfo()
    End Sub


    Private Sub _Aggiorna_TracciatiEsportazione()
        ' Existing links are cleared first so repeated calls do not stack duplicate buttons.
        btnPresenze_SavePersonalizzato.ClearLinks()
        Try
            For Each elem In TracciatiEsportazione
                'creo elemento di menù esportazione
                Dim _mnuExport = RibbonMenu.Items.CreateButton(elem.Codice & " - " & elem.Nome)
                _mnuExport.Tag = elem.Codice.ToString
                _mnuExport.Name = "_Exp_" & elem.Codice.ToString

                'aggiungo elemento all'elenco
                btnPresenze_SavePersonalizzato.AddItem(_mnuExport)

                AddHandler _mnuExport.ItemClick, AddressOf btnPresenze_SavePersonalizzato_ItemClick

            Next elem

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Locks or unlocks the ribbon and tab area and switches the wait cursor. Every True call must
    ''' be followed by a False call; the handlers make that call outside their Try, so the UI is
    ''' unlocked even after an exception.
    ''' </summary>
    Public Sub _ElaborazioneInCorso(Valore As Boolean)
        Try
            Select Case Valore
                Case True
                    Cursor.Current = Cursors.WaitCursor
                    RibbonMenu.Enabled = False
                    tabScreen.Enabled = False
                Case Else
                    Cursor.Current = Cursors.Default
                    RibbonMenu.Enabled = True
                    tabScreen.Enabled = True
            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RibbonMenu_SelectedPageChanging(sender As Object, e As DevExpress.XtraBars.Ribbon.RibbonPageChangingEventArgs) Handles RibbonMenu.SelectedPageChanging
        ' Page names are lowercased before _PageSelect, matching the lowercase "pageutenti" used
        ' at startup.
        _PageSelect(e.Page.Name.ToLower)
    End Sub

    ''' <summary>
    ''' Reads punches from the selected device, loads them into Presenze and, if
    ''' checkRicalcolaTotali is ticked, recomputes the daily totals.
    ''' </summary>
    Private Sub btnRecPresenze_ImportaDispositivo_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnRecPresenze_ImportaDispositivo.ItemClick
        Dim strDataDa As String
        Dim strDataA As String
        Dim _TipoPeriodo As Integer
        Dim _RespLetture As RispostaFunzioni

        _ElaborazioneInCorso(True)
        Try
            ' The user combo is reset to TUTTI before the new punches are loaded.
            cmbUtenti.EditValue = "TUTTI"

            'recupero l'indice selezionato
            Dim indexDev As Short = Val(cmbDispositivi.EditValue) - 1
            ' With the date check on, period type 1 passes both picker dates converted to strings;
            ' otherwise type 0 passes empty strings.
            If checkData.Checked = True Then
                _TipoPeriodo = 1
                strDataDa = daData.EditValue
                strDataA = aData.EditValue
            Else
                _TipoPeriodo = 0
                strDataDa = ""
                strDataA = ""
            End If
            ' checkNuovi chooses between reading only new punches and reading all of them.
            If checkNuovi.Checked Then
                presenze_LeggiNuove(indexDev, _TipoPeriodo, strDataDa, strDataA)
            Else
                presenze_LeggiTutte(indexDev, _TipoPeriodo, strDataDa, strDataA)
            End If


            'passo nella griglia i valori importati
            _presenze_CaricaElenco(Presenze)

            'verifico se serve ricalcolare i totali giornalieri
            If checkRicalcolaTotali.Checked = True Then
                _RiepilogoPresenze_Calcola()
            End If
        Catch ex As Exception

        End Try

        _ElaborazioneInCorso(False)
    End Sub

    Private Sub btnPresenze_SaveTXT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPresenze_SaveTXT.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        ' The button named TXT saves in the CSV format, while the second TXT button (SaveTXT2)
        ' saves in the TXT format. The empty third argument is used only by custom layouts.
        _resp = cmDialog_Save(_TipoFile.CSV, Presenze, "")
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnUser_SaveTXT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_SaveTXT.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Save(_TipoFile.CSV, Collaboratori, "")
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnPresenze_SaveTXT_ItemClick2(sender As Object, e As ItemClickEventArgs) Handles btnPresenze_SaveTXT2.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Save(_TipoFile.TXT, Presenze, "")
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnPresenze_SaveXML_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPresenze_SaveXML.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Save(_TipoFile.XML, Presenze, "")
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnUSER_SaveXML_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_SaveXML.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Save(_TipoFile.XML, Collaboratori, "")
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnPresenze_SaveXLS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPresenze_SaveXLS.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Save(_TipoFile.XLS, Presenze, "")
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnUSER_SaveXLS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_SaveXLS.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Save(_TipoFile.XLS, Collaboratori, "")
        RispostaAnalizza(_resp)
    End Sub

    ''' <summary>
    ''' Shared by every custom export button built in _Aggiorna_TracciatiEsportazione. The layout
    ''' code is read late-bound from the pressed link's item Tag; if that lookup throws, the default
    ''' successful response is what reaches RispostaAnalizza.
    ''' </summary>
    Private Sub btnPresenze_SavePersonalizzato_ItemClick(sender As Object, e As ItemClickEventArgs)
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}
        Try
            _resp = cmDialog_Save(_TipoFile.TXTP, Presenze, sender.pressedlink.item.tag)

        Catch ex As Exception

        End Try

        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnPresenze_OpenXML_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPresenze_OpenXML.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        ' The load handlers mirror the save ones. Each passes a format and the grid to fill to
        ' cmDialog_Load; the TXT-named buttons load CSV, and OpenTXT2 loads TXT.
        _resp = cmDialog_Load(_TipoFile.XML, Presenze)
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnPresenze_OpenXLS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPresenze_OpenXLS.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Load(_TipoFile.XLS, Presenze)
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnPresenze_OpenTXT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPresenze_OpenTXT.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Load(_TipoFile.CSV, Presenze)
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnUSER_OpenXML_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_OpenXML.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Load(_TipoFile.XML, Collaboratori)
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnUSER_OpenXLS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_OpenXLS.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Load(_TipoFile.XLS, Collaboratori)
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnUSER_OpenTXT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_OpenTXT.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Load(_TipoFile.CSV, Collaboratori)
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnUser_Importa_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_Importa.ItemClick
        _ElaborazioneInCorso(True)
        Try
            Try
                Dim _resp As RispostaFunzioni
                ' Reads users from the device at combo value minus 1. Afterwards the user grid,
                ' the user combo and the user dropdown columns of both attendance grids are
                ' refreshed in that order.
                Utenti_Leggi(CShort(CShort(Val(cmbDispositivi.EditValue)) - 1))

                _Utenti_CaricaElenco(Collaboratori)
                cmbUtenti_Carica(cmbUtenti)
                cmbUtenti_CaricaGriglia(Presenze, 6)
                cmbUtenti_CaricaGriglia(RiepilogoPresenze, 3)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        _ElaborazioneInCorso(False)

    End Sub

    Private Sub btnPresenze_OpenTXT2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPresenze_OpenTXT2.ItemClick
        Dim _resp As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        _resp = cmDialog_Load(_TipoFile.TXT, Presenze)
        RispostaAnalizza(_resp)
    End Sub

    Private Sub btnUser_SendToDevice_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_SendToDevice.ItemClick
        _ElaborazioneInCorso(True)
        Try

            sbMessaggio.Caption = "Invio lista utenti"
            ' DoEvents lets the status caption repaint, since the send runs synchronously inside
            ' the click handler while the ribbon is locked.
            Application.DoEvents()
            Dim _dev As Short = CShort(Val(cmbDispositivi.EditValue)) - 1
            ' The user list is regenerated before it is written to the device at index _dev. The
            ' combo is then reloaded from the result.
            _Utenti_GeneraElenco()
            Utenti_Scrivi(_dev)
            cmbUtenti_Carica(cmbUtenti)
            sbMessaggio.Caption = ""
            Application.DoEvents()
        Catch ex As Exception

        End Try

        _ElaborazioneInCorso(False)
    End Sub

    Private Sub btnUser_Register_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_Register.ItemClick
        _ElaborazioneInCorso(True)
        Try
            sbMessaggio.Caption = "Salvataggio lista utenti"
            Application.DoEvents()
            ' The list is regenerated before the file write, as in the device send.
            _Utenti_GeneraElenco()
            Dim _resp As RispostaFunzioni = UtentiDisponibili_ScriviFile()
            ' A failed write is reported, but the combos and grid dropdowns are still refreshed
            ' afterwards.
            If _resp.Errore Then msgVisualizza(_resp.Messaggio, MsgBoxStyle.Critical)
            cmbUtenti_Carica(cmbUtenti)
            cmbUtenti_CaricaGriglia(Presenze, 6)
            cmbUtenti_CaricaGriglia(RiepilogoPresenze, 3)
            sbMessaggio.Caption = ""
            Application.DoEvents()
        Catch ex As Exception

        End Try

        _ElaborazioneInCorso(False)
    End Sub

    Private Sub BtnUser_ImportaCloud_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_ImportaCloud.ItemClick

        ' Nothing happens unless the user confirms. On Yes, names are imported from the cloud and
        ' the user grid and combo are reloaded.
        If MsgBox("Desideri importare i nominativi da cytaVan Cloud ?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            _ElaborazioneInCorso(True)

            Try
                utenti_importCLOUD()
                _Utenti_CaricaElenco(Collaboratori)
                cmbUtenti_Carica(cmbUtenti)
            Catch ex As Exception

            End Try

            _ElaborazioneInCorso(False)
        End If



    End Sub

    Private Sub BtnCloud_Servizio_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnCloud_Servizio.ItemClick
        ' Opens the cloud web service at the address held in _URICLOUDWEB.
        Call BrowserInternet_Apri(_URICLOUDWEB)
    End Sub


    Private Sub BtnUser_EsportaCloud_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnUser_EsportaCloud.ItemClick

        If MsgBox("Desideri inviare i nominativi su cytaVan Cloud ?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            _ElaborazioneInCorso(True)
            Try
                ' The user list is regenerated before export, so the cloud receives the list as it
                ' stands at this moment.
                _Utenti_GeneraElenco()
                utenti_exportCloud()
            Catch ex As Exception

            End Try

            _ElaborazioneInCorso(False)

        End If

    End Sub

    Private Sub BtnRecPresenze_EsportaCloud_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnRecPresenze_EsportaCloud.ItemClick
        Dim _RespEsporta As New RispostaFunzioni With {.Errore = False, .Esito = True, .Messaggio = ""}

        If MsgBox("Desideri inviare le presenze rilevate su cytaVan Cloud ?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            _ElaborazioneInCorso(True)

            Try
                ' The attendance list is recomputed before sending. An Esito of False from the
                ' export shows a generic transmission error message.
                _Presenze_RicalcolaElenco()
                _RespEsporta = presenze_exportCloud(False)
                If _RespEsporta.Esito = False Then MsgBox("Errore durante la trasmissione dei dati al server in cloud.")

            Catch ex As Exception

            End Try

            _ElaborazioneInCorso(False)
        End If


    End Sub

End Class
