' This part of the draleZo user control checks typed input against the field's type, styles an
' associated label, and links the control to a data-class object that resolves the typed key into
' display values. Keystroke codes go through _ControlloTasto, which returns 0 for characters to
' drop. On validation, _FieldValidating normalises the text with _ControllaValore and rolls back
' to the last accepted value if Error_Check fails. Lookups run through _ClasseDati_LostFocus,
' which is reached from ClasseDati_Leggi and at the end of _ClasseDati_EseguiLista, and copy
' values from the data object's value array into Text and Label_Text. The Before events share
' CancelOperation and SelectWHERE, and CancelOperation is reset to False after each cancelled run.
Partial Public Class draleZo
    Inherits System.Windows.Forms.UserControl

    ' ****************************************************************************************************************

    Public Event BeforeEseguiLista As BeforeEseguiListaEventHandler




    ' Proprieta interna dell'indicazione se il campo e' stato modificato




    ' ***************************************************************
    ' ***************************************************************
    ' ***************************************************************

    Private Function _FieldValidating() As Boolean
        ' A True result means the entry was rejected, so the caller can cancel validation; it
        ' stays False unless Error_Check reports a problem.
        Dim _annulla As Boolean = False

        Try
            If _DebugInCorso Then System.Diagnostics.Debug.Print(Me.Name.ToString + " _FieldValidating")

            ' Kept so a rejected entry can roll back to the last accepted value (the last one shown:
            ' typing has already overwritten _value).
            Dim old_value As String = _ValoreAccettato

            ' The text box content is normalised for the current field type before being checked,
            ' so Error_Check sees the converted value.
            _value = _ControllaValore(Me.txtTesto.Text)

            If Error_Check() = True Then
                _annulla = True

                ' On error the previous accepted value is run through the same normalisation and
                ' becomes _value again, so the rejected text never stays in _value.
                _value = _ControllaValore(old_value)
            End If

            ' Change flags are set only when the final value differs from the last accepted one,
            ' so a rejected entry that rolls back raises no pending change.
            If _value <> old_value Then
                _hasChanged = True
                _EventTextChangedNotSend = True
                _EventChangedNotSend = True
            End If

        Catch ex As Exception

        End Try

        ' Runs even when the block above threw, because the Catch swallows the exception and
        ' execution continues here.
        _FieldCheckRequired()

        Return _annulla
    End Function

    ' ***************************************************************
    Private Function _ControlloTasto(ByVal Valore As Integer) As Integer
        ' tasto premuto

        If _DebugInCorso Then System.Diagnostics.Debug.Print(Me.Name.ToString + " _ControlloTasto")

        ' Filters one character code from a key press and returns either the code unchanged or 0,
        ' which the caller uses to drop the key. Field types not listed here let every code
        ' through.
        Select Case _FieldType

            Case opz_TipoCampo.t_Text
                ' Nel _keyPress testo sqlFilter
                If _sqlFilter = True Then

                    ' Only search-filter text fields drop these characters; ordinary text fields
                    ' accept everything.
                    Select Case Valore

                        Case 34, 37, 39, 42
                            ' " KeyPress="34"
                            ' % KeyPress="37"
                            ' ' KeyPress="39"
                            ' * KeyPress="42"

                            Valore = 0

                    End Select
                End If


            ' Keys.D0 to Keys.D9 have the same numeric values as the character codes for '0' to
            ' '9', so the range test accepts the digits.
            Case opz_TipoCampo.t_Integer
                ' 45 (-)
                ' Numerici
                If (Valore >= Keys.D0 And Valore <= Keys.D9) Then
                    ' ok
                Else
                    Select Case Valore
                        ' An empty Case still keeps the code, because only the Else path zeroes
                        ' Valore.
                        Case 8   ' backspace
                        Case 45  ' -
                        Case 22  ' Ctrl-V
                        Case Else
                            If Valore = 3 Then  ' ctrl-c
                                ' Ctrl-C

                            Else
                                ' For example, a comma (44) typed into an integer field falls to
                                ' this branch and becomes 0, while the same key is kept by a float
                                ' field.
                                Valore = 0
                            End If

                    End Select
                End If

            ' Float fields accept both comma and dot as separators here; which one is valid is
            ' left to _Check_Float.
            Case opz_TipoCampo.t_Float
                ' 44 (,)
                ' 46 (.)
                ' 45 (-)
                If (Valore >= Keys.D0 And Valore <= Keys.D9) Then
                    ' ok
                Else
                    Select Case Valore
                        Case 8   ' backspace
                        Case 44  ' ,
                        Case 45  ' -
                        Case 46  ' .
                        Case 22  ' Ctrl-V
                        Case Else
                            If Valore = 3 Then  ' ctrl-c
                                ' Ctrl-C

                            Else
                                Valore = 0
                            End If

                    End Select
                End If


            ' Date fields accept '-' and '/' separators; checking the actual date is left to
            ' _Check_Date.
            Case opz_TipoCampo.t_Date
                ' 45 (-)
                ' 47 (/)

                If (Valore >= Keys.D0 And Valore <= Keys.D9) Then
                    ' ok
                Else
                    Select Case Valore
                        Case 8   ' backspace
                        Case 45  ' -
                        Case 47  ' /
                        Case 22  ' Ctrl-V
                        Case Else
                            If Valore = 3 Then  ' ctrl-c
                                ' Ctrl-C

                            Else
                                Valore = 0
                            End If

                    End Select
                End If


            ' Time fields accept '.' and ':' as separators but not '-', so negative times are
            ' blocked at key level.
            Case opz_TipoCampo.t_Time
                ' 46 (.)
                ' 58 (:)

                If (Valore >= Keys.D0 And Valore <= Keys.D9) Then
                    ' ok
                Else
                    Select Case Valore
                        Case 8   ' backspace
                        Case 46  ' .
                        Case 58  ' :
                        Case 22  ' Ctrl-V
                        Case Else
                            If Valore = 3 Then  ' ctrl-c
                                ' Ctrl-C

                            Else
                                Valore = 0
                            End If

                    End Select
                End If

        End Select


        Return Valore
    End Function

    ' ***************************************************************
    Private Function _ControllaValore(ByVal Valore As Object) As Object
        ' While _TextShowing is True the value is returned unconverted, so no type check or
        ' reformatting happens.
        If _TextShowing = True Then

            ' nop

        Else
            If _DebugInCorso Then System.Diagnostics.Debug.Print(Me.Name.ToString + " _ControllaValore")

            Select Case _FieldType

                Case opz_TipoCampo.t_Text
                    Valore = _Check_Text(Valore)

                Case opz_TipoCampo.t_Integer
                    Valore = _Check_Integer(Valore)

                Case opz_TipoCampo.t_Float
                    Valore = _Check_Float(Valore, _fieldFormat)

                Case opz_TipoCampo.t_Date
                    Valore = _Check_Date(Valore)

                Case opz_TipoCampo.t_Time
                    Valore = _Check_Time(Valore)

                ' Unknown field types are checked as plain text rather than being left
                ' unconverted.
                Case Else
                    Valore = _Check_Text(Valore)

            End Select
        End If

        Return Valore
    End Function

    ' ***************************************************************
    Private Sub _Label_Formatta()
        ' Only acts when automatic label formatting is enabled and a label object is assigned.
        If _Label_FormattazioneAutomatica = True Then

            If (_Label_Oggetto IsNot Nothing) Then

                ' The label is held as Object, so the property accesses below are late-bound and
                ' work on any control that exposes these members.
                Dim lbl As Object = _Label_Oggetto
                Dim align As Object = Nothing

                ' For any style above zero, the label's vertical alignment is moved to Middle
                ' while its horizontal side is kept; for example TopRight becomes MiddleRight.
                If _Label_StileFormattazione > 0 Then

                    align = lbl.TextAlign

                    Select Case align
                        Case ContentAlignment.BottomLeft, ContentAlignment.TopLeft,
                             ContentAlignment.MiddleLeft

                            lbl.TextAlign = ContentAlignment.MiddleLeft

                        Case ContentAlignment.BottomRight, ContentAlignment.TopRight,
                             ContentAlignment.MiddleRight

                            lbl.TextAlign = ContentAlignment.MiddleRight

                        Case ContentAlignment.BottomCenter, ContentAlignment.TopCenter,
                             ContentAlignment.MiddleCenter

                            lbl.TextAlign = ContentAlignment.MiddleCenter

                    End Select

                End If


                ' A failure on the late-bound label, such as a missing property, is swallowed and
                ' leaves the remaining settings of that style unapplied.
                Try

                    Select Case _Label_StileFormattazione
                        Case opz_StileFormattazione.ofStyle_OldStyle
                            ' Each style sets the control's own selection colours as well as the
                            ' label's colours, border and font.
                            Me.Selection_BackColor = SystemColors.Info
                            Me.Selection_ForeColor = SystemColors.InfoText

                            With lbl

                                .BackColor = SystemColors.Info
                                .ForeColor = SystemColors.InfoText

                                .BorderStyle = BorderStyle.FixedSingle

                                ' The label font copies the text box font's name and size, so
                                ' label and field stay the same size; only the font style differs
                                ' by formatting style.
                                .Font = New Font(Me.txtTesto.Font.Name, Me.txtTesto.Font.Size,
                                      FontStyle.Regular,
                                      GraphicsUnit.Point)

                            End With

                            Exit Select

                        Case opz_StileFormattazione.ofStyle_Flat
                            Me.Selection_BackColor = Color.LightCyan
                            Me.Selection_ForeColor = Color.Black

                            With lbl

                                .BackColor = Color.Gainsboro
                                .ForeColor = Color.Black

                                .BorderStyle = BorderStyle.None

                                .Font = New Font(Me.txtTesto.Font.Name, Me.txtTesto.Font.Size,
                                      FontStyle.Bold,
                                      GraphicsUnit.Point)

                            End With
                            Exit Select

                        Case opz_StileFormattazione.ofStyle_Simple
                            Me.Selection_BackColor = Color.LightCyan
                            Me.Selection_ForeColor = Color.Black

                            With lbl

                                .BackColor = SystemColors.Info
                                .ForeColor = SystemColors.InfoText

                                .BorderStyle = BorderStyle.FixedSingle

                                .Font = New Font(Me.txtTesto.Font.Name, Me.txtTesto.Font.Size,
                                      FontStyle.Underline,
                                      GraphicsUnit.Point)

                            End With
                            Exit Select
                        ' Any other style value leaves the colours, border and font unchanged.
                        Case Else

                    End Select

                Catch ex As Exception

                End Try
            End If ' Label non nullo
        End If ' formattazione automatica Label-campo abilitata
    End Sub

    ' ***************************************************************
    Private Function _ClasseDati_Check() As Boolean
        ' Returns True only when a data-class object is assigned; every lookup path checks this
        ' first.
        Dim _ClasseDatiCollegata As Boolean

        Try
            If (_ClasseDati Is Nothing) Then
                _ClasseDatiCollegata = False
            Else
                _ClasseDatiCollegata = True
            End If

        Catch ex As Exception
            _ClasseDatiCollegata = False
        End Try

        Return _ClasseDatiCollegata
    End Function

    ' ***************************************************************
    Private Function _ClasseDati_EseguiLista() As Boolean
        ' Handlers receive the cancel flag and the WHERE clause before the list query runs.
        RaiseEvent BeforeEseguiLista(Me, Me.CancelOperation, Me.SelectWHERE)

        If Me.CancelOperation = True Then
            ' The flag is cleared so the next operation is not cancelled too; the function then
            ' returns its default, False.
            Me.CancelOperation = False

        Else
            Dim test As Integer

            Try
                If _ClasseDati_Check() = True Then

                    ' A successful list query fills the data object's value array, from which the
                    ' result and label fields are taken by name.
                    If _ClasseDati.lista(SelectWHERE) = True Then
                        ' la posizione del record nell'array dei campi

                        If _classeDati_RisultatoCampo.Length > 0 Then
                            ' The configured result field name is turned into an index into
                            ' Array_CampiVal.
                            test = _ClasseDati._DeterminaNumeroCampo(_classeDati_RisultatoCampo)

                            Check_HasChanged(1)

                            Me.Text = _ClasseDati.Array_CampiVal(test)


                        Else
                            ' With no result field configured, the text shows "ERR" rather than
                            ' staying blank.
                            Me.Text = "ERR"

                        End If

                        If _classeDati_RisultatoLabel.Length > 0 Then
                            test = _ClasseDati._DeterminaNumeroCampo(_classeDati_RisultatoLabel)

                            Me.Label_Text = _ClasseDati.Array_CampiVal(test)
                        Else
                            Me.Label_Text = "ERR"

                        End If

                    Else
                        ' When the list query returns False, both text and label are cleared.
                        Me.Text = ""
                        Me.Label_Text = ""

                    End If

                    ' After the list step, the normal key lookup runs on the control's current
                    ' text and raises its own BeforeRead and AfterRead events.
                    Me._ClasseDati_LostFocus()
                    _ClasseDati_EseguiLista = True
                Else
                    Me._ClasseDati_LostFocus()
                    _ClasseDati_EseguiLista = False
                End If

            Catch ex As Exception
                ' Any exception during the list or lookup makes the function return False.
                _ClasseDati_EseguiLista = False
            End Try
        End If
    End Function


    ' ***************************************************************

    Public Function ClasseDati_Leggi() As Boolean

        ' Public entry point for the same lookup run when focus leaves the control.
        Return _ClasseDati_LostFocus()

    End Function


    Private Function _ClasseDati_LostFocus() As Boolean
        ' A cancelled read resets CancelOperation and returns False without raising AfterRead.
        RaiseEvent BeforeRead(Me, Me.CancelOperation, Me.SelectWHERE)

        If Me.CancelOperation = True Then
            Me.CancelOperation = False

        Else
            Dim _testo As String
            Dim test As Integer


            Try

                ' An empty text skips the lookup: the error flag and label are cleared, AfterRead
                ' is still raised, and the function returns False.
                If _text.Length > 0 Then
                    If _ClasseDati_Check() = True Then

                        If _text.Length > 0 Then
                            ' Field values are cleared before the search, so a failed match leaves
                            ' no values from a previous record.
                            _ClasseDati.Campi_Cancella()
                            _testo = _text
                            _ClasseDati.RecordTrova(_text)

                            If _ClasseDati.NoMatch = True Then
                                ' nessuna corrispondenza sulla chiave
                                ' rimane il testo dell'utente

                                Me.Text = _testo
                                ' An unmatched key is marked as a field error, but the user's text
                                ' is kept in the control.
                                _ClasseDati_ErroreCampo = True

                                ' For numeric fields, text whose Val is 0 is not an error; for
                                ' example "0" or "abc" gives Val 0 and the flag is cleared again.
                                If ((_FieldType = opz_TipoCampo.t_Integer) Or (_FieldType = opz_TipoCampo.t_Float)) And
                               Val(_testo) = 0 Then
                                    _ClasseDati_ErroreCampo = False
                                End If
                                Me.Label_Text = ""

                            Else

                                _ClasseDati_ErroreCampo = False

                                If _classeDati_RisultatoCampo.Length > 0 Then
                                    test = _ClasseDati._DeterminaNumeroCampo(_classeDati_RisultatoCampo)

                                    ' Indices at or beyond the end of the value array are skipped,
                                    ' so Text keeps the user's entry.
                                    If test < _ClasseDati.Array_CampiVal.Length Then

                                        Me.Text = _ClasseDati.Array_CampiVal(test)
                                    End If
                                End If

                                If _classeDati_RisultatoLabel.Length > 0 Then
                                    test = _ClasseDati._DeterminaNumeroCampo(_classeDati_RisultatoLabel)

                                    If test < _ClasseDati.Array_CampiVal.Length Then

                                        Me.Label_Text = _ClasseDati.Array_CampiVal(test)
                                    End If
                                End If

                            End If

                            ' AfterRead follows both a match and a miss, and the function returns
                            ' True whenever a search was run.
                            RaiseEvent AfterRead(Me)
                            Return True
                        Else
                            Me.Label_Text = ""
                            Return False
                        End If

                    End If

                    ' Reached when the text is non-empty but no data-class object is assigned.
                    Return False
                Else
                    _ClasseDati_ErroreCampo = False
                    Me.Label_Text = ""
                End If

            Catch ex As Exception
                Return False
            End Try


            RaiseEvent AfterRead(Me)
        End If
    End Function

    ' ***************************************************************
    Private Sub _EseguiManager()
        ' The parent form is late-bound, so CallManager is resolved at run time on whatever form
        ' hosts the control.
        Dim frm As Object = Me.ParentForm
        Dim _ExternalClasseDati As String

        Try
            ' An empty class name is passed when the data object is missing or ClassName throws.
            _ExternalClasseDati = _ClasseDati.ClassName
        Catch ex As Exception
            _ExternalClasseDati = ""
        End Try

        Try

            ' Passes this control, the data class name and the current value as text. Any failure,
            ' such as no parent form or no CallManager method, is swallowed and nothing happens.
            frm.CallManager(Me, _ExternalClasseDati, _value.ToString)

        Catch ex As Exception

        End Try
    End Sub

End Class
