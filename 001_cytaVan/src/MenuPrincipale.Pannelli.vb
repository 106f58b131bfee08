' Partial form code for the main ribbon window: it fills the statistics list and the cloud
' contract summary, writes edited grid cells back into punch records, filters the attendance views
' by employee and opens help pages or hides notice panels. Lista_CaricaInfo reads
' Programma.ipsStat and Programma.DatiCloud and turns the three cloud groups on or off through
' Cloud_AbilitaFunzionalita. The employee combo sets FiltroUtente and FiltroCollaboratore, then
' reloads the grid, the list and the summary. The notice buttons change RegistrazioneAzienda
' flags, save them with Registrazione_ScriviFile where the hide is meant to last, and call
' _GestioneAvvisi to redraw the panels.
Imports DevExpress.XtraBars
Imports ipsTimbrata_Precedente
Imports System.IO.Compression
Imports IPS.PresenzeConsegna

Imports ipsCloud.cDati_Contratto
Imports DevExpress.Utils

Partial Public Class MenuPrincipale
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Richiesto da Progettazione Windows Form

#Region "Aggiorna Stato Periferica"
    ''' <summary>
    ''' Sets the UtentiValue control to Valore. Any exception from the assignment is ignored, so
    ''' callers get no error back.
    ''' </summary>
    Public Sub UtentiValue_Set(Valore As Integer)
        Try
            UtentiValue.Value = Valore
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Lista Informazioni"
    ''' <summary>
    ''' Rebuilds the Lista box from scratch on each call. When CommandLine is True it returns at
    ''' once and leaves the list and the cloud groups as they were.
    ''' </summary>
    Public Sub Lista_CaricaInfo()
        If CommandLine = True Then Exit Sub

        Lista.Items.Clear()
        Lista.Items.Add("Tot. Matricole: " & Programma.ipsStat.NumeroUtenti & " di 1.000")
        Lista.Items.Add("Tot. Timbrate: " & Programma.ipsStat.NumeroTimbrate & " di 100.000")
        Lista.Items.Add("Tot. Giorni Elaborati: " & Programma.ipsStat.NumeroGiorni)
        Lista.Items.Add("Tot. Giorni con anomalie: " & Programma.ipsStat.NumeroGiorniErrori)

        ' An empty CodiceAzienda means there is no cloud contract. The Else branch then shows the
        ' service as inactive and disables the cloud groups.
        If Programma.DatiCloud.CodiceAzienda.Length > 0 Then
            'Scrive a schermo i dati del cloud
            Try

                Lista.Items.Add("")
                Lista.Items.Add("Contratto Cloud")
                Lista.Items.Add("Cod. Cliente:" & Programma.DatiCloud.CodiceCliente)
                Lista.Items.Add("Cod. Azienda:" & Programma.DatiCloud.CodiceAzienda)

                'Verifica che la data sia Corretta
                If Year(Programma.DatiCloud.DataScadenza) < 1900 Then Programma.DatiCloud.DataScadenza = "01/01/1900"
                ' Dates with a year before 1900 are first reset to 01/01/1900, so the expiry line
                ' never shows such a year.
                Lista.Items.Add("Scadenza Servizi:" & Programma.DatiCloud.DataScadenza)

                ' Counts whole days from today to the expiry date. An expiry 3 days ahead gives 3
                ' and the line "tra 3 giorni"; one 2 days ago gives -2 and "scaduto da 2 giorni".
                ' An expiry of today gives 0, which matches no Case, so no expiry line is added.
                Dim giorni As Integer = DateDiff("d", Now.Date, Programma.DatiCloud.DataScadenza)
                Select Case giorni
                    Case < 0
                        Lista.Items.Add("Contratto scaduto da " & Math.Abs(giorni).ToString & " giorni")
                    Case 1
                        Lista.Items.Add("Il Contratto scadrà domani")
                    Case >= 2
                        Lista.Items.Add("Il Contratto scadrà tra " & giorni.ToString & " giorni")
                End Select


                If Programma.DatiCloud.Flag_Attivo = 0 Then
                    Lista.Items.Add("Servizio Attivo: No")
                    Cloud_AbilitaFunzionalita(False)

                    ' Flag_Avviso is set to 1 once the message has been shown, so later refreshes
                    ' with the same DatiCloud don't show it again.
                    If Programma.DatiCloud.Flag_Avviso = 0 And Programma.DatiCloud.CodiceAzienda.Length > 0 Then
                        msgVisualizza("I servizi cloud sono disabilitati, per disattivare la visualizzazione del presente messaggio cancellare i dati del contratto.", MsgBoxStyle.OkOnly, False)
                        Programma.DatiCloud.Flag_Avviso = 1
                    End If
                Else
                    Lista.Items.Add("Servizio Attivo: Si")
                    Cloud_AbilitaFunzionalita(True)
                End If

            Catch ex As Exception
                'non faccio niente
            End Try

        Else
            'Non Attivo
            Lista.Items.Add("Servizio Attivo: No")
            Cloud_AbilitaFunzionalita(False)
        End If


    End Sub

