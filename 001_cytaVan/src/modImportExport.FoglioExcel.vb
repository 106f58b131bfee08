' Moves attendance and user records between Excel workbooks and the module's in-memory lists,
' choosing the data set from the lowercased Name of the milaBex grid passed in.
' _Excel_CaricaFoglio opens an OLE DB connection to the workbook through _Excel_ApriConnessione,
' counts the sheet's rows through ExcelConnection, clears the target list and then fills timbrate
' or the user list column by column. _Excel_ScriviFoglio_New goes the other way with a DevExpress
' Workbook: one sheet per entry of utenti, then each record of timbrate or Riepilogo written to
' the sheet that matches its CardID, plus one shared sheet for cards without a user. Both
' functions report through a RispostaFunzioni whose Errore, Esito and Messaggio are set by a
' failing step instead of throwing, and later steps check Errore before they run.
Imports System.Data.OleDb

Imports FarPoint.Win.Spread.CellType

Imports GARVAREN

Imports DevExpress.Spreadsheet

Partial Module modImportExport

#Region "FUNZIONI PER GESTIRE IL FOGLIO EXCEL"

    ''' <summary>
    ''' Returns a RispostaFunzioni instead of throwing; each stage below runs only while Errore is
    ''' still False, and Messaggio keeps the text of the last exception caught.
    ''' </summary>
    Private Function _Excel_CaricaFoglio(OggettoGriglia As GARVAREN.milaBex, NomeFile As String, NomeFoglio As String) As RispostaFunzioni
        Dim Risposta As RispostaFunzioni
        Risposta = New RispostaFunzioni
        ' Starts as success; only a missing file or a caught exception changes these flags.
        Risposta.Errore = False
        Risposta.Esito = True
        Risposta.Messaggio = ""

        Dim comando As OleDbCommand

        Dim Riga As OleDbDataReader
        Dim Colonne As Integer = 0
        Dim Righe As Integer = 0
        Dim Progressivo As Long = 0

        Dim DataSet As DataSet

        DataSet = New DataSet

        ' Reset first, so a missing file or a failed count leaves _Record_Count at zero.
        _Record_Count = 0
        Righe = 0

        If IO.File.Exists(NomeFile) Then
            'apro la connessione al foglio excel
            Risposta = _Excel_ApriConnessione(NomeFile, "")

            If Not Risposta.Errore Then
                Try
                    'cerco il numero di righe contenute nel foglio
                    comando = New OleDbCommand("SELECT COUNT(*) FROM [" & NomeFoglio & "]", ExcelConnection)
                    Riga = comando.ExecuteReader
                    If Riga.HasRows Then
                        Riga.Read()
                        ' A DBNull count leaves Righe at 0, which later skips the read.
                        If Not IsDBNull(Riga.Item(0)) Then
                            Righe = Riga.Item(0)
                        End If
                    Else
                        Righe = 0
                    End If
                    Riga.Dispose()
                    Riga.Close()
                    comando.Dispose()
                Catch ex As Exception
                    Risposta.Errore = True
                    Risposta.Esito = False
                    Risposta.Messaggio = ex.Message
                End Try
            End If

            If Not Risposta.Errore Then
                Try
                    ' Both sides are lowercased, so the match ignores case; clearing happens
                    ' before any row is read and even when Righe is 0, so importing an empty sheet
                    ' still empties the target list.
                    Select Case OggettoGriglia.Name.ToLower
                        Case "Presenze".ToLower
                            timbrate.Clear()
                        Case "RiepilogoPresenze".ToLower
                        ' RiepilogoPresenze has no handling here or in the read loop, so its rows
                        ' are counted into _Record_Count but not stored.
                        Case "Collaboratori".ToLower
                            _User_ClearList()
                        Case Else
                    End Select
                Catch ex As Exception
                    Risposta.Errore = True
                    Risposta.Esito = False
                    Risposta.Messaggio = ex.Message
                End Try
            End If

            'termino la funzione solo se ci sono delle righe da leggere
            If Not Risposta.Errore AndAlso Righe > 0 Then
                ' _Record_Count takes the COUNT(*) result, not the number of rows actually stored;
                ' a row that throws during conversion is still counted.
                _Record_Count = Righe

                Try
                    comando = New OleDbCommand("SELECT * FROM [" & NomeFoglio & "]", ExcelConnection)
                    Riga = comando.ExecuteReader
                    If Riga.HasRows Then
                        ' Columns are mapped by position, not by header: each field below first
                        ' checks Colonne > c, so a sheet with fewer columns leaves the later
                        ' fields unassigned instead of failing, and a DBNull cell is skipped the
                        ' same way.
                        Colonne = Riga.FieldCount
                        Dim c As Integer = 0
                        Dim value As Object = Nothing

                        While Riga.Read
                            ' This Try is per row: a failing conversion records the error in
                            ' Risposta but the While keeps reading, so later rows are still added
                            ' and the function ends with Errore True.
                            Try
                                Select Case OggettoGriglia.Name.ToLower
                                    Case "Presenze".ToLower
                                        ' The explicit = Nothing resets the variable on every
                                        ' pass; a Dim inside a loop without an initializer would
                                        ' keep the previous row's value.
                                        Dim tim As ipsTimbrate = Nothing
                                        c = 0
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                ' Going through Convert.ToInt64 first accepts
                                                ' numeric cells returned as Double, e.g. 1234.0
                                                ' becomes 1234; CInt then throws OverflowException
                                                ' above Integer.MaxValue, which is caught as a row
                                                ' error.
                                                tim.EnrollNumber = CInt(Convert.ToInt64(Riga.Item(c)))
                                            End If
                                        End If
                                        c = 1
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                tim.Dispositivo = CInt(Riga.Item(c))
                                            End If
                                        End If
                                        c = 2
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                tim.Data = Convert.ToDateTime(Riga.Item(c))
                                            End If
                                        End If
                                        c = 3
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                tim.ora = CDate(Riga.Item(c))
                                            End If
                                        End If
                                        c = 4
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                ' Val reads only the leading numeric part of the
                                                ' cell, so "12abc" gives 12 and "abc" gives 0
                                                ' instead of throwing; CInt then rounds any fraction
                                                ' to the nearest even integer.
                                                tim.CardID = CInt(Val(Riga.Item(c)))
                                            End If
                                        End If
                                        c = 5
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                tim.Nome = CStr(Riga.Item(c))
                                            End If
                                        End If
                                        c = 6
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                tim.Verifica = CInt(Val(Riga.Item(c)))
                                            End If
                                        End If
                                        c = 7
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                tim.InOut = CInt(Val(Riga.Item(c)))
                                            End If
                                        End If
                                        ' The row is appended whether or not every column was
                                        ' present.
                                        timbrate.Add(tim)
                                    Case "RiepilogoPresenze".ToLower

                                    Case "Collaboratori".ToLower
                                        Dim utente As ipsUtenti = Nothing
                                        c = 0
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                utente.EnrollNumber = CInt(Convert.ToInt64(Riga.Item(c)))
                                            End If
                                        End If
                                        c = 1
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                utente.UserName = CStr(Riga.Item(c))
                                            End If
                                        End If
                                        c = 2
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                ' For users CardID is kept as text, while the
                                                ' Presenze branch turns it into an Integer through
                                                ' Val.
                                                utente.CardID = CStr(Riga.Item(c))
                                            End If
                                        End If
                                        c = 3
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                utente.Password = CStr(Riga.Item(c))
                                            End If
                                        End If
                                        c = 4
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                ' Impronta passes through Val and back to text, so a
                                                ' non-numeric cell is stored as "0" and "007" as
                                                ' "7".
                                                utente.Impronta = CStr(Val(Riga.Item(c)))
                                            End If
                                        End If
                                        c = 5
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                utente.Enabled = CInt(Val(Riga.Item(c)))
                                            End If
                                        End If
                                        c = 6
                                        If Colonne > c Then
                                            If Not IsDBNull(Riga.Item(c)) Then
                                                utente.MachinePrivilege = CInt(Val(Riga.Item(c)))
                                            End If
                                        End If
                                        ' Users are added through _utenti_Add, the counterpart of
                                        ' the _User_ClearList call made before the loop, while
                                        ' attendance rows go directly into timbrate.
                                        _utenti_Add(utente, False)
                                    Case Else
                                End Select
                            Catch ex As Exception
                                Risposta.Errore = True
                                Risposta.Esito = False
                                Risposta.Messaggio = ex.Message
                            End Try
                        End While
                    End If
                    ' Reader and command are released after the loop; a row error does not skip
                    ' this, because it was caught inside the loop.
                    Riga.Dispose()
                    Riga.Close()
                    comando.Dispose()
                Catch ex As Exception
                    Risposta.Errore = True
                    Risposta.Esito = False
                    Risposta.Messaggio = ex.Message
                End Try
            End If

            ' The connection is closed only on this path; a close failure sets Errore but leaves
            ' Esito as it was, since the rows are already loaded.
            If Not Risposta.Errore Then
                Try
                    ExcelConnection.Close()
                Catch ex As Exception
                    Risposta.Errore = True
                    Risposta.Messaggio = ex.Message
                End Try
            End If
        Else
            ' A missing file is reported without touching the target lists, which keep their
            ' previous contents.
            Risposta.Errore = True
            Risposta.Esito = False
            Risposta.Messaggio = "File di Excel da importare non trovato!"
        End If

        Return Risposta
    End Function

    ''' <summary>
    ''' Builds the whole workbook in memory and saves it to NomeFile at the end; errors inside the
    ''' inner Try blocks are recorded in Risposta and the save still runs, and only an exception
    ''' outside them skips it.
    ''' </summary>
    Private Function _Excel_ScriviFoglio_New(OggettoGriglia As GARVAREN.milaBex, NomeFile As String) As RispostaFunzioni
        Dim Risposta As RispostaFunzioni

        Try
            Dim book As New Workbook()

            Dim colore As Color = Color.FromArgb(0, 141, 202)

            'variabili di raggruppamento
            Dim Raggruppamento As Integer = 0
            ' Raggruppamento picks the layout: 1 writes eight attendance columns from timbrate, 2
            ' writes five summary columns from Riepilogo, and any other grid name leaves 0, for
            ' which no header or data cells are written.
            Select Case OggettoGriglia.Name.ToLower
                Case "presenze"
                    Raggruppamento = 1
                Case "riepilogopresenze"
                    Raggruppamento = 2
            End Select

            Dim Sostituisci As Boolean = False
            ' One sheet per user, created in utenti order; once the default sheet is removed on
            ' the first pass, sheet k belongs to utenti(k), and the data loop relies on that by
            ' using Utente_TrovaIndex's result directly as a sheet index. With an empty utenti the
            ' default sheet stays at index 0.
            For Each Utente In utenti
                book.Worksheets.Add()
                ' The sheet just added is the last one; its name is built as "(EnrollNumber)
                ' UserName" with each : \ / ? * [ ] turned into _ by Split and Join, e.g. 12 and
                ' "A/B" give "(12) A_B", then trimmed and cut to 31 characters.
                Dim fooSheet As Worksheet = book.Worksheets(book.Worksheets.Count - 1)
                If Sostituisci = False Then
                    'cancello il foglio vuoto
                    book.Worksheets.RemoveAt(0)
                    Sostituisci = True
                End If
                '*** assegno i parametri al foglio excel;
                ' Excel takes at most 31 characters in a sheet name, none of them : \ / ? * [ ]
                fooSheet.Name = Left(String.Join("_", String.Format("({0}) {1}", Utente.EnrollNumber, Utente.UserName).Split(":\/?*[]".ToCharArray)).Trim, 31)
                'formatto le intestazioni
                With fooSheet.Rows(0)
                    .Font.Bold = True
                    .Font.Color = Color.White
                End With
                ' Row 0 is the header and data starts at row 1, which both the free-row search and
                ' the final cleanup assume.
                fooSheet.Rows(0).FillColor = Color.DarkCyan
                Select Case Raggruppamento
                    Case 1
                        fooSheet.Cells(0, 0).Value = "Progressivo"
                        fooSheet.Cells(0, 1).Value = "Dispositivo"
                        fooSheet.Cells(0, 2).Value = "Data"
                        fooSheet.Cells(0, 3).Value = "Ora"
                        fooSheet.Cells(0, 4).Value = "CardID"
                        fooSheet.Cells(0, 5).Value = "Nome"
                        fooSheet.Cells(0, 6).Value = "Verifica"
                        fooSheet.Cells(0, 7).Value = "InOut"
                    Case 2
                        fooSheet.Cells(0, 0).Value = "Data"
                        fooSheet.Cells(0, 1).Value = "CardID"
                        fooSheet.Cells(0, 2).Value = "Nome"
                        fooSheet.Cells(0, 3).Value = "Ore100"
                        fooSheet.Cells(0, 4).Value = "Ore60"
                End Select
                'blocco la prima riga (l'intestazione)
                fooSheet.FreezeRows(0)
            Next Utente

            ' State carried across records: FoglioProgressivo and RigaProgressivo are the sheet
            ' and row being written, UtentePrecedente the CardID of the last written record
            ' (starting at -1 so the first record counts as a change unless its CardID is -1),
            ' FoglioUtenteNonAnagrafico the shared sheet once created, and RigaPrecedente the user
            ' index of the previous record.
            Dim FoglioProgressivo As Integer = 0
            Dim RigaProgressivo As Integer = 0
            Dim FoglioUtenteNonAnagrafico As Integer = -1
            Dim UtentePrecedente As Integer = -1
            Dim RigaPrecedente As Integer = 0
            Dim UtenteLetto As Integer = 0

            ' The upper bound is Count - 1 of the chosen list; an empty list gives -1 and no
            ' passes, while Raggruppamento 0 gives one pass at index 0 that looks up a sheet but
            ' writes no values.
            For RecordCounter As Integer = 0 To If(Raggruppamento = 2, Riepilogo.Count - 1, If(Raggruppamento = 1, timbrate.Count - 1, 0))
                Dim saltaumers As Boolean = False
                saltaumers = If(Raggruppamento = 1, timbrate(RecordCounter).Nascosta, False)
                ' Equivalent to CommandLine Or Not saltaumers: hidden attendance records
                ' (Nascosta) are left out of an interactive export but kept when CommandLine is
                ' set; summary records are never skipped.
                If CommandLine Or (Not CommandLine And Not saltaumers) Then
                    '*** scrivo il foglio della persona;
                    Dim CambioUtente As Boolean = False
                    Try
                        'cerco il foglio associato all'utente
                        UtenteLetto = If(Raggruppamento = 2, Riepilogo(RecordCounter).CardID, If(Raggruppamento = 1, timbrate(RecordCounter).CardID, 0))
                        ' A change is detected only against the record written just before, so
                        ' records need not be grouped by CardID: a card that reappears later
                        ' counts as a change again and its sheet is searched for the first free
                        ' row.
                        If UtentePrecedente = UtenteLetto Then
                            '*** stessa persona della riga precedente; 
                            CambioUtente = False
                        Else
                            '*** è cambiato l'utente rispetto a quello della riga precedente;
                            CambioUtente = True
                            ' The returned index is used as the sheet index; a negative result
                            ' means the card has no user, and the record goes to the shared sheet.
                            FoglioProgressivo = Utente_TrovaIndex(CStr(UtenteLetto))
                            If FoglioProgressivo < 0 Then
                                '*** utente non anagrafico;
                                If FoglioUtenteNonAnagrafico < 0 Then
                                    '*** ho trovato il primo utente non anagrafico e quindi inserisco il foglio;
                                    FoglioUtenteNonAnagrafico = book.Worksheets.Count
                                    'inserisco il foglio
                                    book.Worksheets.Add()
                                    ' Count was read before Add, so this is the sheet just
                                    ' appended after every user sheet and it cannot share an index
                                    ' with any utenti entry; it is created only for the first card
                                    ' without a user and reused by all later ones.
                                    Dim fooSheet As Worksheet = book.Worksheets(FoglioUtenteNonAnagrafico)
                                    '*** assegno i parametri al foglio excel;
                                    fooSheet.Name = "Utenti non anagrafati"
                                    'formatto le intestazioni
                                    With fooSheet.Rows(0)
                                        .Font.Bold = True
                                        .Font.Color = Color.White
                                    End With
                                    fooSheet.Rows(0).FillColor = Color.DarkCyan
                                    ' Same header layout as the per-user sheets, so both kinds of
                                    ' sheet read alike and pass the same cleanup test.
                                    Select Case Raggruppamento
                                        Case 1
                                            fooSheet.Cells(0, 0).Value = "Progressivo"
                                            fooSheet.Cells(0, 1).Value = "Dispositivo"
                                            fooSheet.Cells(0, 2).Value = "Data"
                                            fooSheet.Cells(0, 3).Value = "Ora"
                                            fooSheet.Cells(0, 4).Value = "CardID"
                                            fooSheet.Cells(0, 5).Value = "Nome"
                                            fooSheet.Cells(0, 6).Value = "Verifica"
                                            fooSheet.Cells(0, 7).Value = "InOut"
                                        Case 2
                                            fooSheet.Cells(0, 0).Value = "Data"
                                            fooSheet.Cells(0, 1).Value = "CardID"
                                            fooSheet.Cells(0, 2).Value = "Nome"
                                            fooSheet.Cells(0, 3).Value = "Ore100"
                                            fooSheet.Cells(0, 4).Value = "Ore60"
                                    End Select
                                    'blocco la prima riga (l'intestazione)
                                    fooSheet.FreezeRows(0)
                                End If
                                FoglioProgressivo = FoglioUtenteNonAnagrafico
                            End If
                        End If
                    Catch ex As Exception
                        ' If the lookup throws, FoglioProgressivo keeps the sheet of the previous
                        ' record and the record is written there.
                        Risposta.Errore = True
                        Risposta.Messaggio = ex.Message
                    End Try
                    Try
                        If CambioUtente Then
                            'cerco la riga da cui scrivere i valori
                            For i As Integer = 1 To 999999
                                ' Scans column 0 from row 1 for the first empty cell, e.g. a sheet
                                ' with data in rows 1 to 3 gives RigaProgressivo 4; this lets a
                                ' card's records resume below its earlier ones after another
                                ' card's records came in between.
                                If book.Worksheets(FoglioProgressivo).Cells(i, 0).Value.ToString = "" Then
                                    RigaProgressivo = i
                                    Exit For
                                End If
                            Next
                        Else
                            ' Same card as before: the next row follows directly, without
                            ' scanning.
                            RigaProgressivo = RigaProgressivo + 1
                        End If
                    Catch ex As Exception
                        Risposta.Errore = True
                        Risposta.Messaggio = ex.Message
                    End Try

                    'inserisco i valori del record corrente
                    Try
                        Dim IndexUtente As Integer = 0
                        Select Case Raggruppamento
                            Case 1
                                '*** cerco l'utente; se è cambiato allora lo cerco;
                                IndexUtente = If(UtentePrecedente <> UtenteLetto, Utente_TrovaIndex(CStr(timbrate(RecordCounter).CardID)), RigaPrecedente)
                                ' Values are written as formatted text: RecordCounter 42 becomes
                                ' "000042", Dispositivo 7 "0007", the date dd/MM/yyyy and the time
                                ' HH:mm:ss; column 0 holds the record's position in timbrate, not
                                ' its EnrollNumber.
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 0).Value = RecordCounter.ToString("000000")
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 1).Value = timbrate(RecordCounter).Dispositivo.ToString("0000")
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 2).Value = timbrate(RecordCounter).Data.ToString("dd/MM/yyyy")
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 3).Value = timbrate(RecordCounter).ora.ToString("HH:mm:ss")
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 4).Value = timbrate(RecordCounter).CardID.ToString("0000")
                                ' The registered UserName is used when the index points into
                                ' utenti; for a card without a user (negative index) the name
                                ' stored on the record is written instead.
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 5).Value = If(IndexUtente >= 0 AndAlso IndexUtente < utenti.Count, utenti(IndexUtente).UserName, timbrate(RecordCounter).Nome)
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 6).Value = timbrate(RecordCounter).Verifica.ToString("0")
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 7).Value = timbrate(RecordCounter).InOut.ToString("0")
                            Case 2
                                '*** cerco l'utente; se è cambiato allora lo cerco;
                                IndexUtente = If(UtentePrecedente <> UtenteLetto, Utente_TrovaIndex(CStr(Riepilogo(RecordCounter).CardID)), RigaPrecedente)
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 0).Value = Riepilogo(RecordCounter).Data.ToString("dd/MM/yyyy")
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 1).Value = Riepilogo(RecordCounter).CardID.ToString("0000")
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 2).Value = If(IndexUtente >= 0 AndAlso IndexUtente < utenti.Count, utenti(IndexUtente).UserName, Riepilogo(RecordCounter).Nome)
                                ' Ore100 and Ore60 are written as they are, not turned into
                                ' formatted text like the other columns.
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 3).Value = Riepilogo(RecordCounter).Ore100
                                book.Worksheets(FoglioProgressivo).Cells(RigaProgressivo, 4).Value = Riepilogo(RecordCounter).Ore60
                        End Select
                        RigaPrecedente = IndexUtente
                    Catch ex As Exception
                        Risposta.Errore = True
                        Risposta.Messaggio = ex.Message
                    End Try
                    ' Updated for every written record, and compared with the next one's CardID.
                    UtentePrecedente = If(Raggruppamento = 2, Riepilogo(RecordCounter).CardID, If(Raggruppamento = 1, timbrate(RecordCounter).CardID, 0))
                End If
            Next

            'rimuovo i fogli vuoti
            Try
                'ridimensiono le colonne
                Dim RigaVerificata As Integer = 0
                ' Indices of sheets to drop are collected first and removed afterwards, because
                ' removing from book.Worksheets inside the For Each would change the collection
                ' being enumerated.
                Dim Indici As New List(Of Integer)
                For Each foglio As Worksheet In book.Worksheets
                    ' A sheet counts as empty when row 1, column 0 has no value; both layouts
                    ' always fill column 0 on a data row, so this catches user sheets that
                    ' received no record.
                    If foglio.Cells(1, 0).Value.ToString = "" Then
                        'la prima cella della riga di dati è vuota; allora è un foglio per nessuna persona e verrà tolto
                        Indici.Add(RigaVerificata)
                    Else
                        'cerco i foglio in cui occorre ridimensionare le colonne
                        For index As Integer = 0 To If(Raggruppamento = 2, 4, If(Raggruppamento = 1, 7, 0))
                            foglio.Columns(index).AutoFit()
                        Next
                    End If
                    RigaVerificata = RigaVerificata + 1
                Next
                'svuoto i fogli vuoti
                For i As Integer = Indici.Count - 1 To 0 Step -1
                    book.Worksheets.RemoveAt(Indici.Item(i))
                Next
            Catch ex As Exception
                Risposta.Errore = True
                Risposta.Messaggio = ex.Message
            End Try
            ' The book is saved even if an inner block recorded an error, so an export with some
            ' failed records is still written.
            book.SaveDocument(NomeFile)
            ' Esito is set once the save returns; Errore may already be True from an inner block,
            ' so callers need to read both flags.
            Risposta.Esito = True
        Catch ex As Exception
            Risposta.Errore = True
            Risposta.Messaggio = ex.Message
        End Try

        Return Risposta
    End Function

#End Region

End Module
