' Drives a backstage settings form with tabs for product info, the device configuration grid,
' alarm-bell schedules, device date and time, and a cloud account. Device settings go both ways
' between Programma.Dispositivi and the grid Griglia: Configurazione_Visualizza fills the grid,
' using the registered list RegistrazioneAzienda.listaDispositivi when nothing is configured yet,
' and Configurazione_Salva rebuilds the list from the grid, writes it through
' Configurazione_ScriviFile and reloads the device combos. The alarm tab shares mBellInfo and
' mBellCount with Comando_bellR and Comando_bellW: reading runs the command first and then copies
' the arrays into GrigliaA, while writing fills fresh arrays from GrigliaA before the command
' runs. Commands aimed at a device get the combo's SelectedIndex minus one. The cloud tab checks
' its three fields with _CloudCheckDati before calling modWEB.Azienda_Leggi.
Option Explicit On

Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Partial Public Class backstageView_info
    Inherits System.Windows.Forms.Form

#Region " Variabili "
#End Region

#Region " Caricamento Form "
    ''' <summary>
    ''' Fills the info tab once, when bsvInfo loads, then loads the options, loads the guide text
    ''' and selects the first backstage tab.
    ''' </summary>
    Private Sub bsvInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsvInfo.Load

#Region " Schermata Info "
        lblNomeProdotto.Text = My.Application.Info.ProductName
        lblVersione.Text = My.Application.Info.Description
        lblInfo1.Text = "Versione: " & My.Application.Info.Version.ToString()

        ' Is64BitOperatingSystem reports the bitness of the operating system, so a 32-bit process
        ' on a 64-bit Windows still gets the " a 64 bit" suffix.
        If Environment.Is64BitOperatingSystem = True Then
            lblInfo1.Text &= " a 64 bit"
        Else
            lblInfo1.Text &= " a 32 bit"
        End If

        lblInfo2.Text = ""
        lblInfo3.Text = My.Application.Info.Copyright
        lblInfo4.Text = My.Application.Info.Trademark
        lblInfo5.Text = "Percorso installazione: " & My.Application.Info.DirectoryPath

        ' Two counts are shown side by side: devices saved in the configuration, and devices in
        ' the company registration.
        lblDispositiviConfigurati.Text = Programma.Dispositivi.Count.ToString()
        lblDispositivi.Text = RegistrazioneAzienda.listaDispositivi.Count.ToString()

        ' Each part is zero-padded, so day 5 of month 3 shows as 05/03 followed by the four-digit
        ' year.
        SetDATA.Text = Now.Day.ToString("00") & "/" & Now.Month.ToString("00") & "/" & Now.Year.ToString("0000")
        lstSeriale.Items.Clear()
        For Each item In RegistrazioneAzienda.listaDispositivi
            lstSeriale.Items.Add(item.Matricola.ToString())
        Next
        ' Only a single serial number takes the singular label, so an empty list also reads
        ' "Numeri di serie".
        If lstSeriale.Items.Count = 1 Then
            labelLstSeriale.Text = "Numero di serie"
        Else
            labelLstSeriale.Text = "Numeri di serie"
        End If

        Opzioni_Carica()

        Guida_Configura()

        BackStageControl.SelectedTabIndex = 0

#End Region

    End Sub

    Private Sub bsvExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bsvExport.Load

#Region " Schermata Tracciati "
        cmbTracciati.SelectedIndex = 0
        PulisciTracciato()
        TracciatiCarica()
        Griglie_Imposta()

        ' From here on each raise of _ListaTracciatiChanghe calls ListaTracciatiAggiorna;
        ' AddHandler adds one more subscription every time this Load handler runs.
        AddHandler _ListaTracciatiChanghe, AddressOf ListaTracciatiAggiorna
#End Region

    End Sub

    Private Sub Guida_Configura()

        ' The guide is an RTF text embedded in the project resources, not a file read from disk.
        rtfGuida.RtfText = My.Resources.guida

    End Sub
#End Region

