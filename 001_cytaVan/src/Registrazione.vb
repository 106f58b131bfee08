' Runs a registration form that creates or logs into a company account and then registers a device
' serial online. _Registrazione_Attiva works in two phases. The first copies the form fields into
' the shared RegistrazioneAzienda object and creates or logs into the account. The second runs
' only if the first succeeded: it sends the purchase data and serial, loads
' RegistrazioneAzienda.listaDispositivi into the grid and sets the OK/Cancel state.
' CheckFormVisibility sets panel and button states from the selected tab, LogInRiuscito and the
' device list, and most handlers just call it; password reset sends a hash-checked request and
' starts a timer countdown.
Imports GARVAREN
Imports System.Management
Imports System.Text.Encoding
Imports FarPoint.Win.Spread.Model

Partial Public Class Registrazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drives the password-reset countdown; it is started by btnPasswordReset_Click and stopped by
    ''' ticker_Tick when the count reaches zero.
    ''' </summary>
    Private WithEvents ticker As System.Windows.Forms.Timer

    ''' <summary>
    ''' Vengono passati tutti i dati di registrazione al web service; se effettuato correttamente si procede anche con la registrazione del dispositivo corrente.
    ''' </summary>
    Private Sub _Registrazione_Attiva()
        'Registrazione azienda
        Dim ErrCarattere As Boolean = False
        ' True when the account step succeeded, or when no account step was needed; the second
        ' phase is gated on it.
        Dim RegistrazioneCompletata As Boolean = False
        ' True whenever an account was created or logged into, as opposed to registering a device
        ' with no account; it also chooses the account number or -1 sent to Registra_Online.
        Dim aziendaRegistrata As Boolean = False
        Try
            ' Tab 0 is account creation and tab 1 is account login; any other index leaves both
            ' flags False, so the device phase is skipped.
            Select Case LogInForm.SelectedTabPageIndex
                Case 0 ' Crea Account
                    RegistrazioneAzienda.Azienda = Azienda.Text
                    RegistrazioneAzienda.Azienda_PIVA = Azienda_PIVA.Text
                    RegistrazioneAzienda.Azienda_Email = Azienda_Email.Text
                    RegistrazioneAzienda.Utente_Nome = Utente_Nome.Text
                    RegistrazioneAzienda.Utente_Cognome = Utente_Cognome.Text
                    ' Trim stops an empty surname from leaving a trailing space, e.g. "A" and ""
                    ' give "A " and then "A".
                    RegistrazioneAzienda.Azienda_CA = String.Format("{0} {1}", RegistrazioneAzienda.Utente_Nome, RegistrazioneAzienda.Utente_Cognome).Trim
                    RegistrazioneAzienda.SecurityCode = ""
                    If chkCreaAccount.Checked Then
                        ' The flag is stored as 1 or 0 rather than a Boolean.
                        RegistrazioneAzienda.MemorizzaPassword = IIf(chkSUP_SalvaPwd.Checked, 1, 0)
                        ' Creazione account
                        If LogInRiuscito Then
                            'Account già creato in passato nel momento in cui è stato creato l'ambiente.
                            RegistrazioneCompletata = True
                        Else
                            RegistrazioneCompletata = CreaAccount(RegistrazioneAzienda.Azienda, RegistrazioneAzienda.Azienda_PIVA, RegistrazioneAzienda.Azienda_Email, RegistrazioneAzienda.Azienda_Email, RegistrazioneAzienda.Utente_Nome, RegistrazioneAzienda.Utente_Cognome, HASHCODE_Create(Azienda_Password.Text), IIf(RegistrazioneAzienda.MemorizzaPassword = 0, 0, 1), My.Computer.Name, chkPrivacy.Checked)
                        End If
                        ' The tab control is locked once the account step completes, so the user
                        ' cannot switch mode mid-registration.
                        LogInForm.Enabled = Not RegistrazioneCompletata
                        aziendaRegistrata = True
                    Else
                        ' Without account creation nothing is remembered, and the step counts as
                        ' done so that only the device phase follows; aziendaRegistrata stays
                        ' False.
                        RegistrazioneAzienda.MemorizzaPassword = 0
                        RegistrazioneCompletata = True
                    End If
                Case 1 ' Logga Account
                    RegistrazioneAzienda.MemorizzaPassword = IIf(Me.chkLIN_SalvaPwd.Checked, 1, 0)
                    If LogInRiuscito Then
                        'Account già loggato nel momento in cui è stato creato l'ambiente.
                        RegistrazioneCompletata = True
                    Else
                        RegistrazioneCompletata = _Accedi(True)
                    End If
                    aziendaRegistrata = True
            End Select
        Catch ex As Exception
            ' Any exception in the account step clears the flag, so no device registration is
            ' attempted.
            RegistrazioneCompletata = False
        End Try

        Try
            ' Proceeds if there was no account step at all, or if there was one and LogInRiuscito
            ' is now True.
            If RegistrazioneCompletata AndAlso (Not aziendaRegistrata Or (aziendaRegistrata And LogInRiuscito)) Then
                ' In login mode a device is added only when checkAddDevice is ticked; in creation
                ' mode it always is.
                If LogInForm.SelectedTabPageIndex = 0 Or (LogInForm.SelectedTabPageIndex = 1 And checkAddDevice.Checked) Then
                    RegistrazioneAzienda.Acquisto_Data = CDate(Acquisto_Data.Value)
                    RegistrazioneAzienda.Acquisto_Documento = Acquisto_Documento.Text
                    RegistrazioneAzienda.Acquisto_Rivenditore = Acquisto_Rivenditore.Text
                    RegistrazioneAzienda.Acquisto_Tipo = Acquisto_Tipo.SelectedIndex
                    ' The device list is sent as a single string shaped "{serial}~{cleaned
                    ' date}⌂", with ⌂ ending the entry.
                    Dim listaDispositivi As String = String.Format("{0}~{1}⌂", deviceMatricola.Text, Stringa_Pulisci(Format(Acquisto_Data.Value, "dd/MM/yyyy")))

                    ' The final argument is the account's Progressivo when an account was
                    ' involved, otherwise -1.
                    Registra_Online(0, RegistrazioneAzienda.Azienda, RegistrazioneAzienda.Azienda_PIVA, RegistrazioneAzienda.Acquisto_Data, RegistrazioneAzienda.Acquisto_Tipo, RegistrazioneAzienda.Acquisto_Rivenditore, RegistrazioneAzienda.Acquisto_Documento, My.Computer.Name, RegistrazioneAzienda.Azienda_Email, RegistrazioneAzienda.Azienda_CA, listaDispositivi, _
                                    If(aziendaRegistrata, RegistrazioneAzienda.Account.Progressivo, -1))

                    deviceMatricola.Text = ""
                    ' Setting MaxRows to 0 first discards any rows from an earlier list before the
                    ' grid is resized to the new count.
                    Griglia.MaxRows = 0
                    Griglia.MaxRows = RegistrazioneAzienda.listaDispositivi.Count
                    ' Grid rows are 1-based while the list is 0-based, hence riga - 1.
                    For riga = 1 To RegistrazioneAzienda.listaDispositivi.Count
                        Griglia.SetText(1, riga, RegistrazioneAzienda.listaDispositivi(riga - 1).Matricola)
                        ' A hardware version of 0 marks a serial as invalid; one such entry is
                        ' enough to show the warning and keep OK disabled.
                        If RegistrazioneAzienda.listaDispositivi(riga - 1).VersioneHW = 0 Then ErrCarattere = True
                        Griglia.SetText(2, riga, RegistrazioneAzienda.listaDispositivi(riga - 1).VersioneHW)
                        Griglia.SetText(3, riga, RegistrazioneAzienda.listaDispositivi(riga - 1).Acquisto_Data)
                        Griglia.SetText(4, riga, RegistrazioneAzienda.listaDispositivi(riga - 1).Data_ScadenzaGaranzia)
                    Next
                    If ErrCarattere Then
                        MsgBox("Alcuni numeri di matricola non sono validi.", MsgBoxStyle.OkOnly)
                    End If
                    If RegistrazioneAzienda.listaDispositivi.Count > 0 AndAlso Not ErrCarattere Then ' Andato a buon fine
                        ' Builds a zero-padded version, e.g. 3.2.15 becomes "03.02.0015".
                        Dim versione As String = My.Application.Info.Version.Major.ToString("00") & "." & My.Application.Info.Version.Minor.ToString("00") & "." & My.Application.Info.Version.Build.ToString("0000")
                        Versioni_DownloadLOG(My.Application.Info.ProductName, versione, 0, RegistrazioneAzienda.Azienda, RegistrazioneAzienda.Azienda_PIVA, MACAddress, My.Computer.Name, "Registrazione Configurazione/Attivazione")
                        SerialeValido = True
                        Me.OK.Enabled = True
                        Me.Cancel.Enabled = False
                    Else
                        Me.OK.Enabled = False
                        Me.Cancel.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
        ' These run whatever the outcome, including after a swallowed exception, so the file and
        ' the control states are refreshed on every attempt.
        Registrazione_ScriviFile()
        CheckFormVisibility()
    End Sub
    Private Sub btnGuidaInLinea_Click(sender As Object, e As EventArgs) Handles btnGuidaInLinea.Click
        BrowserInternet_Apri("https://www.helpdesk.example/knowledge-base/registrazione-dispositivi/")
    End Sub
    Private Sub Azienda_Load(sender As Object, e As EventArgs) Handles Azienda.Load

    End Sub
    Private Sub Azienda_PIVA_Load(sender As Object, e As EventArgs) Handles Azienda_PIVA.Load

    End Sub
    Private Sub Azienda_PIVA_TextChanged(sender As Object, e As EventArgs) Handles Azienda_PIVA.TextChanged

    End Sub


    Private Sub Azienda_PIVA_LostFocus(sender As Object, e As EventArgs) Handles Azienda_PIVA.LostFocus
        ' Replaces the typed VAT number with whatever Controlla_PIVA returns once the field loses
        ' focus.
        Azienda_PIVA.Text = Controlla_PIVA(Azienda_PIVA.Text)
    End Sub

    Private Sub Azienda_Email_Load(sender As Object, e As EventArgs) Handles Azienda_Email.Load

    End Sub
    Private Sub Azienda_Email_LostFocus(sender As Object, e As EventArgs) Handles Azienda_Email.LostFocus
        ' An address that fails validation is cleared rather than kept for correction.
        If Not Controlla_Email(Azienda_Email.Text) Then
            Azienda_Email.Text = ""
        End If
    End Sub
    Private Sub Label2_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub checkAddDevice_CheckedChanged(sender As Object, e As EventArgs) Handles checkAddDevice.CheckedChanged
        Try
            CheckFormVisibility()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets every control's enabled and visible state from the current tab, LogInRiuscito,
    ''' chkCreaAccount, checkAddDevice, Acquisto_Tipo and the device list, so calling it repeatedly
    ''' gives the same result.
    ''' </summary>
    Public Sub CheckFormVisibility()

        Try
            Select Case LogInForm.SelectedTabPageIndex
                Case 0 ' Tab Nuovo Account
                    panelNuovoDispositivo.Visible = True
                    btnRefreshDispositivi.Visible = False
                    panelNuovoDispositivo.Enabled = True
                    panelNomeRivenditore.Visible = (Acquisto_Tipo.SelectedIndex = 2)
                    ' Pannelli da rendere visibili solo in determinate circostanze
                    PanelRagSoc.Enabled = Not LogInRiuscito
                    PanelPIVA.Enabled = Not LogInRiuscito
                    PanelCA.Enabled = Not LogInRiuscito
                    PanelEmail.Enabled = Not LogInRiuscito
                    panelCreaPassword.Enabled = chkCreaAccount.Checked AndAlso Not LogInRiuscito
                    Dim DispoValido As Boolean = False
                    ' The null checks let this run before RegistrazioneAzienda or its device list
                    ' exist; OK stays disabled until at least one device is listed.
                    DispoValido = Not IsNothing(RegistrazioneAzienda) AndAlso Not IsNothing(RegistrazioneAzienda.listaDispositivi) AndAlso RegistrazioneAzienda.listaDispositivi.Count > 0
                    Me.OK.Enabled = DispoValido ' se ancora non ho un dispositivo valido in lista non posso registrare
                    Me.Cancel.Enabled = Not DispoValido
                Case 1 ' Tab Logga Account
                    panelNuovoDispositivo.Visible = checkAddDevice.Checked
                    btnRefreshDispositivi.Visible = True
                    btnRefreshDispositivi.Enabled = LogInRiuscito
                    panelNuovoDispositivo.Enabled = LogInRiuscito
                    textNomeUtente.Enabled = Not LogInRiuscito
                    textPassword.Enabled = Not LogInRiuscito
                    btnAccedi.Enabled = Not LogInRiuscito
                    btnAccedi.Visible = Not LogInRiuscito
                    btnEsci.Enabled = LogInRiuscito
                    btnEsci.Visible = LogInRiuscito
                    OK.Enabled = LogInRiuscito
                    Cancel.Enabled = Not LogInRiuscito
            End Select
            ' Hiding the tab headers after login stops the user from leaving the mode they logged
            ' in with.
            LogInForm.ShowTabHeader = If(LogInRiuscito, DevExpress.Utils.DefaultBoolean.False, DevExpress.Utils.DefaultBoolean.True)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
    End Sub
    ''' <summary>
    ''' checkAddDevice.CheckedChanged is also handled by checkAddDevice_CheckedChanged, so that
    ''' change runs CheckFormVisibility twice.
    ''' </summary>
    Private Sub chkVari_CheckedChanged(sender As Object, e As EventArgs) Handles chkCreaAccount.CheckedChanged, checkAddDevice.CheckedChanged, LogInForm.SelectedPageChanged
        Try
            CheckFormVisibility()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The dealer-name panel follows the purchase type (CheckFormVisibility shows it for index 2).
    ''' </summary>
    Private Sub Acquisto_Tipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Acquisto_Tipo.SelectedIndexChanged
        Try
            CheckFormVisibility()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Azienda_Password_TextChanged(sender As Object, e As EventArgs) Handles Azienda_Password.TextChanged, Azienda_PasswordConferma.TextChanged
        Try
            ' Checks only once both boxes have text, so no warning appears while the first one is
            ' still being typed.
            If Azienda_Password.Text.Length > 0 AndAlso Azienda_PasswordConferma.Text.Length > 0 Then
                If Not Azienda_Password.Text = Azienda_PasswordConferma.Text Then
                    MsgBox("Attenzione!" & vbNewLine & "Le password non corrispondono.", MsgBoxStyle.OkOnly, "cytaVan")
                    ' Clears whichever of the two boxes raised the event, leaving the other
                    ' untouched.
                    sender.Text = ""
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub chkSUP_MostraPwd_CheckedChanged(sender As Object, e As EventArgs) Handles chkSUP_MostraPwd.CheckedChanged
        Try
            ' When checked the password is shown, otherwise each character is masked with "*".
            Me.Azienda_Password.PasswordChar = If(chkSUP_MostraPwd.Checked, "", "*")
            Me.Azienda_PasswordConferma.PasswordChar = If(chkSUP_MostraPwd.Checked, "", "*")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkLIN_MostraPwd_CheckedChanged(sender As Object, e As EventArgs) Handles chkLIN_MostraPwd.CheckedChanged
        Try
            Me.textPassword.PasswordChar = If(chkLIN_MostraPwd.Checked, "", "*")
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnPasswordReset_Click(sender As Object, e As EventArgs) Handles btnPasswordReset.Click
        Try
            If MsgBox("Se la password è stata smarrita è possibile reimpostarla. Sarà inviata una mail inviata all'indirizzo di registrazione con la procedura per la reimpostazione." & vbNewLine & "Continuare?", MsgBoxStyle.OkCancel, "cytaVan") = MsgBoxResult.Ok Then
                If CheckServizioWeb() Then
                    Dim Seriale As String = MACAddress()
                    Seriale = Seriale.Trim
                    ' The request is "~RPW|{username}|{computer name}", with both values passed
                    ' through Stringa_Pulisci.
                    Dim PostValue As String = String.Format("~RPW|{0}|{1}", Stringa_Pulisci(textNomeUtente.Text), Stringa_Pulisci(My.Computer.Name))
                    Dim codiceOperazione As String = ""
                    Dim risposta As String = RichiestaHTTP(_URI, PostValue, 0)
                    Dim parametri() As String
                    Dim messaggio1 As String = ""
                    ' An empty response is ignored without any message.
                    If risposta.Length > 0 Then
                        ' A non-empty response with no "|" makes the Substring below throw. The
                        ' outer Catch reports it to the user.
                        parametri = risposta.Split(New Char() {"|"c})
                        codiceOperazione = parametri(0)
                        ' The first field must equal HASHCODE_Create of everything after the first
                        ' "|". For reply "H|OK", Substring(2) is "OK" and its hash must be "H"; if
                        ' it is not, nothing is shown.
                        If HASHCODE_Create(risposta.Substring(parametri(0).Length + 1)) = codiceOperazione Then
                            ' Only "OK" and "KO" are handled; any other status shows an empty
                            ' message.
                            Select Case parametri(1)
                                Case "OK"
                                    messaggio1 = "Mail inviata correttamente." & vbNewLine & "Verificare le email e seguire la procedura indicata."
                                    lblCambioPwd.Visible = True
                                    btnPasswordReset.Enabled = False
                                    cambioPwd_Richiesto = True
                                    ' With a 1000 ms interval, the button stays disabled for about
                                    ' 121 seconds, counting 120 down to 1 and then resetting.
                                    cambioPwd_CountDown = 120
                                    ticker.Interval = 1000
                                    ticker.Start()
                                Case "KO" ' Server OK ma errore nel proseguimento; 
                                    messaggio1 = "Errore nel tentativo di recupero password."
                                    ' The server's optional third field, when present and
                                    ' non-empty, is appended as the error detail.
                                    If parametri.Length > 2 AndAlso parametri(2).Length > 0 Then
                                        messaggio1 &= vbNewLine & parametri(2)
                                    End If
                            End Select
                            msgVisualizza(messaggio1, MsgBoxStyle.OkOnly, False)
                        End If
                    End If
                Else
                    ' Reached when CheckServizioWeb reports the service as unreachable; no request
                    ' is sent.
                    msgVisualizza("Errore di collegamento al server. (Err. RES001)" & vbNewLine & "Riprovare più tardi, se il problema persiste contattare il supporto tecnico.", MsgBoxStyle.OkOnly, False)
                End If
            End If
        Catch ex As Exception
            msgVisualizza("Errore nel tentativo di recupero password." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, False)
        End Try
    End Sub

    Private Sub ticker_Tick(sender As Object, e As EventArgs) Handles ticker.Tick
        Try
            If cambioPwd_Richiesto Then
                Dim testoPulsante As String = ""
                ' Each tick shows the current count and then decrements it, so the label reads
                ' "(120)" on the first tick and "(1)" on the 120th.
                If cambioPwd_CountDown > 0 Then
                    testoPulsante = String.Format("({0}) Cambia password", cambioPwd_CountDown)
                    cambioPwd_CountDown -= 1
                Else
                    testoPulsante = "Cambia password"
                    ' At zero the request flag is cleared, and the label and button follow it, so
                    ' the user can ask for a reset again.
                    cambioPwd_Richiesto = False
                    lblCambioPwd.Visible = cambioPwd_Richiesto
                    Me.btnPasswordReset.Enabled = Not cambioPwd_Richiesto
                    ticker.Stop()
                End If
                btnPasswordReset.Text = testoPulsante
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
