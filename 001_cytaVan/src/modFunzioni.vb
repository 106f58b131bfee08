' Helpers for terminal commands, plus helpers that read settings out of argument strings, format
' dates, times and IP addresses, check e-mail addresses and fixed-length number and code strings,
' and write records as XML. Parsing helpers take the text after the first "=" of a key=value
' string. Terminal commands share one pattern: the caller picks -1 for every entry of
' Programma.Dispositivi or one list position, and each terminal is connected with _Device_Connect,
' served by a modR0701 routine only when the connect returns 0, then disconnected through
' fnCommHandleIndex. Most routines catch their own exceptions, log or show them, and return an
' empty or default value instead of throwing.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports ipsTextbox.ipsStile

Module modFunzioni

    Public Function ConvertiBooleanToByte(Valore As Boolean) As Byte
        ' IIf returns Object, so the 1 or 0 it picks is converted to Byte on assignment.
        ConvertiBooleanToByte = IIf(Valore = True, 1, 0)
    End Function
#Disable Warning BC42105
#Disable Warning BC42106
    Public Function ConvertiByteToBoolean(Valore As Byte) As Boolean
        ' Only the value 1 gives True; 0, 2 and every other byte give False.
        ConvertiByteToBoolean = IIf(Valore = 1, True, False)
    End Function