#Region "Abilitazione Funzioni Base / Cloud"
    ''' <summary>
    ''' Enables or disables the three cloud groups together, so users, punches and attendance always
    ''' share one cloud state.
    ''' </summary>
    Private Sub Cloud_AbilitaFunzionalita(Stato As Boolean)
        Try
            grpCloud_Utenti.Enabled = Stato
            grpCloud_Timbrate.Enabled = Stato
            grpCloud_Presenze.Enabled = Stato
        Catch ex As Exception

        End Try
    End Sub
#End Region

#End Region


#Region "cmbUtenti"
    ''' <summary>
    ''' Clears only FiltroUtente. FiltroCollaboratore and the grid keep their current values until
    ''' the combo value changes.
    ''' </summary>
    Private Sub cmbUtenti_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles cmbUtenti.ItemClick
        Try
            'Reset della Combo
            FiltroUtente = -1
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns the combo text into a filter. "TUTTI" gives -1/-1, meaning no filter. Any other text
    ''' is split on "-" and its first part is matched against each EnrollNumber. For example, "125 -
    ''' Nome" is matched on "125".
    ''' </summary>
    Private Sub cmbUtenti_EditValueChanged(sender As Object, e As EventArgs) Handles cmbUtenti.EditValueChanged
        Dim Indice As Integer = -1
        Dim Code As Integer = -1
        'Scopre l'utente ed il codice 
        Try
            If cmbUtenti.EditValue = "TUTTI" Then
                Indice = -1
                Code = -1
            Else
                ' The loop doesn't stop at a match, so with duplicate enroll numbers the last one
                ' wins. With no match, or an exception, both values stay -1 and every employee is
                ' shown.
                For i = 0 To utenti.Count - 1
                    If (cmbUtenti.EditValue.ToString.Split("-"))(0).Trim = utenti(i).EnrollNumber Then
                        'seleziona l'utente cerca il codice.
                        Code = utenti(i).EnrollNumber
                        Indice = i
                    End If
                Next
            End If
        Catch ex As Exception
            'Non faccio nulla
        End Try

        'Imposta il filtro delle timbrate
        FiltroUtente = Indice
        FiltroCollaboratore = Code

        'Ricarica i dati
        _ElaborazioneInCorso(True)
        Try
            _presenze_CaricaGriglia(Presenze)
            _Presenze_GeneraElenco()
            _RiepilogoPresenze_Calcola()
        Catch ex As Exception
            'non faccio niente
        End Try
        _ElaborazioneInCorso(False)
    End Sub
#End Region

#Region "Timbrata Aggiorna, Controlla timbrare manuali"
    ''' <summary>
    ''' Reads the edited cell at (col, row) of Presenze and copies it into the matching field when
    ''' it is valid and different. Column 1 is the enroll number, 2 the device, 3 the date, 4 the
    ''' time, 5 the card, 6 the name, 7 the verification type and 8 the in/out direction. In columns
    ''' 2 to 6, text that is invalid or unchanged is overwritten with the stored value. Column 1 is
    ''' never rewritten.
    ''' </summary>
    Private Function _Timbrata_Aggiorna(timbrata As base.ipsTimbrate, col As Integer, row As Integer) As base.ipsTimbrate
        Dim Messaggio As Object = Presenze.GetText(col, row)
        Dim timb As base.ipsTimbrate = timbrata
        Dim Variazione As Boolean = False

        Try
            Select Case col
                Case 1 'Matricola
                    If IsNumeric(Messaggio) AndAlso CInt(Messaggio) <> timbrata.EnrollNumber Then
                        If (IsNumeric(Messaggio)) Then
                            timb.EnrollNumber = CInt(Messaggio)
                            Variazione = True
                        End If
                    End If
                Case 2 'Dispositivo
                    If IsNumeric(Messaggio) AndAlso CInt(Messaggio) <> timbrata.Dispositivo Then
                        If (IsNumeric(Messaggio)) Then
                            timb.Dispositivo = CInt(Messaggio)
                            Variazione = True
                        End If
                    Else
                        'controlla il periferico
                        If timbrata.Dispositivo > 0 Then
                            Presenze.SetText(col, row, timbrata.Dispositivo)
                        Else
                            Presenze.SetText(col, row, "")
                        End If

                    End If
                Case 3 'Data
                    If IsDate(Messaggio) AndAlso CDate(Messaggio) <> timbrata.Data Then
                        If (IsDate(Messaggio)) Then
                            timb.Data = CDate(Messaggio)
                            Variazione = True
                        End If
                    Else
                        'controlla la data
                        If timbrata.Data > "01/01/1900" Then
                            Presenze.SetText(col, row, timbrata.Data)
                        Else
                            Presenze.SetText(col, row, "")
                        End If
                    End If
                Case 4 ' ora
                    If IsDate(Messaggio) AndAlso CDate(Messaggio) <> timbrata.ora Then
                        timbrata.ora = CDate(Messaggio)
                        Variazione = True
                    Else
                        Presenze.SetText(col, row, timbrata.ora)
                    End If
                Case 5 ' cardID
                    If IsNumeric(Messaggio) AndAlso CInt(Messaggio) <> timbrata.CardID Then
                        If (IsNumeric(Messaggio)) Then
                            timb.CardID = CInt(Messaggio)
                            Variazione = True
                        End If
                    Else
                        'controlla il CardID
                        If timbrata.CardID > 0 Then
                            Presenze.SetText(col, row, timbrata.CardID)
                        Else
                            Presenze.SetText(col, row, "")
                        End If

                    End If
                Case 6 'Utente
                    If CStr(Messaggio) <> timbrata.Nome Then
                        'controlla il Cognome
                        timb.Nome = CStr(Messaggio)
                        Variazione = True
                    Else
                        Presenze.SetText(col, row, timbrata.Nome)
                    End If
                Case 7 'Verifica
                    Dim Verifica As Integer = 0
                    ' Only the three known labels are mapped. Any other text gives 0, which
                    ' differs from any stored code other than 0 and so is written as a change.
                    Select Case Messaggio
                        Case "Impronta"
                            Verifica = 33
                        Case "Password"
                            Verifica = 34
                        Case "Badge"
                            Verifica = 35
                    End Select
                    If Verifica <> timbrata.Verifica Then
                        If IsNumeric(Verifica) Then
                            timb.Verifica = Verifica
                            Variazione = True
                        End If
                    End If
                Case 8 'InOut
                    Dim InOut As Integer = 0
                    ' Unknown labels fall back to 0, the same code as "INGRESSO 1", so a bad entry
                    ' becomes a first entry.
                    Select Case Messaggio
                        Case "INGRESSO 1"
                            InOut = 0
                        Case "USCITA 1"
                            InOut = 1
                        Case "INGRESSO 2"
                            InOut = 2
                        Case "USCITA 2"
                            InOut = 3
                    End Select
                    If InOut <> timbrata.InOut Then
                        If IsNumeric(InOut) Then
                            timb.InOut = InOut
                            Variazione = True
                        End If
                    End If

            End Select
        Catch ex As Exception
            'non faccio nulla
        End Try

        ' The row check via _Timbrata_Controlla is re-run only after a real change, and only for
        ' rows whose Riga is not already Completa.
        If Variazione Then
            If Not timb.Riga.Completa Then
                timb.Riga = _Timbrata_Controlla(timb)
            End If
        End If
        ' Returns the timbrata argument passed in.
        Return timbrata
    End Function

