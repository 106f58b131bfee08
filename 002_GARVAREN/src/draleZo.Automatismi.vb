' Translates a key code into an edit of the control's value, depending on the field type. Numeric
' fields step by one within _minValue and _maxValue, date fields move by days or months, time
' fields move by minutes or hours, and letter keys jump to fixed dates or times. Every field type
' also routes the configured manager, button, checkbox, help and execute keys to their actions.
' The new value is built in a local copy of _value and written back only when it differs, after
' passing through _ControllaValore. The write-back is followed by Mostra_Risultato, the pending
' Change and TextChanged events, and _UserControl_GotFocus. The enums at the end supply the field
' types and key codes the routine switches on.
Imports System.Drawing.SystemIcons
Imports System.Linq.Expressions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement


Partial Public Class draleZo
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised only from the write-back at the end of _EseguiAutomatismi, and there only while
    ''' _EventChangedNotSend is set; the flag is cleared right after raising, so one setting yields
    ''' one event.
    ''' </summary>
    Public Shadows Event Change As ChangeEventHandler

    Public Delegate Sub AfterEseguiListaEventHandler(ByVal sender As Object)
    Public Delegate Sub AfterReadEventHandler(ByVal sender As Object)
    ''' <summary>
    ''' CancelOperation and SelectWHERE are passed ByVal, so a handler that assigns them changes
    ''' only its own copy.
    ''' </summary>
    Public Delegate Sub BeforeEseguiListaEventHandler(ByVal sender As Object, ByVal CancelOperation As Boolean, ByVal SelectWHERE As String)
    Public Delegate Sub BeforeReadEventHandler(ByVal sender As Object, ByVal CancelOperation As Boolean, ByVal SelectWHERE As String)
    Public Delegate Sub ButtonCallManagerEventHandler(ByVal sender As Object, ByVal idMenu As Integer)
    Public Delegate Sub ButtonClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ChangeEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub CheckboxChangeEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub DoubleClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ExecuteProgramEventHandler(ByVal sender As Object, ByVal Description As String, ByVal ExecuteCommand As String)
    Public Delegate Sub GotFocusEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub InvalidEntryEventHandler(ByVal ErrCode As Integer, ByVal ErrMessage As String)
    Public Delegate Sub KeyDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub KeyPressEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Delegate Sub KeyUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub LeaveEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub LostFocusEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub MouseDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub MouseMoveEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub MouseUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub ScrollBarsChangeEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub TextChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Funzione che esegue automatismi tramite tastiera"
    ''' <summary>
    ''' Returns Valore unchanged when the key has no action for the current field type, so the
    ''' caller can still process it. Handled keys, a read-only control or an unmatched _FieldType
    ''' return 0, the Integer default.
    ''' </summary>
    Private Function _EseguiAutomatismi(ByVal Valore As Integer, ByVal Shift As Integer) As Integer
        ' Exiting here leaves the value untouched and returns 0, so no key is handed back on a
        ' read-only control.
        If _ReadOnly Then Exit Function
        Dim app As Object
        app = _value
        ' Under On Error Resume Next a failing statement, such as DateAdd on a value that is not a
        ' date, is skipped. App then keeps its old value and the write-back below does nothing.
        On Error Resume Next
        Select Case _FieldType
            Case opz_TipoCampo.t_Text
                Select Case Valore
                    Case _buttonManager
                        _EseguiManager()
                    Case _buttonKeyCode
                        ' Text and date fields call _ClasseDati_Check before the button click; the
                        ' integer, float and time branches click directly.
                        _ClasseDati_Check()
                        Me.btnButton.PerformClick()
                        ' Reloading app from _value and zeroing _value makes the comparison below
                        ' see a difference, so the value left by the click is validated, shown and
                        ' announced. A value of zero compares equal and is not refreshed.
                        app = _value
                        _value = 0
                    Case _checkKeyCode
                        checkField.Checked = Not checkField.Checked
                    Case opz_TastiFunzione.tf_HELP
                        Visualizza_Guida()
                    Case _ExecuteButton
                        _ExecuteButton_Event()
                    Case Else
                        _EseguiAutomatismi = Valore
                End Select

            Case opz_TipoCampo.t_Integer
                ' Cases are tested in order and the first match wins, so tf_UP and tf_DOWN take
                ' precedence here if _buttonKeyCode or another configured code shares their value.
                Select Case Valore
                    Case opz_TastiFunzione.tf_UP
                        ' Stepping up clamps to the range: with _minValue 0 and _maxValue 10, 4
                        ' becomes 5, 10 stays 10, and a value below the range such as -3 jumps to
                        ' 0.
                        If CLng(app) >= _minValue Then
                            If CLng(app) + 1 <= _maxValue Then
                                app = app + 1
                            Else
                                app = _maxValue
                            End If
                        Else
                            app = _minValue
                        End If
                    Case opz_TastiFunzione.tf_DOWN
                        ' Mirror of stepping up: 5 becomes 4, 0 stays 0, and a value above the
                        ' range such as 12 drops to 10.
                        If CLng(app) <= _maxValue Then
                            If CLng(app) - 1 >= _minValue Then
                                app = app - 1
                            Else
                                app = _minValue
                            End If
                        Else
                            app = _maxValue
                        End If
                    Case _buttonManager
                        _EseguiManager()
                    Case _buttonKeyCode
                        Me.btnButton.PerformClick()
                        app = _value
                        _value = 0
                    Case _checkKeyCode
                        checkField.Checked = Not checkField.Checked
                    Case opz_TastiFunzione.tf_HELP
                        Visualizza_Guida()
                    Case _ExecuteButton
                        _ExecuteButton_Event()
                    Case Else
                        _EseguiAutomatismi = Valore
                End Select

            Case opz_TipoCampo.t_Float
                Select Case Valore
                    Case opz_TastiFunzione.tf_UP
                        ' Same clamping as the integer branch, but the value is read through
                        ' String_toDouble and moves by one whole unit, keeping any fractional
                        ' part.
                        If String_toDouble(app) >= _minValue Then
                            If String_toDouble(app) + 1 <= _maxValue Then
                                app = app + 1
                            Else
                                app = _maxValue
                            End If
                        Else : app = _minValue
                        End If
                    Case opz_TastiFunzione.tf_DOWN
                        If String_toDouble(app) <= _maxValue Then
                            If String_toDouble(app) - 1 >= _minValue Then app = app - 1 Else app = _minValue
                        Else
                            app = _maxValue
                        End If
                    Case _buttonManager
                        _EseguiManager()
                    Case _buttonKeyCode
                        btnButton.PerformClick()
                        app = _value
                        _value = 0
                    Case _checkKeyCode
                        checkField.Checked = Not checkField.Checked
                    Case opz_TastiFunzione.tf_HELP
                        Visualizza_Guida()
                    Case _ExecuteButton
                        _ExecuteButton_Event()
                    Case Else
                        _EseguiAutomatismi = Valore
                End Select

            Case opz_TipoCampo.t_Date
                Select Case Valore
                    Case opz_TastiFunzione.tf_PageUP
                        ' PageUp and PageDown move by a month, the arrow keys by a day, and each
                        ' result is stored as a string. DateAdd keeps month steps inside the
                        ' target month, so 31 January becomes the last day of February.
                        app = DateAdd("M", 1, app).toString
                    Case opz_TastiFunzione.tf_PageDOWN
                        app = DateAdd("M", -1, app).toString
                    Case opz_TastiFunzione.tf_UP
                        app = DateAdd("D", 1, app).toString
                    Case opz_TastiFunzione.tf_DOWN
                        app = DateAdd("D", -1, app).toString
                    Case opz_TastiFunzione.tf_Key_A
                        ' The number of days typed is added to the current value, so a negative
                        ' number moves the date back.
                        app = DateAdd("D", String_toDouble(Microsoft.VisualBasic.InputBox("Digitare il numero di giorni da sommare", "Aggiungi giorni")), app).toString
                    Case opz_TastiFunzione.tf_Key_F
                        ' Last day of the current month, found as the first of next month minus
                        ' one day. DateSerial rolls month 13 into January of the next year, so in
                        ' December this gives 31 December.
                        app = DateAdd("D", -1, DateSerial(Year(Now), Month(Now) + 1, 1)).toString
                    Case opz_TastiFunzione.tf_Key_I
                        app = DateSerial(Year(Now), Month(Now), 1).toString
                    Case opz_TastiFunzione.tf_Key_O
                        ' Now.toString keeps the current time of day as well as the date.
                        app = Now.toString
                    Case _buttonManager
                        _EseguiManager()
                    Case _buttonKeyCode
                        _ClasseDati_Check()
                        Me.btnButton.PerformClick()
                        app = _value
                        _value = 0
                    Case _checkKeyCode
                        checkField.Checked = Not checkField.Checked
                    Case opz_TastiFunzione.tf_HELP
                        Visualizza_Guida()
                    Case _ExecuteButton
                        _ExecuteButton_Event()
                    Case Else
                        _EseguiAutomatismi = Valore
                End Select

            Case opz_TipoCampo.t_Time
                Select Case Valore
                    Case opz_TastiFunzione.tf_PageUP
                        ' Hour and minute steps, the "H" and "n" intervals of DateAdd, are
                        ' formatted back with FieldFormat, so the stored value follows the field's
                        ' display format.
                        app = Format(DateAdd("H", 1, app), Me.FieldFormat)
                    Case opz_TastiFunzione.tf_PageDOWN
                        app = Format(DateAdd("H", -1, app), Me.FieldFormat)
                    Case opz_TastiFunzione.tf_UP
                        app = Format(DateAdd("n", 1, app), Me.FieldFormat)
                    Case opz_TastiFunzione.tf_DOWN
                        app = Format(DateAdd("n", -1, app), Me.FieldFormat)
                    Case opz_TastiFunzione.tf_Key_A
                        ' The minutes are added to today's date joined with the current value,
                        ' giving a full date-time for DateAdd. Format then keeps only what
                        ' FieldFormat shows.
                        app = Format(DateAdd("n", String_toDouble(Microsoft.VisualBasic.InputBox("Digitare il numero di minuti da sommare", "Aggiungi minuti")), Now.Date & " " & app), Me.FieldFormat)
                    Case opz_TastiFunzione.tf_Key_F
                        app = _maxValue
                    Case opz_TastiFunzione.tf_Key_I
                        app = _minValue
                    Case opz_TastiFunzione.tf_Key_O
                        app = TimeOfDay
                    Case _buttonManager
                        _EseguiManager()
                    Case _buttonKeyCode
                        Me.btnButton.PerformClick()
                        app = _value
                        _value = 0
                    Case _checkKeyCode
                        checkField.Checked = Not checkField.Checked
                    Case opz_TastiFunzione.tf_HELP
                        Visualizza_Guida()
                    Case _ExecuteButton
                        _ExecuteButton_Event()
                    Case Else
                        _EseguiAutomatismi = Valore
                End Select

        End Select

        ' ma se diverso!!!!

        If app <> _value Then
            ' What gets stored is the result of _ControllaValore, not app itself.
            _value = _ControllaValore(app)
            Mostra_Risultato()

            ' evento all change
            If _EventChangedNotSend = True Then
                RaiseEvent Change(Me, New EventArgs)
                _EventChangedNotSend = False
            End If

            ' TextChanged is raised here only while the control lacks focus, and only once per
            ' setting of _EventTextChangedNotSend.
            If Not Me.Focused Then
                If _EventTextChangedNotSend Then
                    RaiseEvent TextChanged(Me, New System.EventArgs())
                    _EventTextChangedNotSend = False
                End If
            End If
            ' _UserControl_GotFocus runs after every accepted change, whether or not the control
            ' had focus.
            _UserControl_GotFocus()

        End If

    End Function