#Enable Warning BC42106
#Enable Warning BC42105

    ''' <summary>
    ''' Returns the text after the first "=", for example "KEY=a=b" gives "a=b", or "" when there is
    ''' no "=". The value is not checked as a date or time here.
    ''' </summary>
    Public Function Trova_Filtro_DataOra(xStringa As String) As String
        Dim tIndice As Integer
        Dim tFiltro As String = ""

        Try
            ' A Nothing argument makes Contains throw, and the catch below leaves the result as
            ' "".
            If xStringa.Contains("=") Then
                tIndice = xStringa.IndexOf("=")
                tFiltro = xStringa.Substring(tIndice + 1)
            Else
                tFiltro = ""
            End If
        Catch ex As Exception
            If _DebugMode Then
                msgVisualizza(ex.Message, MsgBoxStyle.OkOnly, False)
            End If
        End Try

        ' The extracted filter is shown in a message box only in debug mode.
        If _DebugMode Then
            msgVisualizza("Filtro data" + vbCr + tFiltro, MsgBoxStyle.OkOnly, False)
        End If

        Return tFiltro
    End Function

    ''' <summary>
    ''' Same parsing as Trova_Filtro_DataOra; only the debug caption differs.
    ''' </summary>
    Public Function Trova_DataOra(xStringa As String) As String
        Dim tIndice As Integer
        Dim tFiltro As String = ""

        Try
            If xStringa.Contains("=") Then
                tIndice = xStringa.IndexOf("=")
                tFiltro = xStringa.Substring(tIndice + 1)
            Else
                tFiltro = ""
            End If
        Catch ex As Exception
            If _DebugMode Then
                msgVisualizza(ex.Message, MsgBoxStyle.OkOnly, False)
            End If
        End Try

        If _DebugMode Then
            msgVisualizza("Ora" + vbCr + tFiltro, MsgBoxStyle.OkOnly, False)
        End If

        Return tFiltro
    End Function

    ''' <summary>
    ''' Turns "KEY=3" into "3" when some terminal in Programma.Dispositivi has number 3, and into
    ''' "-1" otherwise. The number is returned as text, not as a list position; IndiceDispositivo
    ''' turns it into one.
    ''' </summary>
    Public Function numLettore(xStringa As String) As String
        Dim tIndice As Integer
        Dim tNumero As Integer
        Dim tFiltro As Integer = -1

        Try
            If xStringa.Contains("=") Then
                tIndice = xStringa.IndexOf("=")
                ' Text after "=" that is not a number makes CInt throw, and the empty catch below
                ' leaves the result at -1.
                tNumero = CInt(xStringa.Substring(tIndice + 1))

                If Programma.Dispositivi.Count > 0 Then
                    For Each tDispositivo As ipsDevice In Programma.Dispositivi
                        Try
                            ' The loop does not stop at a match; later terminals with other
                            ' numbers leave tFiltro unchanged, so the result is the same.
                            If tDispositivo.NumeroDispositivo = tNumero Then
                                tFiltro = tNumero
                            End If

                        Catch ex As Exception
                            If _DebugMode Then
                                msgVisualizza(ex.Message, MsgBoxStyle.OkOnly, False)
                            End If
                            tFiltro = -1
                        End Try
                    Next
                End If
            Else
                tFiltro = -1
            End If

        Catch
        End Try

        If _DebugMode Then
            msgVisualizza("Filtro rilevatore" + vbCr + tFiltro.ToString, MsgBoxStyle.OkOnly, False)
        End If

        Return tFiltro.ToString
    End Function

    ''' <summary>
    ''' Position in Programma.Dispositivi of the terminal with this number (as /NLP gives it), -1 when
    ''' none has it: the routines that take a list position (all terminals for -1) need it.
    ''' </summary>
    Public Function IndiceDispositivo(ByVal numero As Integer) As Integer
        Return Programma.Dispositivi.FindIndex(Function(d) d.NumeroDispositivo = numero)
    End Function

    ''' <summary>
    ''' Same "text after the first =" rule as the other Trova_ helpers, but it always logs through
    ''' logVisualizza instead of showing messages only in debug mode.
    ''' </summary>
    Public Function Trova_NomeFile(xStringa As String) As String
        Dim tIndice As Integer
        Dim tFiltro As String = ""

        Try
            If xStringa.Contains("=") Then
                tIndice = xStringa.IndexOf("=")
                tFiltro = xStringa.Substring(tIndice + 1)
            Else
                tFiltro = ""
            End If
        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try

        logVisualizza("Nome file" + vbCrLf + tFiltro, MsgBoxStyle.OkOnly, True)

        Return tFiltro
    End Function

    ''' <summary>
    ''' Given "CODE|rest", it looks CODE up in TracciatiEsportazione and returns the matching entry.
    ''' Through ByRef it also replaces the caller's string with "rest", so the caller can go on
    ''' parsing what follows the code.
    ''' </summary>
    Public Function Trova_ParametriExport(ByRef xStringa As String) As strExport
        Dim tExport As strExport
        'Verifico se nella stringa ricevuta è presente il codice tracciato
        Try
            If xStringa.Contains("|") Then
                'Ricavo le sottostringhe
                Dim Risultati As String() = xStringa.Split("|")

                'La prima contiene il codice
                Dim tCodice As String = Risultati(0)

                'Verifico se il codice è presente tra quelli generati dinamicamente
                For Each tDefault As strExport In TracciatiEsportazione
                    ' The first entry whose Codice equals the text before the first "|" wins;
                    ' later duplicates are ignored.
                    If tDefault.Codice = tCodice Then
                        tExport = tDefault
                        ' Only the second piece is kept, so in "CODE|a|b" the caller's string
                        ' becomes "a". With no match, the caller's string is left as it was.
                        xStringa = Risultati(1)
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try

        logVisualizza("Parametri esportazione" + vbCrLf, MsgBoxStyle.OkOnly, True)

        Return tExport
    End Function

    ''' <summary>
    ''' Builds dd/mm/yyyy from the date's parts with zero padding, so a day 5 of month 3 gives
    ''' "05/03/…". This does not depend on the regional date format.
    ''' </summary>
    Public Function Data_Formatta(tData As Date) As String
        Dim tStringa As String = ""

        Try

            'Restituisco la data nel formato gg/mm/aaaa
            '-----------------------------------------------
            tStringa = tData.Day.ToString("00") + "/" + tData.Month.ToString("00") + "/" + tData.Year.ToString("0000")


        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try

        Return tStringa
    End Function

    ''' <summary>
    ''' The first non-digit character is taken as the separator, ":" if there is none. The output
    ''' keeps that separator. For example, "7:3:4" gives "07:03:04" and "9.5" gives "09.05.00".
    ''' </summary>
    Public Function Ora_Formatta(tOra As String) As String
        Dim tOreS As String
        Dim tMinutiS As String
        Dim tSecondiS As String
        Dim trValore As String = ""
        Dim Simbolo As String = ""
        Dim indice As Short
        Dim indice2 As Short
        Dim nTmp As Integer

        Try
            'Formatto la stringa passandogli solo numeri
            '-------------------------------------------
            For Each tCarattere As String In tOra
                If Not IsNumeric(tCarattere) Then
                    Simbolo = tCarattere
                    Exit For
                End If
            Next
            If Simbolo.Length = 0 Then Simbolo = ":"

            'Ricerca separatore Ore
            '----------------------
            indice = tOra.IndexOf(Simbolo)
            ' Hours are the digits before the first separator, padded to two digits.
            If indice >= 0 Then
                nTmp = CInt(Val(tOra.Substring(0, indice)))
                tOreS = nTmp.ToString("00")
            End If

            'Ricerca separatore Minuti
            '---------------------------
            indice2 = tOra.IndexOf(Simbolo, indice + 1)
            If indice2 >= 0 Then
                ' The substring runs from after the first separator up to and including the
                ' second. Val stops at the first non-digit, so "3:" reads as 3.
                nTmp = CInt(Val(tOra.Substring(indice + 1, indice2 - indice)))
                tMinutiS = nTmp.ToString("00")
            ElseIf indice >= 0 Then
                ' With only one separator, everything after it is minutes and seconds default to
                ' "00". A string with no separator, such as "" or "930", leaves all three parts
                ' unset and returns only the two separators.
                nTmp = CInt(Val(tOra.Substring(indice + 1)))
                tMinutiS = nTmp.ToString("00")
                tSecondiS = "00"
            End If

            'Verifico se è presente il simbolo dei secondi
            '------------------------------------------------
            If indice2 > 0 Then
                ' Seconds are everything after the second separator.
                nTmp = CInt(Val(tOra.Substring(indice2 + 1)))
                tSecondiS = nTmp.ToString("00")
            End If

            '------------------------------------------------
            'restituisco l' ora nel formato hh:mm:ss
            '------------------------------------------------
            trValore = tOreS + Simbolo + tMinutiS + Simbolo + tSecondiS

        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try

        Return trValore
    End Function

    ''' <summary>
    ''' Writes one TableRow element with eight child elements in a fixed order: Numero, Dispositivo,
    ''' Data, Ora, Card_ID, Nome, Tipo_Rilevazione, Ingresso_Uscita. The caller must already have an
    ''' open parent element on the writer and is responsible for closing the document.
    ''' </summary>
    Public Sub createNodeBat(ByVal tNum As String, ByVal tDevice As String, ByVal tData As String, ByVal tOra As String, ByVal tCard As String, ByVal tNome As String _
                                           , ByVal tGiust As String, ByVal tInOut As String, ByVal writer As Xml.XmlTextWriter)
        Try

            writer.WriteStartElement("TableRow")

            'creo il nodo NUMERO e gli scrivo un elemento
            '---------------------------------------------
            writer.WriteStartElement("Numero")
            writer.WriteString(tNum)
            writer.WriteEndElement()

            'creo il nodo DISPOSITIVO e gli scrivo un elemento
            '--------------------------------------------------
            writer.WriteStartElement("Dispositivo")
            writer.WriteString(tDevice)
            writer.WriteEndElement()

            'creo il nodo DATA e gli scrivo un elemento
            '-----------------------------------------------
            writer.WriteStartElement("Data")
            writer.WriteString(tData)
            writer.WriteEndElement()

            'creo il nodo ORA e gli scrivo un elemento
            '------------------------------------------
            writer.WriteStartElement("Ora")
            writer.WriteString(tOra)
            writer.WriteEndElement()

            'creo il nodo CARDID e gli scrivo un elemento
            '---------------------------------------------
            writer.WriteStartElement("Card_ID")
            writer.WriteString(tCard)
            writer.WriteEndElement()

            'creo il nodo NOME e gli scrivo un elemento
            '-------------------------------------------
            writer.WriteStartElement("Nome")
            writer.WriteString(tNome)
            writer.WriteEndElement()

            'creo il nodo TIPORILEVAZIONE e gli scrivo un elemento
            '------------------------------------------------------
            writer.WriteStartElement("Tipo_Rilevazione")
            writer.WriteString(tGiust)
            writer.WriteEndElement()

            'creo il nodo INOUT e gli scrivo un elemento
            '--------------------------------------------
            writer.WriteStartElement("Ingresso_Uscita")
            writer.WriteString(tInOut)
            writer.WriteEndElement()

            ' Closes TableRow, so the writer is back at the parent level, ready for the next row.
            writer.WriteEndElement()

        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try
    End Sub

    Public Function FormattaIp(ByVal IndirizzoIP As String) As String
        Dim stringhe As String()
        Dim ipTmp As String = ""
        Dim contaStringhe As Integer

        Try
            If Len(IndirizzoIP) > 0 Then
                stringhe = Split(IndirizzoIP, ".")

                For contaStringhe = 0 To stringhe.Length - 1
                    If contaStringhe = 0 Then
                        ' The integer is converted to String implicitly on assignment.
                        ipTmp = CInt(stringhe(contaStringhe).Substring(0))
                    Else
                        ipTmp = ipTmp + "." + CStr(CInt(stringhe(contaStringhe).Substring(0)))
                    End If
                Next
            End If


        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try

        Return ipTmp
    End Function

    Public Function Controlla_Email(ByVal strCheck As String) As Boolean
        Dim bolControlla As Boolean = False
        Try
            bolControlla = (InStr(1, strCheck, Chr(34)) <= 0)
            If bolControlla = True Then
                bolControlla = (InStr(1, strCheck, "..") <= 0)
                If bolControlla = True Then

                    ' Both branches run the same test, whether any forbidden character occurs in
                    ' the address. The loop is over whichever of the two strings is shorter.
                    If Len(strCheck) > Len("!#$%^&*()=+{}[]|\;:'/?>,< ") Then
                        For i1 As Integer = 1 To Len("!#$%^&*()=+{}[]|\;:'/?>,< ")
                            If InStr(strCheck, Mid("!#$%^&*()=+{}[]|\;:'/?>,< ", i1, 1)) > 0 Then
                                bolControlla = False
                                GoTo trovato
                            End If
                        Next i1
                    Else
                        For i1 As Integer = 1 To Len(strCheck)
                            If InStr("!#$%^&*()=+{}[]|\;:'/?>,< ", Mid(strCheck, i1, 1)) > 0 Then
                                bolControlla = False
                                GoTo trovato
                            End If
                        Next i1
                    End If

                    ' "@" must be at position 2 or later, so the local part before it has at least
                    ' one character.
                    If InStr(1, strCheck, "@") > 1 Then
                        bolControlla = (Len(Left(strCheck, InStr(1, strCheck, "@") - 1)) > 0)
                    Else
                        bolControlla = False
                    End If

                    If bolControlla Then
                        ' From here on strCheck holds only the domain, the text after the first
                        ' "@".
                        strCheck = Right(strCheck, Len(strCheck) - InStr(1, strCheck, "@"))
                        bolControlla = (InStr(1, strCheck, "@") <= 0)

                        If bolControlla Then
                            ' strTmp is everything after the first dot of the domain, and it must
                            ' be non-empty. With no dot at all, as in "a@b", strTmp is the whole
                            ' domain and the Left call below gets length -1.
                            Dim strTmp As String = Right(strCheck, Len(strCheck) - InStr(1, strCheck, "."))
                            bolControlla = Len(strTmp) > 0 And InStr(1, strCheck, ".") < Len(strCheck)
                            If bolControlla Then
                                ' Cuts the domain down to the label before its first dot, which
                                ' must be neither empty nor ".".
                                strCheck = Left(strCheck, Len(strCheck) - Len(strTmp) - 1)

                                While (InStr(1, strCheck, ".") > 1)
                                    If Len(strCheck) >= InStr(1, strCheck, ".") Then
                                        strCheck = Left(strCheck, Len(strCheck) - (InStr(1, strCheck, ".") - 1))
                                    Else
                                        bolControlla = False
                                        GoTo trovato
                                    End If
                                End While

                                If (strCheck = "." Or Len(strCheck) = 0) Then
                                    bolControlla = False
                                End If
                            End If
                        End If

                    End If

                End If
            End If
