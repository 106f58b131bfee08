' Lets the user build export layouts (tracciati) in the backstageView_info form and also wipes the
' stored cloud connection parameters. A format string is built in the Tracciato box by clicking
' the button cells of GrigliaCampi and GrigliaSeparatori. The Registra handler copies the edit
' into TracciatiEsportazione and writes every entry to an XML file in the startup folder.
' cmbTracciati and TracciatiEsportazione stay aligned by position, so every method that picks an
' entry uses cmbTracciati.SelectedIndex. UltimoCampo_Tipo and UltimoCampo_Scelto carry the last
' clicked field from one click to the next, and three pairs of handlers keep each splitter at the
' same proportion when its panel is resized.
#Region " Imports "

#End Region

Partial Public Class backstageView_info
    Inherits System.Windows.Forms.Form

#Region " Variabili private "

#Region "splitter form"
#End Region

#End Region

#Region " Eventi "

    'Evento generato su modifica tracciato

#End Region

#Region " Variabili Cloud "

    ''' <summary>
    ''' Asks for confirmation, then clears both the on-screen cloud fields and the matching fields
    ''' of Programma.DatiCloud, including the expiry date, its hash and the active flag. Answering
    ''' No leaves everything untouched.
    ''' </summary>
    Private Sub btnCloud_CancellaRegistrazione_Click(sender As Object, e As EventArgs) Handles btnCloud_CancellaRegistrazione.Click
        If MsgBox("Confermi la cancellazione dei parametri di collegamento al servizio in cloud ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = vbYes Then
            Me.Cloud_CodiceAzienda.Text = ""
            Me.Cloud_CodiceCliente.Value = 0
            Me.Cloud_PIVA.Text = ""
            Me.listaCloud.Items.Clear()
            Programma.DatiCloud.CodiceAzienda = ""
            Programma.DatiCloud.CodiceCliente = 0
            Programma.DatiCloud.PIVA = ""
            ' The month and day are passed as strings and are converted to integers by Visual
            ' Basic's implicit conversion.
            Programma.DatiCloud.DataScadenza = New Date(1900, "01", "01")
            Programma.DatiCloud.DataScadenzaHash = ""
            Programma.DatiCloud.Flag_Attivo = 0
            ' Runs only after every DatiCloud field has been reset, so anything it saves from
            ' Programma.DatiCloud sees the cleared values.
            Configurazione_ScriviFile()
            MsgBox("Parametri di collegamento cancellati.", MsgBoxStyle.Information, Application.ProductName)
        End If
    End Sub

#End Region

#Region " Griglia campi"

#Region " Bottoni griglia campi"

    'Evento modifica testo tracciato
    Private Sub GrigliaCampi_ButtonClicked(sender As Object, iCol As Long, iRow As Long, ButtonDown As Integer) Handles GrigliaCampi.ButtonClicked
        ' The whole click runs inside an empty Catch. An exception, for example from an
        ' out-of-range cmbTracciati.SelectedIndex, ends the click with no message, and any
        ' trimming already done stays in place.
        Try
            Dim _Tipo As Integer = 0
            ' In the 1-based numbering that SetText uses, the button cells are columns 4 and 7, so
            ' iCol - 2 reads column 2 or 5, where the format codes are. Only the first character
            ' is kept: "HH" and "H" both give "H", and "yyyy" gives "y". This lets the code treat
            ' short and long forms of the same field as one field.
            Dim _Valore As String = Me.GrigliaCampi.GetText(iCol - 2, iRow).ToString.Substring(0, 1)

            ' An empty layout means no field comes before this one, so clearing the last type
            ' stops a separator being placed at the very start.
            If String.IsNullOrEmpty(Tracciato.Text) Then
                UltimoCampo_Tipo = 0
            End If
            'Determino il tipo di valore selezionato
            Select Case iRow
                ' These row ranges must match the row order built by GrigliaCampi_Imposta: rows
                ' 1-3 are hour, minutes and seconds; rows 4-8 are year, month and day; rows 9-14
                ' are the value fields. Changing either side alone misclassifies fields.
                Case 1 To 3 'Ora
                    _Tipo = 3
                Case 4 To 8 'Data
                    _Tipo = 2
                Case Else 'Valori
                    _Tipo = 1
            End Select

            'Inserisco separatore
            If UltimoCampo_Tipo > 0 And UltimoCampo_Scelto <> _Valore And chkInserisciSeparatori.Checked Then
                'Pulizia tracciato
                For _Ctr = 1 To 4
                    'Pulizia campo
                    If Tracciato.Text.Length > 0 AndAlso Tracciato.Text.Substring(Tracciato.Text.Length - 1) = TracciatiEsportazione.Item(cmbTracciati.SelectedIndex).Separatori.Data Then
                        ' Each pass checks the last character against the selected layout's Data,
                        ' Ora, Decimali and Migliaia separators in that order, removing at most
                        ' one character for each. The four passes let up to four trailing
                        ' separator characters be removed. The comparison is against one
                        ' character, so a separator longer than one character never matches.
                        Tracciato.Text = Tracciato.Text.Substring(0, Tracciato.Text.Length - 1)
                    End If
                    ' Same single-character trim as above, using the Ora separator.
                    If Tracciato.Text.Length > 0 AndAlso Tracciato.Text.Substring(Tracciato.Text.Length - 1) = TracciatiEsportazione.Item(cmbTracciati.SelectedIndex).Separatori.Ora Then
                        Tracciato.Text = Tracciato.Text.Substring(0, Tracciato.Text.Length - 1)
                    End If
                    ' Same single-character trim, using the Decimali separator.
                    If Tracciato.Text.Length > 0 AndAlso Tracciato.Text.Substring(Tracciato.Text.Length - 1) = TracciatiEsportazione.Item(cmbTracciati.SelectedIndex).Separatori.Decimali Then
                        Tracciato.Text = Tracciato.Text.Substring(0, Tracciato.Text.Length - 1)
                    End If
                    ' Same single-character trim, using the Migliaia separator. Running the
                    ' Migliaia check last in each pass means a layout ending in ",." loses both
                    ' characters across two passes.
                    If Tracciato.Text.Length > 0 AndAlso Tracciato.Text.Substring(Tracciato.Text.Length - 1) = TracciatiEsportazione.Item(cmbTracciati.SelectedIndex).Separatori.Migliaia Then
                        Tracciato.Text = Tracciato.Text.Substring(0, Tracciato.Text.Length - 1)
                    End If
                Next
                'Inserisco terminatore iniziale
                If UltimoCampo_Tipo <> _Tipo Then
                    ' When the type changes, the separator in row 1 of GrigliaSeparatori is used.
                    ' Within the same type, row _Tipo is used. Example: "HH" (type 3) then "mm"
                    ' (type 3) appends row 3's separator; then "dd" (type 2) appends row 1's. Trim
                    ' also drops any trailing spaces left after the strip.
                    Tracciato.Text = Tracciato.Text.Trim & Me.GrigliaSeparatori.GetText(2, 1)
                Else
                    ' Row _Tipo matches the type number: 1 for values, 2 for dates and 3 for
                    ' times.
                    Tracciato.Text = Tracciato.Text.Trim & Me.GrigliaSeparatori.GetText(2, _Tipo)
                End If
            End If

            'Aggiungo testo al tracciato
            Tracciato.Text &= Me.GrigliaCampi.GetText(iCol - 2, iRow)
            'Salvo ultimo elemento taggato
            UltimoCampo_Scelto = _Valore
            ' Both values are stored only after the text has been appended, so the next click
            ' compares itself against this field.
            UltimoCampo_Tipo = _Tipo

        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

#Region " Griglia separatori"

#Region " Bottoni griglia separatori"

    ''' <summary>
    ''' Appends the cell to the left of the clicked separator button to the layout text as it
    ''' stands. It does not touch UltimoCampo_Tipo, so the next field click may still strip trailing
    ''' separators, including one added here.
    ''' </summary>
    Private Sub GrigliaSeparatori_ButtonClicked(sender As Object, iCol As Long, iRow As Long, ButtonDown As Integer) Handles GrigliaSeparatori.ButtonClicked
        Try
            'Aggiungo testo al tracciato
            Tracciato.Text &= Me.GrigliaSeparatori.GetText(iCol - 1, iRow)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

    'Evento cliccato pulisci tracciato
    Private Sub btnPulisciTracciato_Click(sender As Object, e As EventArgs) Handles btnPulisciTracciato.Click
        ' Kept apart from PulisciTracciato because the same reset is also needed after a new
        ' layout is added.
        PulisciTracciato()
    End Sub
    ''' <summary>
    ''' Resets the text, the last-field memory and the destination, width and new-entry controls. It
    ''' then refills the separator and value grids from a structure built by
    ''' TracciatoEsportazione_Inizializza with empty arguments. It does not touch
    ''' TracciatiEsportazione itself.
    ''' </summary>
    Private Sub PulisciTracciato()
        Me.Tracciato.Text = ""
        Me.UltimoCampo_Tipo = 0
        Me.UltimoCampo_Scelto = ""
        ' Assumes cmbDestinazione has at least one item. Index 0 would be out of range on an empty
        ' list.
        Me.cmbDestinazione.SelectedIndex = 0
        Me.chkLarghezzaFissa.Checked = False
        Me._Nuovo = False
        'Pulizia tracciati
        GrigliaSeparatori_Imposta(TracciatoEsportazione_Inizializza("", ""))
        GrigliaValori_Imposta(TracciatoEsportazione_Inizializza("", ""))
    End Sub

    'Evento aggiungi tracciato
    Private Sub btnAggiungiTracciato_Click(sender As Object, e As EventArgs) Handles btnAggiungiTracciato.Click
        'Pulizia tracciati
        TracciatiEsportazione.Add(TracciatoEsportazione_Inizializza("", "Nuovo tracciato"))
        ' The combo item is added right after the list entry, so both stay aligned by position.
        ' The new entry becomes the last item in each.
        Me.cmbTracciati.Properties.Items.Add("Nuovo tracciato")
        ' Selecting the new, last item happens before PulisciTracciato clears the editing
        ' controls.
        Me.cmbTracciati.SelectedIndex = Me.cmbTracciati.Properties.Items.Count - 1
        ' The new entry is only in memory until the Registra button writes the XML file.
        PulisciTracciato()
    End Sub

    'Evento cancella tracciato
    Private Sub btnRimuoviTracciato_Click(sender As Object, e As EventArgs) Handles btnRimuoviTracciato.Click
        ' Picks the entry at the combo's selected position. With nothing selected (-1), Item
        ' throws, and no handler here catches it.
        Dim _Tracciato As strExport = TracciatiEsportazione.Item(Me.cmbTracciati.SelectedIndex)
        ' Removal goes by value, not by position. Nothing is written to disk here; the XML file
        ' changes only on the next save.
        TracciatiEsportazione.Remove(_Tracciato)
        ' The combo is not changed here. Rebuilding it is left to whatever handles
        ' _ListaTracciatiChanghe.
        RaiseEvent _ListaTracciatiChanghe()
    End Sub

    ''' <summary>
    ''' Rebuilds the combo from TracciatiEsportazione, then sets MenuPrincipale.ListaTracciati to
    ''' "aggiorna".
    ''' </summary>
    Public Sub ListaTracciatiAggiorna()
        ' Runs before the menu property is set, so the combo already shows the updated list.
        TracciatiCarica()
        MenuPrincipale.ListaTracciati = "aggiorna"
    End Sub

    'Evento registrazione
    Private Sub btnExport_Registra_Click(sender As Object, e As EventArgs) Handles btnRegistraTracciati.Click
        ' The selected value sheet is remembered first so that it can be shown again after the
        ' save, once the list-changed event has fired.
        Dim _SelectedIndex_GrigliaValori As Integer
        Try

            'Aggiornamento struttura insieme
            _SelectedIndex_GrigliaValori = Me.cmbGrigliaValori_Seleziona.SelectedIndex
            ' Both the code and the layout text must be non-empty. Otherwise nothing is saved and
            ' the warning in the Else branch is shown. Both sides are plain string checks, so the
            ' non-short-circuit And evaluates safely.
            If Not String.IsNullOrEmpty(Me.CodiceTracciato.Text) And Not String.IsNullOrEmpty(Me.Tracciato.Text) Then
                ' The current editing state replaces the selected entry before serialising. Every
                ' entry is then written from the list, so edits that were not stored this way are
                ' not saved.
                TracciatiEsportazione.Item(Me.cmbTracciati.SelectedIndex) = Configurazione_AggiornaStruttura()

                ' The XML built below has this shape: a Tracciati root; one Tracciato per entry
                ' with Codice and Nome attributes; under it Configurazione (layout text, Formato,
                ' LarghezzaFissa), Separatori (Campo, Data, Ora, Decimali, Migliaia) and Valori
                ' with Verso and Timbrata children. Any reader of the file must expect these
                ' names.
                Dim _Xml As New Xml.XmlDocument, _XmlNodo_Contenitore As Xml.XmlNode, _XmlNodo_Elemento As Xml.XmlNode, _XmlNodo_Elemento_SottoElemento As Xml.XmlNode, _XmlProprieta As Xml.XmlAttribute
                Dim _XmlnodoSottoElemento As Xml.XmlNode
                Dim _Nomefile As String

                'Espressione xml da salvare
                Dim nuovaDichiarazione As Xml.XmlDeclaration = _Xml.CreateXmlDeclaration("1.0", "UTF-8", "yes")
                ' The declaration is added before the root, so it is written first in the saved
                ' file.
                _Xml.AppendChild(nuovaDichiarazione)

                'Creazione nodo contenitore
                _XmlNodo_Contenitore = _Xml.CreateNode(Xml.XmlNodeType.Element, "Tracciati", "")
                ' Entries are written in list order, which is also the combo order.
                For Each _Elemento As strExport In TracciatiEsportazione
                    'Aggiunta tracciato
                    _XmlNodo_Elemento = _Xml.CreateNode(Xml.XmlNodeType.Element, "Tracciato", "")
                    _XmlProprieta = _Xml.CreateAttribute("Codice")
                    _XmlProprieta.Value = _Elemento.Codice
                    _XmlNodo_Elemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Nome")
                    _XmlProprieta.Value = _Elemento.Nome
                    _XmlNodo_Elemento.Attributes.Append(_XmlProprieta)
                    '-------------------------------------------------------------------------------------------
                    'Aggiunta proprietà
                    _XmlNodo_Elemento_SottoElemento = _Xml.CreateNode(Xml.XmlNodeType.Element, "Configurazione", "")
                    ' The layout text is stored as element text, not as an attribute, so
                    ' XmlDocument escapes any markup characters in it.
                    _XmlNodo_Elemento_SottoElemento.InnerText = _Elemento.Tracciato
                    '-------------------------------------------------------------------------------------------------
                    'Aggiunta label formato
                    _XmlProprieta = _Xml.CreateAttribute("Formato")
                    _XmlProprieta.Value = _Elemento.Formato
                    _XmlNodo_Elemento_SottoElemento.Attributes.Append(_XmlProprieta)
                    '-------------------------------------------------------------------------------------------------
                    'Aggiunta label generazione tracciato
                    _XmlProprieta = _Xml.CreateAttribute("LarghezzaFissa")
                    ' CInt turns the flag into a number for the attribute, which takes a string.
                    _XmlProprieta.Value = CInt(_Elemento.Flag_LarghezzaFissa)
                    _XmlNodo_Elemento_SottoElemento.Attributes.Append(_XmlProprieta)
                    '-------------------------------------------------------------------------------------------
                    'Aggiunta Nodo tracciato generato
                    _XmlNodo_Elemento.AppendChild(_XmlNodo_Elemento_SottoElemento)
                    '-------------------------------------------------------------------------------------------
                    'Aggiunta separatori verso l'esterno
                    _XmlNodo_Elemento_SottoElemento = _Xml.CreateNode(Xml.XmlNodeType.Element, "Separatori", "")
                    ' All five separators are saved as attributes on one Separatori element.
                    _XmlProprieta = _Xml.CreateAttribute("Campo")
                    _XmlProprieta.Value = _Elemento.Separatori.Campo
                    _XmlNodo_Elemento_SottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Data")
                    _XmlProprieta.Value = _Elemento.Separatori.Data
                    _XmlNodo_Elemento_SottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Ora")
                    _XmlProprieta.Value = _Elemento.Separatori.Ora
                    _XmlNodo_Elemento_SottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Decimali")
                    _XmlProprieta.Value = _Elemento.Separatori.Decimali
                    _XmlNodo_Elemento_SottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Migliaia")
                    _XmlProprieta.Value = _Elemento.Separatori.Migliaia
                    _XmlNodo_Elemento_SottoElemento.Attributes.Append(_XmlProprieta)
                    '-------------------------------------------------------------------------------------------
                    'Aggiunta Nodo tracciato generato
                    _XmlNodo_Elemento.AppendChild(_XmlNodo_Elemento_SottoElemento)
                    '-------------------------------------------------------------------------------------------
                    'Aggiunta Valori
                    _XmlNodo_Elemento_SottoElemento = _Xml.CreateNode(Xml.XmlNodeType.Element, "Valori", "")
                    '----------------------------------
                    'Aggiunta valori verso
                    _XmlnodoSottoElemento = _Xml.CreateNode(Xml.XmlNodeType.Element, "Verso", "")
                    ' Verso holds four values, two entries (Ingresso) and two exits (Uscita), each
                    ' saved as an attribute.
                    _XmlProprieta = _Xml.CreateAttribute("Ingresso_01")
                    _XmlProprieta.Value = _Elemento.Valori.Verso.Ingresso_01
                    _XmlnodoSottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Ingresso_02")
                    _XmlProprieta.Value = _Elemento.Valori.Verso.Ingresso_02
                    _XmlnodoSottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Uscita_01")
                    _XmlProprieta.Value = _Elemento.Valori.Verso.Uscita_01
                    _XmlnodoSottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Uscita_02")
                    _XmlProprieta.Value = _Elemento.Valori.Verso.Uscita_02
                    _XmlnodoSottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlNodo_Elemento_SottoElemento.AppendChild(_XmlnodoSottoElemento)
                    '----------------------------------
                    'Aggiunta valori timbrata
                    _XmlnodoSottoElemento = _Xml.CreateNode(Xml.XmlNodeType.Element, "Timbrata", "")
                    ' Timbrata keeps the Badge, Impronta and Password values of the entry as
                    ' attributes.
                    _XmlProprieta = _Xml.CreateAttribute("Badge")
                    _XmlProprieta.Value = _Elemento.Valori.Timbrata.Badge
                    _XmlnodoSottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Impronta")
                    _XmlProprieta.Value = _Elemento.Valori.Timbrata.Impronta
                    _XmlnodoSottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlProprieta = _Xml.CreateAttribute("Password")
                    _XmlProprieta.Value = _Elemento.Valori.Timbrata.Password
                    _XmlnodoSottoElemento.Attributes.Append(_XmlProprieta)
                    _XmlNodo_Elemento_SottoElemento.AppendChild(_XmlnodoSottoElemento)
                    '--------------------------------------------------------
                    'Aggiunta nodo nodo valori
                    _XmlNodo_Elemento.AppendChild(_XmlNodo_Elemento_SottoElemento)
                    '---------------------------------------------------------------
                    'Aggiunta nodo elemento
                    _XmlNodo_Contenitore.AppendChild(_XmlNodo_Elemento)
                Next
                '-----------------------------------------------------------------
                'Aggiunta elemento all'espressioen xml
                _Xml.AppendChild(_XmlNodo_Contenitore)
                'Salvataggio file
                _Nomefile = IO.Path.Combine(Application.StartupPath, "_cytaVan_Config.xml")
                ' The old file is deleted before Save. If Save then fails, the message box in the
                ' Catch shows the error and the earlier file is gone.
                If IO.File.Exists(_Nomefile) Then
                    IO.File.Delete(_Nomefile)
                End If
                _Xml.Save(_Nomefile)
                'Eventi
                RaiseEvent _ListaTracciatiChanghe()
                ' Passing True also sets the combo, which restores the sheet remembered before
                ' saving.
                cmbGrigliaValori_Seleziona_Change(_SelectedIndex_GrigliaValori, True)
                'Confermo registrazione
                MsgBox("Operazione eseguita!", MsgBoxStyle.OkOnly, Application.ProductName)
            Else
                ' Reached when the code or the layout text is empty. The list and the file are
                ' left unchanged.
                MsgBox("Attenzione! Specificare il codice e/o il tracciato", MsgBoxStyle.Critical, Application.ProductName)
            End If

        Catch ex As Exception
            ' Any error while building or saving is shown to the user, not swallowed as in the
            ' grid handlers.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Application.ProductName)
        End Try
    End Sub

    'Evento cambio griglia valori insieme da visualizzare
    Private Sub cmbGrigliaValori_Seleziona_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGrigliaValori_Seleziona.SelectedIndexChanged
        ' The combo position is also the sheet index of GrigliaValori.
        cmbGrigliaValori_Seleziona_Change(Me.cmbGrigliaValori_Seleziona.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Switches GrigliaValori to sheet _Index. When _ImpostaCombo is True the combo is moved first,
    ''' so code can sync both. An out-of-range index is caught silently and the shown sheet stays as
    ''' it was.
    ''' </summary>
    Sub cmbGrigliaValori_Seleziona_Change(_Index As Integer, Optional _ImpostaCombo As Boolean = False)
        Try
            'Cambio visualizzazione
            If _ImpostaCombo Then
                Me.cmbGrigliaValori_Seleziona.SelectedIndex = _Index
            End If
            Me.GrigliaValori.ActiveSheet = Me.GrigliaValori.Sheets(_Index)

        Catch ex As Exception

        End Try
    End Sub

#Region " Timbrature "

    'Caricamento elenco tracciati
    Public Sub TracciatiCarica()
        ' Each item text comes from TracciatoEsportazione_CreaStringaNome, and the existing
        ' selection is found again by comparing those strings.
        Dim _StringaNome As String
        Dim _Selezione As Integer = 0
        Dim _SelezioneFinale As Integer = 0
        ' The combo is refilled from TracciatiEsportazione in list order, which keeps combo and
        ' list positions aligned.
        Me.cmbTracciati.Properties.Items.Clear()
        For Each _Tracciato As strExport In TracciatiEsportazione
            _StringaNome = TracciatoEsportazione_CreaStringaNome(_Tracciato)
            Me.cmbTracciati.Properties.Items.Add(_StringaNome)
            ' Unless the combo shows "nuovo tracciato" (compared in lower case), the item whose
            ' text equals the combo's text is reselected. Duplicate names resolve to the last
            ' match, and no match leaves position 0.
            If Not Me.cmbTracciati.Text.ToLower = "nuovo tracciato" Then 'Lo mette in posizione perchè si tratta di un aggiornamento
                If Me.cmbTracciati.Text = _StringaNome Then
                    _Selezione = _SelezioneFinale
                End If
            End If
            ' Counts positions so _Selezione holds the index of the matching item.
            _SelezioneFinale += 1
        Next
        ' Example: with three entries and combo text "Nuovo tracciato", the else branch selects
        ' index 2, the last item, where a newly added entry sits.
        If Me.cmbTracciati.Text.ToLower <> "nuovo tracciato" Then 'Lo mette in posizione perchè si tratta di un aggiornamento
            Me.cmbTracciati.SelectedIndex = _Selezione
        Else
            Me.cmbTracciati.SelectedIndex = Me.cmbTracciati.Properties.Items.Count - 1
        End If
    End Sub
#End Region

#Region " Listaview"

    'Evento listaview colonne
    Private Sub splitExport_ConfigurazioneValori_Resize(sender As Object, e As EventArgs) Handles splitExport_ConfigurazioneValori.Resize
        ' Keeps the splitter at the same share of the width. On first use the saved state is 50 of
        ' 100, i.e. 50%. Example: position 120 in width 400 gives 30%, so a new width of 600 moves
        ' the splitter to 180.
        Try
            If UltimaPosizione_SplitterValori = 0 Then
                UltimaPosizione_SplitterValori = 50
                If UltimaDimensione_SplitterValori = 0 Then
                    UltimaDimensione_SplitterValori = 100
                End If
            End If
            ' The division uses floating point, but storing into an Integer rounds the share to a
            ' whole percent, so positions drift slightly after many resizes.
            Dim _PercSplitter As Integer = UltimaPosizione_SplitterValori / UltimaDimensione_SplitterValori * 100
            Me.splitExport_ConfigurazioneValori.SplitterPosition = Me.splitExport_ConfigurazioneValori.Width * _PercSplitter / 100
            ' The new width and position become the baseline for the next resize.
            UltimaDimensione_SplitterValori = Me.splitExport_ConfigurazioneValori.Size.Width
            UltimaPosizione_SplitterValori = Me.splitExport_ConfigurazioneValori.SplitterPosition
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Records the width and position after the user drags, so the next resize keeps the share the
    ''' user chose.
    ''' </summary>
    Private Sub splitExport_ConfigurazioneValori_SplitterPositionChanged(sender As Object, e As EventArgs) Handles splitExport_ConfigurazioneValori.SplitterPositionChanged
        Try
            UltimaDimensione_SplitterValori = Me.splitExport_ConfigurazioneValori.Size.Width
            UltimaPosizione_SplitterValori = Me.splitExport_ConfigurazioneValori.SplitterPosition
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same proportional logic as the horizontal splitter above, but measured on height, since this
    ''' splitter divides the panel vertically.
    ''' </summary>
    Private Sub splitExport_Configurazione_Resize(sender As Object, e As EventArgs) Handles splitExport_Configurazione.Resize
        Try
            If UltimaPosizione_SplitterConfigurazione = 0 Then
                UltimaPosizione_SplitterConfigurazione = 50
                If UltimaDimensione_SplitterConfigurazione = 0 Then
                    UltimaDimensione_SplitterConfigurazione = 100
                End If
            End If
            ' Example: position 90 in height 300 gives 30%, so a height of 500 moves the splitter
            ' to 150.
            Dim _PercSplitter As Integer = UltimaPosizione_SplitterConfigurazione / UltimaDimensione_SplitterConfigurazione * 100
            Me.splitExport_Configurazione.SplitterPosition = Me.splitExport_Configurazione.Height * _PercSplitter / 100
            UltimaDimensione_SplitterConfigurazione = Me.splitExport_Configurazione.Size.Height
            UltimaPosizione_SplitterConfigurazione = Me.splitExport_Configurazione.SplitterPosition
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stores height and position after a drag, as the resize handler expects.
    ''' </summary>
    Private Sub splitExport_Configurazione_SplitterPositionChanged(sender As Object, e As EventArgs) Handles splitExport_Configurazione.SplitterPositionChanged
        Try
            UltimaDimensione_SplitterConfigurazione = Me.splitExport_Configurazione.Size.Height
            UltimaPosizione_SplitterConfigurazione = Me.splitExport_Configurazione.SplitterPosition
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same proportional resize for splitExport, measured on height with the same 50% default.
    ''' </summary>
    Private Sub splitExport_Resize(sender As Object, e As EventArgs) Handles splitExport.Resize
        Try
            If UltimaPosizione_SplitterCampi = 0 Then
                UltimaPosizione_SplitterCampi = 50
                If UltimaDimensione_SplitterCampi = 0 Then
                    UltimaDimensione_SplitterCampi = 100
                End If
            End If
            Dim _PercSplitter As Integer = UltimaPosizione_SplitterCampi / UltimaDimensione_SplitterCampi * 100
            Me.splitExport.SplitterPosition = Me.splitExport.Height * _PercSplitter / 100
            UltimaDimensione_SplitterCampi = Me.splitExport.Size.Height
            UltimaPosizione_SplitterCampi = Me.splitExport.SplitterPosition
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stores height and position for splitExport after a drag.
    ''' </summary>
    Private Sub splitExport_SplitterPositionChanged(sender As Object, e As EventArgs) Handles splitExport.SplitterPositionChanged
        Try
            UltimaDimensione_SplitterCampi = Me.splitExport.Size.Height
            UltimaPosizione_SplitterCampi = Me.splitExport.SplitterPosition
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " Griglie "
    ''' <summary>
    ''' Caps the configuration splitter so at least 150 pixels stay below it. It then builds the
    ''' field grid and, if any layout exists, fills the separator and value grids from the selected
    ''' one.
    ''' </summary>
    Private Sub Griglie_Imposta()
        Dim _Posizione As Integer
        'Posizione splitter
        _Posizione = Me.splitExport_Configurazione.Size.Height - 150
        If Me.splitExport_Configurazione.SplitterPosition > _Posizione Then
            Me.splitExport_Configurazione.SplitterPosition = _Posizione
        End If

        'Imposto la griglia dei campi
        GrigliaCampi_Imposta()
        'Configuro struttua griglia
        If TracciatiEsportazione.Count > 0 Then
            ' Needs a valid cmbTracciati.SelectedIndex whenever the list is not empty.
            Dim _Tracciato As strExport = TracciatiEsportazione.Item(cmbTracciati.SelectedIndex)
            'Imposto la griglia dei separatori
            GrigliaSeparatori_Imposta(_Tracciato)
            'Imposto la griglia dei valori
            GrigliaValori_Imposta(_Tracciato)
        End If
    End Sub

#Region " Griglia campi "

    'Impostazione grigla
    Public Sub GrigliaCampi_Imposta()
        ' Two cell-type objects are shared by all columns of the same kind.
        Dim _TipoTesto As New FarPoint.Win.Spread.CellType.TextCellType
        Dim _TipoPulsante As New FarPoint.Win.Spread.CellType.ButtonCellType

        'Caricamento variabili griglia
        Me.GrigliaCampi.Zoom = 100
        '----------------------------------------------------------------------------------
        'Inizializzazione celle campi griglia
        Me.GrigliaCampi.MaxCols = 7
        ' Fourteen rows; their order fixes the type ranges used in GrigliaCampi_ButtonClicked.
        Me.GrigliaCampi.MaxRows = 14

        Me.GrigliaCampi.ColHeader_SetText(1, "Descrizione")
        ' ActiveSheet.Columns is 0-based while ColHeader_SetText, colLocked and ColWidth are
        ' 1-based, so Columns(0) is the same column as header 1.
        Me.GrigliaCampi.ActiveSheet.Columns(0).CellType = _TipoTesto
        Me.GrigliaCampi.colLocked(1) = True
        Me.GrigliaCampi.ColWidth(1) = 250

        Me.GrigliaCampi.ColHeader_SetText(2, "Valore")
        Me.GrigliaCampi.ActiveSheet.Columns(1).CellType = _TipoTesto
        Me.GrigliaCampi.colLocked(2) = True
        Me.GrigliaCampi.ColWidth(2) = 50

        Me.GrigliaCampi.ColHeader_SetText(3, "Esempio")
        Me.GrigliaCampi.ActiveSheet.Columns(2).CellType = _TipoTesto
        Me.GrigliaCampi.colLocked(3) = True
        Me.GrigliaCampi.ColWidth(3) = 100

        Me.GrigliaCampi.ColHeader_SetText(4, "+")
        ' Only the two "+" columns are unlocked, so their buttons can be clicked. The clicked
        ' column minus two is the code column read by the click handler.
        Me.GrigliaCampi.ActiveSheet.Columns(3).CellType = _TipoPulsante
        Me.GrigliaCampi.colLocked(4) = False
        Me.GrigliaCampi.ColWidth(4) = 25

        Me.GrigliaCampi.ColHeader_SetText(5, "Valore")
        Me.GrigliaCampi.ActiveSheet.Columns(4).CellType = _TipoTesto
        Me.GrigliaCampi.colLocked(5) = True
        Me.GrigliaCampi.ColWidth(5) = 50

        Me.GrigliaCampi.ColHeader_SetText(6, "Esempio")
        Me.GrigliaCampi.ActiveSheet.Columns(5).CellType = _TipoTesto
        Me.GrigliaCampi.colLocked(6) = True
        Me.GrigliaCampi.ColWidth(6) = 100

        Me.GrigliaCampi.ColHeader_SetText(7, "+")
        Me.GrigliaCampi.ActiveSheet.Columns(6).CellType = _TipoPulsante
        Me.GrigliaCampi.colLocked(7) = False
        Me.GrigliaCampi.ColWidth(7) = 25

        'Ora
        Me.GrigliaCampi.SetText(1, 1, "Ora")
        ' Code texts are format patterns appended verbatim to the layout. H and HH share the first
        ' letter "H", so clicking one after the other adds no separator.
        Me.GrigliaCampi.SetText(2, 1, "H")
        Me.GrigliaCampi.SetText(3, 1, "8")
        Me.GrigliaCampi.SetText(5, 1, "HH")
        Me.GrigliaCampi.SetText(6, 1, "08")
        'Minuti
        Me.GrigliaCampi.SetText(1, 2, "Minuti")
        Me.GrigliaCampi.SetText(2, 2, "m")
        Me.GrigliaCampi.SetText(3, 2, "5")
        Me.GrigliaCampi.SetText(5, 2, "mm")
        Me.GrigliaCampi.SetText(6, 2, "05")
        'Secondi
        Me.GrigliaCampi.SetText(1, 3, "Secondi")
        Me.GrigliaCampi.SetText(2, 3, "s")
        Me.GrigliaCampi.SetText(3, 3, "5")
        Me.GrigliaCampi.SetText(5, 3, "ss")
        Me.GrigliaCampi.SetText(6, 3, "05")
        'Anno
        Me.GrigliaCampi.SetText(1, 4, "Anno")
        ' Year codes start with "y", so yy and yyyy count as the same field for separator
        ' insertion.
        Me.GrigliaCampi.SetText(2, 4, "yy")
        Me.GrigliaCampi.SetText(3, 4, "19")
        Me.GrigliaCampi.SetText(5, 4, "yyyy")
        Me.GrigliaCampi.SetText(6, 4, "2019")
        'Mese
        Me.GrigliaCampi.SetText(1, 5, "Mese (formato breve)")
        Me.GrigliaCampi.SetText(2, 5, "M")
        Me.GrigliaCampi.SetText(3, 5, "1")
        Me.GrigliaCampi.SetText(5, 5, "MM")
        Me.GrigliaCampi.SetText(6, 5, "01")
        Me.GrigliaCampi.SetText(1, 6, "Mese (formato esteso)")
        Me.GrigliaCampi.SetText(2, 6, "MMM")
        Me.GrigliaCampi.SetText(3, 6, "Gen")
        Me.GrigliaCampi.SetText(5, 6, "MMMM")
        Me.GrigliaCampi.SetText(6, 6, "Gennaio")
        'Giorno
        Me.GrigliaCampi.SetText(1, 7, "Giorno (formato breve)")
        Me.GrigliaCampi.SetText(2, 7, "d")
        Me.GrigliaCampi.SetText(3, 7, "1")
        Me.GrigliaCampi.SetText(5, 7, "dd")
        Me.GrigliaCampi.SetText(6, 7, "01")
        Me.GrigliaCampi.SetText(1, 8, "Giorno (formato esteso)")
        Me.GrigliaCampi.SetText(2, 8, "ddd")
        Me.GrigliaCampi.SetText(3, 8, "Lun")
        Me.GrigliaCampi.SetText(5, 8, "dddd")
        Me.GrigliaCampi.SetText(6, 8, "Lunedì")
        'Dispositivo
        Me.GrigliaCampi.SetText(1, 9, "Dispositivo")
        ' From row 9 on, fields are value fields (type 1). Each example column shows the short and
        ' long forms side by side.
        Me.GrigliaCampi.SetText(2, 9, "r")
        Me.GrigliaCampi.SetText(3, 9, "r = 12")
        Me.GrigliaCampi.SetText(5, 9, "R")
        Me.GrigliaCampi.SetText(6, 9, "RRR = 012")
        'Operatore
        Me.GrigliaCampi.SetText(1, 10, "Nome operatore")
        Me.GrigliaCampi.SetText(2, 10, "n")
        Me.GrigliaCampi.SetText(3, 10, "n = Mario")
        Me.GrigliaCampi.SetText(5, 10, "N")
        Me.GrigliaCampi.SetText(6, 10, "NNN = Mar")
        'IDUtente
        Me.GrigliaCampi.SetText(1, 11, "ID Utente")
        Me.GrigliaCampi.SetText(2, 11, "i")
        Me.GrigliaCampi.SetText(3, 11, "i = 12")
        Me.GrigliaCampi.SetText(5, 11, "I")
        Me.GrigliaCampi.SetText(6, 11, "III = 012")
        'Badge
        Me.GrigliaCampi.SetText(1, 12, "Badge")
        Me.GrigliaCampi.SetText(2, 12, "b")
        Me.GrigliaCampi.SetText(3, 12, "b = 0123456789")
        Me.GrigliaCampi.SetText(5, 12, "B")
        Me.GrigliaCampi.SetText(6, 12, "BBBBB = 01234")
        'Verso
        Me.GrigliaCampi.SetText(1, 13, "Verso")
        Me.GrigliaCampi.SetText(2, 13, "v")
        Me.GrigliaCampi.SetText(3, 13, "v = 1")
        Me.GrigliaCampi.SetText(5, 13, "V")
        Me.GrigliaCampi.SetText(6, 13, "VV = 01")
        'Timbrata
        Me.GrigliaCampi.SetText(1, 14, "Timbrata")
        ' Row 14 is the last row and ends the type-1 range in the click handler's Select Case.
        Me.GrigliaCampi.SetText(2, 14, "p")
        Me.GrigliaCampi.SetText(3, 14, "p = 34")
        Me.GrigliaCampi.SetText(5, 14, "P")
        Me.GrigliaCampi.SetText(6, 14, "PPP = 034")
        '----------------------------------------------------------------------------------
    End Sub

#End Region

#End Region

End Class