#Region " Funzioni e procedure in comune "
    ''' <summary>
    ''' Reloads ComboBox1 and the configuration, then fills the grid; the cloud check runs only when
    ''' CheckCloud is True, which only the cloud tab's handler passes.
    ''' </summary>
    Sub Configurazione_Visualizza(ByVal Optional CheckCloud As Boolean = False)

        cmbDispositivi_Carica(ComboBox1)
        Configurazione_Carica()

        ' There is one grid row per registered device, whichever of the two sources below fills
        ' it.
        Griglia.MaxRows = RegistrazioneAzienda.listaDispositivi.Count
        ' Column 1 gets its drop-down list of serial numbers from the registration.
        Griglia.TypeComboBoxList(1) = RegistrazioneAzienda.Dispositivi_ComboBox

        Dim i As Integer

        ' Configured devices win over registered ones. Grid rows are 1-based, so list item i goes
        ' to row i + 1, and a device whose NumeroDispositivo is 0 or less leaves its row blank
        ' rather than moving later devices up.
        If Programma.Dispositivi.Count > 0 Then
            For i = 0 To Programma.Dispositivi.Count - 1
                If Programma.Dispositivi(i).NumeroDispositivo > 0 Then
                    Griglia.SetText(1, i + 1, Programma.Dispositivi(i).Matricola)
                    Griglia.SetText(2, i + 1, Programma.Dispositivi(i).NumeroDispositivo)
                    Griglia.SetText(3, i + 1, Programma.Dispositivi(i).Ubicazione)

                    ' These three texts are the exact strings that Configurazione_Salva and
                    ' IP_Valido match; any other TipoConnessione value leaves column 4 untouched.
                    Select Case Programma.Dispositivi(i).TipoConnessione
                        Case mConnessione.Usb
                            Griglia.SetValue(4, i + 1, "USB")
                        Case mConnessione.Seriale
                            Griglia.SetValue(4, i + 1, "Seriale")
                        Case mConnessione.Rete
                            Griglia.SetValue(4, i + 1, "LAN")
                    End Select

                    Griglia.SetText(5, i + 1, Programma.Dispositivi(i).Porta)
                    Griglia.SetText(6, i + 1, Programma.Dispositivi(i).IndirizzoIP)

                End If
            Next
        Else

            ' With nothing configured yet, each registered serial above 0 gets defaults: a number
            ' equal to its position (three serials give 1, 2, 3), LAN and port 5005. Column 6
            ' stays empty, so IP_Valido rejects these LAN rows until an IP is typed.
            For i = 0 To RegistrazioneAzienda.listaDispositivi.Count - 1
                If RegistrazioneAzienda.listaDispositivi(i).Matricola > 0 Then
                    Griglia.SetText(1, i + 1, RegistrazioneAzienda.listaDispositivi(i).Matricola)
                    Griglia.SetText(2, i + 1, i + 1)
                    Griglia.SetText(3, i + 1, "")
                    Griglia.SetValue(4, i + 1, "LAN")
                    Griglia.SetText(5, i + 1, "5005")
                End If
            Next

        End If

        Cloud_CodiceAzienda.Text = Programma.DatiCloud.CodiceAzienda
        Cloud_CodiceCliente.Value = Programma.DatiCloud.CodiceCliente
        Cloud_PIVA.Text = Programma.DatiCloud.PIVA

        ' On the cloud tab the delete-registration button follows the field check, and the
        ' activation check runs without its error message.
        If CheckCloud = True Then

            If _CloudCheckDati() = True Then
                btnCloud_CancellaRegistrazione.Enabled = True
            Else
                btnCloud_CancellaRegistrazione.Enabled = False
            End If
            Cloud_CheckAttivazione(False)
        End If

    End Sub

    Private Sub Configurazione_Salva(Optional showMessage As Boolean = False)

        ' The copy keeps the old devices so the list can be restored if a row fails validation
        ' part way through.
        Dim Precedenti As New List(Of ipsDevice)(Programma.Dispositivi)
        Programma.Dispositivi.Clear()

        Dim i As Integer
        Dim myString As String
        Dim D As New ipsDevice

        ' Every row is validated before any of its fields are read, so one bad row, even after
        ' earlier good rows, cancels the whole save.
        For i = 0 To Griglia.DataRowCnt - 1

            D = New ipsDevice

            If IP_Valido(i + 1) = False Then

                If showMessage = True Then
                    msgVisualizza("Attenzione! Parametri di configurazione di rete non corretti, impossibile continuare.", vbCritical, False)
                End If

                ' An invalid row ends the save: Dispositivi gets back the list it had, the file is
                ' not written and the combos are not reloaded.
                Programma.Dispositivi.Clear()
                Programma.Dispositivi.AddRange(Precedenti)
                Exit Sub
            End If

            D.Matricola = Griglia.GetValue(1, i + 1)
            D.NumeroDispositivo = Griglia.GetValue(2, i + 1)
            ' A row that passes validation but has device number 0 or less is dropped without a
            ' message.
            If D.NumeroDispositivo > 0 Then
                D.Ubicazione = Griglia.GetText(3, i + 1)
                myString = Griglia.GetText(4, i + 1)
                ' Text outside the three known names leaves TipoConnessione at the value a new
                ' ipsDevice starts with.
                Select Case myString
                    Case "USB"
                        D.TipoConnessione = mConnessione.Usb
                    Case "Seriale"
                        D.TipoConnessione = mConnessione.Seriale
                    Case "LAN"
                        D.TipoConnessione = mConnessione.Rete
                End Select

                D.Porta = Griglia.GetText(5, i + 1)
                D.IndirizzoIP = Griglia.GetText(6, i + 1)
                D.Licenza = 1263
                Programma.Dispositivi.Add(D)
            End If
        Next

        ' Reached only when all rows passed. The file is written first, then the count label, then
        ' the main menu combo and both local combos are reloaded so they list the new devices.
        Configurazione_ScriviFile()
        lblDispositiviConfigurati.Text = Programma.Dispositivi.Count.ToString()
        cmbDispositivi_Carica(MenuPrincipale.cmbDispositivi)
        cmbDispositivi_Carica(ComboBox1)
        cmbDispositivi_Carica(ComboBox2)

        If showMessage = True Then msgVisualizza("Operazione eseguita.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, False)

    End Sub

#Region "Gestione Allarmi"
    ''' <summary>
    ''' Shows the cached mBellInfo in GrigliaA without sending any command to a device.
    ''' </summary>
    Private Sub Allarmi_Visualizza()
        Dim i As Integer
        Dim A As String = ""

        GrigliaA.MaxRows = 0
        GrigliaA.MaxRows = 24
        Try

            For i = 0 To mBellInfo.mHour.Count - 1
                A = mBellInfo.mHour(i).ToString("00") & ":" & mBellInfo.mMinute(i).ToString("00")
                ' Entries equal to "00:00" are treated as unused, so an alarm set at midnight is
                ' not shown here. Any exception, for example a minute array shorter than the hour
                ' array, ends the fill without a message.
                If A <> "00:00" Then
                    GrigliaA.SetText(1, i + 1, A)
                    GrigliaA.SetValue(2, i + 1, mBellInfo.mValid(i))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the array exists with exactly maxLength items. Otherwise the ByRef
    ''' argument is replaced with maxLength zero bytes and True is still returned, so a 10-byte
    ''' array with maxLength 24 becomes 24 zeros and its old contents are lost. False comes only
    ''' when that allocation throws.
    ''' </summary>
    Private Function CheckBellArray(ByRef Array() As Byte, ByVal maxLength As Integer) As Boolean
        Dim isOK As Boolean = Not (Array Is Nothing)

        If isOK = True Then
            isOK = Array.Length = maxLength
        End If

        If isOK = False Then
            Try
                Dim myarray(maxLength - 1) As Byte
                Array = myarray
                isOK = True
            Catch ex As Exception
                isOK = False
            End Try
        End If

        Return isOK
    End Function

    Private Sub Allarmi_Leggi(ByVal selezione2 As Int16)
        Dim i As Integer
        Dim A As String = ""
        Dim H As Byte = 0
        Dim maxLines As Integer = 24

        GrigliaA.MaxRows = maxLines

        Comando_bellR(selezione2)

        ' And, not AndAlso, so all three arrays are always checked and resized, even when an
        ' earlier one fails.
        If CheckBellArray(mBellInfo.mHour, maxLines) And CheckBellArray(mBellInfo.mMinute, maxLines) And CheckBellArray(mBellInfo.mValid, maxLines) Then
            TextBOX_Squilli.Text = mBellCount

            For i = 0 To maxLines - 1
                H = mBellInfo.mValid(i)
                ' A time is shown only when the valid flag is exactly 1; any other flag blanks the
                ' time but still goes into column 2 as it is.
                If H = 1 Then
                    A = String.Format("{0}:{1}", CStr(mBellInfo.mHour(i).ToString("00")), CStr(mBellInfo.mMinute(i).ToString("00")))
                Else
                    A = ""
                End If
                GrigliaA.SetText(1, i + 1, A)
                GrigliaA.SetValue(2, i + 1, H)
            Next

        End If

    End Sub

    Private Sub Allarmi_Scrivi(ByVal selezione2 As Int16)
        Dim i As Integer
        Dim A As String = ""

        Dim mHours As Byte = 0
        Dim mMinutes As Byte = 0
        Dim mRip As Byte = 0

        Dim maxLines As Integer = 24

        GrigliaA.MaxRows = maxLines

        If CheckBellArray(mBellInfo.mHour, maxLines) And CheckBellArray(mBellInfo.mMinute, maxLines) And CheckBellArray(mBellInfo.mValid, maxLines) Then

            ' The new arrays take the place of the ones CheckBellArray has just resized, so every
            ' slot starts at zero and rows left empty in the grid send zeros.
            Dim v1(GrigliaA.MaxRows - 1) As Byte
            Dim v2(GrigliaA.MaxRows - 1) As Byte
            Dim v3(GrigliaA.MaxRows - 1) As Byte

            mBellInfo.mHour = v1
            mBellInfo.mMinute = v2
            mBellInfo.mValid = v3

            For i = 0 To maxLines - 1
                A = GrigliaA.GetText(1, i + 1)
                ' Only text of exactly five characters is parsed: "07:30" gives Val("07") = 7 and
                ' Val("30") = 30, while "7:30" has length 4 and zeroes the slot. Val returns 0 for
                ' text that is not numeric.
                If A.Length = 5 Then
                    mHours = Val(A.Substring(0, 2))
                    mMinutes = Val(A.Substring(3, 2))
                    mRip = GrigliaA.GetValue(2, i + 1)
                    mBellInfo.mValid(i) = mRip
                    mBellInfo.mHour(i) = mHours
                    mBellInfo.mMinute(i) = mMinutes
                Else
                    mBellInfo.mHour(i) = 0
                    mBellInfo.mMinute(i) = 0
                    mBellInfo.mValid(i) = 0
                End If
            Next

        End If

        ' The bell count and the write command are sent even when the array check above failed.
        mBellCount = TextBOX_Squilli.Value
        Comando_bellW(selezione2)
    End Sub
#End Region

#End Region

#Region " Schermata Campanelle e allarmi "
    Private Sub bvtCampanelle_ItemPressed(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.BackstageViewItemEventArgs) Handles bvtCampanelle.ItemPressed
        cmbDispositivi_Carica(ComboBox2)
        cmbDispositivi_Carica(ComboBox1)
        Allarmi_Visualizza()
    End Sub

    Private Sub btnLeggiAllarmi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeggiAllarmi.Click
        If ComboBox2.Items.Count > 0 Then
            ' The index passed on is one less than the combo position, so the third entry (index
            ' 2) becomes 1; Allarmi_Leggi and the other commands expect this shifted value.
            Dim selezione As Int16 = ComboBox2.SelectedIndex
            selezione -= 1
            Allarmi_Leggi(selezione)
            MsgBox("Operazione eseguita.", vbInformation + vbOKOnly, Application.ProductName)
        Else
            MsgBox("Configurare un dispositivo prima di eseguire questo comando. Operazione annullata", vbCritical + vbOKOnly, Application.ProductName)
        End If

    End Sub

    Private Sub btnRegistraAllarmi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistraAllarmi.Click
        If ComboBox2.Items.Count > 0 Then

            Dim selezione As Int16 = ComboBox2.SelectedIndex
            selezione -= 1
            Allarmi_Scrivi(selezione)
            MsgBox("Operazione eseguita.", vbInformation + vbOKOnly, Application.ProductName)
        Else
            MsgBox("Configurare un dispositivo prima di eseguire questo comando. Operazione annullata", vbCritical + vbOKOnly, Application.ProductName)
        End If
    End Sub
#End Region

#Region " Schermata Opzioni "

    ''' <summary>
    ''' Refreshes the configuration view; unlike the handlers below it has no Handles clause here.
    ''' </summary>
    Private Sub backstageView_info_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        Configurazione_Visualizza()
    End Sub

    Private Sub bvtConfig_ItemPressed(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.BackstageViewItemEventArgs) Handles bvtConfig.ItemPressed
        Configurazione_Visualizza()
    End Sub

#Region " Dispositivi "

    ''' <summary>
    ''' Only this tab calls Configurazione_Visualizza with True, which adds the cloud button state
    ''' and a silent activation check.
    ''' </summary>
    Private Sub bvtCloud_ItemPressed(sender As Object, e As BackstageViewItemEventArgs) Handles bvtCloud.ItemPressed
        Configurazione_Visualizza(True)
    End Sub


    Private Sub btnSaveConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveConfig.Click
        Configurazione_Salva(True)
    End Sub

    ''' <summary>
    ''' Forces the first backstage tab on every load of the form before filling the configuration
    ''' grid.
    ''' </summary>
    Private Sub backstageView_info_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BackStageControl.SelectedTabIndex = 0
        Configurazione_Visualizza()
    End Sub

    Private Sub SetDataOra_Invio_Click(sender As Object, e As EventArgs) Handles SetDataOra_Invio.Click

        ' The DateTime is built before the device check, so an impossible date from the picker
        ' throws even when no device is configured.
        Dim myDate As DateTime = New DateTime(CInt(SetDATA.Date_Year), CInt(SetDATA.Date_Month), SetDATA.Date_Day, CInt(setORA.Value.HOUR), CInt(setORA.Value.Minute), CInt(setORA.Value.second))

        If ComboBox1.Items.Count > 0 Then
            Dim selezione As Int16 = ComboBox1.SelectedIndex
            selezione -= 1
            Comando_SetDataORa(myDate, selezione)
            MsgBox("Operazione eseguita.", vbInformation + vbOKOnly, Application.ProductName)
        Else
            MsgBox("Configurare un dispositivo prima di eseguire questo comando. Operazione annullata.", vbCritical + vbOKOnly, Application.ProductName)
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Shows the clock only while _Modificato is False. The parts are not padded, so 9:05:03
        ' appears as "9:5:3".
        If _Modificato = False Then setORA.Text = Now.Hour & ":" & Now.Minute & ":" & Now.Second
    End Sub
#End Region

#End Region

#Region " Schermata Tracciato Nuovo "

#Region " Funzioni e procedure interne "
    ''' <summary>
    ''' Sets up a row when its connection type changes. USB puts 0 in the port, clears the IP and
    ''' locks both cells, which is exactly what IP_Valido needs for USB. LAN sets the default port
    ''' 5005 and unlocks both cells; any other type only unlocks them.
    ''' </summary>
    Private Sub ImpostaCollegamento(ByVal iCella As String, ByVal irow As Integer)
        Select Case iCella
            Case "USB"
                Griglia.SetText(5, irow, 0)
                Griglia.SetText(6, irow, "")
                Griglia.Locked(5, irow) = True
                Griglia.Locked(6, irow) = True

            Case "LAN"
                Griglia.SetText(5, irow, 5005)
                Griglia.Locked(5, irow) = False
                Griglia.Locked(6, irow) = False

            Case Else
                Griglia.Locked(5, irow) = False
                Griglia.Locked(6, irow) = False
        End Select
    End Sub

    ''' <summary>
    ''' Checks only whether the cells are filled, not their format. USB needs a port and no IP, and
    ''' LAN needs both: a LAN row with port 5005 and an empty IP returns False. Seriale or an empty
    ''' type always passes.
    ''' </summary>
    Private Function IP_Valido(ByVal iRow As Integer) As Boolean
        Dim myRet As Boolean = True
        Dim iCella As String = Griglia.GetText(4, iRow)

        Select Case iCella
            Case "USB"
                If Griglia.GetText(5, iRow).Trim.Length = 0 Then myRet = False
                If Griglia.GetText(6, iRow).Trim.Length > 0 Then myRet = False

            Case "LAN"
                If Griglia.GetText(5, iRow).Trim.Length = 0 Then myRet = False
                If Griglia.GetText(6, iRow).Trim.Length = 0 Then myRet = False

            Case Else
                myRet = True
        End Select

        Return myRet
    End Function
#End Region

    Private Sub Griglia_LeaveCell(ByVal sender As System.Object, ByVal cancel As Boolean, ByVal icol As Integer, ByVal irow As Integer, ByVal inewCol As Integer, ByVal inewRow As Integer) Handles Griglia.LeaveCell
        ' Only leaving column 4, the connection type, triggers the row setup.
        If icol = 4 Then ImpostaCollegamento(Griglia.GetText(4, irow), irow)
    End Sub

    Private Sub Griglia_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Griglia.LostFocus
        ' sender is typed Object, so col and row are looked up late-bound at run time on the grid
        ' control.
        If sender.col = 4 Then
            ImpostaCollegamento(Griglia.GetText(4, sender.row), sender.row)
        End If
    End Sub

#End Region

#Region " Schermata Tracciato gestito "
    Private Sub bvtConfig_SelectedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.BackstageViewItemEventArgs) Handles bvtConfig.SelectedChanged

    End Sub

    Private Sub btnAggiungiDispositivi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiDispositivi.Click
        Try
            ' addDevice is set before the registration dialog opens modally; after it closes, the
            ' column 1 list is reloaded so new serials can be picked. The row count is not changed
            ' here.
            addDevice = True

            Registrazione.ShowDialog()
            Griglia.TypeComboBoxList(1) = RegistrazioneAzienda.Dispositivi_ComboBox

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "GUIDE IN LINEA APERTURA LINK WEB"

    ''' <summary>
    ''' Each help button opens a fixed knowledge-base page through BrowserInternet_Apri.
    ''' </summary>
    Private Sub btnGuidaInLinea1_Click(sender As Object, e As EventArgs) Handles btnGuidaInLinea1.Click
        BrowserInternet_Apri("https://www.guida-prodotto.example/knowledge-base/configurazione-dispositivi/")
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        BrowserInternet_Apri("https://www.guida-prodotto.example/knowledge-base/data-e-ora-2/")
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        BrowserInternet_Apri("https://www.guida-prodotto.example/knowledge-base/configurazione-allarmi/")
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        BrowserInternet_Apri("https://www.guida-prodotto.example/knowledge-base/guida-ai-parametri-da-linea-di-comando/")
    End Sub

    Private Sub SimpleButton6_Click(sender As Object, e As EventArgs) Handles SimpleButton6.Click
        BrowserInternet_Apri("https://www.guida-prodotto.example/knowledge-base/configurazione-tracciati/")
    End Sub

#End Region

#Region "Configurazione Account WEB"

    Private Sub BtnCloud_Registra_Click(sender As Object, e As EventArgs) Handles btnCloud_Registra.Click
        Dim res As MsgBoxResult = MsgBox("Confermi la registrazione dei parametri di collegamento al servizio in cloud ?", vbQuestion + vbYesNo, Application.ProductName)

        If res = vbYes Then
            If _CloudCheckDati() = True Then

                'Aggiorno i dati in Memoria
                Programma.DatiCloud.CodiceAzienda = Cloud_CodiceAzienda.Text
                ' The expiry date comes from the server, not the form. A hash of its string form
                ' is stored next to it, and Flag_Attivo is 0 only when expiry is before today, so
                ' a contract ending today stays active. The file is written only after all of
                ' this.
                Programma.DatiCloud.CodiceCliente = Cloud_CodiceCliente.Value
                Programma.DatiCloud.PIVA = Cloud_PIVA.Text

                Dim myData As modWEB._Azienda = modWEB.Azienda_Leggi(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA)

                Programma.DatiCloud.DataScadenza = myData.Data_Scadenza
                Programma.DatiCloud.DataScadenzaHash = HASHCODE_Create(_Data_ToString(myData.Data_Scadenza))

                If Programma.DatiCloud.DataScadenza < Now.Date Then
                    Programma.DatiCloud.Flag_Attivo = 0
                Else
                    Programma.DatiCloud.Flag_Attivo = 1
                End If

                Configurazione_ScriviFile()

                btnCloud_CancellaRegistrazione.Enabled = True
            Else
                MsgBox("Controllare i parametri obbligatori. Impossibile continuare.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Application.ProductName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops at the first failed check: company code, then VAT number, then a client code other
    ''' than zero. A negative client code passes.
    ''' </summary>
    Private Function _CloudCheckDati() As Boolean
        Dim esito As Boolean = False

        esito = Cloud_CodiceAzienda.RequiredField_Status
        If esito = True Then esito = Cloud_PIVA.RequiredField_Status
        If esito = True Then
            If Cloud_CodiceCliente.Value <> 0 Then
                esito = True
            Else
                esito = False
            End If
        End If

        Return esito
    End Function

    Private Sub BtnCloud_Test_Click(sender As Object, e As EventArgs) Handles btnCloud_Test.Click
        Cloud_CheckAttivazione()
    End Sub

    ''' <summary>
    ''' Queries with the values in the text boxes rather than the saved DatiCloud, so input can be
    ''' tested before it is registered. ShowMessage silences only the missing-fields message; the
    ''' expired-contract message always appears.
    ''' </summary>
    Public Sub Cloud_CheckAttivazione(Optional ShowMessage As Boolean = True)

        If _CloudCheckDati() = False Then

            If ShowMessage = True Then msgVisualizza("Controllare i parametri obbligatori. Impossibile continuare.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, False)
            Exit Sub
        End If

        Dim DatiAziende As modWEB._Azienda = modWEB.Azienda_Leggi(Cloud_CodiceAzienda.Text, Cloud_PIVA.Text)

        listaCloud.Items.Clear()

        ' An empty Codice means the server found no company, and only "Nessun contratto trovato"
        ' is listed.
        If DatiAziende.Codice.Length > 0 Then
            listaCloud.Items.Add("Ragione Sociale: " & DatiAziende.Descrizione)
            listaCloud.Items.Add("Indirizzo: " & DatiAziende.Indirizzo)
            listaCloud.Items.Add("CAP: " & DatiAziende.CAP)
            listaCloud.Items.Add("Città: " & DatiAziende.Citta)
            listaCloud.Items.Add("Provincia: " & DatiAziende.Provincia)
            listaCloud.Items.Add("Nazione: " & DatiAziende.Nazione)
            listaCloud.Items.Add("Telefono: " & DatiAziende.Telefono)
            listaCloud.Items.Add("Telefax: " & DatiAziende.Telefax)
            listaCloud.Items.Add("Data Attivazione Contratto: " & DatiAziende.Data_Attivazione)
            listaCloud.Items.Add("Data Scadenza Contratto: " & DatiAziende.Data_Scadenza)
            listaCloud.Items.Add("Totale Utenti WEB: " & DatiAziende.Collaboratori_Max)

            ' Blocked and suspended are checked separately, so an account that is both shows
            ' Messaggio twice.
            If DatiAziende.Flag_Bloccato = 1 Then
                listaCloud.Items.Add("L'account risulta bloccato")
                listaCloud.Items.Add(DatiAziende.Messaggio)
            End If
            If DatiAziende.Flag_Sospeso = 1 Then
                listaCloud.Items.Add("L'account risulta sospeso")
                listaCloud.Items.Add(DatiAziende.Messaggio)
            End If

            ' The company details are already listed before the expiry check, so an expired
            ' contract still shows them with the error.
            If DatiAziende.Data_Scadenza < Now.Date Then
                msgVisualizza("Il contratto è scaduto il giorno " & DatiAziende.Data_Scadenza.ToString("dd/MM/yyyy") & ". Impossibile attivare la sincronizzazione.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, False)
                Exit Sub
            End If
        Else
            listaCloud.Items.Add("Nessun contratto trovato")
            Exit Sub
        End If

    End Sub


#End Region
End Class