#End Region

#Region "BtnVisita Guida in linea"
    Private Sub btnGuidaInLinea_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnGuidaInLinea.ItemClick
        ' Chooses the help page from the selected tab. Index 0 is the punches page, 1 users, 2 the
        ' attendance summary, and any other index opens the home page.
        Select Case tabScreen.SelectedTabPageIndex
            Case 1 'Utenti
                BrowserInternet_Apri("https://www.presenze-info.example/knowledge-base/utenti/")
            Case 0 'Timbrate
                BrowserInternet_Apri("https://www.presenze-info.example/knowledge-base/presenze/")
            Case 2 'Riepilogo
                BrowserInternet_Apri("https://www.presenze-info.example/knowledge-base/riepilogo-presenze/")
            Case Else
                BrowserInternet_Apri("https://www.presenze-info.example")
        End Select

    End Sub
#End Region

#Region "Apri l'assistenza Cloud"
    Private Sub btnTicket_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnTicket.ItemClick
        BrowserInternet_Apri("https://www.presenze-info.example/tickets/")
    End Sub

#End Region

#Region "Dati e Attivazione del Cloud"

    Private Sub btnCloud_Info_Click(sender As Object, e As EventArgs)

    End Sub

#End Region

#Region "Nascondi Avviso di Cloud Disattivo"

    Private Sub btnCloud_NascondiAvviso_Click(sender As Object, e As EventArgs)

    End Sub
