' Provides the public actions and private routines of the draleZo input control, which holds its
' value as a string in _value and shows it through txtTesto according to _FieldType and
' _fieldFormat. Clear and LoadLostFocus write _value and then refresh the display, either through
' Me.Text or through Mostra_Risultato. Check_HasChanged and Error_Check keep the change flags and
' the range-error flag. The focus routines swap between the normal and the selected colours and
' fonts, and the save and load routines copy the shown text to and from a per-user registry key.
Imports System.ComponentModel
Imports DevExpress.Utils.Menu

Partial Public Class draleZo
    Inherits System.Windows.Forms.UserControl

#Region "Inizio_codice"

#Region "Variabili"

#End Region

#Region "Metodi"

    ''' <summary>
    ''' Resets _value to the field's default. Text becomes empty. Numbers become "0" for dv_None or
    ''' dv_Default, or else take the max or min bound. Dates and times become empty for dv_None, or
    ''' the current moment formatted with FieldFormat for dv_Default. Any other default leaves
    ''' _value as it was.
    ''' </summary>
    Public Sub Clear()
        Try
            Select Case _FieldType
                Case opz_TipoCampo.t_Text
                    _value = String.Empty
                Case opz_TipoCampo.t_Integer, opz_TipoCampo.t_Float
                    Select Case _defaultValue
                        Case opz_DefaultValue.dv_None, opz_DefaultValue.dv_Default
                            _value = "0"
                        Case opz_DefaultValue.dv_Max_Value
                            _value = _maxValue
                        Case opz_DefaultValue.dv_Min_Value
                            _value = _minValue
                        Case Else
                    End Select
                Case opz_TipoCampo.t_Date
                    Select Case _defaultValue
                        Case opz_DefaultValue.dv_None
                            _value = String.Empty
                        Case opz_DefaultValue.dv_Default
                            _value = Format(Now, FieldFormat)
                        Case opz_DefaultValue.dv_Max_Value
                            _value = _maxValue
                        Case opz_DefaultValue.dv_Min_Value
                            _value = _minValue
                        Case Else
                    End Select
                Case opz_TipoCampo.t_Time
                    Select Case _defaultValue
                        Case opz_DefaultValue.dv_None
                            _value = String.Empty
                        Case opz_DefaultValue.dv_Default
                            _value = Format(Now, FieldFormat)
                        Case opz_DefaultValue.dv_Max_Value
                            _value = _maxValue
                        Case opz_DefaultValue.dv_Min_Value
                            _value = _minValue
                        Case Else
                    End Select
            End Select

        Catch ex As Exception

        End Try

        ' Refreshes the visible text from FormattedText once _value holds its new default.
        Me.Text = Me.FormattedText
        Try
            If Not IsNothing(_Label_Oggetto) Then Me.Label_Oggetto.Text = ""
        Catch ex As Exception
        End Try

        ' Clear reports itself as origin 2, which in Check_HasChanged marks the control as changed
        ' even when it is read-only.
        If _hasChanged_Control = opz_ChangedValue.cv_Change Then Check_HasChanged(2)

    End Sub

    ''' <summary>
    ''' No return type is declared, so the result comes back as Object.
    ''' </summary>
    Public Function Utility_NumToWord(cValore As Double, cValuta As String, cFormato As Byte)
        Return Converti_NumeroInLettere(cValore, cValuta, cFormato)
    End Function

    Public Sub ShowHelp()
        Me.Visualizza_Guida()
    End Sub

    Public Sub SelectAll()
        txtTesto_Seleziona(Me)
    End Sub

    ''' <summary>
    ''' Runs Testo through _ControllaValore, stores the result as the new value and redisplays it,
    ''' without going through Check_HasChanged.
    ''' </summary>
    Public Sub LoadLostFocus(Testo As String)

        Me._value = _ControllaValore(Testo)
        Mostra_Risultato()

    End Sub

#Region "Routine"


    '-------------------------------------------------------------------------------
    '- Visualizza_Guida
    '-------------------------------------------------------------------------------
    Private Sub Visualizza_Guida()

        ' _onFocus stays True for as long as the modal help dialog is open and is reset once
        ' ShowDialog returns.
        _onFocus = True
        frmGuida.TipoCampo = Me.FieldType
        frmGuida.MaxLength = Me.MaxLength
        frmGuida.MaxValue = Me.MaxValue
        frmGuida.MinValue = Me.MinValue
        frmGuida.FieldName = Me.Name

        frmGuida.FunctionKey03_Description = _FunctionKey03_Description
        frmGuida.FunctionKey04_Description = _FunctionKey04_Description
        frmGuida.FunctionKey05_Description = _FunctionKey05_Description
        frmGuida.FunctionKey06_Description = _FunctionKey06_Description
        frmGuida.FunctionKey07_Description = _FunctionKey07_Description
        frmGuida.FunctionKey08_Description = _FunctionKey08_Description
        frmGuida.FunctionKey09_Description = _FunctionKey09_Description
        frmGuida.FunctionKey10_Description = _FunctionKey10_Description
        frmGuida.FunctionKey11_Description = _FunctionKey11_Description
        frmGuida.FunctionKey12_Description = _FunctionKey12_Description

        frmGuida.CancelButton.FlatAppearance.MouseOverBackColor = _selBackColor

        ' Tells the help form which function key toggles the check box. An enum value outside F3
        ' to F12 leaves TF_Check empty.
        If Me.CheckBox Then
            frmGuida.TF_Check = ""
            Select Case _checkKeyCode
                Case opz_TastiFunzione.tf_F03
                    frmGuida.TF_Check = "F3"
                Case opz_TastiFunzione.tf_F04
                    frmGuida.TF_Check = "F4"
                Case opz_TastiFunzione.tf_F05
                    frmGuida.TF_Check = "F5"
                Case opz_TastiFunzione.tf_F06
                    frmGuida.TF_Check = "F6"
                Case opz_TastiFunzione.tf_F07
                    frmGuida.TF_Check = "F7"
                Case opz_TastiFunzione.tf_F08
                    frmGuida.TF_Check = "F8"
                Case opz_TastiFunzione.tf_F09
                    frmGuida.TF_Check = "F9"
                Case opz_TastiFunzione.tf_F10
                    frmGuida.TF_Check = "F10"
                Case opz_TastiFunzione.tf_F11
                    frmGuida.TF_Check = "F11"
                Case opz_TastiFunzione.tf_F12
                    frmGuida.TF_Check = "F12"
            End Select
        End If

        ' Does the same mapping for the side button's key, but only when the button is shown.
        If Me.ShowButton Then
            frmGuida.TF_Button = ""
            Select Case _buttonKeyCode
                Case opz_TastiFunzione.tf_F03
                    frmGuida.TF_Button = "F3"
                Case opz_TastiFunzione.tf_F04
                    frmGuida.TF_Button = "F4"
                Case opz_TastiFunzione.tf_F05
                    frmGuida.TF_Button = "F5"
                Case opz_TastiFunzione.tf_F06
                    frmGuida.TF_Button = "F6"
                Case opz_TastiFunzione.tf_F07
                    frmGuida.TF_Button = "F7"
                Case opz_TastiFunzione.tf_F08
                    frmGuida.TF_Button = "F8"
                Case opz_TastiFunzione.tf_F09
                    frmGuida.TF_Button = "F9"
                Case opz_TastiFunzione.tf_F10
                    frmGuida.TF_Button = "F10"
                Case opz_TastiFunzione.tf_F11
                    frmGuida.TF_Button = "F11"
                Case opz_TastiFunzione.tf_F12
                    frmGuida.TF_Button = "F12"
            End Select
        End If

        ' The manager key is sent only when a data class with a non-empty ClassName is attached.
        ' Otherwise TF_Manager keeps whatever the form already held.
        Try
            If Not IsNothing(_ClasseDati) Then
                If _ClasseDati.ClassName.ToString.Length > 0 Then
                    frmGuida.TF_Manager = ""
                    Select Case _buttonManager
                        Case opz_TastiFunzione.tf_F03
                            frmGuida.TF_Manager = "F3"
                        Case opz_TastiFunzione.tf_F04
                            frmGuida.TF_Manager = "F4"
                        Case opz_TastiFunzione.tf_F05
                            frmGuida.TF_Manager = "F5"
                        Case opz_TastiFunzione.tf_F06
                            frmGuida.TF_Manager = "F6"
                        Case opz_TastiFunzione.tf_F07
                            frmGuida.TF_Manager = "F7"
                        Case opz_TastiFunzione.tf_F08
                            frmGuida.TF_Manager = "F8"
                        Case opz_TastiFunzione.tf_F09
                            frmGuida.TF_Manager = "F9"
                        Case opz_TastiFunzione.tf_F10
                            frmGuida.TF_Manager = "F10"
                        Case opz_TastiFunzione.tf_F11
                            frmGuida.TF_Manager = "F11"
                        Case opz_TastiFunzione.tf_F12
                            frmGuida.TF_Manager = "F12"
                    End Select
                End If
            End If
        Catch ex As Exception

        End Try


        ' Blocks until the help form closes.
        frmGuida.ShowDialog()

        _onFocus = False

    End Sub

    Private Sub Enabled_Check()

    End Sub

    '-------------------------------------------------------------------------------
    '- Check_HasChanged
    '-------------------------------------------------------------------------------
    Private Sub Check_HasChanged(Origin As Byte)
        ' During initialisation every change flag is forced to False, so values loaded at start-up
        ' never count as edits.
        If _Inizializzazione = False Then
            If _DebugInCorso Then Debug.Print(Me.Name.ToString & " Check_HasChanged")
            ' Origin picks which sources count as a change. cv_Change accepts 0 and 1 only when
            ' editable, and any other origin, such as the 2 sent by Clear, always counts.
            ' cv_Typing accepts only 0, and cv_TypingAndButton accepts 0 or 1, both only when
            ' editable.
            Select Case _hasChanged_Control
                Case opz_ChangedValue.cv_Change
                    If Origin = 0 Or Origin = 1 Then
                        If Me._ReadOnly = False Then
                            _hasChanged = True
                            ' Both pending-event flags mirror _hasChanged, so a detected change
                            ' also marks the change events as not yet sent.
                            _EventTextChangedNotSend = _hasChanged
                            _EventChangedNotSend = _hasChanged
                        End If

                    Else
                        _hasChanged = True
                        _EventTextChangedNotSend = _hasChanged
                        _EventChangedNotSend = _hasChanged
                    End If

                Case opz_ChangedValue.cv_Typing
                    If Me._ReadOnly = False Then
                        If Origin = 0 Then
                            _hasChanged = True
                            _EventTextChangedNotSend = _hasChanged
                            _EventChangedNotSend = _hasChanged
                        End If
                    End If

                Case opz_ChangedValue.cv_TypingAndButton
                    If Me._ReadOnly = False Then
                        If Origin = 0 Or Origin = 1 Then
                            _hasChanged = True
                            _EventTextChangedNotSend = _hasChanged
                            _EventChangedNotSend = _hasChanged
                        End If
                    End If

            End Select
        Else
            _hasChanged = False
            _EventTextChangedNotSend = _hasChanged
            _EventChangedNotSend = _hasChanged
        End If

    End Sub

    '-------------------------------------------------------------------------------
    '- Mostra_Risultato
    '-------------------------------------------------------------------------------
    Private Sub Mostra_Risultato()

        ' _TextShowing is True only while txtTesto is being rewritten here. It is reset at the end
        ' even if formatting fails, because the Try catches the error.
        _TextShowing = True
        ' Records the value being displayed as the accepted one before any formatting happens.
        _ValoreAccettato = _value

        If _DebugInCorso Then Debug.Print(Me.Name.ToString & " Mostra_Risultato")
        ' A value that is empty or only spaces clears the box instead of being formatted.
        If Len(Trim(_value)) > 0 Then
            Try
                Select Case _FieldType
                    Case opz_TipoCampo.t_Text
                        Me.txtTesto.Text = _value
                    Case opz_TipoCampo.t_Integer
                        ' A non-numeric integer value is shown as "ERROR" rather than raising a
                        ' conversion exception from CLng.
                        If Not IsNumeric(_value) Then
                            Me.txtTesto.Text = "ERROR"
                        Else
                            Me.txtTesto.Text = Format(CLng(_value), _fieldFormat)
                        End If
                    Case opz_TipoCampo.t_Float
                        If Not IsNumeric(_value) Then
                            Me.txtTesto.Text = "ERROR"
                        Else
                            Me.txtTesto.Text = String_toDouble(_value).ToString(_fieldFormat)
                        End If
                    Case opz_TipoCampo.t_Date
                        If Not IsDate(_value) Then
                            Me.txtTesto.Text = "ERROR"
                        Else
                            ' A date equal to _HiddenDateValue is shown as an empty box, so that
                            ' value works as a blank date.
                            If DateTime.Compare(String_toDate(_value), String_toDate(_HiddenDateValue)) = 0 Then
                                Me.txtTesto.Text = ""
                            Else
                                Me.txtTesto.Text = Format(String_toDate(_value), _fieldFormat)
                            End If

                        End If
                    Case opz_TipoCampo.t_Time
                        If Not IsDate(_value) Then
                            Me.txtTesto.Text = "ERROR"
                        Else
                            Me.txtTesto.Text = Format(String_toDate(_value), _fieldFormat)
                        End If
                End Select
            Catch ex As Exception
            End Try

        Else

            Me.txtTesto.Text = String.Empty

        End If

        _TextShowing = False

    End Sub

    '-------------------------------------------------------------------------------
    '- UC_Reimposta
    '-------------------------------------------------------------------------------
    Private Sub UC_Reimposta()


    End Sub

    '-------------------------------------------------------------------------------
    '- Error_Check
    '-------------------------------------------------------------------------------
    Private Function Error_Check() As Boolean

        ' Starts from no error, and each out-of-range check below can only set the flag, never
        ' clear it.
        _ErrorCheck = False
        Try
            Select Case _FieldType
                Case opz_TipoCampo.t_Text

                Case opz_TipoCampo.t_Integer
                    ' Val reads only the leading number, so "12abc" counts as 12 and plain text
                    ' counts as 0. For example, with bounds 10 and 100, "150" fails only the upper
                    ' test, raises InvalidEntry with code 2 and returns True.
                    If Val(_value) < _minValue Then
                        _ErrorCheck = True
                        RaiseEvent InvalidEntry(1, "Il valore digitato è troppo basso")
                    End If
                    If Val(_value) > _maxValue Then
                        _ErrorCheck = True
                        RaiseEvent InvalidEntry(2, "Il valore digitato è troppo alto")
                    End If
                Case opz_TipoCampo.t_Float
                    If String_toDouble(_value) < _minValue Then
                        _ErrorCheck = True
                        RaiseEvent InvalidEntry(1, "Il valore digitato è troppo basso")
                    End If
                    If String_toDouble(_value) > _maxValue Then
                        _ErrorCheck = True
                        RaiseEvent InvalidEntry(2, "Il valore digitato è troppo alto")
                    End If
                Case opz_TipoCampo.t_Date
                    ' The date is taken from fixed character positions: 1-2 are the day, 4-5 the
                    ' month and 7 onward the year, for the value and for each bound. Unlike the
                    ' numeric cases, a date out of range sets the flag without raising
                    ' InvalidEntry.
                    If DateTime.Compare(DateSerial(Val(Mid(_value, 7)), Val(Mid(_value, 4, 2)), Val(Mid(_value, 1, 2))),
                                        DateSerial(Val(Mid(_minValue, 7)), Val(Mid(_minValue, 4, 2)), Val(Mid(_minValue, 1, 2)))) < 0 Then
                        _ErrorCheck = True
                    End If
                    If DateTime.Compare(DateSerial(Val(Mid(_value, 7)), Val(Mid(_value, 4, 2)), Val(Mid(_value, 1, 2))),
                                        DateSerial(Val(Mid(_maxValue, 7)), Val(Mid(_maxValue, 4, 2)), Val(Mid(_maxValue, 1, 2)))) > 0 Then
                        _ErrorCheck = True
                    End If
                ' Text and time fields are never flagged here.
                Case opz_TipoCampo.t_Time

            End Select
        Catch ex As Exception

        End Try

        Return _ErrorCheck
    End Function

#End Region

#Region "Eventi-routine"

    '-------------------------------------------------------------------------------
    '- Execute_Button_Event
    '-------------------------------------------------------------------------------
    Private Sub _ExecuteButton_Event()
        ' Passes this control together with the stored description and command to whoever handles
        ' ExecuteProgram.
        RaiseEvent ExecuteProgram(Me, _ExecuteDescription, _ExecuteCommand)
    End Sub

    '-------------------------------------------------------------------------------
    '- UserControl_LostFocus
    '-------------------------------------------------------------------------------
    Private Sub _UserControl_LostFocus()

        Try


            ' _changingColor is held True while the colours are restored to their normal values,
            ' and cleared once they are set.
            _changingColor = True

            ' When data-class automation is on, its lost-focus handling runs before the colours
            ' and font change.
            If _ClasseDati_Automatismi Then _ClasseDati_LostFocus()

            Me.BackColor = _BackColor
            Me.ForeColor = _foreColor

            Me.txtTesto.BackColor = _BackColor
            Me.txtTesto.ForeColor = _foreColor
            Me.checkField.BackColor = _BackColor
            Me.checkField.ForeColor = _foreColor

            _changingColor = False

            _HasFocus = False

            ' Outside focus, the button panel is shown or hidden according to _HideButton.
            If _HideButton Then
                Me.pnlButtons.Visible = False
            Else
                Me.pnlButtons.Visible = True
            End If

            ' Without focus the box uses _ResultFont, while GotFocus switches it back to _Font.
            txtTesto.Font = _ResultFont

        Catch ex As Exception

        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '- UserControl_GotFocus
    '-------------------------------------------------------------------------------
    Private Sub _UserControl_GotFocus()
        If _DebugInCorso Then Debug.Print(Me.Name.ToString & " GotFocus")

        Try


            ' Same colour guard as in _UserControl_LostFocus, here around applying the selection
            ' colours.
            _changingColor = True

            Me.txtTesto.Font = _Font

            ' The hover colour of each button follows the selection back colour.
            Me.btnButton.FlatAppearance.MouseOverBackColor = _selBackColor
            Me.btnCalendar.FlatAppearance.MouseOverBackColor = _selBackColor
            Me.btnUpDown.FlatAppearance.MouseOverBackColor = _selBackColor

            Me.BackColor = _selBackColor
            Me.txtTesto.BackColor = _selBackColor
            Me.checkField.BackColor = _selBackColor
            Me.ForeColor = _selForeColor
            Me.txtTesto.ForeColor = _selForeColor
            Me.checkField.ForeColor = _selForeColor

            ' While focused, the button panel is shown whatever _HideButton is set to.
            If _HideButton Then
                Me.pnlButtons.Visible = True
            Else
                Me.pnlButtons.Visible = True
            End If

            _changingColor = False

            ' _HasFocus is set only after the colours are applied, and is cleared again in
            ' _UserControl_LostFocus.
            _HasFocus = True

        Catch ex As Exception

        End Try

    End Sub

    Private Sub _UserControl_Config()
        Try

            txtTesto.Font = _Font

        Catch ex As Exception

        End Try

    End Sub

    Private Sub _Tooltip_Imposta()


        ' A new DevExpress tooltip controller is built on each call, with a beaked super tip on an
        ' antique white background, and only when a tooltip text is set.
        If Not String.IsNullOrEmpty(Me.Tooltip) Then
            Dim _ToolTipController As New DevExpress.Utils.ToolTipController()

            _ToolTipController.Appearance.BackColor = Color.AntiqueWhite
            _ToolTipController.ShowBeak = True
            _ToolTipController.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip

            _ToolTipController.SetToolTip(Me.txtTesto, Me.Tooltip)
        End If

    End Sub

    Private Sub _UserControl_Imposta()

        Try

            If Not _ShowButton Then
                Me.btnButton.Visible = False
            Else
                Me.btnButton.Visible = True
            End If

            If Not _ShowCalendarButton Then
                Me.btnCalendar.Visible = False
            Else
                Me.btnCalendar.Visible = True
            End If

            ' A caption of "...", Nothing or empty is cleared and replaced by the first image of
            ' ImageList1.
            If _ButtonCaption = "..." Or _ButtonCaption Is Nothing Or _ButtonCaption = "" Then
                _ButtonCaption = ""
                Me.btnButton.Image = ImageList1.Images(0)
            End If

        Catch ex As Exception

        End Try

        Try

            Me.checkField.Visible = _CheckBox
            ' Read-only mode makes the text box read-only and disables the check box and all three
            ' buttons.
            Me.txtTesto.ReadOnly = _ReadOnly
            Me.checkField.Enabled = Not _ReadOnly
            Me.btnButton.Enabled = Not _ReadOnly
            Me.btnCalendar.Enabled = Not _ReadOnly
            Me.btnUpDown.Enabled = Not _ReadOnly

        Catch ex As Exception

        End Try

        Try

            If _ReadOnly Then
                Me.txtTesto.Cursor = Cursors.No
            Else
                Me.txtTesto.Cursor = Cursors.Default
            End If
            ' A required field runs _FieldCheckRequired and shows the separator label. Otherwise
            ' the required marker is made transparent and the separator is hidden.
            If _RequiredField Then
                _FieldCheckRequired()
                Me.lblSeparator.Visible = True
            Else
                Me.lblRequired.BackColor = Color.Transparent
                Me.lblSeparator.Visible = False
            End If

            Me.txtTesto.Multiline = _MultiLine
            Me.txtTesto.ScrollBars = _ScrollBars

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Save/load"

    Public Sub Value_Save()

        Dim NomeOggetto As String = Me.Name
        ' Needs a parent container, because both its Name and its ProductName form part of the key
        ' path.
        Dim NomeContainer As String = Me.Parent.Name
        Dim NomeProdotto As String = Me.Parent.ProductName
        Dim Chiave As String = Me.Name
        Dim _hkey As String = "HKEY_CURRENT_USER"
        ' The key is the current user's software key, followed by the product, the container name
        ' and the control name. The value is stored under the control's own name.
        Dim _subKey As String = "Software\GARVAREN Informatica srl\" & NomeProdotto.Trim & "\" & NomeContainer.Trim & "\" & NomeOggetto

        ' Nothing is written unless _SaveContent is set, and what is written is the shown text,
        ' not _value.
        If _SaveContent Then _Registry_Scrivi(Chiave, Me.txtTesto.Text, _hkey, _subKey)

    End Sub

    Public Sub Value_Load()

        Dim NomeOggetto As String = Me.Name
        Dim NomeContainer As String = Me.Parent.Name
        Dim NomeProdotto As String = Me.Parent.ProductName
        Dim Chiave As String = Me.Name
        Dim _hkey As String = "HKEY_CURRENT_USER"
        Dim _subKey As String = "Software\GARVAREN Informatica srl\" & NomeProdotto.Trim & "\" & NomeContainer.Trim & "\" & NomeOggetto

        ' Reads from the same path that Value_Save builds and puts the result straight into
        ' txtTesto, only when _SaveContent is set.
        If _SaveContent Then Me.txtTesto.Text = _Registry_Leggi(Chiave, _hkey, _subKey)

    End Sub

#End Region

#End Region

#End Region

End Class