trovato:
            Controlla_Email = bolControlla
        Catch ex As ArgumentException
            ' Left with a negative length throws ArgumentException, so a domain without a dot ends
            ' up here as False. Other exception types are not caught.
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Returns the input unchanged when it passes or is not numeric (including ""). It returns ""
    ''' after showing a message when the length is not 11 or the check digit does not match.
    ''' </summary>
    Public Function Controlla_PIVA(ByVal PartitaIVA As String) As String
        Dim retVal As String
        Dim v, w, t As Integer
        Dim s As String

        retVal = PartitaIVA

        ' Only numeric input is checked; other text is returned as given without any message.
        If IsNumeric(retVal) Then
            If retVal.Trim.Length <> 11 Then
                msgVisualizza("Lunghezza partita IVA Errata.", MsgBoxStyle.OkOnly, False)
                retVal = ""
            Else
                ' v sums the digits at odd positions 1, 3, 5, 7, 9. t sums the digit sums of the
                ' doubled even-position digits 2 to 10. For "12345678903", v = 1+3+5+7+9 = 25, and
                ' doubling 2, 4, 6, 8, 0 gives 4, 8, 12, 16, 0 with digit sums 4+8+3+7+0 = 22.
                v = Val(Mid(retVal, 1, 1))
                For i1 As Integer = 2 To 10 Step 2
                    w = Val(Mid(retVal, i1, 1)) * 2
                    s = w.ToString
                    t = t + Val(Mid(s, 1, 1)) + Val(Mid(s, 2, 1))
                    If i1 < 10 Then v = v + Val(Mid(retVal, i1 + 1, 1))
                Next i1
                t = t + v
                ' The 11th digit must equal (10 - last digit of v+t) mod 10. In the example, 25+22
                ' = 47, and (10-7) mod 10 = 3 matches the final 3.
                If (10 - (Val(Mid(t.ToString, t.ToString.Length, 1)))) Mod 10 <> Val(Mid(retVal, 11, 1)) Then
                    msgVisualizza("Partita IVA Errata.", MsgBoxStyle.OkOnly, False)
                    retVal = ""
                End If
            End If
        End If

        Return retVal


    End Function

    ''' <summary>
    ''' A 16-character code is valid when its 16th letter equals the letter at (weighted sum of the
    ''' first 15 characters) mod 26. An 11-character all-numeric string is accepted without a
    ''' checksum. Nothing and other lengths give False.
    ''' </summary>
    Public Function Controlla_CFISC(ByVal _CodiceFiscale As String) As Boolean

        Dim _Valido As Boolean = False


        ' IsNothing is tested first, so AndAlso never reads Length on a Nothing string.
        If Not IsNothing(_CodiceFiscale) AndAlso _CodiceFiscale.Length = 16 Then
            Dim pari As Integer() = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25}
            Dim dispari As Integer() = New Integer() {1, 0, 5, 7, 9, 13, 15, 17, 19, 21, 2, 4, 18, 20, 11, 3, 6, 8, 12, 14, 16, 10, 22, 25, 24, 23}

            _CodiceFiscale = _CodiceFiscale.ToUpper()

            Dim cod As Char() = _CodiceFiscale.ToCharArray()

            For i As Integer = 6 To 14
                If i = 8 OrElse i = 11 Then
                    Continue For
                End If

                Dim j As Integer = "LMNPQRSTUV".IndexOf(cod(i))

                If j <> -1 Then
                    cod(i) = j.ToString().ToCharArray()(0)
                End If
            Next
            'se tutto OK
            _Valido = True
            If _Valido Then
                Dim tot As Integer = 0
                ' The checksum is computed from the upper-cased original characters, so the
                ' substitutions made in cod by the loop above are not used here.
                cod = _CodiceFiscale.ToCharArray()

                For i As Integer = 0 To 14
                    Dim c As Char = cod(i)
                    ' Digits 0 to 9 are first replaced by letters A to J, so every character
                    ' becomes a 0-to-25 index into the alphabet.
                    Dim j As Integer = "0123456789".IndexOf(c)

                    If j <> -1 Then
                        ' A character that is neither a digit nor a letter A to Z gives index -1
                        ' at the next step, and the table lookup throws.
                        c = "ABCDEFGHIJKLMNOPQRSTUVWXYZ".Substring(j, 1).ToCharArray()(0)
                    End If

                    j = "ABCDEFGHIJKLMNOPQRSTUVWXYZ".IndexOf(c)

                    ' Even 0-based indexes, which are positions 1, 3, 5 counting from 1, go
                    ' through the dispari table. The others go through pari, which maps each index
                    ' to itself.
                    If i Mod 2 = 0 Then
                        'dispari
                        j = dispari(j)
                    Else
                        'pari
                        j = pari(j)
                    End If

                    tot += j
                Next

                ' The expected control letter is compared with the 16th character of the
                ' upper-cased code.
                _Valido = ("ABCDEFGHIJKLMNOPQRSTUVWXYZ".Substring(tot Mod 26, 1) = _CodiceFiscale.Substring(15, 1))
            End If
        Else
            If Not IsNothing(_CodiceFiscale) AndAlso _CodiceFiscale.Length = 11 AndAlso IsNumeric(_CodiceFiscale) Then
                _Valido = True
            End If
        End If

        Return _Valido
    End Function

    ''' <summary>
    ''' Tipo 0 returns text, Tipo 1 returns Val's Double, and any other Tipo returns the value
    ''' itself. Nothing and DBNull are first replaced by "", so Tipo 1 then gives 0 and Tipo 0 gives
    ''' "".
    ''' </summary>
    Public Function _CampoFormatta(Valore As Object, Tipo As Byte)
        If IsNothing(Valore) Or IsDBNull(Valore) Then
            Valore = ""
        End If

        Try
            Select Case Tipo
                Case 0
                    _CampoFormatta = Valore.ToString
                Case 1
                    ' Val reads leading numeric characters only, so "12abc" gives 12 and
                    ' non-numeric text gives 0.
                    _CampoFormatta = Val(Valore)
                Case Else
                    _CampoFormatta = Valore
            End Select
        Catch ex As Exception
            Select Case Tipo
                Case 0
                    _CampoFormatta = ""
                Case 1
                    _CampoFormatta = 0
                Case Else
                    _CampoFormatta = ""
            End Select
        End Try
    End Function

#Disable Warning BC42105
#Disable Warning BC42106
    ''' <summary>
    ''' selezione2 = -1 runs the bell read on every configured terminal in list order. Any other
    ''' value is used as a list position in Programma.Dispositivi, not as a terminal number.
    ''' IndiceDispositivo converts a terminal number to such a position.
    ''' </summary>
    Public Sub Comando_bellR(selezione2 As Object)
        Try
            Dim tDevice As ipsDevice
            Dim contaLettori As Integer
            Dim ipLettore As String

            ' The -1 comparison on an Object parameter is resolved at run time.
            If selezione2 = -1 Then 'Lettura campanelle x tutti i dispositivi
                For contaLettori = 0 To Programma.Dispositivi.Count - 1
                    tDevice = Programma.Dispositivi(contaLettori)

                    ipLettore = ""
                    ipLettore = FormattaIp(tDevice.IndirizzoIP)

                    'fnConnetti
                    If _Device_Connect(tDevice.TipoConnessione, tDevice.NumeroDispositivo, tDevice.Licenza, 0, 0, 5000, ipLettore, tDevice.Porta, 0, 0, tDevice.Matricola) = 0 Then
                        modR0701._leggiCampanelle()
                    End If

                    ' Disconnect runs whether or not the connect returned 0, before moving on to
                    ' the next terminal.
                    _Device_Disconnect(fnCommHandleIndex)
                Next

            Else 'Lettura campanelle per un singolo dispositivo
                tDevice = Programma.Dispositivi(selezione2)
                ipLettore = ""
                ipLettore = FormattaIp(tDevice.IndirizzoIP)

                'fnConnetti
                If _Device_Connect(tDevice.TipoConnessione, tDevice.NumeroDispositivo, tDevice.Licenza, 0, 0, 5000, ipLettore, tDevice.Porta, 0, 0, tDevice.Matricola) = 0 Then
                    modR0701._leggiCampanelle()

                End If

                _Device_Disconnect(fnCommHandleIndex)
            End If
        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of Comando_bellR, except that each connected terminal gets _scriviCampanelle instead
    ''' of _leggiCampanelle.
    ''' </summary>
    Public Sub Comando_bellW(selezione2 As Object)
        Try
            Dim tDevice As ipsDevice
            Dim contaLettori As Integer
            Dim ipLettore As String

            If selezione2 = -1 Then 'Scrittura campanelle x tutti i dispositivi
                For contaLettori = 0 To Programma.Dispositivi.Count - 1
                    tDevice = Programma.Dispositivi(contaLettori)

                    ipLettore = ""
                    ipLettore = FormattaIp(tDevice.IndirizzoIP)

                    'fnConnetti
                    If _Device_Connect(tDevice.TipoConnessione, tDevice.NumeroDispositivo, tDevice.Licenza, 0, 0, 5000, ipLettore, tDevice.Porta, 0, 0, tDevice.Matricola) = 0 Then
                        modR0701._scriviCampanelle()
                    End If

                    _Device_Disconnect(fnCommHandleIndex)
                Next

            Else 'Scrittura campanelle per un singolo dispositivo
                tDevice = Programma.Dispositivi(selezione2)
                ipLettore = ""
                ipLettore = FormattaIp(tDevice.IndirizzoIP)

                'fnConnetti
                If _Device_Connect(tDevice.TipoConnessione, tDevice.NumeroDispositivo, tDevice.Licenza, 0, 0, 5000, ipLettore, tDevice.Porta, 0, 0, tDevice.Matricola) = 0 Then
                    modR0701._scriviCampanelle()

                End If

                _Device_Disconnect(fnCommHandleIndex)
            End If
        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the clock from Testo, which must be 14 digits yyyyMMddHHmmss once colons are removed.
    ''' An empty Testo makes it use the current time. selezione follows the -1 or list-position rule
    ''' of Comando_SetDataORa.
    ''' </summary>
    Public Sub ImpostaDataOra(ByVal Testo As String, Optional selezione As Integer = -1)
        Dim strDataOra As String
        Dim strAnno As String
        Dim strMese As String
        Dim strGiorno As String
        Dim strOra As String
        Dim vDb(6) As Long

        strAnno = Now.Year
        strMese = Now.Month
        strGiorno = Now.Day
        ' ShortTime is always the 24-hour HH:mm, whatever the regional settings, so once colons
        ' are removed and "00" is added the time has the six digits the 14-character check needs.
        strOra = FormatDateTime(Now, DateFormat.ShortTime)

        strOra = Replace(strOra, " PM", "")
        strOra = Replace(strOra, " AM", "")
        strOra = Replace(strOra, " AM", "")
        strOra = Replace(strOra, ":", "")

        ' These comparisons convert the string to a number at run time; the padded string is then
        ' joined into the 14-character value.
        If (strMese < 10) Then strMese = "0" & strMese
        If (strGiorno < 10) Then strGiorno = " " & strGiorno

        strOra = strOra & "00"

        ' Only colons are removed from Testo; any other separator changes the length and fails the
        ' check below.
        If Len(Testo) > 0 Then
            strDataOra = Replace(Testo, ":", "")
        Else
            strDataOra = strAnno & strMese & strGiorno & strOra
        End If

        Try
            ' On any other length vDb stays all zeros. The Date constructor below then throws, the
            ' catch logs it, and no terminal is contacted.
            If strDataOra.Length = 14 Then
                vDb(0) = strDataOra.Substring(0, 4)
                vDb(1) = strDataOra.Substring(4, 2)
                vDb(2) = strDataOra.Substring(6, 2)
                vDb(3) = strDataOra.Substring(8, 2)
                vDb(4) = strDataOra.Substring(10, 2)
                vDb(5) = strDataOra.Substring(12, 2)
            End If

            ' The Long parts are narrowed to Integer for the Date constructor. Out-of-range
            ' values, such as a month 13, also throw before any connection.
            Comando_SetDataORa(New Date(vDb(0), vDb(1), vDb(2), vDb(3), vDb(4), vDb(5)), selezione)
        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try





    End Sub

    ''' <summary>
    ''' Connects to each chosen terminal and sends the same DataOra through modR0701._SetDateTime
    ''' using the current comm handle. -1 means all terminals; any other value is a list position.
    ''' </summary>
    Public Sub Comando_SetDataORa(ByVal DataOra As Date, ByVal selezione As Short)
        Try
            Dim tDevice As ipsDevice
            Dim contaLettori As Integer
            Dim ipLettore As String

            ' Terminals are handled one after another, so with several terminals each gets DataOra
            ' as passed, not the time at its own connection.
            If selezione = -1 Then 'data e ora x tutti i dispositivi
                For contaLettori = 0 To Programma.Dispositivi.Count - 1
                    tDevice = Programma.Dispositivi(contaLettori)

                    ipLettore = ""
                    ipLettore = FormattaIp(tDevice.IndirizzoIP)

                    'fnConnetti
                    If _Device_Connect(tDevice.TipoConnessione, tDevice.NumeroDispositivo, tDevice.Licenza, 0, 0, 5000, ipLettore, tDevice.Porta, 0, 0, tDevice.Matricola) = 0 Then
                        modR0701._SetDateTime(fnCommHandleIndex, DataOra)
                    End If

                    _Device_Disconnect(fnCommHandleIndex)
                Next

            Else 'data e ora x un singolo dispositivo
                ' A position outside the list throws here, and the exception is logged rather than
                ' passed on.
                tDevice = Programma.Dispositivi(selezione)
                ipLettore = ""
                ipLettore = FormattaIp(tDevice.IndirizzoIP)

                'fnConnetti
                If _Device_Connect(tDevice.TipoConnessione, tDevice.NumeroDispositivo, tDevice.Licenza, 0, 0, 5000, ipLettore, tDevice.Porta, 0, 0, tDevice.Matricola) = 0 Then
                    modR0701._SetDateTime(fnCommHandleIndex, DataOra)
                End If

                _Device_Disconnect(fnCommHandleIndex)
            End If
        Catch ex As Exception
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try
    End Sub
#Enable Warning BC42106
#Enable Warning BC42105

    ''' <summary>
    ''' Starts the program associated with the link and returns its Process. Callers must handle
    ''' Nothing, which is returned when the start fails.
    ''' </summary>
    Public Function BrowserInternet_Apri(_url As String) As Process
        Try
            Return System.Diagnostics.Process.Start(_url)
        Catch ex As Exception
            ' Nessun programma apre il collegamento: se ne mostra l'indirizzo, la finestra resta aperta.
            msgVisualizza("Impossibile aprire il collegamento " & _url & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, True)
            Return Nothing
        End Try
    End Function

End Module
