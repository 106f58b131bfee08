' Moves the punch list timbrate between memory and text files. One routine writes it through a
' user-configured template of letter tokens, and another appends it as fixed-width,
' space-separated lines. Four readers rebuild it from delimited files: one uses a configurable
' separator, and the others use tab, space and pipe. All of them share the module-level timbrate
' list. The readers clear it before adding parsed punches (the pipe reader only when asked), and
' the writers walk it in order, skipping hidden punches unless CommandLine is set. Each routine
' returns a RispostaFunzioni whose Errore, Esito and Messaggio report the outcome.
Imports GARVAREN
Imports System.IO
Imports Microsoft.VisualBasic.DateAndTime

Partial Module modImportExport

#Region "Presenze - Funzioni di importazione ed esportazione"

    ''' <summary>
    ''' Writes one line per punch following par_Export.Tracciato, a list of tokens split on the
    ''' field separator. The first letter of each token picks the value, and the token's length sets
    ''' its width or format. The StreamWriter overwrites the target file instead of appending to it.
    ''' </summary>
    Private Function _presenze_exportPersonalizzato(Optional ByVal nomeFILE As String = "") As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""

        ' Leggo parametri per l'export da configurazione utente
        Dim TrovaCron As String = nomeFILE
        Dim par_Export As strExport = Trova_ParametriExport(TrovaCron)

        ' With no file name the output goes to File_Reg.txt beside the executable. A given name is
        ' both the output path and the key that was passed to Trova_ParametriExport.
        Dim fileToWrite As String = Path.Combine(Application.StartupPath, "File_Reg.txt")
        If Not String.IsNullOrEmpty(nomeFILE) Then
            fileToWrite = TrovaCron
        End If

        Dim swTXT As New StreamWriter(fileToWrite)
        Dim rigaDaScrivere As String = ""
        Dim campoDaScrivere As String = ""
        Dim ColonneDValore As String()

        Dim valoreDiVerso As Object
        Dim valoreDiVerifica As Object
        Dim classeTimbrata As ipsTimbrate
        Dim dipendente As Integer
        Dim badge As Integer

        ' With separator ";" and Tracciato "RRRR;iiiiiiiiii;HH:mm;V", the tokens are those four
        ' strings. A token whose first letter matches no case below adds nothing to the line, not
        ' even a separator.
        ColonneDValore = par_Export.Tracciato.Split(CChar(par_Export.Separatori.Campo))

        Try
            logVisualizza("Esportazione su tracciato personalizzato..." & vbCrLf & par_Export.Nome, MsgBoxStyle.OkOnly, True)

            ' verifica se sono presenti campi dipendenti per precaricare l'elenco
            If InStr(par_Export.Tracciato.ToLower, "b", CompareMethod.Binary) > 0 Then
                Call Utenti_Leggi(IndiceDispositivo(numLp))
            End If

            ' Starting at -1 forces a lookup on the first punch unless its CardID is -1.
            badge = -1
            dipendente = 0

            For Each classeTimbrata In timbrate
                ' Hidden punches are left out only in interactive runs; when CommandLine is set,
                ' every punch is written.
                If Not CommandLine Then
                    If classeTimbrata.Nascosta Then Continue For
                End If

                rigaDaScrivere = ""
                ' daScrivere stays False when no token matched, so a template made only of unknown
                ' letters writes no empty lines.
                Dim daScrivere As Boolean = False

                ' Se il badge è diverso dall'ultimo elaborato, aggiorno l'ID del dipendente
                ' in questo modo evito di ricercare ogni volta lo stesso utente dalla lista...
                If badge <> classeTimbrata.CardID Then
                    badge = classeTimbrata.CardID
                    dipendente = _Utente_TrovaBadge(badge)
                End If

                For Each campoDaScrivere In ColonneDValore
                    ' Each token has its own Try. A failing token, such as an empty one where
                    ' Substring(0, 1) throws, logs the error and marks the result, and the
                    ' remaining tokens of the line are still built.
                    Try
                        Dim Scrittura As Boolean = False
                        Select Case campoDaScrivere.Substring(0, 1)
                            Case "H", "m", "s"
                                ' The whole token is the format string, so "HH:mm" gives "08:05"; a one-letter
                                ' token gets "%" so that "H" gives "8" and not a standard .NET format.
                                rigaDaScrivere = rigaDaScrivere & classeTimbrata.ora.ToString(If(campoDaScrivere.Length = 1, "%", "") & campoDaScrivere)
                                Scrittura = True
                                daScrivere = True
                            Case "y", "M", "d"
                                rigaDaScrivere = rigaDaScrivere & classeTimbrata.Data.ToString(If(campoDaScrivere.Length = 1, "%", "") & campoDaScrivere)
                                Scrittura = True
                                daScrivere = True
                            Case "r"
                                rigaDaScrivere = rigaDaScrivere & classeTimbrata.Dispositivo
                                Scrittura = True
                                daScrivere = True
                            Case "R"
                                Dim tmpformat As String = ""
                                ' Builds a zero mask as long as the token, so "RRRR" with
                                ' Dispositivo 7 gives "0007". A longer number is written in full,
                                ' not cut.
                                For ce = 0 To campoDaScrivere.Length - 1
                                    tmpformat = tmpformat & "0"
                                Next

                                rigaDaScrivere = rigaDaScrivere & classeTimbrata.Dispositivo.ToString(tmpformat)
                                Scrittura = True
                                daScrivere = True
                            Case "n"
                                rigaDaScrivere = rigaDaScrivere & classeTimbrata.Nome
                                Scrittura = True
                                daScrivere = True
                            Case "N"
                                ' N cuts the name to the token length without padding: "NNNNN"
                                ' gives "ABCDE" for "ABCDEFG" and "AB" for "AB".
                                Dim tmpformat As String = ""
                                For ce = 0 To campoDaScrivere.Length - 1
                                    tmpformat = tmpformat & "#"
                                Next

                                rigaDaScrivere = rigaDaScrivere & Left(classeTimbrata.Nome, tmpformat.Length)
                                Scrittura = True
                                daScrivere = True
                            Case "i"
                                rigaDaScrivere = rigaDaScrivere & classeTimbrata.CardID
                                Scrittura = True
                                daScrivere = True
                            Case "I"
                                ' Same zero mask for the card number: "IIIIII" with CardID 4521
                                ' gives "004521".
                                Dim tmpformat As String = ""
                                For ce = 0 To campoDaScrivere.Length - 1
                                    tmpformat = tmpformat & "0"
                                Next

                                rigaDaScrivere = rigaDaScrivere & classeTimbrata.CardID.ToString(tmpformat)
                                Scrittura = True
                                daScrivere = True
                            Case "b"
                                rigaDaScrivere = rigaDaScrivere & dipendente
                                Scrittura = True
                                daScrivere = True
                            Case "B"
                                ' Pads the employee number cached for the current badge in the
                                ' same way, so "BBBB" with 12 gives "0012".
                                Dim tmpformat As String = ""
                                For ce = 0 To campoDaScrivere.Length - 1
                                    tmpformat = tmpformat & "0"
                                Next

                                rigaDaScrivere = rigaDaScrivere & dipendente.ToString(tmpformat)
                                Scrittura = True
                                daScrivere = True
                            Case "v", "V" ' Verso
                                Dim carVuoto As String = " "
                                ' InOut codes 1 and 2 map to the configured entry values, and 4
                                ' and 5 to the exit values. Any other code leaves valoreDiVerso as
                                ' it was for the previous punch, or Nothing on the first one.
                                Select Case classeTimbrata.InOut.ToString("0")
                                    Case "1"
                                        valoreDiVerso = par_Export.Valori.Verso.Ingresso_01
                                    Case "2"
                                        valoreDiVerso = par_Export.Valori.Verso.Ingresso_02
                                    Case "4"
                                        valoreDiVerso = par_Export.Valori.Verso.Uscita_01
                                    Case "5"
                                        valoreDiVerso = par_Export.Valori.Verso.Uscita_02
                                End Select

                                ' Upper-case V pads to the token length. A numeric value is
                                ' zero-filled, so "VVV" with 1 gives "001". Other text is followed
                                ' by spaces, so "VVV" with "E" gives "E" plus two spaces.
                                ' Lower-case v writes the value as it is.
                                If campoDaScrivere.Substring(0, 1) = "V" Then
                                    If IsNumeric(valoreDiVerso) Then
                                        carVuoto = "0"
                                        Dim tmpformat As String = ""
                                        For ce = 0 To campoDaScrivere.Length - 1
                                            tmpformat = tmpformat & carVuoto
                                        Next

                                        rigaDaScrivere = rigaDaScrivere & CInt(valoreDiVerso).ToString(tmpformat)
                                    Else
                                        carVuoto = " "
                                        rigaDaScrivere = rigaDaScrivere & valoreDiVerso
                                        For va As Integer = valoreDiVerso.Length To campoDaScrivere.Length - 1
                                            rigaDaScrivere = rigaDaScrivere & carVuoto
                                        Next
                                    End If
                                Else
                                    rigaDaScrivere = rigaDaScrivere & valoreDiVerso
                                End If

                                Scrittura = True
                                daScrivere = True

                            Case "p", "P" ' Verifica
                                Dim carVuoto As String = " "
                                ' Formatting with two digits lets codes 33, 34 and 35 select the
                                ' fingerprint, password and badge values. Padding with P works as
                                ' with V above, and any other code keeps the previous punch's
                                ' value.
                                Select Case classeTimbrata.Verifica.ToString("00")
                                    Case "33" ' impronta
                                        valoreDiVerifica = par_Export.Valori.Timbrata.Impronta
                                    Case "34" ' password
                                        valoreDiVerifica = par_Export.Valori.Timbrata.Password
                                    Case "35" ' badge
                                        valoreDiVerifica = par_Export.Valori.Timbrata.Badge
                                End Select

                                If campoDaScrivere.Substring(0, 1) = "P" Then
                                    If IsNumeric(valoreDiVerifica) Then
                                        carVuoto = "0"
                                        Dim tmpformat As String = ""
                                        For ce = 0 To campoDaScrivere.Length - 1
                                            tmpformat = tmpformat & carVuoto
                                        Next

                                        rigaDaScrivere = rigaDaScrivere & CInt(valoreDiVerifica).ToString(tmpformat)
                                    Else
                                        carVuoto = " "
                                        rigaDaScrivere = rigaDaScrivere & valoreDiVerifica
                                        For va As Integer = valoreDiVerifica.Length To campoDaScrivere.Length - 1
                                            rigaDaScrivere = rigaDaScrivere & carVuoto
                                        Next
                                    End If
                                Else
                                    rigaDaScrivere = rigaDaScrivere & valoreDiVerifica
                                End If

                                Scrittura = True
                                daScrivere = True
                        End Select

                        ' The separator follows every written field, including the last one, so
                        ' each line ends with it.
                        If Scrittura Then
                            rigaDaScrivere = rigaDaScrivere & par_Export.Separatori.Campo
                        End If
                    Catch ex As Exception
                        logVisualizza(String.Format("Errore nell'esportazione personalizzta.{0}rif.ERRORE: {1}", vbCrLf, ex.Message), MsgBoxStyle.OkOnly, True)
                        r.Errore = True
                        r.Esito = False
                        r.Messaggio = ex.Message
                    End Try
                Next

                ' Controllo se scriverla o se è priva di informazioni!
                If daScrivere Then
                    swTXT.WriteLine(rigaDaScrivere)
                End If

                ' Esito is set back to True after each punch. A token error earlier in the loop
                ' therefore leaves Esito True at the end, while Errore and Messaggio still carry
                ' it.
                r.Esito = True
            Next

            logVisualizza("Esportazione completata!", MsgBoxStyle.OkOnly, True)
        Catch ex As Exception
            r.Errore = True
            r.Esito = False
            r.Messaggio = ex.Message

            logVisualizza(String.Format("Errore nell'esportazione personalizzata.{0}rif.ERRORE: {1}", vbCrLf, ex.Message), MsgBoxStyle.OkOnly, True)
        End Try
        ' Closing outside the Try flushes the lines written so far whether or not the loop failed.
        swTXT.Close()

        Return r
    End Function

    ''' <summary>
    ''' Appends one line per punch to FileName, with fields joined by single spaces. The fields are
    ''' device (4 digits), direction (1 digit), card (10 digits), date as dd/MM/yyyy, time as HH:mm
    ''' and verification (6 digits). For example, device 3, direction 4, card 4521 and verification
    ''' 35 begin "0003 4 0000004521" and end "000035".
    ''' </summary>
    Private Function _presenze_exportTXTBat(FileName As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""

        Dim numtimbrata As Integer
        Dim rigaDaScrivere As String = ""

        ' An empty list returns success before the file is opened, so no file is created or
        ' touched.
        If timbrate.Count <= 0 Then Return r

        logVisualizza("Esportazione su file di testo..." & vbCrLf & FileName, MsgBoxStyle.OkOnly, True)

        Try
            ' AppendText creates the file if it is missing and otherwise adds after the existing
            ' content, so repeated runs accumulate lines.
            Using swTXT As StreamWriter = File.AppendText(FileName)

                Try
                    logVisualizza("Compilazione file...", MsgBoxStyle.OkOnly, True)

                    For numtimbrata = 0 To timbrate.Count - 1
                        If Not CommandLine Then
                            ' GoTo escid jumps past WriteLine to the loop's Next. This skips
                            ' hidden punches only when CommandLine is not set.
                            If timbrate(numtimbrata).Nascosta Then GoTo escid
                        End If

                        rigaDaScrivere = timbrate(numtimbrata).Dispositivo.ToString("0000") & " "
                        rigaDaScrivere &= timbrate(numtimbrata).InOut.ToString("0") & " "
                        rigaDaScrivere &= timbrate(numtimbrata).CardID.ToString("0000000000") & " "
                        ' In a custom format "/" stands for the current culture's date separator,
                        ' so the written date depends on the machine's regional settings.
                        rigaDaScrivere &= timbrate(numtimbrata).Data.ToString("dd/MM/yyyy") & " "
                        ' The time comes from ora, which holds it for punches read from a device
                        ' and from a file alike (Data holds only the date after a file import).
                        rigaDaScrivere &= timbrate(numtimbrata).ora.ToString("HH:mm") & " "
                        rigaDaScrivere &= timbrate(numtimbrata).Verifica.ToString("000000")

                        swTXT.WriteLine(rigaDaScrivere)
escid:
                    Next

                    logVisualizza("File compilato correttamente!", MsgBoxStyle.OkOnly, True)
                Catch ex As Exception
                    logVisualizza(String.Format("Errore nell'esportazione.{0}rif.ERRORE: {1}", vbCrLf, ex.Message), MsgBoxStyle.OkOnly, True)
                    r.Errore = True
                    r.Esito = False
                    r.Messaggio = ex.Message
                End Try

                Try
                    logVisualizza("Scrittura file...", MsgBoxStyle.OkOnly, True)
                    ' The explicit Close in its own Try lets a flush error be logged and reported
                    ' separately. End Using then disposes the already closed writer.
                    swTXT.Close()
                    logVisualizza("Scrittura file completata!", MsgBoxStyle.OkOnly, True)
                Catch ex As Exception
                    logVisualizza(String.Format("Errore nella scrittura del file.{0}rif.ERRORE: {1}", vbCrLf, ex.Message), MsgBoxStyle.OkOnly, True)
                    r.Errore = True
                    r.Esito = False
                    r.Messaggio = ex.Message
                End Try
            End Using

            logVisualizza("Creazione file completata!", MsgBoxStyle.OkOnly, True)
        Catch ex As Exception
            logVisualizza(String.Format("Errore nella creazione del file.{0}rif.ERRORE: {1}", vbCrLf, ex.Message), MsgBoxStyle.OkOnly, True)
            r.Errore = True
            r.Esito = False
            r.Messaggio = ex.Message
        End Try

        Return r
    End Function

    ''' <summary>
    ''' Reads delimited lines whose separator comes from opz_CSVChar, with fields in the order
    ''' device, direction, card, name, date, time and verification. Missing trailing fields leave
    ''' the property at its default, so a three-field line gives a punch with only device, direction
    ''' and card set.
    ''' </summary>
    Private Function _presenze_importTXT(OggettoGriglia As GARVAREN.milaBex, FileName As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""

        ' Visualizzo in griglia i dati...
        MenuPrincipale.sbMessaggio.Caption = "Importazione elenco utenti da file di testo"
        Application.DoEvents()

        Try
            ' The list is cleared before the file is opened, so a file that can't be opened leaves
            ' timbrate empty and the error in the result.
            timbrate.Clear()

            Dim Riga As Integer = 0
            Dim arrayCampo As String()
            Using MyReader As StreamReader = New StreamReader(FileName)
                While Not MyReader.EndOfStream
                    ' A line that fails any conversion is dropped silently and reading goes on.
                    ' The line never reaches timbrate, because Add is the last step.
                    Try
                        Dim strLin As String = MyReader.ReadLine
                        Riga += 1

                        Dim CT As New ipsTimbrate

                        arrayCampo = Split(strLin, Dichiarazioni.Programma.Opzioni.opz_CSVChar)

                        If arrayCampo.Length >= 1 Then CT.Dispositivo = Convert.ToInt16(arrayCampo(0))
                        If arrayCampo.Length >= 2 Then CT.InOut = Convert.ToInt16(arrayCampo(1))
                        ' CardID is read as the Integer it is, up to the 10 digits the export writes.
                        If arrayCampo.Length >= 3 Then CT.CardID = Convert.ToInt32(arrayCampo(2))
                        If arrayCampo.Length >= 4 Then CT.Nome = arrayCampo(3)
                        If arrayCampo.Length >= 5 Then CT.Data = Convert.ToDateTime(arrayCampo(4))
                        If arrayCampo.Length >= 6 Then CT.ora = arrayCampo(5)
                        If arrayCampo.Length >= 7 Then CT.Verifica = Convert.ToInt16(arrayCampo(6))

                        timbrate.Add(CT)
                    Catch ex As Exception
                    End Try
                End While

                MyReader.Close()
            End Using
        Catch ex As Exception
            r.Errore = True
            r.Esito = False
            r.Messaggio = ex.Message
        End Try

        ' Fine della visualizzazione...
        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()

        Return r
    End Function

    ''' <summary>
    ''' Reads tab-separated lines. Column 0 is the enroll number, 1 the device, 2 the card, 3 the
    ''' name, 4 the verification, 5 the direction code and 6 the date and time. A line that fails to
    ''' parse is dropped.
    ''' </summary>
    Private Function _presenze_importTXT2(OggettoGriglia As GARVAREN.milaBex, FileName As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""

        ' Visualizzo in griglia i dati...
        MenuPrincipale.sbMessaggio.Caption = "Importazione elenco utenti da file di testo"
        Application.DoEvents()

        Dim X As Integer
        Dim VettCampi As String()
        Dim In_Out As Integer = 0

        timbrate.Clear()

        X = 0

        Dim timb As ipsTimbrate
        Try
            ' A missing file is not an error: the result stays successful and the list stays
            ' empty.
            If File.Exists(FileName) Then
                Dim Dat As DateTime
                Using MyReader As StreamReader = New StreamReader(FileName)

                    While (Not MyReader.EndOfStream)
                        Try
                            Dim linea As String = MyReader.ReadLine()
                            X += 1

                            timb = New ipsTimbrate

                            VettCampi = linea.Split(CChar(vbTab))

                            ' Parsing through Int64 before CInt means a value beyond Integer range
                            ' throws at CInt, and the line is dropped.
                            timb.EnrollNumber = CInt(Convert.ToInt64(VettCampi(0)))
                            timb.Dispositivo = Convert.ToInt16(VettCampi(1))

                            ' Direction codes 0, 2, 1 and 3 become 1, 2, 4 and 5, the codes that
                            ' the template export maps to Verso values. In_Out lives outside the
                            ' loop, so an unlisted code reuses the previous line's direction, or 0
                            ' on the first line.
                            Select Case Convert.ToInt16(VettCampi(5))
                                Case 0
                                    In_Out = 1
                                Case 2
                                    In_Out = 2
                                Case 1
                                    In_Out = 4
                                Case 3
                                    In_Out = 5
                            End Select

                            timb.InOut = In_Out
                            timb.CardID = CInt(VettCampi(2))
                            ' CDate parses with the current culture, so the layout of column 6
                            ' must match the regional settings.
                            Dat = CDate(VettCampi(6))
                            timb.Data = Dat
                            ' Rebuilds ora from the time alone. Hour, minute and second are joined
                            ' as for example "8:5:30" and parsed, so ora keeps no date of its own,
                            ' while Data keeps the full date and time.
                            timb.ora = CDate(Dat.Hour & ":" & Dat.Minute & ":" & Dat.Second)

                            timb.Verifica = Convert.ToInt16(VettCampi(4))
                            timb.Nome = VettCampi(3)

                            timbrate.Add(timb)

                        Catch ex As Exception
                        End Try

                    End While

                    MyReader.Close()
                End Using
            End If
        Catch ex As Exception
            r.Errore = True
            r.Esito = False
            r.Messaggio = ex.Message
        End Try

        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()

        Return r
    End Function

    ''' <summary>
    ''' Same direction mapping as the tab reader, but for space-separated lines of device, direction
    ''' code, card, date, time and verification, with no name. EnrollNumber gets the 1-based line
    ''' count X, which also counts lines that later fail.
    ''' </summary>
    Private Function _presenze_importTXT3(OggettoGriglia As GARVAREN.milaBex, FileName As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""

        ' Visualizzo in griglia i dati...
        MenuPrincipale.sbMessaggio.Caption = "Importazione elenco utenti da file di testo"
        Application.DoEvents()

        Dim X As Integer
        Dim VettCampi As String()
        Dim In_Out As Integer = 0

        timbrate.Clear()

        X = 0

        Dim timb As ipsTimbrate
        Try
            If File.Exists(FileName) Then
                Dim Dat As DateTime
                Using MyReader As StreamReader = New StreamReader(FileName)

                    While (Not MyReader.EndOfStream)
                        Try

                            Dim linea As String = MyReader.ReadLine()
                            X += 1

                            timb = New ipsTimbrate

                            ' Splitting on a single space means that two consecutive spaces
                            ' produce an empty field and shift every later column for that line.
                            VettCampi = linea.Split(CChar(" "))

                            timb.EnrollNumber = CInt(Convert.ToInt64(X))
                            timb.Dispositivo = Convert.ToInt16(VettCampi(0))

                            Select Case Convert.ToInt16(VettCampi(1))
                                Case 0
                                    In_Out = 1
                                Case 2
                                    In_Out = 2
                                Case 1
                                    In_Out = 4
                                Case 3
                                    In_Out = 5
                            End Select

                            timb.InOut = In_Out
                            timb.CardID = CInt(VettCampi(2))
                            ' The split separates date and time, so they are rejoined with a space
                            ' before CDate parses them together.
                            Dat = CDate(VettCampi(3) & " " & VettCampi(4))
                            timb.Data = Dat
                            timb.ora = CDate(Dat.Hour & ":" & Dat.Minute & ":" & Dat.Second)

                            timb.Verifica = Convert.ToInt16(VettCampi(5))

                            timbrate.Add(timb)

                        Catch ex As Exception
                        End Try
                    End While

                    MyReader.Close()
                End Using
            End If

        Catch ex As Exception
            r.Errore = True
            r.Esito = False
            r.Messaggio = ex.Message
        End Try

        ' Fine della visualizzazione...
        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()

        Return r
    End Function

    ''' <summary>
    ''' Reads pipe-separated lines of eight fields: device, enroll number, card, name, direction
    ''' code (stored as it is), date, time and verification. With pulisciTimbrate False, the new
    ''' punches are added after those already in the list.
    ''' </summary>
    Private Function _presenze_importBuffer(FileName As String, Optional pulisciTimbrate As Boolean = True) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""

        If pulisciTimbrate Then
            timbrate.Clear()
        End If

        Try
            If File.Exists(FileName) Then
                Using MyReader As StreamReader = New StreamReader(FileName)
                    ' Do...Loop While reads before testing EndOfStream. On an empty file ReadLine
                    ' returns Nothing and Split throws, so the routine returns an error. Lines
                    ' have no Try of their own: the first bad line ends the read, and the earlier
                    ' punches stay in the list.
                    Do
                        Dim timb As New ipsTimbrate
                        Dim stringaSep As String() = MyReader.ReadLine.Split(CChar("|"))

                        timb.Dispositivo = Convert.ToInt16(stringaSep(0))
                        timb.EnrollNumber = CInt(stringaSep(1))
                        timb.CardID = CInt(stringaSep(2))
                        timb.Nome = stringaSep(3)
                        timb.InOut = Convert.ToInt16(stringaSep(4))

                        timb.Data = _Data_Converti(stringaSep(5))
                        ' Reads the time field by position as HH:mm:ss, so "08:05:30" gives 8, 5
                        ' and 30. It is combined with the day from Data, so ora carries both date
                        ' and time.
                        timb.ora = New Date(timb.Data.Year, timb.Data.Month, timb.Data.Day, CInt(stringaSep(6).Substring(0, 2)), CInt(stringaSep(6).Substring(3, 2)), CInt(stringaSep(6).Substring(6, 2)))
                        timb.Verifica = Convert.ToInt16(stringaSep(7))

                        timbrate.Add(timb)
                    Loop While MyReader.EndOfStream = False

                    MyReader.Close()
                End Using
            End If
        Catch ex As Exception
            r.Errore = True
            r.Esito = False
            r.Messaggio = ex.Message
        End Try

        ' fine della funzione
        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()

        Return r
    End Function


#End Region

End Module