#End Region


End Class

    ''' <summary>
    ''' Selects the branch of _EseguiAutomatismi. T_Text has no stepping keys, only the shared
    ''' manager, button, checkbox, help and execute keys.
    ''' </summary>
    Public Enum opz_TipoCampo
        t_Text = 0
        t_Integer = 1
        t_Float = 2
        t_Date = 3
        t_Time = 4
    End Enum

    Public Enum opz_Alignment
        a_Left = 0
        a_Right = 1
        a_Center = 2
        a_Auto = 16
    End Enum

    Public Enum opz_DefaultValue
        dv_None = 0
        dv_Min_Value = 1
        dv_Max_Value = 2
        dv_Default = 3
    End Enum

    Public Enum opz_StileFormattazione
        ofStyle_NoStyle = 0
        ofStyle_OldStyle = 1
        ofStyle_Flat = 2
        ofStyle_Simple = 3
    End Enum
    ''' <summary>
    ''' Members tf_F03 to tf_F12 hold the numeric Keys codes for F3 to F12, where Keys.F1 is 112.
    ''' The other members are taken from Keys directly, so each one compares against a Keys value
    ''' passed as Valore.
    ''' </summary>
    Public Enum opz_TastiFunzione
        tf_F12 = 123
        tf_F11 = 122
        tf_F10 = 121
        tf_F09 = 120
        tf_F08 = 119
        tf_F07 = 118
        tf_F06 = 117
        tf_F05 = 116
        tf_F04 = 115
        tf_F03 = 114
        tf_PageUP = Keys.PageUp
        tf_PageDOWN = Keys.PageDown

        tf_UP = Keys.Up
        tf_DOWN = Keys.Down

        tf_Key_A = Keys.A
        tf_Key_F = Keys.F
        tf_Key_I = Keys.I
        tf_Key_O = Keys.O
        ''' <summary>
        ''' Help is bound to F2.
        ''' </summary>
        tf_HELP = Keys.F2
    End Enum


    Public Enum opz_ChangedValue
        cv_Change = 0
        cv_Typing = 1
        cv_TypingAndButton = 2
    End Enum

    Public Enum opz_ColorScheme
        cs_UseRegistrySettings = 0
        cs_ManualSettings = 1
    End Enum
