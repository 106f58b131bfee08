' Reads attendance punches from the configured terminals into the shared timbrate list, shows them
' in a grid, and turns them into hour totals. Each read entry point clears timbrate and connects
' to one device or to every device in Programma.Dispositivi. It calls _ReadRecords when the
' connect succeeds, then disconnects through fnCommHandleIndex; the batch variants also parse a
' packed date-range string. _presenze_CaricaGriglia writes the punches to the grid, fills in
' missing names from utenti, hides rows outside FiltroUtente and feeds every punch into
' RiepilogoOrari, while _Presenze_GeneraElenco rebuilds RiepilogoOrari with the filter applied.
' _RiepilogoPresenze_Calcola then pairs the sorted times of each RiepilogoOrari entry into worked
' seconds, fills Riepilogo and loads the summary grid, so RiepilogoOrari must be built first. Most
' failures are swallowed by empty Catch blocks.
Imports IPS.ipsGriglia

Module modRegistrazioni

    ''' <summary>
    ''' Column count of the punch grid; _presenze_ConfiguraGriglia gives titles to columns 1 to 8
    ''' and hides column 9.
    ''' </summary>
    Public Const Griglia_PresenzeCols As Integer = 9
    ''' <summary>
    ''' Empties timbrate; every read entry point calls it before contacting devices, so each read
    ''' starts from an empty list.
    ''' </summary>
    Private Sub _ClearRecords()

        timbrate.Clear()

    End Sub

    ''' <summary>
    ''' Turns each RiepilogoOrari entry into one Riepilogo row of worked time. The entry's times are
    ''' sorted and taken in pairs, and each pair adds its gap in seconds. Example: 08:00, 12:00,
    ''' 13:00, 17:00 give 14400 + 14400 = 28800 seconds, so Ore100 is 8. Without 17:00 the result is
    ''' 14400 seconds and Errore is True. RiepilogoOrari must already be filled by
    ''' _presenze_CaricaGriglia or _Presenze_GeneraElenco.
    ''' </summary>
    Public Sub _RiepilogoPresenze_Calcola()
        Dim ShowProgressBar As Boolean = False

        MenuPrincipale.sbMessaggio.Caption = "Calcolo riepilogo orari rilevati"
        Application.DoEvents()

        ' Riepilogo is rebuilt from scratch on each call; rows are only appended below.
        Riepilogo.Clear()

        Dim i As Integer = 0
        Dim Adesso As Date
        Dim Fra As Date
        Dim Seconds As Integer
        Dim Hours As Double
        Dim Misc As Integer
        Dim ErroreTimbratura As Boolean = False
        Dim NewRow As ipsRiepilogo = Nothing
        Dim Gauge_Counter As Integer = 0
        ' Progress-bar setup has its own Try, so a failure there does not stop the calculation.
        Try
            MenuPrincipale.ProgressBar_Visible = True
            MenuPrincipale.ProgressBar_Value = 0
            MenuPrincipale.ProgressBar_Min = 0
            MenuPrincipale.ProgressBar_Max = RiepilogoOrari.Count
        Catch EX As Exception

        End Try

        ' Entries are sorted first, so Riepilogo rows follow the entries' own ordering.
        RiepilogoOrari.Sort()
        ' Any exception inside the loop ends it silently, leaving the rows added so far in
        ' Riepilogo; the grid is still loaded afterwards.
        Try
            For Each R As ipsOrari In RiepilogoOrari

                Gauge_Counter += 1
                MenuPrincipale.ProgressBar_Value = Gauge_Counter

                ' Per-entry state is reset here because these variables are declared once, outside
                ' the loop.
                ErroreTimbratura = False
                Seconds = 0
                ' Sorting makes indexes 0/1, 2/3 and so on form consecutive pairs, whatever order
                ' the times were added in.
                R.Ora.Sort()
                Dim MaxRows As Double = Int(R.Ora.Count / 2)
                Dim FraSavepoint As Double = R.Ora.Count / 2
                For i = 0 To R.Ora.Count - 1 Step 2
                    Adesso = R.Ora.Item(i)
                    ' With an odd count, the last index has no partner; it adds no seconds and
                    ' only flags the entry.
                    If i + 1 >= R.Ora.Count Then
                        ErroreTimbratura = True
                    Else
                        Fra = R.Ora.Item(i + 1)

                        Seconds += DateDiff(DateInterval.Second, Adesso, Fra)

                    End If
                Next

                ' Se risulta che un ingresso ha la stessa ora dell'uscita che lo segue perchè avvenuta
                ' dopo pochi secondi dall'ingresso, allora si può presentare il caso che i secondi risultano negativi
                ' e dato che questo non è possibile, se è nagativo,lo trasformiamo in positivo.
                If Seconds < 0 Then
                    Seconds = Seconds * -1
                End If

                NewRow.CardID = R.CardID
                NewRow.Data = R.Data

                ' A blank name is looked up in utenti by CardID. If utenti is empty or the lookup
                ' throws, the entry's own name is kept.
                Try
                    If R.Nome.Length = 0 Then
                        If utenti.Count > 0 Then
                            NewRow.Nome = utenti.Item(Utenti_TrovaCodice(R.CardID)).UserName
                        Else
                            NewRow.Nome = R.Nome
                        End If

                    Else
                        NewRow.Nome = R.Nome
                    End If
                Catch ex As Exception
                    NewRow.Nome = R.Nome
                End Try

                NewRow.Errore = ErroreTimbratura

                ' Decimal hours rounded to two places; for example, 27000 seconds give 7.5.
                Hours = Math.Round(Seconds / 3600, 2)
                NewRow.Ore100 = Hours

                ' Ore60 is hours plus minutes written as hundredths. For 30600 seconds, Ore100 =
                ' 8.5, Misc = 30600 / 60 = 510, 510 \ 60 = 8 and 510 Mod 60 = 30, so Ore60 = 8.30.
                ' Misc is an Integer, so the total seconds are rounded to a whole minute when
                ' assigned.
                Misc = Seconds / 60
                NewRow.Ore60 = (Misc \ 60) + ((Misc Mod 60) / 100)

                Riepilogo.Add(NewRow)

            Next
        Catch ex As Exception

        End Try
        Try
            MenuPrincipale.sbMessaggio.Caption = ""
            Application.DoEvents()
            MenuPrincipale.ProgressBar_Visible = False

            ' The summary grid is filled from Riepilogo inside the cleanup Try, so a grid failure
            ' is swallowed too.
            _riepilogo_CaricaGriglia(MenuPrincipale.RiepilogoPresenze)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds RiepilogoOrari from timbrate, keeping only the punches of the user chosen by
    ''' FiltroUtente, an index into utenti, or -1 for all. Riepilogo is cleared too, so
    ''' _RiepilogoPresenze_Calcola must run again before the summary is current.
    ''' </summary>
    Public Sub _Presenze_GeneraElenco()

        MenuPrincipale.sbMessaggio.Caption = "Elaborazione elenco timbrate"
        Application.DoEvents()

        Dim unaTimbrata As New ipsTimbrate
        Dim unaTimbrata_Nome As String
        Riepilogo.Clear()
        RiepilogoOrari.Clear()

        Try
            MenuPrincipale.ProgressBar_Visible = True
            MenuPrincipale.ProgressBar_Value = 0
            MenuPrincipale.ProgressBar_Min = 0
            ' The maximum comes from the punch grid's data row count, not from timbrate.
            MenuPrincipale.ProgressBar_Max = MenuPrincipale.Presenze.DataRowCnt()
        Catch EX As Exception

        End Try

        Try
            For Each unaTimbrata In timbrate
                unaTimbrata_Nome = ""
                If FiltroUtente >= 0 Then
                    ' The user name is trimmed, uppercased and cut to its first 10 characters. A
                    ' punch matches when its name, cut the same way, equals that prefix. FiltroUtente
                    ' -1 keeps every punch.
                    unaTimbrata_Nome = utenti.Item(FiltroUtente).UserName.Trim.ToUpper
                    If unaTimbrata_Nome.Length > 10 Then
                        unaTimbrata_Nome = unaTimbrata_Nome.Substring(0, 10)
                    End If
                End If

                ' Left returns the whole string when it is shorter than 10 characters, so short
                ' names are compared in full.
                If FiltroUtente = -1 OrElse unaTimbrata_Nome = Left(unaTimbrata.Nome.Trim.ToUpper, 10) Then
                    _RiepilogoOrari_Add(unaTimbrata.Data, unaTimbrata.CardID, unaTimbrata.ora, unaTimbrata.Nome)
                End If
            Next
        Catch ex As Exception

        End Try
        Try
            MenuPrincipale.sbMessaggio.Caption = ""
            Application.DoEvents()
            MenuPrincipale.ProgressBar_Visible = False
        Catch EX As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Clears timbrate and reads punches from one device or from all of them. selezione -1 walks
    ''' every entry of Programma.Dispositivi; any other value is used as a list index, not as a
    ''' device number. _ReadRecords gets False as its first argument, unlike presenze_LeggiNuove,
    ''' and filtro, da and a are passed straight through.
    ''' </summary>
    Public Sub presenze_LeggiTutte(selezione, filtro, da, a)

        MenuPrincipale.sbMessaggio.Caption = "Importazione Timbrate dal dispositivo"
        Application.DoEvents()

        _ClearRecords()
        Try
            If selezione = -1 Then
                Dim unDispositivo As ipsDevice
                Dim i As Integer
                Dim ipAddress As String
                ' An exception on any device leaves the loop and skips the remaining devices
                ' without a message.
                For i = 0 To Programma.Dispositivi.Count - 1
                    unDispositivo = Programma.Dispositivi.Item(i)
                    ipAddress = ""
                    ipAddress = FormattaIp(unDispositivo.IndirizzoIP)
                    ' Only a return value of 0 leads to reading this device; any other value skips
                    ' it silently.
                    If _Device_Connect(unDispositivo.TipoConnessione, unDispositivo.NumeroDispositivo, unDispositivo.Licenza, 0, 0, 5000, ipAddress, unDispositivo.Porta, 0, 0, unDispositivo.Matricola) = 0 Then
                        _ReadRecords(False, False, unDispositivo.NumeroDispositivo, filtro, da, a)
                    End If
                    ' Disconnect runs whether or not the connect succeeded.
                    _Device_Disconnect(fnCommHandleIndex)
                Next

            Else
                Dim unDispositivo As ipsDevice = Programma.Dispositivi.Item(selezione)
                Dim ipAddress As String
                ipAddress = ""
                ipAddress = FormattaIp(unDispositivo.IndirizzoIP)
                If _Device_Connect(unDispositivo.TipoConnessione, unDispositivo.NumeroDispositivo, unDispositivo.Licenza, 0, 0, 5000, ipAddress, unDispositivo.Porta, 0, 0, unDispositivo.Matricola) = 0 Then
                    _ReadRecords(False, False, unDispositivo.NumeroDispositivo, filtro, da, a)
                End If
                _Device_Disconnect(fnCommHandleIndex)

            End If
        Catch ex As Exception

        End Try

        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Same flow as presenze_LeggiTutte, except that _ReadRecords receives True as its first
    ''' argument.
    ''' </summary>
    Public Sub presenze_LeggiNuove(selezione, filtro, da, a)

        MenuPrincipale.sbMessaggio.Caption = "Importazione nuove timbrate dal dispositivo"
        Application.DoEvents()

        _ClearRecords()
        Try
            If selezione = -1 Then
                Dim unDispositivo As ipsDevice
                Dim i As Integer
                Dim ipAddress As String
                For i = 0 To Programma.Dispositivi.Count - 1
                    unDispositivo = Programma.Dispositivi.Item(i)
                    ipAddress = ""
                    ipAddress = FormattaIp(unDispositivo.IndirizzoIP)
                    If _Device_Connect(unDispositivo.TipoConnessione, unDispositivo.NumeroDispositivo, unDispositivo.Licenza, 0, 0, 5000, ipAddress, unDispositivo.Porta, 0, 0, unDispositivo.Matricola) = 0 Then
                        _ReadRecords(True, False, unDispositivo.NumeroDispositivo, filtro, da, a)
                    End If
                    _Device_Disconnect(fnCommHandleIndex)
                Next

            Else
                Dim unDispositivo As ipsDevice = Programma.Dispositivi.Item(selezione)
                Dim ipAddress As String
                ipAddress = ""
                ipAddress = FormattaIp(unDispositivo.IndirizzoIP)
                If _Device_Connect(unDispositivo.TipoConnessione, unDispositivo.NumeroDispositivo, unDispositivo.Licenza, 0, 0, 5000, ipAddress, unDispositivo.Porta, 0, 0, unDispositivo.Matricola) = 0 Then
                    _ReadRecords(True, False, unDispositivo.NumeroDispositivo, filtro, da, a)
                End If
                _Device_Disconnect(fnCommHandleIndex)

            End If
        Catch ex As Exception

        End Try

        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Batch read that reports each step through logVisualizza. Here, a selezione other than -1 is
    ''' matched against NumeroDispositivo, and only the first matching device is read. When no
    ''' device matches, nothing is read, but the completion message is still logged. _SoloNuove is
    ''' passed to _ReadRecords as its first argument.
    ''' </summary>
    Public Sub presenze_LeggiTutteBat(selezione As String, tFiltro As String, _SoloNuove As Boolean)

        Dim unDispositivo As ipsDevice

        Dim Dispositivi As New List(Of ipsDevice)
        Dim ipAddress As String
        Dim i As Integer

        Dim filtroAttivo As Integer
        Dim da As String
        Dim a As String

        ' tFiltro holds two 8-character groups, and each is cut into 2, 2 and 4 characters joined
        ' with slashes. For example, "1122333344556666" gives da "11/22/3333" and a "44/55/6666",
        ' with filtroAttivo 1. An empty tFiltro turns the filter off with empty bounds.
        If Len(tFiltro) > 0 Then
            filtroAttivo = 1
            da = Mid(tFiltro, 1, 8)
            da = Mid(tFiltro, 1, 2) & "/" & Mid(tFiltro, 3, 2) & "/" & Mid(tFiltro, 5, 4)
            a = Mid(tFiltro, 9, 16)
            a = Mid(tFiltro, 9, 2) & "/" & Mid(tFiltro, 11, 2) & "/" & Mid(tFiltro, 13, 4)

        Else
            filtroAttivo = 0
            da = ""
            a = ""

        End If

        _ClearRecords()

        Try
            logVisualizza(String.Format("Lettura presenze {0}...", If(_SoloNuove, "nuove", "completa")), MsgBoxStyle.OkOnly, True)

            ' selezione is a String, so comparing it with -1 converts it to a number; a
            ' non-numeric value throws and ends up in the Catch below.
            If selezione = -1 Then

                ' Matching devices are copied into a local list, so one read loop serves both
                ' cases.
                For Each unDispositivo In Programma.Dispositivi
                    Dispositivi.Add(unDispositivo)
                Next
                logVisualizza("Dispositivo" & vbCrLf & "Tutti", MsgBoxStyle.OkOnly, True)

            Else
                For Each unDispositivo In Programma.Dispositivi
                    If unDispositivo.NumeroDispositivo = selezione Then
                        Dispositivi.Add(unDispositivo)
                        Exit For
                    End If
                Next
                logVisualizza("Dispositivo" & vbCrLf & selezione, MsgBoxStyle.OkOnly, True)
            End If

            For Each unDispositivo In Dispositivi

                logVisualizza("Inizio lettura presenze" & vbCrLf &
                              "Dispositivo: " & unDispositivo.NumeroDispositivo, MsgBoxStyle.OkOnly, True)

                ipAddress = ""
                ipAddress = FormattaIp(unDispositivo.IndirizzoIP)
                logVisualizza("Connessione dispositivo", MsgBoxStyle.OkOnly, True)
                If _Device_Connect(unDispositivo.TipoConnessione, unDispositivo.NumeroDispositivo, unDispositivo.Licenza, 0, 0, 5000, ipAddress, unDispositivo.Porta, 0, 0, unDispositivo.Matricola) = 0 Then
                    logVisualizza("Dispositivo connesso", MsgBoxStyle.OkOnly, True)

                    _ReadRecords(_SoloNuove, False, unDispositivo.NumeroDispositivo, filtroAttivo, da, a)
                End If
                logVisualizza("Disconnessione dispositivo", MsgBoxStyle.OkOnly, True)
                _Device_Disconnect(fnCommHandleIndex)
                logVisualizza("Dispositivo disconnesso", MsgBoxStyle.OkOnly, True)

                logVisualizza("Lettura parziale completata" & vbCrLf &
                              "Dispositivo: " & unDispositivo.NumeroDispositivo, MsgBoxStyle.OkOnly, True)
            Next

            logVisualizza("Lettura completata!", MsgBoxStyle.OkOnly, True)

        Catch ex As Exception
            ' Any exception stops the remaining devices and is reported only by its message.
            logVisualizza(ex.Message, MsgBoxStyle.OkOnly, True)
        End Try

    End Sub

    ''' <summary>
    ''' Batch read without logging that always passes True to _ReadRecords. The filter string is
    ''' parsed as in presenze_LeggiTutteBat, and a parsing exception just turns the filter off.
    ''' Here, selezione -1 reads every device, and any other value is a list index, as in
    ''' presenze_LeggiNuove.
    ''' </summary>
    Public Sub presenze_LeggiNuoveBat(selezione, tFiltro)

        Dim unDispositivo As ipsDevice

        Dim i As Integer
        Dim ipAddress As String
        Dim filtroAttivo As Integer
        Dim da As String
        Dim a As String
        Try
            If Len(tFiltro) > 0 Then
                filtroAttivo = 1
                da = Mid(tFiltro, 1, 8)
                da = Mid(tFiltro, 1, 2) & "/" & Mid(tFiltro, 3, 2) & "/" & Mid(tFiltro, 5, 4)
                a = Mid(tFiltro, 9, 16)
                a = Mid(tFiltro, 9, 2) & "/" & Mid(tFiltro, 11, 2) & "/" & Mid(tFiltro, 13, 4)

            Else
                filtroAttivo = 0
                da = ""
                a = ""

            End If
        Catch ex As Exception
            filtroAttivo = 0
            da = ""
            a = ""

        End Try

        _ClearRecords()
        Try
            If selezione = -1 Then
                For i = 0 To Programma.Dispositivi.Count - 1
                    unDispositivo = Programma.Dispositivi.Item(i)
                    ipAddress = ""
                    ipAddress = FormattaIp(unDispositivo.IndirizzoIP)
                    If _Device_Connect(unDispositivo.TipoConnessione, unDispositivo.NumeroDispositivo, unDispositivo.Licenza, 0, 0, 5000, ipAddress, unDispositivo.Porta, 0, 0, unDispositivo.Matricola) = 0 Then
                        _ReadRecords(True, False, unDispositivo.NumeroDispositivo, filtroAttivo, da, a)
                    End If
                    _Device_Disconnect(fnCommHandleIndex)
                Next

            Else
                unDispositivo = Programma.Dispositivi.Item(selezione)
                ipAddress = ""
                ipAddress = FormattaIp(unDispositivo.IndirizzoIP)
                If _Device_Connect(unDispositivo.TipoConnessione, unDispositivo.NumeroDispositivo, unDispositivo.Licenza, 0, 0, 5000, ipAddress, unDispositivo.Porta, 0, 0, unDispositivo.Matricola) = 0 Then
                    _ReadRecords(True, False, unDispositivo.NumeroDispositivo, filtroAttivo, da, a)
                End If
                _Device_Disconnect(fnCommHandleIndex)

            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Fills the given grid from timbrate by delegating to _presenze_CaricaGriglia.
    ''' </summary>
    Public Sub _presenze_CaricaElenco(OggettoGriglia As GARVAREN.milaBex)

        _presenze_CaricaGriglia(OggettoGriglia)

    End Sub

    ''' <summary>
    ''' Sets up the punch grid: nine columns, no rows, titles for columns 1 to 8, columns 6 to 8
    ''' shown and column 9 hidden. The saved column widths are loaded in a separate Try, so a header
    ''' failure still lets ColumnWidth_Load run.
    ''' </summary>
    Public Sub _presenze_ConfiguraGriglia(OggettoGriglia As GARVAREN.milaBex)

        Try
            OggettoGriglia.MaxCols = Griglia_PresenzeCols
            OggettoGriglia.MaxRows = 0

            OggettoGriglia.ColHeader_SetText(1, "Numero")
            OggettoGriglia.ColHeader_SetText(2, "Dispositivo")
            OggettoGriglia.ColHeader_SetText(3, "Data")
            OggettoGriglia.ColHeader_SetText(4, "Ora")
            OggettoGriglia.ColHeader_SetText(5, "ID")
            OggettoGriglia.ColHeader_SetText(6, "Collaboratore")
            OggettoGriglia.ColHeader_SetText(7, "Tipo rilevazione")
            OggettoGriglia.ColHeader_SetText(8, "Ingresso/Uscita")
            OggettoGriglia.Tag = "1"

            OggettoGriglia.colHidden(6) = False
            OggettoGriglia.colHidden(7) = False
            OggettoGriglia.colHidden(8) = False
            OggettoGriglia.colHidden(9) = True

        Catch ex As Exception

        End Try

        Try
            OggettoGriglia.ColumnWidth_Load()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the punch grid with one row per timbrate item. Along the way it rebuilds
    ''' RiepilogoOrari from every punch, fills missing names into the punches and marks each punch
    ''' hidden or shown according to FiltroUtente. Riepilogo is cleared, so the summary must be
    ''' recalculated afterwards with _RiepilogoPresenze_Calcola.
    ''' </summary>
    Public Sub _presenze_CaricaGriglia(OggettoGriglia As GARVAREN.milaBex)

        Dim unaTimbrata As ipsTimbrate
        Dim i As Integer = 0
        Dim Riga As Integer = -1
        Dim verifica As String
        Dim InOut As String = ""
        Dim cmbCell As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim txtCell As FarPoint.Win.Spread.CellType.TextCellType
        Dim Codice As Integer

        MenuPrincipale.sbMessaggio.Caption = "Caricamento elenco timbrate"
        Application.DoEvents()

        ' Setting the row count to 0 first empties the old rows before resizing to the new count.
        OggettoGriglia.MaxRows = 0

        OggettoGriglia.MaxRows = timbrate.Count

        RiepilogoOrari.Clear()
        Riepilogo.Clear()

        ' An exception on any punch stops the loop, leaving the rest of the grid rows empty.
        Try
            MenuPrincipale.ProgressBar_Visible = True
            MenuPrincipale.ProgressBar_Value = 0
            MenuPrincipale.ProgressBar_Min = 0
            MenuPrincipale.ProgressBar_Max = timbrate.Count

            For i = 0 To timbrate.Count - 1
                unaTimbrata = timbrate.Item(i)

                MenuPrincipale.ProgressBar_Value = i

                ' Riga counts from 0. SetText and rowHidden are passed Riga + 1, while
                ' ActiveSheet.Cells takes Riga directly because FarPoint cell indexes start at 0.
                Riga += 1

                ' Each row gets a new text cell type, uppercase ASCII and at most 8 characters, on
                ' sheet column index 3.
                txtCell = New FarPoint.Win.Spread.CellType.TextCellType
                txtCell.CharacterCasing = CharacterCasing.Upper
                txtCell.CharacterSet = FarPoint.Win.Spread.CellType.CharacterSet.Ascii
                txtCell.MaxLength = 8
                txtCell.Multiline = True

                OggettoGriglia.ActiveSheet.Cells(Riga, 3).CellType = txtCell

                ' Values are zero-padded: EnrollNumber 42 shows as "00042" and device 7 as "0007".
                OggettoGriglia.SetText(1, Riga + 1, unaTimbrata.EnrollNumber.ToString("00000"))
                OggettoGriglia.SetText(2, Riga + 1, unaTimbrata.Dispositivo.ToString("0000"))
                OggettoGriglia.SetText(3, Riga + 1, Data_Formatta(unaTimbrata.Data.ToString("d")))
                OggettoGriglia.SetText(4, Riga + 1, Ora_Formatta(unaTimbrata.ora))
                OggettoGriglia.SetText(5, Riga + 1, unaTimbrata.CardID.ToString)

                Try
                    ' A missing name is filled from utenti by CardID and stored in the punch, so
                    ' later steps see it. When no user matches (a code below 0), the name becomes
                    ' an empty string rather than Nothing.
                    If unaTimbrata.Nome Is Nothing OrElse unaTimbrata.Nome.Length = 0 Then

                        Codice = Utenti_TrovaCodice(unaTimbrata.CardID)
                        If Codice >= 0 Then
                            unaTimbrata.Nome = utenti.Item(Codice).UserName
                        Else
                            unaTimbrata.Nome = ""
                        End If

                        OggettoGriglia.SetText(6, Riga + 1, unaTimbrata.Nome)
                    Else
                        ' When the punch already has a name, the grid shows the user list's name
                        ' for the CardID instead, or the punch's own name if the CardID is not found.
                        Dim CodiceUtente As Integer
                        CodiceUtente = Utenti_TrovaCodice(unaTimbrata.CardID)
                        OggettoGriglia.SetText(6, Riga + 1, If(CodiceUtente >= 0, utenti.Item(CodiceUtente).UserName, unaTimbrata.Nome))
                    End If
                Catch ex As Exception

                End Try

                ' Verification codes 33, 34 and 35 get labels; any other code is shown as its
                ' number.
                verifica = unaTimbrata.Verifica.ToString
                Select Case verifica
                    Case "33" : verifica = "Impronta"
                    Case "34" : verifica = "Password"
                    Case "35" : verifica = "Badge"
                End Select
                OggettoGriglia.SetText(7, Riga + 1, verifica)


                ' A code outside 1–5 shows "".
                Select Case unaTimbrata.InOut
                    Case 1 : InOut = "INGRESSO 1"
                    Case 2 : InOut = "INGRESSO 2"
                    Case 3 : InOut = "-----"
                    Case 4 : InOut = "USCITA 1"
                    Case 5 : InOut = "USCITA 2"
                    Case Else : InOut = ""
                End Select

                OggettoGriglia.SetText(8, Riga + 1, InOut)


                ' Every punch goes into RiepilogoOrari, including ones hidden by the filter below,
                ' unlike in _Presenze_GeneraElenco.
                _RiepilogoOrari_Add(unaTimbrata.Data, unaTimbrata.CardID, unaTimbrata.ora, unaTimbrata.Nome)

                ' The comparison uses the full trimmed uppercase names, without the 10-character
                ' cut of _Presenze_GeneraElenco. So a punch whose name differs only after the
                ' tenth character is kept there but hidden here.
                If FiltroUtente = -1 OrElse utenti.Item(FiltroUtente).UserName.Trim.ToUpper = unaTimbrata.Nome.Trim.ToUpper Then
                    OggettoGriglia.rowHidden(Riga + 1) = False
                    unaTimbrata.Nascosta = False
                Else
                    OggettoGriglia.rowHidden(Riga + 1) = True
                    unaTimbrata.Nascosta = True
                End If
                ' Writes the punch, with its filled name and Nascosta flag, back into timbrate at
                ' the same index.
                timbrate.Item(i) = unaTimbrata

            Next
            ' The punch-count statistic is taken from the grid's data rows, not from timbrate.
            Programma.ipsStat.NumeroTimbrate = OggettoGriglia.DataRowCnt

        Catch ex As Exception

        End Try
        ' This runs even when the loop failed, because errors inside the loop are swallowed above.
        GaugePresenze_Aggiorna()

        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()

        MenuPrincipale.ProgressBar_Visible = False


    End Sub

End Module
