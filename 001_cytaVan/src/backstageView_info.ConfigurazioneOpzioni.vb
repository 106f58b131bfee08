' Backs the backstage pages that edit an export layout (tracciato) and the program options. A
' selected layout flows through Configurazione_Imposta into header controls and two grids,
' GrigliaSeparatori and GrigliaValori. Configurazione_AggiornaStruttura reads the same controls
' and cells back into a new strExport, so the row and column positions used when filling and when
' reading must stay in step. GrigliaValori holds two sheets: verso values on sheet 0 and timbrata
' values on sheet 1. Opzioni_Carica copies Programma.Opzioni into switches and text boxes, and the
' save button copies them back and writes the configuration file after a confirmation.
Partial Public Class backstageView_info
    Inherits System.Windows.Forms.Form

#Region "* Tipi di dichiarazioni *"
    ''' <summary>
    ''' Members count from zero, so Nessuno is 0 and Campo to Decimali are 1 to 4, the same numbers
    ''' as the rows of those separators in GrigliaSeparatori; Migliaia, row 5 there, has no member.
    ''' </summary>
    Public Enum eTipoCampo
        Nessuno
        Campo
        Data
        Ora
        Decimali
    End Enum
    ''' <summary>
    ''' Numbering starts at 1 and the blank lines do not restart it: Ora to Secondi are 1 to 3, Anno
    ''' to GiornoEsteso are 4 to 8, Dispositivo to ID are 9 to 11, and Badge, Verso and Timbrata are
    ''' 12 to 14.
    ''' </summary>
    Public Enum gCampi_TipoRiga
        Ora = 1
        Minuti
        Secondi

        Anno
        MeseBreve
        MeseEsteso
        GiornoBreve
        GiornoEsteso

        Dispositivo
        Nome
        ID

        Badge
        Verso
        Timbrata
    End Enum
#End Region
#Region "* Enumeratori *"

    ''' <summary>
    ''' Values run from Matricola = 1 to IndirizzoIP = 6 in declaration order.
    ''' </summary>
    Public Enum gDispositivi
        Matricola = 1
        NumeroDispositivo
        Ubicazione
        TipoConnessione
        Porta
        IndirizzoIP
    End Enum


#End Region


    Public Delegate Sub _ListaTracciatiChangheEventHandler()


