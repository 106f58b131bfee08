' Moves the hour summary and the user list between the program's in-memory collections and CSV,
' XML and XLS files or the cloud server. When no file name is given, the public wrappers use a
' default name in the application's startup folder, then call an underscore-prefixed worker; the
' import wrappers reload the grid only when the worker reports Esito. The file and cloud workers
' return a base.RispostaFunzioni that starts as success and, when they catch an exception, carries
' Errore, a false Esito and the exception message. The user CSV writer and reader share one field
' order and the separator Programma.Opzioni.opz_CSVChar. The CSV, XML and cloud imports empty the
' shared utenti list through _User_ClearList before refilling it, and the long operations report
' progress on MenuPrincipale's status caption and progress bar.
Partial Module modImportExport
    Public Function riepilogo_exportXLS(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        ' An empty name falls back to riepilogo_ore.xls in the executable's folder, and the grid
        ' and path go to the shared _exportXLS writer.
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "riepilogo_ore.xls")
        riepilogo_exportXLS = _exportXLS(OggettoGriglia, nomeFILE)
    End Function
    Public Function riepilogo_exportXML(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "riepilogo_ore.xml")
        riepilogo_exportXML = _exportXML(OggettoGriglia, nomeFILE)
    End Function
    ''' <summary>
    ''' The CSV is built from the Riepilogo collection, so only the resolved file name reaches the
    ''' worker.
    ''' </summary>
    Public Function riepilogo_exportTXT(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "riepilogo_ore.csv")
        riepilogo_exportTXT = _riepilogo_exportTXT(nomeFILE)
    End Function
    ''' <summary>
    ''' Writes one line per Riepilogo entry with no header: date, CardID, Nome, Ore100, Ore60 and
    ''' Errore, joined by opz_CSVChar. In the date format dd/MM/yyyy, the slash becomes the current
    ''' culture's date separator. CardID is zero-padded to ten digits, so 4711 is written as
    ''' 0000004711.
    ''' </summary>
    Public Function _riepilogo_exportTXT(ByVal FileName As String) As base.RispostaFunzioni
        _riepilogo_exportTXT = New base.RispostaFunzioni
        _riepilogo_exportTXT.Errore = False
        _riepilogo_exportTXT.Esito = True
        _riepilogo_exportTXT.Messaggio = ""


        MenuPrincipale.sbMessaggio.Caption = "Esportazione riepilogo ore su file CSV"
        ' DoEvents lets the status caption repaint before the loop holds the UI thread.
        Application.DoEvents()
        MenuPrincipale.ProgressBar_Visible = True
        MenuPrincipale.ProgressBar_Value = 0
        MenuPrincipale.ProgressBar_Min = 0
        MenuPrincipale.ProgressBar_Max = Riepilogo.Count

        ' The writer is opened before the Try, so a path that cannot be created raises to the
        ' caller instead of being returned in the result.
        Dim file As New System.IO.StreamWriter(FileName)
        Dim txt As String = ""
        Dim pos As Integer
        Try
            For pos = 0 To Riepilogo.Count - 1
                MenuPrincipale.ProgressBar_Value = pos
                txt = Riepilogo(pos).Data.ToString("dd/MM/yyyy") & Programma.Opzioni.opz_CSVChar
                txt &= Riepilogo(pos).CardID.ToString("0000000000") & Programma.Opzioni.opz_CSVChar
                txt &= Riepilogo(pos).Nome & Programma.Opzioni.opz_CSVChar
                txt &= Riepilogo(pos).Ore100.ToString & Programma.Opzioni.opz_CSVChar
                txt &= Riepilogo(pos).Ore60.ToString & Programma.Opzioni.opz_CSVChar
                txt &= Riepilogo(pos).Errore.ToString
                file.WriteLine(txt)
            Next
            ' Close flushes the lines. If a line fails, Finally still disposes the writer, so the
            ' file keeps the lines written before the error.
            file.Close()

            _riepilogo_exportTXT.Esito = True
        Catch ex As Exception
            _riepilogo_exportTXT.Errore = True
            _riepilogo_exportTXT.Esito = False
            _riepilogo_exportTXT.Messaggio = ex.Message
        Finally
            file.Dispose()
        End Try
        ' UI cleanup has its own Try, so a failing status-bar update cannot change the export
        ' result.
        Try
            MenuPrincipale.sbMessaggio.Caption = ""
            Application.DoEvents()
            MenuPrincipale.ProgressBar_Visible = False
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' This overload only refills utenti from the cloud and leaves any grid untouched. The overload
    ''' taking a grid also reloads it.
    ''' </summary>
    Public Function utenti_importCLOUD() As base.RispostaFunzioni
        utenti_importCLOUD = _utenti_importCLOUD()
    End Function
    ''' <summary>
    ''' A linear scan returns the CardID of the first user whose EnrollNumber equals _ID. It returns
    ''' 0 when no user matches or when the scan throws.
    ''' </summary>
    Public Function _Utente_TrovaBadge(ByVal _ID As Integer) As Integer
        _Utente_TrovaBadge = 0
        Try
            For Each employee In utenti
                If _ID = employee.EnrollNumber Then
                    _Utente_TrovaBadge = employee.CardID
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Reads one user per line in the field order written by _utenti_exportTXT. The import stops at
    ''' the first line that cannot be parsed, keeping the users added before it.
    ''' </summary>
    Public Function _utenti_importTXT(ByVal FileName As String) As base.RispostaFunzioni
        _utenti_importTXT = New base.RispostaFunzioni
        _utenti_importTXT.Errore = False
        _utenti_importTXT.Esito = True
        _utenti_importTXT.Messaggio = ""
        ' The list is emptied before the file is opened, so a missing file or a bad first line
        ' leaves utenti empty.
        _User_ClearList()
        Try
            Dim pos As Integer = 0
            Dim posizione As String()
            Using file As New System.IO.StreamReader(FileName)
                While Not file.EndOfStream
                    Dim stringa As String = file.ReadLine
                    pos += 1
                    Dim employee As New base.ipsUtenti
                    ' A line with fewer than seven fields raises IndexOutOfRangeException, which
                    ' lands in the Catch and ends the import.
                    posizione = Split(stringa, Programma.Opzioni.opz_CSVChar)
                    ' Parsing through Int64 accepts zero-padded text, so 000042 becomes 42. Empty
                    ' text fails to parse, and so does a value outside the Integer range.
                    employee.EnrollNumber = CInt(Convert.ToInt64(posizione(0)))
                    employee.UserName = posizione(1)
                    employee.CardID = posizione(2)
                    employee.Password = posizione(3)
                    ' Val reads only a leading numeric prefix and gives 0 for empty or non-numeric
                    ' text, so these three fields do not fail to parse the way EnrollNumber can.
                    employee.Impronta = Val(posizione(4))
                    employee.Enabled = Val(posizione(5))
                    employee.MachinePrivilege = Val(posizione(6))
                    _utenti_Add(employee, False)
                End While
                file.Close()
            End Using
            _utenti_importTXT.Esito = True
        Catch ex As Exception
            _utenti_importTXT.Errore = True
            _utenti_importTXT.Esito = False
            _utenti_importTXT.Messaggio = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Loads every table and row of an XML file into utenti, reading columns by position. A missing
    ''' file, a parse error or a bad row is reported in the result.
    ''' </summary>
    Public Function _utenti_importXML(ByVal FileName As String) As base.RispostaFunzioni

        _utenti_importXML = New base.RispostaFunzioni
        _utenti_importXML.Errore = False
        _utenti_importXML.Esito = True
        _utenti_importXML.Messaggio = ""
        Dim element As New base.ipsUtenti
        _User_ClearList()
        Dim dsALL As New DataSet
        ' The list was already cleared above, so a missing file returns "File XML non trovato"
        ' with utenti empty.
        If IO.File.Exists(FileName) Then
            Dim reader As Xml.XmlReader = Nothing
            Try
                ' DataSet.ReadXml infers tables from the document. A parse failure sets Errore,
                ' and the check after Finally exits before any user is added.
                reader = Xml.XmlReader.Create(FileName, New Xml.XmlReaderSettings())
                dsALL.ReadXml(reader)
            Catch ex As Exception

                _utenti_importXML.Errore = True
                _utenti_importXML.Esito = False
                _utenti_importXML.Messaggio = ex.Message
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            If _utenti_importXML.Errore Then Exit Function
            Try
                ' Only the first column is required. Each later column is read only when the row
                ' has that many items, so short rows still import.
                For Each dt In dsALL.Tables
                    For Each row In dt.rows
                        ' Same Int64-then-Integer conversion as the CSV import. A non-numeric
                        ' first column stops the import at that row.
                        element.EnrollNumber = CInt(Convert.ToInt64(row.itemarray(0)))
                        If row.itemarray.length > 1 Then element.UserName = row.itemarray(1)
                        If row.itemarray.length > 2 Then element.CardID = _CampoFormatta(row.itemarray(2), 0)
                        If row.itemarray.length > 3 Then element.Password = _CampoFormatta(row.itemarray(3), 0)
                        If row.itemarray.length > 4 Then element.Impronta = _CampoFormatta(row.itemarray(4), 1)
                        If row.itemarray.length > 5 Then element.Enabled = _CampoFormatta(row.itemarray(5), 1)
                        If row.itemarray.length > 6 Then element.MachinePrivilege = _CampoFormatta(row.itemarray(6), 1)
                        _utenti_Add(element, False)
                    Next
                Next
            Catch ex As Exception
                _utenti_importXML.Errore = True
                _utenti_importXML.Esito = False
                _utenti_importXML.Messaggio = ex.Message
            End Try
        Else
            _utenti_importXML.Errore = True
            _utenti_importXML.Esito = False
            _utenti_importXML.Messaggio = "File XML non trovato"
        End If

    End Function

    ''' <summary>
    ''' Downloads the user list for the company in Programma.DatiCloud, then fetches each user by
    ''' id. Each reply is added to utenti.
    ''' </summary>
    Private Function _utenti_importCLOUD() As base.RispostaFunzioni
        _utenti_importCLOUD = New base.RispostaFunzioni
        _utenti_importCLOUD.Errore = False
        _utenti_importCLOUD.Esito = True
        _utenti_importCLOUD.Messaggio = ""

        MenuPrincipale.sbMessaggio.Caption = "Importazione elenco utenti dal Server in Cloud"
        Application.DoEvents()
        MenuPrincipale.ProgressBar_Visible = True
        MenuPrincipale.ProgressBar_Value = 0
        MenuPrincipale.ProgressBar_Min = 0
        ' The maximum stays 0 until the id list is known and its length can be used.
        MenuPrincipale.ProgressBar_Max = 0

        _User_ClearList()
        Try
            ' The company must be active in the settings and neither blocked nor suspended.
            ' Data_Scadenza must be strictly after today, so a company expiring today is refused.
            If Programma.DatiCloud.Flag_Attivo = 1 Then
                Dim Azienda As _Azienda = Azienda_Leggi(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA)
                If Azienda.Flag_Bloccato = 0 And Azienda.Flag_Sospeso = 0 And Azienda.Data_Scadenza > Now.Date Then
                    Dim elenco As String = Azienda_UtentiLista(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA)
                    If elenco.Length > 0 Then
                        ' The list is split on "~". For example, "12~15~" gives three entries and
                        ' a progress maximum of 3, and the empty third entry is counted but
                        ' skipped.
                        Dim lista As String() = elenco.Split("~"c)
                        MenuPrincipale.ProgressBar_Max = lista.Length
                        For Each id As String In lista
                            MenuPrincipale.ProgressBar_Value += 1
                            If id.Length > 0 Then
                                ' Each user reply is also "~"-separated: EnrollNumber, UserName,
                                ' CardID, Password, Enabled, MachinePrivilege. UserName passes
                                ' through Stringa_Ricostruisci, and Impronta is set to 0 because
                                ' the reply has no such field. An empty reply is skipped.
                                elenco = Azienda_UtenteLeggi(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA, id)
                                If elenco.Length > 0 Then
                                    Dim item As String() = elenco.Split("~"c)
                                    _utenti_Add(New base.ipsUtenti With {
                                                .EnrollNumber = Convert.ToInt64(item(0)),
                                                .UserName = Stringa_Ricostruisci(item(1)),
                                                .CardID = item(2),
                                                .Password = item(3),
                                                .Impronta = 0,
                                                .Enabled = Convert.ToInt16(item(4)),
                                                .MachinePrivilege = Convert.ToInt16(item(5))},
                                                False)
                                End If
                            End If
                        Next
                    End If
                Else
                    _utenti_importCLOUD.Errore = True
                    _utenti_importCLOUD.Esito = False
                End If
                Try
                    _utenti_importCLOUD.Esito = True
                Catch ex As Exception
                    _utenti_importCLOUD.Errore = True
                    _utenti_importCLOUD.Esito = False
                    _utenti_importCLOUD.Messaggio = ex.Message

                End Try
            Else
                ' These failure branches set Errore without a Messaggio, so callers get no text to
                ' show.
                _utenti_importCLOUD.Errore = True
                _utenti_importCLOUD.Esito = False
            End If
        Catch ex As Exception
            _utenti_importCLOUD.Errore = True
            _utenti_importCLOUD.Esito = False
            _utenti_importCLOUD.Messaggio = ex.Message
        End Try

        ' The status bar and progress bar are restored outside the Try, so this runs after both
        ' success and failure.
        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()
        MenuPrincipale.ProgressBar_Visible = False


    End Function
    Public Function utenti_exportCloud() As base.RispostaFunzioni
        utenti_exportCloud = _utenti_exportCloud()
    End Function
    ''' <summary>
    ''' Sends every user in utenti to the cloud company. If the cloud is inactive or the company
    ''' check fails, nothing is sent and the result keeps its initial success values.
    ''' </summary>
    Private Function _utenti_exportCloud() As base.RispostaFunzioni
        _utenti_exportCloud = New base.RispostaFunzioni
        _utenti_exportCloud.Errore = False
        _utenti_exportCloud.Esito = True
        _utenti_exportCloud.Messaggio = ""

        MenuPrincipale.sbMessaggio.Caption = "Esportazione elenco utenti su Server in Cloud"
        Application.DoEvents()
        MenuPrincipale.ProgressBar_Visible = True
        MenuPrincipale.ProgressBar_Value = 0
        MenuPrincipale.ProgressBar_Min = 0
        MenuPrincipale.ProgressBar_Max = utenti.Count

        Try
            If Programma.DatiCloud.Flag_Attivo = 1 Then
                Dim pos As Integer
                Dim Azienda As _Azienda = Azienda_Leggi(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA)
                ' The company test is the same one the cloud import uses, including the strict
                ' expiry comparison.
                If Azienda.Flag_Bloccato = 0 And Azienda.Flag_Sospeso = 0 And Azienda.Data_Scadenza > Now.Date Then
                    For pos = 0 To utenti.Count - 1
                        MenuPrincipale.ProgressBar_Value = pos
                        ' One call per user, without Impronta. An exception stops the loop, and
                        ' users sent before it stay written on the server.
                        Azienda_UtenteScrivi(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA, utenti(pos).EnrollNumber, utenti(pos).UserName, utenti(pos).CardID, utenti(pos).Password, utenti(pos).Enabled, utenti(pos).MachinePrivilege)
                    Next
                End If
            End If
        Catch ex As Exception
            _utenti_exportCloud.Errore = True
            _utenti_exportCloud.Esito = False
            _utenti_exportCloud.Messaggio = ex.Message
        End Try

        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()
        MenuPrincipale.ProgressBar_Visible = False

    End Function
    ''' <summary>
    ''' Writes utenti as CSV in the field order _utenti_importTXT reads back. Start, completion and
    ''' failure are reported through logVisualizza.
    ''' </summary>
    Public Function _utenti_exportTXT(ByVal FileName As String) As base.RispostaFunzioni
        _utenti_exportTXT = New base.RispostaFunzioni
        _utenti_exportTXT.Errore = False
        _utenti_exportTXT.Esito = True
        _utenti_exportTXT.Messaggio = ""


        ' As in the summary export, the writer is created outside the Try, so an unopenable path
        ' raises to the caller.
        Dim file As New System.IO.StreamWriter(FileName)
        Dim mstr As String = ""
        Dim pos As Integer
        Try
            logVisualizza("Inizio esportazione utenti su file" & vbCrLf & FileName, MsgBoxStyle.OkOnly, True)
            For pos = 0 To utenti.Count - 1
                ' EnrollNumber is padded to six digits, so 42 becomes 000042; longer numbers are
                ' written in full. The import turns padded numbers back into integers.
                mstr = utenti(pos).EnrollNumber.ToString("000000") & Programma.Opzioni.opz_CSVChar
                mstr &= utenti(pos).UserName & Programma.Opzioni.opz_CSVChar
                mstr &= utenti(pos).CardID & Programma.Opzioni.opz_CSVChar
                mstr &= utenti(pos).Password & Programma.Opzioni.opz_CSVChar
                mstr &= utenti(pos).Impronta & Programma.Opzioni.opz_CSVChar
                mstr &= utenti(pos).Enabled & Programma.Opzioni.opz_CSVChar
                mstr &= utenti(pos).MachinePrivilege.ToString()
                file.WriteLine(mstr)
            Next
            logVisualizza("Scrittura utenti completata correttamente", MsgBoxStyle.OkOnly, True)
        Catch ex As Exception
            logVisualizza(String.Format("Errore nell'esportazione degli utenti.{0}rif.ERRORE: {1}", vbCrLf, ex.Message), MsgBoxStyle.OkOnly, True)
            _utenti_exportTXT.Errore = True
            _utenti_exportTXT.Esito = False
            _utenti_exportTXT.Messaggio = ex.Message
        End Try
        ' The file is closed after success or failure, leaving a partial file when a line failed.
        ' Esito is recomputed from Errore, and a failing Close is swallowed.
        Try
            file.Close()
            _utenti_exportTXT.Esito = Not _utenti_exportTXT.Errore
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' The CSV is built from the utenti list rather than from the grid, so only the file name
    ''' reaches the worker.
    ''' </summary>
    Public Function utenti_exportTXT(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "utenti.csv")

        utenti_exportTXT = _utenti_exportTXT(nomeFILE)
    End Function
    ''' <summary>
    ''' The XML and XLS exports hand the grid to the shared writers, while the CSV export reads
    ''' utenti.
    ''' </summary>
    Public Function utenti_exportXML(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "utenti.xml")
        utenti_exportXML = _exportXML(OggettoGriglia, nomeFILE)
    End Function
    Public Function utenti_exportXLS(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "utenti.xls")
        utenti_exportXLS = _exportXLS(OggettoGriglia, nomeFILE)
    End Function

    ''' <summary>
    ''' The pre-built result is replaced by the worker's result, and the grid is reloaded from
    ''' utenti only when Esito is true.
    ''' </summary>
    Public Function utenti_importTXT(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        utenti_importTXT = New base.RispostaFunzioni
        utenti_importTXT.Errore = False
        utenti_importTXT.Esito = True
        utenti_importTXT.Messaggio = ""
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "utenti.csv")
        utenti_importTXT = _utenti_importTXT(nomeFILE)
        If utenti_importTXT.Esito Then
            _utenti_CaricaGriglia(OggettoGriglia)
        End If
    End Function
    Public Function utenti_importXML(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        utenti_importXML = New base.RispostaFunzioni
        utenti_importXML.Errore = False
        utenti_importXML.Esito = True
        utenti_importXML.Messaggio = ""
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "utenti.xml")
        utenti_importXML = _utenti_importXML(nomeFILE)
        If utenti_importXML.Esito Then
            _utenti_CaricaGriglia(OggettoGriglia)
        End If
    End Function
    Public Function utenti_importXLS(ByVal OggettoGriglia As GARVAREN.milaBex, Optional ByVal nomeFILE As String = "") As base.RispostaFunzioni
        utenti_importXLS = New base.RispostaFunzioni
        utenti_importXLS.Errore = False
        utenti_importXLS.Esito = True
        utenti_importXLS.Messaggio = ""
        If nomeFILE.Length = 0 Then nomeFILE = System.IO.Path.Combine(Application.StartupPath, "utenti.xls")
        ' The XLS import goes through the shared _importXLS with the grid, not a utenti worker. On
        ' success, MaxCols is set to 9 before _utenti_CaricaGriglia fills the grid.
        utenti_importXLS = _importXLS(OggettoGriglia, nomeFILE)
        If utenti_importXLS.Esito Then
            OggettoGriglia.MaxCols = 9
            _utenti_CaricaGriglia(OggettoGriglia)
        End If
    End Function
    ''' <summary>
    ''' The grid overload of the cloud import reloads the grid only when the download reports Esito.
    ''' </summary>
    Public Function utenti_importCLOUD(ByVal OggettoGriglia As GARVAREN.milaBex) As base.RispostaFunzioni
        utenti_importCLOUD = New base.RispostaFunzioni
        utenti_importCLOUD.Errore = False
        utenti_importCLOUD.Esito = True
        utenti_importCLOUD.Messaggio = ""
        utenti_importCLOUD = _utenti_importCLOUD()
        If utenti_importCLOUD.Esito Then
            _utenti_CaricaGriglia(OggettoGriglia)
        End If
    End Function
End Module
