' Cleans up what the user typed into this control's field according to its field type (date, time,
' integer, decimal or text), clamps it to the configured minimum and maximum, and colours the
' required-field marker. The date, time, integer and decimal helpers treat blank input the same
' way: first they replace it with a value chosen by _defaultValue (nothing, _minValue, _maxValue
' or a type-specific default), and only then parse it. _Valore_MinMaxCheck and _FieldCheckRequired
' branch on _FieldType. The required check reads _text and _value and writes _RequiredField_Status
' and the two labels. Exceptions are caught inside the helpers, so bad input comes back as an
' empty string, zero, or whatever was parsed before the failure.
#Const DEBUG = 1

Partial Public Class draleZo
    Inherits System.Windows.Forms.UserControl


#Region "METODI PRIVATI"

    ''' <summary>
    ''' Returns a date string built with DateSerial, a blank result when DateSerial's output is not
    ''' a valid date, or _HiddenDateValue when the input is blank and no default applies. Input that
    ''' IsDate accepts is taken whole from String_toDate. Other input is split by length into day,
    ''' month and year digits.
    ''' </summary>
    Private Function _Check_Date(ByVal Stringa As Object) As String
        Dim giorno As Integer
        Dim mese As Integer
        Dim anno As Long
        Dim arrData(3) As String
        Dim data As String = ""
        Dim TmpDate As Date
#If DEBUG Then
        If Me._DebugInCorso Then
            Debug.Print(Me.Name.ToString & " CheckDate")
        End If
#End If

        'FIX 17/07/2020 => almeno nella combo box, se si digita 30 APRILE invertiva la data, perchè string_toDate ritorna la data corretta, e qui sotto veniva splittata e 
        'invertita!
        Try
            ' The string is parsed before the IsDate test so that recognised dates, such as a
            ' typed day and month name, keep the day and month order that String_toDate returns
            ' instead of being split by position below.
            If Stringa.ToString.Length > 0 Then
                TmpDate = String_toDate(Stringa)
            End If
        Catch ex As Exception

        End Try

        If IsDate(Stringa) Then
            'controllo completo
            Try

                With TmpDate
                    giorno = .Day
                    mese = .Month
                    anno = .Year
                End With

                If giorno = 0 Then giorno = Today.Day
                If mese = 0 Then mese = Today.Month
                If anno = 0 Then anno = Today.Year
            Catch ex As Exception

            End Try
        Else
            'controllo spezzatura
            Try

                ' Positional split for digit-only input, counted on the trimmed length. For
                ' example, "1503" gives day 15, month 3, and "150323" gives day 15, month 3, year
                ' 23. Lengths 1 to 3 read one digit per part. Lengths above 8 match no case and
                ' leave all parts at zero.
                Select Case Len(Trim(Stringa))
                    Case 1
                        giorno = Val(Mid(Stringa, 1, 1))
                    Case 2
                        giorno = Val(Mid(Stringa, 1, 1))
                        mese = Val(Mid(Stringa, 2, 1))
                    Case 3
                        giorno = Val(Mid(Stringa, 1, 1))
                        mese = Val(Mid(Stringa, 2, 1))
                        anno = Val(Mid(Stringa, 3, 1))
                    Case 4
                        giorno = Val(Mid(Stringa, 1, 2))
                        mese = Val(Mid(Stringa, 3, 2))
                    Case 5, 6, 7, 8
                        giorno = Val(Mid(Stringa, 1, 2))
                        mese = Val(Mid(Stringa, 3, 2))
                        ' Everything after the fourth character becomes the year, so "1503"
                        ' followed by a two- or four-digit year gives a year of 23 or 2023.
                        anno = Val(Mid(Stringa, 5))
                    ' Blank input: the replacement value depends on _defaultValue. The parts are
                    ' then refilled from it, so dv_None leaves Stringa empty and the result falls
                    ' through to _HiddenDateValue below.
                    Case 0
                        Select Case _defaultValue
                            Case opz_DefaultValue.dv_None
                                Stringa = ""

                            Case opz_DefaultValue.dv_Min_Value
                                Stringa = _minValue

                            Case opz_DefaultValue.dv_Max_Value
                                Stringa = _maxValue

                            Case opz_DefaultValue.dv_Default
                                Stringa = CStr(Format(Today, Me.FieldFormat))

                        End Select
                        If Stringa.ToString.Length > 0 Then
                            giorno = String_toDate(Stringa).Day
                            mese = String_toDate(Stringa).Month
                            anno = String_toDate(Stringa).Year
                            If giorno = 0 Then giorno = Today.Day
                            If mese = 0 Then mese = Today.Month
                            If anno = 0 Then anno = Today.Year
                        End If
                End Select
            Catch ex As Exception

            End Try
        End If

        Try
            ' Missing parts default to today's values. For input "15", the day is 1 and the month
            ' is 5, plus the current year.
            If Stringa.ToString.Length > 0 Then
                ' stringa contiene qualcosa
                If giorno = 0 Then giorno = Today.Day
                ' A month outside 1 to 12 is replaced by the current month. A day above the
                ' month's length is not rejected: DateSerial rolls it into the following month, so
                ' day 32 of March becomes 1 April.
                If mese < 1 Or mese > 12 Then mese = Month(Today)
                If anno = 0 Then anno = Year(Today)
                ' CStr formats the date with the current culture's short date pattern. That is the
                ' form later compared by IsDate and String_toDate.
                data = CStr(DateSerial(anno, mese, giorno))
                If Not IsDate(data) Then data = String.Empty
            Else
                ' stringa è vuota
                data = _HiddenDateValue
            End If
        Catch ex As Exception

        End Try
        Return data
    End Function

    ''' <summary>
    ''' Returns the time formatted with _fieldFormat, or an empty string when the input stays blank
    ''' or TimeSerial/Format fails. Any non-digit character acts as a separator between hours,
    ''' minutes and seconds. Digit-only input is split by length instead.
    ''' </summary>
    Private Function _Check_Time(ByVal Stringa As Object) As String
        Dim orario As String = ""
        Dim ore As Integer, min As Integer, sec As Integer
        Dim i, j, k As Integer
        Dim arrTime(3) As String

        Try
            ' Blank input is replaced by a default. dv_None gives 0, which parses as hour 0 and
            ' therefore formats as midnight rather than an empty result.
            If Len(Trim(Stringa)) = 0 Then
                Select Case _defaultValue
                    Case opz_DefaultValue.dv_None
                        Stringa = 0

                    Case opz_DefaultValue.dv_Min_Value
                        Stringa = _minValue

                    Case opz_DefaultValue.dv_Max_Value
                        Stringa = _maxValue

                    Case opz_DefaultValue.dv_Default
                        Stringa = CStr(Format(TimeOfDay(), Me._fieldFormat))

                End Select
            End If
        Catch ex As Exception

        End Try


        If Len(Stringa) > 0 Then
            k = 0
            j = 1

            Try

                ' Each non-digit closes a piece in arrTime(1..3). For "8:30", the ":" at position
                ' 2 stores "8" and moves j to 3. After the loop i is 5, so the remainder "30" is
                ' stored below as minutes. A fourth separator would index arrTime(4), throw, and
                ' skip straight to formatting with all parts still zero.
                For i = 1 To Len(Stringa)
                    If IsNumeric(Mid(Stringa, i, 1)) = False Then
                        k += 1
                        arrTime(k) = Mid(Stringa, j, i - j)
                        j = i + 1
                    End If
                Next
                ' j only moves past 1 when a separator was seen. Otherwise the input is all digits
                ' and the positional split below is used.
                If j > 1 Then
                    k += 1
                    If k < arrTime.Length Then
                        arrTime(k) = Mid(Stringa, j, i - j)
                    End If
                    If Not IsNothing(arrTime(1)) Then
                        If arrTime(1).ToString.Length > 0 Then
                            ore = CInt(arrTime(1))
                        Else
                            ore = 0
                        End If

                    End If
                    If Not IsNothing(arrTime(2)) Then
                        If arrTime(2).ToString.Length > 0 Then
                            min = CInt(arrTime(2))
                        Else
                            min = 0
                        End If

                    End If
                    If Not IsNothing(arrTime(3)) Then
                        If arrTime(3).ToString.Length > 0 Then
                            sec = CInt(arrTime(3))
                        Else
                            sec = 0
                        End If

                    End If

                Else

                    ' Length-based split of digit-only input. For example, "0930" gives 09:30:00,
                    ' "093015" gives 09:30:15, and "930" gives hour 9, minute 3, second 0. Length
                    ' 5 skips the third character, and length 8 reads positions 1-2, 4-5 and 7-8.
                    ' Length 7 matches no case and leaves every part at zero.
                    Select Case Len(Trim(Stringa))
                        Case 1
                            ore = CInt(Mid(Stringa, 1, 1))
                        Case 2
                            ore = CInt(Mid(Stringa, 1, 2))
                        Case 3
                            ore = CInt(Mid(Stringa, 1, 1))
                            min = CInt(Mid(Stringa, 2, 1))
                            sec = CInt(Mid(Stringa, 3, 1))
                        Case 4
                            ore = CInt(Mid(Stringa, 1, 2))
                            min = CInt(Mid(Stringa, 3, 2))
                        Case 5
                            ore = CInt(Mid(Stringa, 1, 2))
                            min = CInt(Mid(Stringa, 4, 1))
                            sec = CInt(Mid(Stringa, 5, 1))
                        Case 6
                            ore = CInt(Mid(Stringa, 1, 2))
                            min = CInt(Mid(Stringa, 3, 2))
                            sec = CInt(Mid(Stringa, 5, 2))
                        Case 8
                            ore = CInt(Mid(Stringa, 1, 2))
                            min = CInt(Mid(Stringa, 4, 2))
                            sec = CInt(Mid(Stringa, 7, 2))
                    End Select
                End If

                ' Out-of-range parts saturate instead of rolling over. Hour 25 gives 23:59:59,
                ' minute 75 gives that hour with 59:59, and second 80 gives 59 seconds.
                If ore > 23 Then
                    ore = 23
                    min = 59
                    sec = 59
                Else
                    If min > 59 Then
                        min = 59
                        sec = 59
                    Else
                        If sec > 59 Then
                            sec = 59
                        End If
                    End If
                End If

            Catch ex As Exception

            End Try

            Try
                orario = Format(TimeSerial(ore, min, sec), Me._fieldFormat)
            Catch ex As Exception
                orario = String.Empty
            End Try

        End If

        Return orario

    End Function

    ''' <summary>
    ''' Returns the input as a Long, or 0 when it is blank with no default, cannot be converted, or
    ''' overflows.
    ''' </summary>
    Private Function _Check_Integer(ByVal Stringa As Object) As Long
        Dim data As Long = 0

        Try
            ' dv_None and dv_Default both turn blank input into 0. Only the min/max options give a
            ' different value.
            If Len(Trim(Stringa)) = 0 Then
                Select Case _defaultValue
                    Case opz_DefaultValue.dv_None
                        Stringa = 0

                    Case opz_DefaultValue.dv_Min_Value
                        Stringa = _minValue

                    Case opz_DefaultValue.dv_Max_Value
                        Stringa = _maxValue

                    Case opz_DefaultValue.dv_Default
                        Stringa = 0

                End Select
            End If

            If Len(Trim(Stringa)) > 0 Then

                Dim num As Long
                ' Val reads the leading numeric part of text that IsNumeric rejects, so "12abc"
                ' gives 12 and "abc" gives 0.
                If (Not IsNumeric(Stringa)) Then
                    num = Val(Stringa)
                Else
                    ' CLng rounds a fractional number to the nearest whole number, with ties going
                    ' to the even neighbour.
                    num = CLng(Stringa)
                End If
                data = num
            End If

        Catch ex As Exception

        End Try

        Return data

    End Function

    ''' <summary>
    ''' Returns the text unchanged unless space removal is enabled.
    ''' </summary>
    Private Function _Check_Text(ByVal Stringa As Object) As String
#If DEBUG Then
        If Me._DebugInCorso Then
            Debug.Print(Me.Name.ToString & " Check_TEXT")
        End If
#End If

        Dim data As String = CStr(Stringa)

        Try
            ' Removal needs both the _FieldRemoveBlank option and _hasChanged to be set. Only the
            ' space character is removed, so tabs and other whitespace stay.
            If (Me._FieldRemoveBlank = True) AndAlso (_hasChanged = True) Then
                data = Stringa.ToString.Replace(" ", "")
            End If
        Catch ex As Exception

        End Try

        Return data

    End Function

    ''' <summary>
    ''' Returns the number as a Double string, truncated to as many decimals as Formato has
    ''' characters after its first ".". For example, "#,##0.00" allows 2 decimals, so "3,4567"
    ''' becomes 3,45 before conversion. The input is split at its decimal separator, then rebuilt as
    ''' "integer,decimals" for String_toDouble.
    ''' </summary>
    Private Function _Check_Float(ByVal Stringa As Object, ByVal Formato As String) As String
        Dim neg As String
        Dim data As String = ""

#If DEBUG Then
        If Me._DebugInCorso Then
            Debug.Print(Me.Name.ToString & " Check_Float")
        End If
#End If

        Try
            If Stringa.ToString.Contains(".") = True And Stringa.ToString.Contains(",") = True Then
                Stringa = Convert.ToDouble(Stringa).ToString
            End If
        Catch ex As Exception

        End Try

        Dim ipart As Long
        Dim dpart As String
        Dim i As Long
        Dim NumeroDecimali As Byte = 0

        Try
            ' Everything after the format's first "." counts as a decimal place. A format with no
            ' "." allows no decimals.
            If InStr(1, Formato, ".") > 0 Then
                NumeroDecimali = Len(Mid(Formato, InStr(1, Formato, ".") + 1))
            Else
                NumeroDecimali = 0
            End If
        Catch ex As Exception

        End Try


        ' Blank input becomes 0 or a min/max value. The sign flag is set only for non-blank input.
        If Len(Trim(Stringa)) = 0 Then
            Select Case _defaultValue
                Case opz_DefaultValue.dv_None
                    Stringa = 0

                Case opz_DefaultValue.dv_Min_Value
                    Stringa = _minValue

                Case opz_DefaultValue.dv_Max_Value
                    Stringa = _maxValue

                Case opz_DefaultValue.dv_Default
                    Stringa = 0

            End Select
        Else
            ' The sign is remembered separately because Val("-0") is 0. Without it, "-0,5" would
            ' lose its minus sign when rebuilt below.
            If InStr(1, Stringa, "-") <> 0 Then
                neg = "-"
            Else
                neg = ""
            End If
        End If



        Try

            If Len(Trim(Stringa)) > 0 Then
                If (Not IsNumeric(Stringa)) Then
                    ipart = 0
                    dpart = CStr(0)
                Else
                    ' "," is the decimal separator by default. "." is only used as one when the
                    ' format contains "0.0". Otherwise any dots in a string input are removed as
                    ' thousands separators, so "1.234" becomes 1234.
                    i = InStr(1, Stringa, ",")
                    If i = 0 AndAlso InStr(1, Formato, "0.0") <> 0 Then
                        i = InStr(1, Stringa, ".")
                    ElseIf i = 0 Then
                        Select Case Stringa.GetType.ToString.ToLower
                            Case "system.float"
                            Case "system.string"
                                Stringa = Stringa.replace(".", "")
                            Case Else
                        End Select
                    End If
                    ' Val on the integer part keeps its sign. For example, "-3,75" gives ipart -3
                    ' and dpart "75".
                    If i > 0 Then
                        ipart = Val(Mid(Stringa, 1, i - 1))
                        dpart = Mid(Stringa, i + 1)
                    Else
                        ipart = Val(Stringa)
                        dpart = CStr(0)
                    End If
                End If

                ' Extra decimals are cut off, not rounded. With 0 allowed decimals, dpart becomes
                ' empty and the rebuilt string ends in ",".
                dpart = Mid(dpart, 1, NumeroDecimali)

                ' The remembered sign is added only when the integer part is zero. A non-zero
                ' ipart already carries its own sign from Val.
                If ipart = 0 Then
                    data = String_toDouble(neg & CStr(ipart) & "," & dpart).ToString
                Else
                    data = String_toDouble(CStr(ipart) & "," & dpart).ToString
                End If
            End If

        Catch ex As Exception

        End Try

        Return data

    End Function

    ''' <summary>
    ''' Clamps Valore to _maxValue when Tipo is 0 and to _minValue when Tipo is 1, comparing
    ''' according to _FieldType. Blank input, text fields and time fields are returned unchanged. A
    ''' value that is not a valid date or number is replaced with a fixed fallback instead of being
    ''' clamped.
    ''' </summary>
    Private Function _Valore_MinMaxCheck(ByVal Tipo As Byte, ByVal Valore As String) As String
        Dim data As String = Valore
#If DEBUG Then
        If Me._DebugInCorso Then
            Debug.Print(Me.Name.ToString & " Valore_MinMaxCheck")
        End If
#End If

        If Valore.Length > 0 Then
            Try
                Select Case _FieldType
                    Case opz_TipoCampo.t_Date
                        Select Case Tipo
                            ' max
                            Case 0
                                If IsDate(data) Then
                                    If String_toDate(data) > String_toDate(_maxValue) Then
                                        data = _maxValue
                                    End If
                                Else
                                    ' A non-date compared against the maximum is replaced by the
                                    ' hidden placeholder date.
                                    data = _HiddenDateValue
                                End If

                                ' min
                            Case 1
                                If IsDate(data) Then
                                    If String_toDate(data) < String_toDate(_minValue) Then
                                        data = _minValue
                                    End If
                                Else
                                    ' A non-date compared against the minimum is replaced by a
                                    ' fixed far-future date string.
                                    data = "01/01/2099"
                                End If
                        End Select

                        ' FLOAT
                    Case opz_TipoCampo.t_Float
                        Select Case Tipo
                            Case 0
                                If IsNumeric(data) Then
                                    ' String_toDouble reads "," as the decimal point, so "3,5"
                                    ' compares as 3.5.
                                    If String_toDouble(data) > String_toDouble(_maxValue) Then
                                        data = _maxValue
                                    End If
                                Else
                                    ' A non-numeric decimal value becomes "0" in both directions,
                                    ' without checking whether "0" itself lies within the limits.
                                    data = "0"

                                End If

                            Case 1
                                If IsNumeric(data) Then
                                    If String_toDouble(data) < String_toDouble(_minValue) Then
                                        data = _minValue
                                    End If
                                Else
                                    data = "0"
                                End If
                        End Select

                        ' INTEGER
                    Case opz_TipoCampo.t_Integer
                        Select Case Tipo
                            Case 0
                                If IsNumeric(data) Then
                                    ' Int floors both sides before comparing, so only their whole
                                    ' parts are compared.
                                    If Int(data) > Int(_maxValue) Then
                                        data = _maxValue
                                    End If
                                Else
                                    data = "0"

                                End If

                            Case 1
                                If IsNumeric(data) Then
                                    If Int(data) < Int(_minValue) Then
                                        data = _minValue
                                    End If
                                Else
                                    data = "0"
                                End If
                        End Select

                        ' TEXT
                    Case opz_TipoCampo.t_Text

                        ' TIME
                    Case opz_TipoCampo.t_Time
                End Select

            Catch ex As Exception

            End Try
        End If


        Return data
    End Function

    ''' <summary>
    ''' Recomputes whether a required field is satisfied. It sets _RequiredField_Status and shows
    ''' lblRequired in the OK or KO colour with the separator visible. When the field is neither
    ''' required nor flagged by _ClasseDati_ErroreCampo, it resets the marker to transparent and
    ''' hides the separator.
    ''' </summary>
    Private Sub _FieldCheckRequired()
        Dim hasError As Boolean
        Dim isVuoto As Boolean
#If DEBUG Then
        If Me._DebugInCorso Then
            Debug.Print(Me.Name.ToString & " FieldCheckRequired")
        End If
#End If


        hasError = False

        ' An error flagged by _ClasseDati_ErroreCampo is shown in the same way as a blank required
        ' field, even if the field is not marked as required.
        If (_RequiredField = True) Or (_ClasseDati_ErroreCampo) Then

            ' controlla se è vuoto (usato stessa logica utilizzata nella validate field
            If _ClasseDati_ErroreCampo Then
                isVuoto = True
            Else
                ' Emptiness is judged on _text. If _text is Nothing, .Length throws and the Catch
                ' treats it as empty.
                Try
                    If _text.Length > 0 Then
                        isVuoto = False
                    Else
                        isVuoto = True
                    End If
                Catch ex As Exception
                    If _text = Nothing Then
                        isVuoto = True
                    Else
                        isVuoto = False
                    End If
                End Try
            End If

            Try

                ' For non-blank text, the type-specific value in _value decides the result. Zero
                ' counts as missing for decimal and integer fields, and 1900-01-01 counts as
                ' missing for dates.
                If isVuoto = False Then
                    ' non è vuoto, perciò devo controllare se è in errore
                    Select Case _FieldType
                        Case opz_TipoCampo.t_Text
                            If _value.ToString.Trim.Length = 0 Then
                                hasError = True
                            End If

                        Case opz_TipoCampo.t_Float
                            If _value IsNot String.Empty AndAlso _value <> "" Then
                                If Convert.ToDouble(_value) = 0 Then
                                    hasError = True
                                End If
                            Else
                                hasError = True
                            End If

                        Case opz_TipoCampo.t_Integer
                            If _value IsNot String.Empty AndAlso _value <> "" Then
                                If CLng(_value) = 0 Then
                                    hasError = True
                                End If
                            Else
                                hasError = True
                            End If

                        Case opz_TipoCampo.t_Time
                            If _value.ToString.Trim.Length = 0 Then
                                hasError = True
                            End If

                        Case opz_TipoCampo.t_Date
                            If _value.ToString.Trim.Length = 0 OrElse String_toDate(_value) = New Date(1900, 1, 1) Then
                                hasError = True
                            End If
                    End Select

                    ' If a conversion above throws, for example a non-numeric _value for a decimal
                    ' field, the Catch skips this block and the marker keeps its previous colour
                    ' and status.
                    If hasError = False Then
                        ' è OK
                        lblRequired.BackColor = _RequiredField_ColorOK
                        Me.lblSeparator.Visible = True
                        _RequiredField_Status = True
                    Else
                        ' è in ERRORE
                        lblRequired.BackColor = _RequiredField_ColorKO
                        Me.lblSeparator.Visible = True
                        _RequiredField_Status = False

                    End If

                Else
                    ' è vuoto
                    If isVuoto = True Then
                        lblRequired.BackColor = _RequiredField_ColorKO
                        Me.lblSeparator.Visible = True
                        _RequiredField_Status = False
                    End If
                End If

            Catch ex As Exception

            End Try

        Else
            ' riporta tutto al default
            _RequiredField_Status = True
            ' Not required and not in error: the field counts as satisfied, with the marker
            ' hidden.
            lblRequired.BackColor = Color.Transparent
            Me.lblSeparator.Visible = False
        End If

    End Sub

#End Region

End Class