#Region " ---------- TRACCIATO FILE EXPORT ---------- "


    ''' <summary>
    ''' Without an argument the grid shows the defaults returned by
    ''' TracciatoEsportazione_Inizializza with two empty strings. The layout is 5 rows by 3 columns:
    ''' locked labels, editable values, and a button column. Exceptions are caught and ignored, so a
    ''' failure leaves the grid filled only as far as it got and the method returns normally.
    ''' </summary>
    Private Sub GrigliaSeparatori_Imposta(Optional ByVal _Tracciato As strExport = Nothing)

        Dim _campoDescrizione As New FarPoint.Win.Spread.CellType.TextCellType
        Dim _campoValore As New FarPoint.Win.Spread.CellType.TextCellType
        Dim _campoAddVariabile As New FarPoint.Win.Spread.CellType.ButtonCellType

        Try

            If (IsNothing(_Tracciato) = True) Then

                _Tracciato = TracciatoEsportazione_Inizializza("", "")

            End If

            With Me.GrigliaSeparatori
                .Zoom = 100

                .MaxCols = 3
                .MaxRows = 5

                '*** Colonna 1 - Descrizione
                .ColHeader_SetText(1, "Descrizione")

                ' Sheet columns are zero-based, while ColHeader_SetText, colLocked, ColWidth and
                ' SetText take one-based numbers, so Columns.Item(0) is grid column 1 and
                ' Columns.Item(2) is column 3.
                .Sheets.Item(0).Columns.Item(0).CellType = _campoDescrizione
                .colLocked(1) = True

                '*** Valori
                .ColHeader_SetText(2, "Valore")

                .Sheets.Item(0).Columns.Item(1).CellType = _campoValore
                .colLocked(2) = False


                '*** Pulsante aggiungi variabile
                .ColHeader_SetText(3, "+")

                .Sheets.Item(0).Columns.Item(2).CellType = _campoAddVariabile
                .colLocked(3) = False
                .ColWidth(3) = 25

                '*** Record da visualizzare
                .SetText(1, 1, "Campo")             : .SetText(2, 1, _Tracciato.Separatori.Campo)
                ' SetText takes the column first and the row second.
                ' GrigliaSeparatori_AggiornaStruttura reads column 2 of rows 1 to 5 in this same
                ' order, Campo to Migliaia, so the rows must be reordered in both places together.
                .SetText(1, 2, "Data")              : .SetText(2, 2, _Tracciato.Separatori.Data)
                .SetText(1, 3, "Ora")               : .SetText(2, 3, _Tracciato.Separatori.Ora)
                .SetText(1, 4, "Decimali")          : .SetText(2, 4, _Tracciato.Separatori.Decimali)
                .SetText(1, 5, "Migliaia")          : .SetText(2, 5, _Tracciato.Separatori.Migliaia)

            End With

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills both sheets of GrigliaValori from the layout, or from defaults when none is given.
    ''' Versi take four rows, Ingresso 1 and 2 then Uscita 1 and 2, and timbrate take three rows:
    ''' Badge, Impronta and Password. Each block sits in its own Try, so a failure in one still lets
    ''' the other run.
    ''' </summary>
    Private Sub GrigliaValori_Imposta(Optional ByVal _Tracciato As strExport = Nothing)

        Dim _Verso As Integer = Me.cmbGrigliaValori_Seleziona.SelectedIndex
        Dim _campoValoreDefault As New FarPoint.Win.Spread.CellType.TextCellType

        '*** Struttura predefinita
        Try

            If (IsNothing(_Tracciato) = True) Then
                _Tracciato = TracciatoEsportazione_Inizializza("", "")
            End If

        Catch ex As Exception


        End Try


        '*** Griglia struttura uscite
        Try

            ' The argument 0 comes before the versi block and 1 before the timbrate block. This is
            ' the same pairing GrigliaValori_AggiornaStruttura uses when it reads Sheets(0) for
            ' versi and Sheets(1) for timbrate.
            cmbGrigliaValori_Seleziona_Change(0, False)

            With Me.GrigliaValori
                .Zoom = 100
                .MaxCols = 2
                .MaxRows = 4


                '*** Colonna 1 - Descrizione
                .ColHeader_SetText(1, "Descrizione")

                .Sheets.Item(0).Columns.Item(0).CellType = _campoValoreDefault
                .colLocked(1) = True

                '*** Valori
                .ColHeader_SetText(2, "Valore")

                .Sheets.Item(0).Columns.Item(1).CellType = _campoValoreDefault
                .colLocked(2) = False


                '*** Record da visualizzare
                .SetText(1, 1, "Ingresso 1")             : .SetText(2, 1, _Tracciato.Valori.Verso.Ingresso_01)
                .SetText(1, 2, "Ingresso 2")             : .SetText(2, 2, _Tracciato.Valori.Verso.Ingresso_02)
                .SetText(1, 3, "Uscita 1")               : .SetText(2, 3, _Tracciato.Valori.Verso.Uscita_01)
                .SetText(1, 4, "Uscita 2")               : .SetText(2, 4, _Tracciato.Valori.Verso.Uscita_02)

            End With

        Catch ex As Exception

        End Try


        '*** Griglia struttura timbrate
        Try

            cmbGrigliaValori_Seleziona_Change(1, False)

            With Me.GrigliaValori
                .Zoom = 100
                .MaxCols = 2
                ' Three rows here against four in the versi block, matching the three timbrata
                ' fields that are read back.
                .MaxRows = 3


                '*** Colonna 1 - Descrizione
                .ColHeader_SetText(1, "Descrizione")

                .Sheets.Item(0).Columns.Item(0).CellType = _campoValoreDefault
                .colLocked(1) = True

                '*** Valori
                .ColHeader_SetText(2, "Valore")

                .Sheets.Item(0).Columns.Item(1).CellType = _campoValoreDefault
                .colLocked(2) = False


                '*** Record da visualizzare
                .SetText(1, 1, "Badge")             : .SetText(2, 1, _Tracciato.Valori.Timbrata.Badge)
                .SetText(1, 2, "Impronta")             : .SetText(2, 2, _Tracciato.Valori.Timbrata.Impronta)
                .SetText(1, 3, "Password")               : .SetText(2, 3, _Tracciato.Valori.Timbrata.Password)

            End With

        Catch ex As Exception

        End Try

        ' Both fills passed False; this final call passes 0 with True, so the method ends back on
        ' the versi selection.
        cmbGrigliaValori_Seleziona_Change(0, True)

    End Sub

    ''' <summary>
    ''' The combo position is used directly as the index into TracciatiEsportazione, so both must
    ''' list the layouts in the same order.
    ''' </summary>
    Private Sub cmbTracciati_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTracciati.SelectedIndexChanged

        '*** Imposta Tracciato Export
        Configurazione_Imposta(TracciatiEsportazione.Item(cmbTracciati.SelectedIndex))


    End Sub


    ''' <summary>
    ''' Pushes a layout into the form, and Configurazione_AggiornaStruttura reads the same controls
    ''' back, so a field added here needs its counterpart there. Formato is used directly as the
    ''' cmbDestinazione position.
    ''' </summary>
    Private Sub Configurazione_Imposta(ByVal _Tracciato As strExport)

        Me.CodiceTracciato.Text = _Tracciato.Codice
        Me.NomeTraccitato.Text = _Tracciato.Nome
        Me.Tracciato.Text = _Tracciato.Tracciato
        Me.cmbDestinazione.SelectedIndex = _Tracciato.Formato
        Me.chkLarghezzaFissa.Checked = _Tracciato.Flag_LarghezzaFissa

        '*** Separatori / Valori
        Me.cmbGrigliaValori_Seleziona.SelectedIndex = 0
        ' The selector is reset to 0 just before this, because GrigliaValori_Imposta reads its
        ' SelectedIndex on entry.
        GrigliaSeparatori_Imposta(_Tracciato)
        GrigliaValori_Imposta(_Tracciato)

    End Sub
    ''' <summary>
    ''' Builds a new strExport from the current controls. The result is created before the Try, so
    ''' if a step throws, the fields already assigned are kept, the rest keep their defaults, and
    ''' the partial structure is still returned.
    ''' </summary>
    Private Function Configurazione_AggiornaStruttura() As strExport

        Configurazione_AggiornaStruttura = New strExport

        Try

            With Configurazione_AggiornaStruttura
                .Codice = Me.CodiceTracciato.Text
                .Nome = Me.NomeTraccitato.Text
                .Tracciato = Me.Tracciato.Text
                .Formato = Me.cmbDestinazione.SelectedIndex
                .Flag_LarghezzaFissa = Me.chkLarghezzaFissa.Checked
                .Separatori = GrigliaSeparatori_AggiornaStruttura()
                .Valori = GrigliaValori_AggiornaStruttura()
            End With

        Catch ex As Exception

        End Try

        Return Configurazione_AggiornaStruttura

    End Function
    ''' <summary>
    ''' Reads column 2, rows 1 to 5, in the order GrigliaSeparatori_Imposta wrote them: Campo, Data,
    ''' Ora, Decimali, Migliaia.
    ''' </summary>
    Private Function GrigliaSeparatori_AggiornaStruttura() As _
                            strExport_Separatori

        GrigliaSeparatori_AggiornaStruttura = New strExport_Separatori

        Try

            With GrigliaSeparatori_AggiornaStruttura

                .Campo = GrigliaSeparatori.GetText(2, 1)
                .Data = GrigliaSeparatori.GetText(2, 2)
                .Ora = GrigliaSeparatori.GetText(2, 3)
                .Decimali = GrigliaSeparatori.GetText(2, 4)
                .Migliaia = GrigliaSeparatori.GetText(2, 5)

            End With

        Catch ex As Exception

        End Try

        Return GrigliaSeparatori_AggiornaStruttura

    End Function
    ''' <summary>
    ''' Reads column 2 of sheet 1 (timbrate, rows 1 to 3) and then of sheet 0 (versi, rows 1 to 4),
    ''' switching ActiveSheet before each group of GetText calls. Sheet 0 is read last, so the grid
    ''' ends on it, matching the selector reset to 0 in Configurazione_Imposta. The result is
    ''' returned through the function name.
    ''' </summary>
    Private Function GrigliaValori_AggiornaStruttura() As _
                            strExport_Valori

        Dim _Timbrata As StrExport_ValoriTimbrata
        Dim _Verso As StrExport_ValoriVerso


        GrigliaValori_AggiornaStruttura = New strExport_Valori


        '*** Valori delle timbrate
        Try

            GrigliaValori.ActiveSheet = GrigliaValori.Sheets(1)

            With _Timbrata

                .Badge = GrigliaValori.GetText(2, 1)
                .Impronta = GrigliaValori.GetText(2, 2)
                .Password = GrigliaValori.GetText(2, 3)

            End With
            GrigliaValori_AggiornaStruttura.Timbrata = _Timbrata

        Catch ex As Exception

        End Try


        '*** Valori dei versi
        Try

            GrigliaValori.ActiveSheet = GrigliaValori.Sheets(0)

            With _Verso

                .Ingresso_01 = GrigliaValori.GetText(2, 1)
                .Ingresso_02 = GrigliaValori.GetText(2, 2)
                .Uscita_01 = GrigliaValori.GetText(2, 3)
                .Uscita_02 = GrigliaValori.GetText(2, 4)

            End With
            GrigliaValori_AggiornaStruttura.Verso = _Verso

        Catch ex As Exception

        End Try

    End Function

