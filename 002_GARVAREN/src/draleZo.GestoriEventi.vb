' Wraps an inner text box (txtTesto) in a user control that keeps its content twice: _text holds
' the raw input and _value holds the form normalized by _ControllaValore. Text and Value read
' these fields, and the Text and Value setters, the inner TextChanged handler and the calendar
' button all follow the same path. Each normalizes the input, shows it with Mostra_Risultato and
' runs Check_HasChanged, then raises Change and TextChanged only when the pending flags
' _EventChangedNotSend and _EventTextChangedNotSend are set, clearing each flag once its event is
' raised. The _TextChanging flag stops the setters from re-entering each other, and _onFocus with
' _CheckLostFocus keeps focus moves inside the control or into its calendar dialog from counting
' as leaving. Keyboard, mouse, click and focus events of the inner parts are forwarded as the
' control's own events, with key filtering per field type, a focus-dependent border drawn in
' Paint, and an optional linked label and data class.
Partial Public Class draleZo
    Inherits System.Windows.Forms.UserControl

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Contenuto nell'oggetto in formato string")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Shadows Property Text() As String
        Get
            ' Reads the inner text box. For a date field an empty box is passed through
            ' _ControllaValore(""), so the caller gets whatever that method yields for empty input
            ' rather than "". Any exception returns "".
            Try
                If _DebugInCorso Then Debug.Print("TEXT.GET")
                Dim myText As String = ""
                myText = txtTesto.Text
                If Not IsNothing(myText) Then
                    Select Case _FieldType
                        Case opz_TipoCampo.t_Date
                            If myText.Length = 0 Then
                                Return _ControllaValore("")
                            Else
                                Return myText
                            End If
                        Case Else
                            Return myText
                    End Select
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(value As String)
            If _DebugInCorso Then Debug.Print("TEXT.SET")
            ' While a Text or Value set is already in progress, this setter does nothing, so a
            ' handler that writes Text back during Mostra_Risultato or a raised event cannot
            ' recurse. The flag is cleared at the end even after an exception, because the Catch
            ' swallows it.
            If Not _TextChanging Then
                _TextChanging = True
                Try
                    ' A Nothing value changes nothing and raises no event.
                    If Not IsNothing(value) Then
                        ' The raw input is kept in _text and the normalized form in _value. The
                        ' Value getter and the calendar button read _value.
                        _text = value
                        _value = _ControllaValore(value)
                        Mostra_Risultato()
                        ' Only the Text setter runs _FieldCheckRequired; the Value setter skips
                        ' it.
                        _FieldCheckRequired()
                        ' Here Check_HasChanged is called only in cv_Change mode, with argument 2.
                        ' Key presses pass 0, and text-box edits and the buttons pass 1.
                        If _hasChanged_Control = opz_ChangedValue.cv_Change Then
                            Check_HasChanged(2)
                        End If
                        ' Each pending flag is cleared right after its event is raised, so a later
                        ' path such as _LostFocus does not raise the same event again.
                        If _EventChangedNotSend Then
                            RaiseEvent Change(Me, New System.EventArgs)
                            _EventChangedNotSend = False
                        End If
                        If _EventTextChangedNotSend Then
                            RaiseEvent TextChanged(Me, New System.EventArgs)
                            _EventTextChangedNotSend = False
                        End If
                    End If
                Catch ex As Exception
                End Try
                _TextChanging = False
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Contenuto dell'oggetto in formato object (varia a seconda del fieldType")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Overloads Property Value As Object
        Get
            ' The result type follows _FieldType. Text returns _value as stored. Float and integer
            ' return 0 for an empty value. Time combines today's date with the time parsed from
            ' FormattedText. Date returns Nothing for an empty value. Any other type returns
            ' Nothing.
            If _DebugInCorso Then Debug.Print(Me.Name.ToString & " Value_GET")
            Select Case _FieldType
                Case Is = opz_TipoCampo.t_Text
                    Return _value
                Case Is = opz_TipoCampo.t_Float
                    If _value Is String.Empty Then Return 0
                    If _value = "" Then Return 0
                    ' The float conversion is done by String_toDouble, not by CDbl.
                    Return String_toDouble(_value)
                Case Is = opz_TipoCampo.t_Integer
                    If _value Is String.Empty Then Return 0
                    If _value = "" Then Return 0
                    ' For example, _value "42" gives 42 as a Long.
                    Return CLng(_value)
                Case Is = opz_TipoCampo.t_Time
                    ' For example, FormattedText "14:30:05" gives today's date at 14:30:05.
                    ' FormattedText is parsed once for each of the three parts.
                    Return New System.DateTime(Now.Year, Now.Month, Now.Day, Hour(CDate(FormattedText)), Minute(CDate(FormattedText)), Second(CDate(FormattedText)))
                Case Is = opz_TipoCampo.t_Date
                    If _value Is String.Empty Then Return Nothing
                    If _value = "" Then Return Nothing
                    Return String_toDate(_value)
                Case Else
                    Return Nothing
            End Select
        End Get
        Set(value As Object)
            ' Same re-entry guard as the Text setter, but it is checked before the debug print.
            If _TextChanging Then Return
            If _DebugInCorso Then Debug.Print(Me.Name.ToString & " Value_SET")
            _TextChanging = True
            Try
                If Not IsNothing(value) Then
                    ' _text receives the object's ToString, while _ControllaValore receives the
                    ' object itself, so a typed value such as a Date reaches normalization
                    ' unconverted.
                    _text = value.ToString
                    _value = _ControllaValore(value)
                    Mostra_Risultato()
                    If _hasChanged_Control = opz_ChangedValue.cv_Change Then
                        Check_HasChanged(2)
                    End If
                    If _EventChangedNotSend Then
                        RaiseEvent Change(Me, New System.EventArgs)
                        _EventChangedNotSend = False
                    End If
                    If _EventTextChangedNotSend Then
                        RaiseEvent TextChanged(Me, New System.EventArgs)
                        _EventTextChangedNotSend = False
                    End If
                End If
            Catch ex As Exception
            End Try
            _TextChanging = False
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("For da utilizzare per l'editing del contenuto")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property SaveContent() As Boolean
        Get
            Return _SaveContent
        End Get
        Set(value As Boolean)
            _SaveContent = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the tracked _HasFocus flag, not the Windows focus state. txtTesto_TextChanged reads
    ''' it to hold TextChanged back while the user is in the control.
    ''' </summary>
    Public ReadOnly Property Focused As Boolean
        Get
            Return _HasFocus
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("ConnessioneDati")>
    <System.ComponentModel.Description("Classe per lettura record (solo da runtime)")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property ClasseDati() As Object
        Get
            Try
                Return _ClasseDati
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As Object)
            Try
                ' Assigning Nothing is ignored, so the previous data class stays in place.
                If IsNothing(value) = False Then
                    _ClasseDati = value
                End If
            Catch ex As Exception
                _ClasseDati = Nothing
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Attiva gli automatismi sulla classe dati (lista/lostfocus/ecc)")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property ClasseDati_Automatismi() As Boolean
        Get
            Return _ClasseDati_Automatismi
        End Get
        Set(value As Boolean)
            _ClasseDati_Automatismi = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Campo del database da restituire nel textbox")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property classeDati_RisultatoCampo() As String
        Get
            Return _classeDati_RisultatoCampo
        End Get
        Set(value As String)
            _classeDati_RisultatoCampo = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Campo del database da restituire nella label")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property classeDati_RisultatoLabel() As String
        Get
            Return _classeDati_RisultatoLabel
        End Get
        Set(value As String)
            _classeDati_RisultatoLabel = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Oggetto Label per decodifica campi")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Label_Oggetto() As System.Windows.Forms.Control
        Get
            Try
                Return _Label_Oggetto
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As System.Windows.Forms.Control)
            Try
                If IsNothing(value) = False Then
                    ' Only types whose name is draleZo, Label or TextBox are accepted, compared
                    ' case-insensitively by name. Any other control is ignored and the old label
                    ' is kept.
                    Select Case value.GetType.Name.ToLower
                        Case Is = "dralezo", "label", "textbox"
                            If Not IsNothing(value) Then
                                _Label_Oggetto = value
                            End If
                            ' Linking a label turns automatic formatting on, defaults the style to
                            ' flat and formats the label at once.
                            _Label_FormattazioneAutomatica = True
                            If IsNothing(_Label_StileFormattazione) Then _Label_StileFormattazione = opz_StileFormattazione.ofStyle_Flat
                            _Label_Formatta()
                        Case Else
                    End Select
                Else
                    ' Nothing unlinks the label.
                    _Label_Oggetto = Nothing
                End If
            Catch ex As Exception
                _Label_Oggetto = Nothing
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Testo da visualizzare nella label associata")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Label_Text() As String
        Get
            Return _Label_text
        End Get
        Set(value As String)
            ' The text is always stored. It is pushed to the linked control only if one is already
            ' linked, so text set earlier does not reach a label linked later through this setter.
            _Label_text = value
            If Not _Label_Oggetto Is Nothing Then
                _Label_Oggetto.Text = _Label_text
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Formatta automaticamente il campo label secondo lo standard di default")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Label_FormattazioneAutomatica() As Boolean
        Get
            Return _Label_FormattazioneAutomatica
        End Get
        Set(value As Boolean)
            ' Changing the flag reformats the label at once.
            _Label_FormattazioneAutomatica = value
            _Label_Formatta()
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("Control")>
    <System.ComponentModel.Description("Formatta automaticamente il campo label secondo lo standard di default")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property Label_StileFormattazione() As opz_StileFormattazione
        Get
            Return _Label_StileFormattazione
        End Get
        Set(value As opz_StileFormattazione)
            ' Changing the style reformats the label at once.
            _Label_StileFormattazione = value
            _Label_Formatta()
        End Set
    End Property

    ''' <summary>
    ''' Each paint redraws the border and reformats the label. After the first paint,
    ''' _Inizializzazione is False.
    ''' </summary>
    Private Sub draleZo_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        _ErrorCheck_Paint(sender, e)
        _Label_Formatta()
        _Inizializzazione = False
    End Sub

    Private Sub _ErrorCheck_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        ' Draws a 2-pixel border around the client area. It uses the active color when focused
        ' without error, the error color when focused with _ErrorCheck set, and the normal color
        ' otherwise. The inner font is reset to _ResultFont in both branches.
        _Rettangolo = Me.ClientRectangle
        If _HasFocus Then
            txtTesto.Font = _ResultFont
            If _ErrorCheck = False Then
                e.Graphics.DrawRectangle(New System.Drawing.Pen(_BorderColor_Active, 2), Me.ClientRectangle)
            Else
                e.Graphics.DrawRectangle(New System.Drawing.Pen(_BorderColor_Error, 2), Me.ClientRectangle)
            End If
        Else
            e.Graphics.DrawRectangle(New System.Drawing.Pen(_BorderColor, 2), Me.ClientRectangle)
            txtTesto.Font = _ResultFont
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on both the inner text box and the control's own surface, so either one
    ''' raises Click with Me as sender.
    ''' </summary>
    Private Sub txtTesto_Click(sender As Object, e As System.EventArgs) Handles txtTesto.Click, MyBase.Click
        txtTesto_SelezionaTutto(sender)
        RaiseEvent Click(Me, New System.EventArgs)
    End Sub

    Private Sub txtTesto_DoubleClick(sender As Object, e As System.EventArgs) Handles txtTesto.DoubleClick, MyBase.DoubleClick
        txtTesto_SelezionaTutto(Me)
        RaiseEvent DoubleClick(Me, e)
    End Sub

    Private Sub txtTesto_SelezionaTutto(sender As Object)
        ' _SelectText limits the selection to once per visit. The first click selects, and later
        ' clicks leave the caret where the user put it until _Leave clears the flag.
        If _SelectText Then Return
        _SelectText = True
        ' With _autoSelection on, all text is selected. Otherwise the caret goes after the
        ' formatted text; for example, "12,50" puts it at position 5 with nothing selected.
        If _autoSelection Then
            txtTesto.SelectAll()
        Else
            txtTesto.SelectionStart = Len(FormattedText)
            txtTesto.SelectionLength = 0
        End If
    End Sub

    ''' <summary>
    ''' Makes the same choice as txtTesto_SelezionaTutto, but without the _SelectText guard, so it
    ''' applies on every call.
    ''' </summary>
    Private Sub txtTesto_Seleziona(sender As Object)
        If _autoSelection Then
            txtTesto.SelectionStart = 0
            txtTesto.SelectionLength = Len(FormattedText)
            txtTesto.SelectAll()
        Else
            txtTesto.SelectionStart = Len(FormattedText)
            txtTesto.SelectionLength = 0
        End If
    End Sub

    ''' <summary>
    ''' Copies the new base font to the inner text box, then reruns the resize logic because the
    ''' single-line height depends on the text box height.
    ''' </summary>
    Private Sub draleZo_FontChanged(sender As Object, e As System.EventArgs) Handles Me.FontChanged
        _Font = MyBase.Font
        txtTesto.Font = _Font
        Me_Resize(sender, e)
    End Sub

    Private Sub Me_BackColorChanged(sender As Object, e As System.EventArgs) Handles Me.BackColorChanged
        ' While _changingColor is set, a base color change is not copied to the inner text box.
        ' The same holds for ForeColor below.
        If _changingColor Then Return
        _BackColor = MyBase.BackColor
        txtTesto.BackColor = _BackColor
    End Sub

    Private Sub Me_ForeColorChanged(sender As Object, e As System.EventArgs) Handles Me.ForeColorChanged
        If _changingColor Then Return
        _foreColor = Me.ForeColor
        txtTesto.ForeColor = _foreColor
    End Sub

    ''' <summary>
    ''' Load order: the program code is read, the inner text box is made borderless and fills the
    ''' control, then setup and Value_Load run. After that, the change flag and both pending-event
    ''' flags are cleared so the initial load is not reported as a user change.
    ''' </summary>
    Private Sub Me_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        _OttieniCodiceProgramma(sender)
        txtTesto.BorderStyle = System.Windows.Forms.BorderStyle.None
        txtTesto.Dock = System.Windows.Forms.DockStyle.Fill
        pnlButtons.AutoSize = True
        btnButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

        _UserControl_Imposta()
        Value_Load()
        _hasChanged = False
        _EventTextChangedNotSend = False
        _EventChangedNotSend = False
    End Sub

    Private Sub Me_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If txtTesto.Multiline = False Then
            ' Single-line height is the textbox bottom plus 5, never below 21. For example, a
            ' 13-pixel textbox at top 2 gives 20, which is raised to 21. Setting Height raises
            ' Resize again, but the second pass computes the same height. Docked Fill/Left/Right, the
            ' parent sets the height: setting it here too would resize back and forth without end.
            _Height = txtTesto.Height + txtTesto.Top + 5
            If _Height < 21 Then _Height = 21
            If Me.Dock <> DockStyle.Fill AndAlso Me.Dock <> DockStyle.Left AndAlso Me.Dock <> DockStyle.Right Then Me.Height = _Height
        End If
        _Label_Formatta()
    End Sub

    Private Sub _LostFocus(sender As Object, e As System.EventArgs) Handles txtTesto.LostFocus
        Dim DaIgnorare As Boolean = False
        Try
            ' A late-bound check on the parent form. If its base type is one of the two named form
            ' types and its _formClosing is True, this focus loss is ignored, so a closing form
            ' skips saving and events. A missing parent or member throws, the exception is
            ' swallowed, and handling goes on.
            If sender.parent.parentform.GetType.BaseType.Name = "iaForms" Or sender.parent.parentform.GetType.BaseType.Name = "iaForms_Ribbon" Then
                If sender.parent.parentform._formClosing = True Then
                    DaIgnorare = True
                End If
            End If
        Catch ex As Exception
        End Try
        If DaIgnorare = True Then Return
        ' Focus moving to another inner part, or to the open calendar, is not a real focus loss.
        If Not _CheckLostFocus() Then Return

        ' Order: _UserControl_LostFocus, then Value_Save, then LostFocus, then any TextChanged
        ' that txtTesto_TextChanged held back while the control had focus.
        _UserControl_LostFocus()
        Value_Save()
        RaiseEvent LostFocus(Me, e)
        If _EventTextChangedNotSend Then
            RaiseEvent TextChanged(Me, e)
            _EventTextChangedNotSend = False
        End If
    End Sub

    Private Sub _Leave(sender As Object, e As System.EventArgs) Handles txtTesto.Leave
        _SelectText = False
    End Sub

    Private Function _CheckLostFocus() As Boolean
        ' Returns False while any of the five inner controls has focus or _onFocus is set, so only
        ' leaving the whole control counts.
        If txtTesto.Focused = True Or checkField.Focused = True Or btnButton.Focused = True Or btnCalendar.Focused = True Or btnUpDown.Focused = True Then
            Return False
        End If
        If _onFocus = True Then Return False
        Return True
    End Function

    Private Sub _GotFocus(sender As Object, e As System.EventArgs) Handles txtTesto.GotFocus
        _UserControl_GotFocus()
        RaiseEvent GotFocus(Me, e)
    End Sub

    Private Sub draleZo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        ' Validation is cancelled, and focus kept, when _FieldValidating returns True.
        e.Cancel = _FieldValidating()
    End Sub

    Private Sub draleZo_Validated(sender As Object, e As System.EventArgs) Handles Me.Validated
        ' Redisplays the result once validation succeeds.
        Mostra_Risultato()
    End Sub

    Private Sub btnButton_LostFocus(sender As Object, e As System.EventArgs) Handles checkField.LostFocus, btnButton.LostFocus, btnCalendar.LostFocus, btnUpDown.LostFocus
        ' The inner buttons and checkbox raise LostFocus only when focus has left the whole
        ' control. Unlike the text box path, no save runs here.
        If _CheckLostFocus() = True Then
            RaiseEvent LostFocus(Me, e)
        End If
    End Sub

    Private Sub txtTesto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTesto.KeyDown
        Select Case e.KeyCode
            ' Ctrl+C copies the selection if there is one, otherwise the whole text. With an empty
            ' box it clears the clipboard.
            Case Is = Keys.C
                If e.Control = True Then
                    If String.IsNullOrEmpty(txtTesto.SelectedText) = False Then
                        If IsNothing(txtTesto.SelectedText) = False Then
                            Windows.Forms.Clipboard.SetText(txtTesto.SelectedText)
                        End If
                    Else
                        If IsNothing(txtTesto.Text) = False Then
                            If txtTesto.Text.Length > 0 Then
                                Windows.Forms.Clipboard.SetText(txtTesto.Text)
                            Else
                                Windows.Forms.Clipboard.Clear()
                            End If
                        End If
                    End If
                End If
        End Select
        ' Every key goes to _EseguiAutomatismi with its Shift state before KeyDown is forwarded,
        ' including keys the Select did not handle.
        _EseguiAutomatismi(e.KeyCode, e.Shift)

        RaiseEvent KeyDown(Me, e)
    End Sub

    Private Sub txtTesto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTesto.KeyPress
        If Not _ReadOnly Then
            ' Control characters such as Backspace always pass. Integer fields allow digits and
            ' "-". Float fields also allow "," and ".". Date fields allow digits, space and "/".
            ' Time fields allow digits, space, "." and ":". Text fields defer to _ControlloTasto,
            ' where 0 rejects the key.
            If Not Char.IsControl(e.KeyChar) Then
                Select Case _FieldType
                    Case Is = opz_TipoCampo.t_Integer
                        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "-" Then
                            e.Handled = True
                        End If
                    Case Is = opz_TipoCampo.t_Float
                        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "," And e.KeyChar <> "." And e.KeyChar <> "-" Then
                            e.Handled = True
                        End If
                    Case Is = opz_TipoCampo.t_Date
                        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> Chr(32) And e.KeyChar <> "/" Then
                            e.Handled = True
                        End If
                    Case Is = opz_TipoCampo.t_Time
                        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> Chr(32) And e.KeyChar <> "." And e.KeyChar <> ":" Then
                            e.Handled = True
                        End If
                    Case Is = opz_TipoCampo.t_Text
                        If _ControlloTasto(Asc(e.KeyChar)) = 0 Then
                            e.Handled = True
                        End If
                End Select
            End If
        Else
            ' In read-only mode every printable or control key press is swallowed, and no KeyPress
            ' event is raised.
            e.Handled = True
            Exit Sub
        End If
        ' Only accepted keys are forwarded as KeyPress and, in the two typing modes, call
        ' Check_HasChanged(0).
        If Not e.Handled Then
            RaiseEvent KeyPress(Me, e)
            If _hasChanged_Control = opz_ChangedValue.cv_TypingAndButton Or _hasChanged_Control = opz_ChangedValue.cv_Typing Then
                Check_HasChanged(0)
            End If
        End If
    End Sub

    Private Sub txtTesto_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTesto.KeyUp
        RaiseEvent KeyUp(Me, e)
    End Sub

    Private Sub txtTesto_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtTesto.MouseDown
        ' Mouse events are forwarded with the inner text box as sender, unlike Click and KeyDown,
        ' which pass Me. The same holds for MouseMove and MouseUp below.
        RaiseEvent MouseDown(sender, e)
    End Sub

    Private Sub txtTesto_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtTesto.MouseMove
        RaiseEvent MouseMove(sender, e)
    End Sub

    Private Sub txtTesto_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtTesto.MouseUp
        RaiseEvent MouseUp(sender, e)
    End Sub

    Private Sub txtTesto_MouseEnter(sender As Object, e As System.EventArgs) Handles txtTesto.MouseEnter
        ' Hovering the text box refreshes the tooltip.
        _Tooltip_Imposta()
    End Sub

    Private Sub txtTesto_TextChanged(sender As Object, e As System.EventArgs) Handles txtTesto.TextChanged
        ' If _TextShowing is clear, the text is reread through Me.Text and normalized into _value,
        ' and Change is raised if pending. TextChanged is raised only when the control is not
        ' focused; otherwise it stays pending until _LostFocus. If _TextShowing is set, only
        ' Check_HasChanged runs.
        If Not _TextShowing Then
            If _DebugInCorso Then Debug.Print(Me.Name.ToString & " Text_Changed")
            _text = Me.Text
            _value = _ControllaValore(_text)
            Check_HasChanged(1)
            If _EventChangedNotSend Then
                RaiseEvent Change(Me, e)
                _EventChangedNotSend = False
            End If
            If Not Me.Focused Then
                If _EventTextChangedNotSend Then
                    RaiseEvent TextChanged(Me, e)
                    _EventTextChangedNotSend = False
                End If
            End If
        Else
            Check_HasChanged(1)
        End If
        ' Refreshing repaints the control, so the border and label follow each edit.
        Me.Refresh()
    End Sub

    Private Sub txtTesto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTesto.Validating
    End Sub

    Private Sub btnUpDown_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUpDown.MouseDown
        If _ReadOnly Then Exit Sub
        ' The upper half of the spin button acts as the Up key and the lower half as Down. For
        ' example, on a 20-pixel button Y 9 gives Up and Y 10 gives Down.
        If e.Y < (btnUpDown.Height / 2) Then
            _EseguiAutomatismi(Keys.Up, 0)
        Else
            _EseguiAutomatismi(Keys.Down, 0)
        End If
        ' Only cv_TypingAndButton mode reports the button change.
        If _hasChanged_Control = opz_ChangedValue.cv_TypingAndButton Then
            Check_HasChanged(1)
        End If
        txtTesto.Focus()
        Exit Sub
    End Sub

    Private Sub btnCalendar_Click(sender As Object, e As System.EventArgs) Handles btnCalendar.Click
        If _ReadOnly Then Exit Sub
        ' _onFocus stays True while the dialog is open, so _CheckLostFocus ignores the focus it
        ' takes.
        _onFocus = True
        Dim CalendarForm As New frmCalendario(btnCalendar.Location)
        ' An empty value leaves the calendar at its own default date. A value equal to
        ' _HiddenDateValue opens it on today. Any other value opens it on that date. The hover
        ' colors are set only for a non-empty value.
        If Len(Trim(_value)) > 0 Then
            If String_toDate(_value) = String_toDate(_HiddenDateValue) Then
                CalendarForm.SelectedDate = Now
            Else
                CalendarForm.SelectedDate = _value
            End If
            CalendarForm.OKButton.FlatAppearance.MouseOverBackColor = _selBackColor
            CalendarForm.CancelButton.FlatAppearance.MouseOverBackColor = _selBackColor
        End If
        If CalendarForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' The chosen date follows the same path as the setters, but without the _TextChanging
            ' guard, and it calls Check_HasChanged(1) whatever the change mode.
            _value = _ControllaValore(CalendarForm.SelectedDate.ToString)
            Mostra_Risultato()
            Check_HasChanged(1)
            If _EventChangedNotSend Then
                RaiseEvent Change(Me, New System.EventArgs)
                _EventChangedNotSend = False
            End If
            If _EventTextChangedNotSend Then
                RaiseEvent TextChanged(Me, New System.EventArgs)
                _EventTextChangedNotSend = False
            End If
        End If
        _onFocus = False
        txtTesto.Focus()
    End Sub

    Private Sub btnButton_Click(sender As Object, e As System.EventArgs) Handles btnButton.Click
        ' The button does nothing when hidden or read-only. With data-class automation on, the
        ' list runs before ButtonClick is raised.
        If Not ShowButton Then Exit Sub
        If _ReadOnly Then Exit Sub
        If _ClasseDati_Automatismi = True Then
            _ClasseDati_EseguiLista()
        End If
        RaiseEvent ButtonClick(Me, e)
    End Sub

    Private Sub ckField_CheckedChanged(sender As Object, e As System.EventArgs) Handles checkField.CheckedChanged
        ' When CheckBox is off or the control is read-only, a click is undone by flipping Checked
        ' back. _changingCheck stops that flip from re-entering this handler. Either way, focus
        ' returns to the text box.
        If _changingCheck Then Exit Sub
        If CheckBox = True And _ReadOnly = False Then
            RaiseEvent CheckboxChange(Me, e)
        Else
            _changingCheck = True
            checkField.Checked = Not checkField.Checked
            _changingCheck = False
        End If
        txtTesto.Focus()
    End Sub

End Class
