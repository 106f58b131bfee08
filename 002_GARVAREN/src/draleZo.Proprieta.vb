' Design-time and runtime properties of the draleZo input control, which holds its content as the
' string _value and reads or rewrites it by field type (text, integer, float, date, time). Most
' setters store a backing field and then call a shared refresher: Mostra_Risultato for formatting
' changes, _UserControl_Imposta for layout, colour and required-field state, and Clear when the
' field must be reset. FieldType is the central setter: on a real change of type it resets
' alignment, format, limits and buttons through the other setters. _oldFieldType tracks the last
' type whose defaults were applied, so those defaults are not reapplied each time the same type is
' set.
#Region "Option"
Option Explicit On
Option Infer Off
Option Strict On
#End Region


#Region "Imports"

Imports System.ComponentModel

#End Region


#Region "Classe - draleZo"

Partial Public Class draleZo
    Inherits System.Windows.Forms.UserControl

#Region "Variabili"

#End Region

#Region "Properties - Impostazioni"

    ''' <summary>
    ''' Month of the stored date, exchanged as a string so it can be edited in the designer grid;
    ''' the getter returns "0" whenever _value does not parse as a date.
    ''' </summary>
    <Category("Control")>
    <Description("Solo per FieldType = Data, Imposta il mese del calendario")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Date_Month As String
        Get
            If IsDate(_value) Then
                Return CStr(Month(CDate(_value)))
            Else
                Return CStr(0)
            End If
        End Get
        Set(ByVal value As String)

            ' The guard reads Date_Year and Date_Day from the current value, so a month can only
            ' be set on a date field that already holds a date. DateSerial rolls an out-of-range
            ' day into the next month instead of failing, so the check passes, and the day is then
            ' clamped to the length of the target month.
            If FieldType = opz_TipoCampo.t_Date AndAlso IsNumeric(value) AndAlso IsDate(DateSerial(CInt(Date_Year), CInt(value), Date_Day)) Then
                Dim primoGiorno As Date = DateSerial(CInt(Date_Year), CInt(Val(value)), 1)
                ' Example: value 31/01/2024 with Date_Day at 31, month set to "2": primoGiorno is
                ' 01/02/2024, DaysInMonth is 29, Min(31, 29) gives 29, so the new value is
                ' 29/02/2024 after _ControllaValore.
                _value = _ControllaValore(DateSerial(primoGiorno.Year, primoGiorno.Month, Math.Min(CInt(Date_Day), Date.DaysInMonth(primoGiorno.Year, primoGiorno.Month)))).ToString
            End If

        End Set
    End Property

    ''' <summary>
    ''' Year of the stored date as a string; like Date_Month it yields "0" when _value is not a
    ''' date.
    ''' </summary>
    <Category("Control")>
    <Description("Solo per FieldType = Data, Imposta l'anno del calendario")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Date_Year As String
        Get
            If IsDate(_value) Then
                Return CStr(Year(CDate(_value)))
            Else
                Return CStr(0)
            End If
        End Get
        Set(ByVal value As String)

            ' Unlike the month setter there is no day clamping here: DateSerial rolls the overflow
            ' forward, so setting year 2023 on 29/02/2024 produces 01/03/2023.
            If FieldType = opz_TipoCampo.t_Date AndAlso IsDate(DateSerial(CInt(value), CInt(Date_Month), Date_Day)) Then
                _value = _ControllaValore(DateSerial(CInt(Val(value)), CInt(Date_Month), Date_Day)).ToString
            End If

        End Set
    End Property

    ''' <summary>
    ''' Parses _value with String_toDate only for date fields that hold text; the result follows
    ''' whatever String_toDate returns for that string.
    ''' </summary>
    <Category("Control")>
    <Description("Solo per FieldType = Data, Imposta la data del calendario")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public ReadOnly Property DateValue As Date
        Get
            If FieldType = opz_TipoCampo.t_Date And _value <> String.Empty Then
                Return String_toDate(_value)
            Else
            End If
        End Get
    End Property

    Public Property Time_Hours As Integer
        Get
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property Time_Minute As Integer
        Get
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property Time_Seconds As Integer
        Get
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Number of decimals for the display format; the effective value depends on the current
    ''' FieldType, so set FieldType before this property.
    ''' </summary>
    <Category("Control")>
    <Description("Specifica il formato di visualizzazione")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property fieldDecimal As Byte
        Get
            Return _fieldDecimal
        End Get
        Set(ByVal value As Byte)

            _fieldDecimal = value

            ' Only float fields keep a decimal count; integer, date and time fields force 0, and
            ' text fields keep whatever was set.
            Select Case _FieldType
                Case opz_TipoCampo.t_Text
                Case opz_TipoCampo.t_Integer
                    _fieldDecimal = 0
                Case opz_TipoCampo.t_Float
                    ' A float field never ends up with 0 decimals: 0 is promoted to 2, so "#,#0."
                    ' is never produced without digits after the point.
                    If _fieldDecimal = 0 Then
                        _fieldDecimal = 2
                    End If
                    ' Example: 3 decimals builds "#,#0.000"; the FieldFormat setter this calls
                    ' already runs Mostra_Risultato once, before the call below.
                    FieldFormat = "#,#0." & New String("0"c, _fieldDecimal)
                Case opz_TipoCampo.t_Date
                    _fieldDecimal = 0
                Case opz_TipoCampo.t_Time
                    _fieldDecimal = 0
            End Select

            ' Recording the type here means a later FieldType setter with the same type will skip
            ' the defaults block.
            _oldFieldType = _FieldType

            Mostra_Risultato()

        End Set
    End Property

    <Category("Control")>
    <Description("Specifica il formato di visualizzazione")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property FieldFormat As String
        Get
            ' Trace output is written only while _DebugInCorso is set.
            If _DebugInCorso Then Debug.Print("FieldFormat.GET")
            Return _fieldFormat
        End Get
        Set(ByVal value As String)
            If _DebugInCorso Then Debug.Print("FieldFormat.SET")

            ' The format string is applied as-is with Format in FormattedText, so it must suit the
            ' field type (numeric pattern for numbers, date pattern for dates and times).
            _fieldFormat = value

            Mostra_Risultato()

        End Set
    End Property

    <Category("Control")>
    <Description("Specifica il tipo di campo da utilizzare")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property FieldType As opz_TipoCampo
        Get
            If _DebugInCorso Then Debug.Print("FieldType.GET")
            Return _FieldType
        End Get
        Set(ByVal value As opz_TipoCampo)
            If _DebugInCorso Then Debug.Print("FieldType.SET")

            ' The new type is stored before the defaults are applied because the setters called
            ' below read _FieldType. ShowCalendarButton, for example, shows the button only when
            ' the type is already t_Date.
            _FieldType = value

            ' Defaults are applied only when the type differs from the last one applied; Clear at
            ' the end still runs on every assignment, even with the same type.
            If _oldFieldType <> _FieldType Then

                Select Case _FieldType

                    Case opz_TipoCampo.t_Text

                        ' Text fields drop the format and both limits and hide the calendar and
                        ' spin buttons; MaxLength, PasswordChar and MultiLine are left unchanged.
                        Alignment = opz_Alignment.a_Left

                        FieldFormat = ""
                        MaxValue = ""
                        MinValue = ""
                        ShowCalendarButton = False
                        ShowSpinButton = False

                    Case opz_TipoCampo.t_Integer

                        Alignment = opz_Alignment.a_Right
                        ' Setting fieldDecimal also sets _oldFieldType and redraws, before the
                        ' remaining defaults below are applied.
                        fieldDecimal = 0
                        ' An existing non-empty format is kept for integers, so a custom pattern
                        ' set earlier survives the type change; only an empty format gets "#,#0".
                        If IsNothing(_fieldFormat) OrElse _fieldFormat.Length = 0 Then FieldFormat = "#,#0"
                        SQLFilter = False
                        ' MaxLength 0 is passed to the inner TextBox, which treats 0 as no
                        ' explicit length limit.
                        MaxLength = 0
                        MinValue = "0"
                        ' Limits are held as strings; the maximum is eleven nines.
                        MaxValue = "99999999999"
                        ShowCalendarButton = False
                        PasswordChar = ""
                        MultiLine = False

                    Case opz_TipoCampo.t_Float

                        Alignment = opz_Alignment.a_Right

                        ' Same promotion as in fieldDecimal: 0 decimals becomes 2, so the default
                        ' float format is "#,#0.00" and the maximum is written with two decimals.
                        If _fieldDecimal = 0 Then
                            _fieldDecimal = 2
                        End If
                        FieldFormat = "#,#0." & New String("0"c, _fieldDecimal)
                        SQLFilter = False
                        MaxLength = 0
                        MinValue = "0"
                        MaxValue = "99999999999.99"
                        ShowCalendarButton = False
                        PasswordChar = ""
                        MultiLine = False

                    Case opz_TipoCampo.t_Date
                        Alignment = opz_Alignment.a_Left
                        ' Date fields get a fixed day/month/year pattern with MaxLength 10,
                        ' matching the ten characters of "dd/MM/yyyy".
                        FieldFormat = "dd/MM/yyyy"
                        SQLFilter = False
                        MaxLength = 10
                        ' The minimum comes from _HiddenDateValue and the maximum is 31/12/2079,
                        ' both in the same dd/MM/yyyy form as the format. ShowCalendarButton is
                        ' not touched here, so the calendar button keeps its previous setting.
                        MinValue = _HiddenDateValue
                        MaxValue = "31/12/2079"
                        PasswordChar = ""
                        MultiLine = False

                    Case opz_TipoCampo.t_Time

                        Alignment = opz_Alignment.a_Left
                        ' Time fields use a 24-hour pattern; MaxLength 8 matches the eight
                        ' characters of "HH:mm:ss", and the limits span one full day.
                        FieldFormat = "HH:mm:ss"
                        SQLFilter = False
                        MaxLength = 8
                        MinValue = "00:00:00"
                        MaxValue = "23:59:59"
                        ShowCalendarButton = False
                        PasswordChar = ""
                        MultiLine = False

                End Select

                _oldFieldType = _FieldType
            End If

            ' Every type assignment ends with Clear, so setting FieldType at runtime discards the
            ' current content.
            Clear()

        End Set
    End Property

    <Category("Control")>
    <Description("Valore di default da utilizzare dopo l'inizializzazione del campo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property DefaultValue As opz_DefaultValue
        Get
            Return _defaultValue
        End Get
        Set(ByVal value As opz_DefaultValue)

            ' The new default is applied immediately only if the field is blank (empty or
            ' whitespace); otherwise it takes effect on the next Clear.
            _defaultValue = value

            If Len(Trim(_value)) = 0 Then Clear()

        End Set
    End Property

    <Category("Control")>
    <Description("Imposta la lunghezza massima di caratteri accettati")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property MaxLength As Integer
        Get
            Return _MaxLength
        End Get
        Set(ByVal value As Integer)

            ' The limit is kept both in _MaxLength and on txtTesto so typing is restricted by the
            ' inner TextBox itself.
            _MaxLength = value

            txtTesto.MaxLength = _MaxLength

        End Set
    End Property

    <Category("Control")>
    <Description("Imposta il valore massimo consentito per il campo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property MaxValue As String
        Get
            Return CStr(_maxValue)
        End Get
        Set(ByVal value As String)

            ' Nothing is ignored so the previous limit is kept; any other string, including "", is
            ' stored as the new maximum.
            If value IsNot Nothing Then
                _maxValue = value
            End If

        End Set
    End Property

    <Category("Control")>
    <Description("Imposta il valore minimo consentito per il campo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property MinValue As String
        Get
            Return CStr(_minValue)
        End Get
        Set(ByVal value As String)

            ' As with MaxValue, Nothing leaves the minimum unchanged while "" clears it.
            If value IsNot Nothing Then
                _minValue = value
            End If

        End Set
    End Property

    <Category("Control")>
    <Description("Testo del pulsante standard - se presente disattiva l'icona di ricerca")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ButtonCaption As String
        Get
            Return _ButtonCaption
        End Get
        Set(ByVal value As String)

            ' "...", Nothing and "" all mean no caption: the button then shows image 0 of
            ' ImageList1. Any other text replaces the image, so ButtonPicture is visible only
            ' while the caption is empty.
            If value = "..." Or value Is Nothing Or value = "" Then

                _ButtonCaption = ""
                btnButton.Image = ImageList1.Images(0)

            Else

                ' Always true in this branch, because Nothing was handled in the first branch.
                If Not IsNothing(value) Then _ButtonCaption = value

                btnButton.Image = Nothing

            End If

            btnButton.Text = _ButtonCaption

        End Set
    End Property

    <Category("Control")>
    <Description("Tasto funzione per richiamare la ricerca - Default F4")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ButtonKeyCode As opz_TastiFunzione
        Get
            ' Stored only; the keystroke handling that compares against this key is outside these
            ' properties.
            Return _buttonKeyCode
        End Get
        Set(ByVal value As opz_TastiFunzione)
            _buttonKeyCode = value
        End Set
    End Property

    <Category("Control")>
    <Description("Tasto funzione per richiamare il programma di gestione - Default F7")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ButtonManager As opz_TastiFunzione
        Get
            Return _buttonManager
        End Get
        Set(ByVal value As opz_TastiFunzione)
            _buttonManager = value
        End Set
    End Property

    <Category("Control")>
    <Description("Immagine da visualizzare nel pulsante - utilizzata se Buttoncaption è vuota")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ButtonPicture As Image
        Get
            Return _ButtonPicture
        End Get
        Set(ByVal value As Image)

            ' Nothing leaves both the stored picture and the button image unchanged; a later
            ' ButtonCaption assignment replaces this image again.
            Try
                If Not IsNothing(value) Then
                    _ButtonPicture = value
                    btnButton.Image = _ButtonPicture
                    btnButton.Refresh()
                End If
            Catch ex As Exception

            End Try

        End Set
    End Property

    <Category("Control")>
    <Description("Attiva/Disattiva la visualizzazione del pulsante di apertura del calendario")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ShowCalendarButton As Boolean
        Get
            Return _ShowCalendarButton
        End Get
        Set(ByVal value As Boolean)

            ' Showing has effect only while the field is a date. For any other type only hiding
            ' is applied, so FieldType must be set first.
            If _FieldType = opz_TipoCampo.t_Date OrElse Not value Then

                ' The stored flag and the button visibility always change together, so the getter
                ' reflects what is shown.
                _ShowCalendarButton = value

                btnCalendar.Visible = value

            End If

        End Set
    End Property

    <Category("Control")>
    <Description("Attiva/Disattiva la visualizzazione dei pulsanti di incremento/decremento del valore")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ShowSpinButton As Boolean
        Get
            Return _ShowSpinButton
        End Get
        Set(ByVal value As Boolean)

            ' Unlike the calendar button, the spin button is shown for any field type; only the
            ' text type hides it explicitly.
            _ShowSpinButton = value

            btnUpDown.Visible = value

        End Set
    End Property

    <Category("Control")>
    <Description("Attiva/Disattiva la visualizzazione del pulsante di ricerca")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ShowButton As Boolean
        Get
            Return _ShowButton
        End Get
        Set(ByVal value As Boolean)

            ' Visibility follows the flag directly; HideButton is a separate setting and is not
            ' consulted here.
            _ShowButton = value

            btnButton.Visible = value

        End Set
    End Property

    <Category("Control")>
    <Description("Restituisce la validità del campo secondo i criteri di obbligatorietà")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public ReadOnly Property ValueCheck_Status As Object
        Get
            ' Returned as an Object holding a Boolean. An error set through ClasseDati_ErroreCampo
            ' makes the field invalid whatever _ErrorCheck says.
            If _ClasseDati_ErroreCampo Then
                Return False
            End If
            Return Not _ErrorCheck
        End Get
    End Property

    <Category("Control")>
    <Description("Errore Campo per indicare se il contenuto del campo è valido oppure no (ad esempio a seguito di decodifica tabella)")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ClasseDati_ErroreCampo As Boolean
        Get
            Return _ClasseDati_ErroreCampo
        End Get
        Set(value As Boolean)

            If Not IsNothing(value) Then
                ' _UserControl_Imposta is called so the error state is reflected on the control at
                ' once.
                _ClasseDati_ErroreCampo = value
                _UserControl_Imposta()
            End If

        End Set
    End Property

    <Category("Control")>
    <Description("Abilita/Disabilita la rimozione di spazi all'interno del valore")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property FieldRemoveBlank As Boolean
        Get
            Return _FieldRemoveBlank
        End Get
        Set(ByVal value As Boolean)
            _FieldRemoveBlank = value

            Mostra_Risultato()

        End Set
    End Property

    <Category("Control")>
    <Description("Indica tramite una barra colorata l'obbligatorietà del campo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property RequiredField As Boolean
        Get
            ' While a data-class error is set the field reports itself as required regardless of
            ' _RequiredField, so the error goes through the same required-field display.
            If _ClasseDati_ErroreCampo Then
                Return True
            Else
                Return _RequiredField
            End If
        End Get
        Set(ByVal value As Boolean)
            _RequiredField = value
            ' The required-field display is recalculated through _UserControl_Imposta right after
            ' the flag changes.
            _UserControl_Imposta()
        End Set
    End Property

    <Category("Control")>
    <Description("Restituisce la validità del campo secondo i criteri di obbligatorietà")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public ReadOnly Property RequiredField_Status As Object
        Get
            ' Returns the stored status as it is; these properties never assign
            ' _RequiredField_Status.
            Return _RequiredField_Status
        End Get
    End Property

    <Category("Control")>
    <Description("Colore per indicare il campo obbligatorio correttamente compilato")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property RequiredField_ColorOK As Drawing.Color
        Get
            Return _RequiredField_ColorOK
        End Get
        Set(ByVal value As Drawing.Color)
            If Not IsNothing(value) Then
                ' Both colour setters call _UserControl_Imposta so the new colour shows without
                ' waiting for another state change.
                _RequiredField_ColorOK = value
                _UserControl_Imposta()
            End If
        End Set
    End Property

    <Category("Control")>
    <Description("Colore per indicare il campo obbligatorio non correttamente compilato")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property RequiredField_ColorKO As Drawing.Color
        Get
            Return _RequiredField_ColorKO
        End Get
        Set(ByVal value As Drawing.Color)
            If Not IsNothing(value) Then
                _RequiredField_ColorKO = value
                _UserControl_Imposta()
            End If
        End Set
    End Property

    <Category("Control")>
    <Description("Attiva/Disattiva la selezione automatica del testo contenuto")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property AutoSelection As Boolean
        Get
            ' Stored only; the selection on focus is applied outside these properties.
            Return _autoSelection
        End Get
        Set(ByVal value As Boolean)
            _autoSelection = value
        End Set
    End Property

    <Category("Control")>
    <Description("Abilita/Disabilita il campo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Shadows Property Enabled As Boolean
        Get
            Return _Enabled
        End Get
        Set(ByVal value As Boolean)

            ' Shadows the UserControl Enabled but still forwards the value to the base, so child
            ' controls follow the base enabled state.
            _Enabled = value

            MyBase.Enabled = _Enabled

            Select Case _Enabled
                Case True
                    ' Re-enabling restores the colour saved at the last disable; before any
                    ' disable this is whatever _OriginalBackColor already holds.
                    BackColor = _OriginalBackColor
                Case False
                    ' _changingColor is true only while the disabled colours are assigned, so code
                    ' reading it can tell these changes from a user colour change.
                    _changingColor = True
                    ' The current colour is saved first so that re-enabling can restore it.
                    _OriginalBackColor = _BackColor
                    BackColor = _DisabledBackColor
                    txtTesto.BackColor = _DisabledBackColor
                    checkField.BackColor = _DisabledBackColor
                    _changingColor = False
            End Select

        End Set
    End Property

    <Category("Control")>
    <Description("Restituisce/Imposta il valore formattato del campo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property FormattedText As String
        Get

            ' Formatting applies only when both the format and the value are non-empty; otherwise
            ' the raw _value is returned unchanged.
            If FieldFormat <> String.Empty And _value <> String.Empty Then

                Select Case FieldType

                    Case opz_TipoCampo.t_Date
                        ' Date and time share the same path: the string is parsed with
                        ' String_toDate and formatted with the field pattern, for example
                        ' "dd/MM/yyyy" or "HH:mm:ss".
                        Return Format(String_toDate(_value), _fieldFormat)

                    Case opz_TipoCampo.t_Time
                        Return Format(String_toDate(_value), _fieldFormat)

                    Case opz_TipoCampo.t_Integer
                        ' Integers go through CLng, so a value with a fractional part is rounded
                        ' before formatting.
                        Return Format(CLng(_value), _fieldFormat)
                    Case opz_TipoCampo.t_Float
                        ' Example: _value "1234.5" read as 1234.5 by String_toDouble, with format
                        ' "#,#0.00", gives 1234.50 with the culture's separators, such as
                        ' "1,234.50".
                        Return Format(String_toDouble(_value), _fieldFormat)
                    Case opz_TipoCampo.t_Text
                        Return _value

                End Select

            Else

                Return _value

            End If

        End Get
        Set(ByVal value As String)

            ' The setter stores the string as it is, without parsing, limit checks or
            ' Mostra_Risultato; Nothing is ignored.
            If Not IsNothing(value) Then
                _value = value
            End If

        End Set
    End Property

    <Category("Control")>
    <Description("Imposta/Restituisce lo stato di modifica del contenuto")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property HasChanged As Boolean
        Get
            Return _hasChanged
        End Get
        Set(ByVal value As Boolean)
            ' Plain flag that callers can read and reset; HasChanged_Control selects which event
            ' sets it.
            _hasChanged = value
        End Set
    End Property

    <Category("Control")>
    <Description("Imposta l'evento che determina il cambio del valore")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property HasChanged_Control As opz_ChangedValue
        Get
            Return _hasChanged_Control
        End Get
        Set(ByVal value As opz_ChangedValue)
            _hasChanged_Control = value
        End Set
    End Property

    <Category("Control")>
    <Description("Nasconde i pulsanti quando l'oggetto non ha il focus attivo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property HideButton As Boolean
        Get
            Return _HideButton
        End Get
        Set(ByVal value As Boolean)
            ' Stored only; hiding the buttons when focus leaves is handled outside these
            ' properties.
            _HideButton = value
        End Set
    End Property

    <Category("Control")>
    <Description("Rende il contenuto dell'oggetto di sola lettura")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ReadOnlyMode As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As Boolean)

            ' ReadOnlyMode and Locked share _ReadOnly, so either one changes the other and both
            ' call _UserControl_Imposta.
            _ReadOnly = value

            _UserControl_Imposta()

        End Set
    End Property

    Public Property Locked As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As Boolean)
            _ReadOnly = value
            _UserControl_Imposta()
        End Set
    End Property

    <Category("Control")>
    <Description("Attiva la gestione multilinea per il campo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property MultiLine As Boolean
        Get
            Return _MultiLine
        End Get
        Set(ByVal value As Boolean)
            ' MultiLine is applied through _UserControl_Imposta; numeric, date and time types
            ' reset it to False when chosen.
            _MultiLine = value

            _UserControl_Imposta()

        End Set
    End Property

    <Category("Control")>
    <Description("Specifica il tipo di scrollbar da visualizzare all'interno del campo")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Scrollbars As System.Windows.Forms.ScrollBars
        Get
            Return CType(_ScrollBars, ScrollBars)
        End Get
        Set(ByVal value As ScrollBars)
            ' The enum is kept as an Integer and cast back in the getter; ScrollBarsChange is
            ' raised only after the layout has been reapplied.
            _ScrollBars = CInt(value)
            _UserControl_Imposta()
            RaiseEvent ScrollBarsChange(Me, New System.EventArgs)
        End Set
    End Property

    <Category("Control")>
    <Description("Attiva/Disattiva il controllo dei caratteri per evitare problemi nei comandi SQL")>
    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property SQLFilter As Boolean
        Get
            Return _sqlFilter
        End Get
        Set(ByVal value As Boolean)
            ' Stored only; numeric, date and time types turn it off whenever FieldType switches to
            ' them.
            _sqlFilter = value
        End Set
    End Property

#End Region

End Class

#End Region