#End Region


    Private Sub btnCreaBatch_ItemClick(sender As Object, e As DevExpress.XtraBars.Ribbon.BackstageViewItemEventArgs) Handles btnCreaBatch.ItemClick
        ' The backstage content is hidden before the modal dialog opens, and Using disposes the
        ' form once ShowDialog returns.
        MenuPrincipale.Ribbon.HideApplicationButtonContentControl()

        Using _form As New CreaBatch
            _form.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' Copies Programma.Opzioni into the page. The byte flags go through ConvertiByteToBoolean, the
    ''' counterpart of the ConvertiBooleanToByte calls used when saving, while opz_CSVChar is copied
    ''' as text.
    ''' </summary>
    Private Sub Opzioni_Carica()

        '*** Flag
        flag_Collaboratori_CaricaAvvio.IsOn = ConvertiByteToBoolean(Programma.Opzioni.flag_Collaboratori_CaricaAvvio)
        flag_Collaboratori_SalvaUscita.IsOn = ConvertiByteToBoolean(Programma.Opzioni.flag_Collaboratori_SalvaUscita)
        flag_Presenze_CaricaAvvio.IsOn = ConvertiByteToBoolean(Programma.Opzioni.flag_Presenze_CaricaAvvio)
        flag_Presenze_SalvaUscita.IsOn = ConvertiByteToBoolean(Programma.Opzioni.flag_Presenze_SalvaUscita)
        flag_MostraOperazioneCompletata.IsOn = ConvertiByteToBoolean(Programma.Opzioni.flag_MostraOperazioneCompletata)

        '*** Opzioni generiche
        Me.opz_CSVChar.Text = Programma.Opzioni.opz_CSVChar
        Me.opz_XMLFoglioOperatore.IsOn = ConvertiByteToBoolean(Programma.Opzioni.opz_XMLFoglioOperatore)

    End Sub
    ''' <summary>
    ''' Nothing changes unless the user answers Yes. In that case every control value is copied into
    ''' Programma.Opzioni before Configurazione_ScriviFile runs, so the file receives the complete
    ''' set.
    ''' </summary>
    Private Sub btnOpzioni_Registra_Click(sender As Object, e As EventArgs) Handles btnOpzioni_Registra.Click
        If (MsgBox("Confermi la registrazione delle opzioni specificate ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes) Then

            '*** Flag
            Programma.Opzioni.flag_Collaboratori_CaricaAvvio = ConvertiBooleanToByte(flag_Collaboratori_CaricaAvvio.IsOn)
            Programma.Opzioni.flag_Collaboratori_SalvaUscita = ConvertiBooleanToByte(flag_Collaboratori_SalvaUscita.IsOn)
            Programma.Opzioni.flag_Presenze_CaricaAvvio = ConvertiBooleanToByte(flag_Presenze_CaricaAvvio.IsOn)
            Programma.Opzioni.flag_Presenze_SalvaUscita = ConvertiBooleanToByte(flag_Presenze_SalvaUscita.IsOn)
            Programma.Opzioni.flag_MostraOperazioneCompletata = ConvertiBooleanToByte(flag_MostraOperazioneCompletata.IsOn)

            '*** Opzioni generiche
            Programma.Opzioni.opz_CSVChar = Me.opz_CSVChar.Text
            Programma.Opzioni.opz_XMLFoglioOperatore = ConvertiBooleanToByte(Me.opz_XMLFoglioOperatore.IsOn)

            '*** Salva le modifiche
            Configurazione_ScriviFile()

        End If
    End Sub

    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        ' Opens the program-options help page in the browser.
        BrowserInternet_Apri("https://www.supporto.example/knowledge-base/opzioni-programma/")
    End Sub


    Private Sub BackstageViewClientControl4_Load(sender As Object, e As EventArgs) Handles BackstageViewClientControl4.Load
        ' Fills ComboBox1 with the device list when this backstage page loads.
        cmbDispositivi_Carica(Me.ComboBox1)
    End Sub

    Private Sub setORA_LostFocus(sender As Object, e As EventArgs) Handles setORA.LostFocus
        ' Any loss of focus marks the data as modified, whether or not the value changed.
        _Modificato = True
    End Sub

End Class