#End Region

#Region "Garanzia: Estendi garaniza"
    Private Sub btnGaranzia_Estendi_Click(sender As Object, e As EventArgs) Handles btnGaranzia_Estendi.Click
        BrowserInternet_Apri("https://www.presenze-info.example/knowledge-base/come-estendere-la-garanzia/")
    End Sub
#End Region

#Region "Gestione pulsanti - Nascondi Avviso Garanzia"
    Private Sub btnGaranzia_Nascondi_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Hides the warranty panel for this session only. No flag is saved, so _GestioneAvvisi can
    ''' show it again.
    ''' </summary>
    Private Sub btnGaranzia_Chiudi_Click(sender As Object, e As EventArgs) Handles btnGaranzia_Chiudi.Click
        Me.panelGaranzia.Visible = False
    End Sub

    ''' <summary>
    ''' After confirmation, saves the hide flag with Registrazione_ScriviFile before _GestioneAvvisi
    ''' runs, so the panel stays hidden on later runs.
    ''' </summary>
    Private Sub btnGaranzia_Nascondi_Click_1(sender As Object, e As EventArgs) Handles btnGaranzia_Nascondi.Click
        If MsgBox("Desideri nascondere questo avviso ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            RegistrazioneAzienda.Flag_Nascondi_GaranziaScaduta = 1
            Registrazione_ScriviFile()
            _GestioneAvvisi()
        End If
    End Sub

    ''' <summary>
    ''' Clears both hide flags in memory and redraws the notices. The flags are written to disk only
    ''' the next time Registrazione_ScriviFile runs.
    ''' </summary>
    Private Sub btnNotifiche_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNotifiche.ItemClick
        RegistrazioneAzienda.Flag_Nascondi_GaranziaScaduta = 0
        RegistrazioneAzienda.Flag_Nascondi_PromoCloud = 0
        _GestioneAvvisi()
    End Sub
#End Region

#Region "Avviso per la promo - Slider"
    Private Sub ImageSlider1_Click(sender As Object, e As EventArgs) Handles promoSlider.Click
        BrowserInternet_Apri("https://www.presenze-portale.example/Account/Register.aspx")
    End Sub

    ''' <summary>
    ''' Hides the promo panel until _GestioneAvvisi shows it again. Unlike btnPromo_Nascondi, it
    ''' saves nothing.
    ''' </summary>
    Private Sub btnPromo_Chiudi_Click(sender As Object, e As EventArgs) Handles btnPromo_Chiudi.Click
        Me.panelPromo.Visible = False
    End Sub

    ''' <summary>
    ''' Same flow as the warranty hide button, but for Flag_Nascondi_PromoCloud.
    ''' </summary>
    Private Sub btnPromo_Nascondi_Click(sender As Object, e As EventArgs) Handles btnPromo_Nascondi.Click
        If MsgBox("Desideri nascondere questo pannello ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            RegistrazioneAzienda.Flag_Nascondi_PromoCloud = 1
            Registrazione_ScriviFile()
            _GestioneAvvisi()
        End If
    End Sub

    Private Sub ImageSlider1_ContextButtonClick(sender As Object, e As ContextItemClickEventArgs) Handles promoSlider.ContextButtonClick

    End Sub
#End Region

    Private Sub Griglia_Toolbar_Load(sender As Object, e As EventArgs) Handles Griglia_Toolbar.Load

    End Sub

    Private Sub checkNuovi_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles checkNuovi.CheckedChanged
        ' OnlyNew follows the checkbox state on each change.
        OnlyNew = checkNuovi.Checked
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
