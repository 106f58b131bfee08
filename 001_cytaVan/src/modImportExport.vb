' Exports the module-level attendance list `timbrate` to text, XML, Excel and custom files,
' imports it back from those formats, and sends it to a cloud server. Each public presenze_*
' function fills in a default file name under the application startup folder when none is given.
' It then hands the work to a private helper and returns that helper's RispostaFunzioni. The
' import wrappers refresh the grid and recompute the summary only when the import succeeds. The
' TXT and cloud exporters format one line per record and move the MenuPrincipale progress bar only
' outside command-line mode. When cloud sending fails, records go to a buffer file at
' PercorsoBuffer, and the next cloud export reads that file back and deletes it when OnlyNew is
' set.
Imports System.Data.SqlClient
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.Skins
Imports System.Linq
Imports GARVAREN
Imports System.Data.OleDb

Partial Module modImportExport


#Region "EXPORT TIMBRATE"

    ''' <summary>
    ''' Esportazione elenco presenze rilevate su file TXT
    ''' </summary>
    ''' <param name="OggettoGriglia">Griglia utilizzata per esportare registrazione aree</param>
    ''' <param name="nomeFILE">se valorizzato crea un file con tale nome include il percorso</param>
    ''' <returns>rispostaFunzione</returns>
    ''' <remarks></remarks>
    Public Function presenze_exportTXT(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        ' The default is tested with Length, so nomeFILE must not be Nothing. An empty string
        ' selects presenze.csv next to the executable, the same default that presenze_importTXT
        ' reads.
        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze.csv")
        End If

        ' The initial success values set above are replaced by whatever the helper returns. The
        ' grid argument is not passed on, because the helper reads `timbrate` directly.
        _ret = _presenze_exportTXT(nomeFILE)

        Return _ret
    End Function

    Public Function presenze_exportTXT2(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        ' TXT2 and the Bat variant below share the default presenze2.txt, so with no name given
        ' they write the same file.
        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze2.txt")
        End If

        _ret = _presenze_exportTXT2(nomeFILE)

        Return _ret
    End Function


    Public Function presenze_exportTXTBat(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        ' The Bat variant uses the same default name as TXT2 but delegates to its own helper.
        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze2.txt")
        End If

        _ret = _presenze_exportTXTBat(nomeFILE)

        Return _ret
    End Function

    ''' <summary>
    ''' Esportazione elenco presenze rilevate su file XML
    ''' </summary>
    ''' <param name="OggettoGriglia">Griglia utilizzata per esportare registrazione aree</param>
    ''' <param name="nomeFILE">se valorizzato crea un file con tale nome include il percorso</param>
    ''' <returns>rispostaFunzione</returns>
    ''' <remarks></remarks>
    Public Function presenze_exportXML(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze.xml")
        End If
        ' Unlike the TXT exports, the XML helper receives the grid object as well as the file
        ' name.
        _ret = _exportXML(OggettoGriglia, nomeFILE)

        Return _ret
    End Function

    Public Function presenze_exportXMLBat(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze.xml")
        End If

        ' The helper's result is returned directly, without first being stored in _ret.
        Return _exportXMLBat(OggettoGriglia, nomeFILE)
    End Function

    ''' <summary>
    ''' Esportazione elenco presenze rilevate su file EXCEL
    ''' </summary>
    ''' <param name="OggettoGriglia">Griglia utilizzata per esportare registrazione aree</param>
    ''' <param name="nomeFILE">se valorizzato crea un file con tale nome include il percorso</param>
    ''' <returns>rispostaFunzione</returns>
    ''' <remarks></remarks>
    Public Function presenze_exportXLS(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze.xls")
        End If

        ' When the grid reports no data rows, _presenze_CaricaElenco runs on it before the Excel
        ' export. A grid that already has rows is exported as it stands.
        If OggettoGriglia.DataRowCnt = 0 Then
            _presenze_CaricaElenco(OggettoGriglia)
        End If
        _ret = _exportXLS(OggettoGriglia, nomeFILE)

        Return _ret
    End Function


#End Region
#Region "IMPORT TIMBRATE"


    ''' <summary>
    ''' Importazione da file TXT
    ''' </summary>
    ''' <param name="OggettoGriglia">Griglia utilizzata per esportare registrazione aree</param>
    ''' <param name="nomeFILE">se valorizzato importa il file con tale nome include il percorso</param>
    ''' <returns>rispostaFunzione</returns>
    ''' <remarks></remarks>
    Public Function presenze_importTXT(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni
        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        ' The default matches the file written by presenze_exportTXT, so an export followed by an
        ' import with no arguments round-trips through presenze.csv.
        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze.csv")
        End If
        _ret = _presenze_importTXT(OggettoGriglia, nomeFILE)

        ' The grid reload and then the summary calculation run only when Esito is True. After a
        ' failed import the grid and summary are left as they were.
        If _ret.Esito Then
            _presenze_CaricaGriglia(OggettoGriglia)
            _RiepilogoPresenze_Calcola()
        End If

        Return _ret
    End Function


    Public Function presenze_importTXT2(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni
        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        If nomeFILE.Length = 0 Then
            ' The default here is a wildcard pattern (AGLog*.txt). It is passed to the helper
            ' unchanged, and the helper decides how the pattern is resolved.
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "AGLog*.txt")
        End If
        _ret = _presenze_importTXT2(OggettoGriglia, nomeFILE)

        If _ret.Esito Then
            _presenze_CaricaGriglia(OggettoGriglia)
            _RiepilogoPresenze_Calcola()
        End If

        Return _ret
    End Function

    Public Function presenze_importTXT3(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni
        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "AGLog*.txt")
        End If
        ' Same wildcard default and the same post-import steps as presenze_importTXT2, but with a
        ' different import helper.
        _ret = _presenze_importTXT3(OggettoGriglia, nomeFILE)

        If _ret.Esito Then
            _presenze_CaricaGriglia(OggettoGriglia)
            _RiepilogoPresenze_Calcola()
        End If

        Return _ret
    End Function


    ''' <summary>
    ''' Importazione da file XML
    ''' </summary>
    ''' <param name="OggettoGriglia">Griglia utilizzata per esportare registrazione aree</param>
    ''' <param name="nomeFILE">se valorizzato importa il file con tale nome include il percorso</param>
    ''' <returns>rispostaFunzione</returns>
    ''' <remarks></remarks>
    Public Function presenze_importXML(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni
        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze.xml")
        End If
        ' On success the same two refresh steps follow as for the TXT imports.
        _ret = _importXML(OggettoGriglia, nomeFILE)

        If _ret.Esito Then
            _presenze_CaricaGriglia(OggettoGriglia)
            _RiepilogoPresenze_Calcola()
        End If

        Return _ret
    End Function

    ''' <summary>
    ''' Importazione da file EXCEL
    ''' </summary>
    ''' <param name="OggettoGriglia">Griglia utilizzata per esportare registrazione aree</param>
    ''' <param name="nomeFILE">se valorizzato importa il file con tale nome include il percorso</param>
    ''' <returns>rispostaFunzione</returns>
    ''' <remarks></remarks>
    Public Function presenze_importXLS(OggettoGriglia As GARVAREN.milaBex, Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni
        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        If nomeFILE.Length = 0 Then
            nomeFILE = System.IO.Path.Combine(Application.StartupPath, "presenze.xls")
        End If
        ' The Excel import follows the same pattern: a default presenze.xls, then the grid reload
        ' and summary only when the import succeeds.
        _ret = _importXLS(OggettoGriglia, nomeFILE)

        If _ret.Esito Then
            _presenze_CaricaGriglia(OggettoGriglia)
            _RiepilogoPresenze_Calcola()
        End If

        Return _ret
    End Function

    'PERSONALIZZATO

    Public Function presenze_exportPersonalizzato(Optional nomeFILE As String = "") As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        ' Unlike the other wrappers, an empty or Nothing name is allowed. It skips the export
        ' entirely and returns the initial success result.
        If Not String.IsNullOrEmpty(nomeFILE) Then

            Try

                ' Errors while setting up the status bar and progress bar are only logged. The
                ' export on the following step still runs.
                If Not CommandLine Then
                    MenuPrincipale.sbMessaggio.Caption = "Esportazione elenco presenze su file personalizzato"
                    Application.DoEvents()
                    MenuPrincipale.ProgressBar_Visible = True
                    MenuPrincipale.ProgressBar_Value = 0
                    MenuPrincipale.ProgressBar_Min = 0
                    MenuPrincipale.ProgressBar_Max = timbrate.Count
                End If
            Catch ex As Exception
                logVisualizza($"Errore nell'esportazione delle presenze.{vbNewLine}rif.ERRORE: {ex.Message}")
            End Try

            ' The progress bar maximum is set to timbrate.Count so the helper can advance it per
            ' record. The bar is hidden again afterwards, whatever the helper returned.
            _ret = _presenze_exportPersonalizzato(nomeFILE)

            Try

                If Not CommandLine Then
                    MenuPrincipale.sbMessaggio.Caption = ""
                    Application.DoEvents()
                    MenuPrincipale.ProgressBar_Visible = False
                End If
            Catch ex As Exception
                logVisualizza($"Errore nell'esportazione delle presenze.{vbNewLine}rif.ERRORE: {ex.Message}")
            End Try

        End If

        Return _ret

    End Function

    Public Function presenze_exportCloud(Optional ByVal ResendOnly As Boolean = False) As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        ' Both log messages are written whatever the outcome, so the closing message does not mean
        ' the upload succeeded. Callers must check the returned Esito.
        logVisualizza("Inizio invio presenze in cloud...")
        _ret = _presenze_exportCloud(ResendOnly)
        logVisualizza("Inizio invio presenze in cloud completato")
        Return _ret
    End Function


    Public Function presenze_exportCloudSingolaTimbrata() As RispostaFunzioni
        Return _presenze_exportCloudSingolaTimbrata()
    End Function
    Public Function presenze_exportCloudSingolaTimbrataSenzaDataOra(InOut As String, Dispositivo As String, CardID As String, Nome As String, Verifica As String) As RispostaFunzioni
        Dim _ret As New RispostaFunzioni

        _ret.Errore = False
        _ret.Esito = True
        _ret.Messaggio = ""

        ' The five values are passed through as strings in the order received. The initial _ret is
        ' not used for the returned value.
        Return _presenze_exportCloudSingolaTimbrataSenzaDataOra(InOut, Dispositivo, CardID, Nome, Verifica)
    End Function
    Public Function presenze_InterrogaTimbrateDelGiorno(CardID As String, Data As String) As String
        ' Returns a plain string, not a RispostaFunzioni, so callers get no Errore/Esito flags
        ' from this query.
        Return _presenze_InterrogaTimbrateDelGiorno(CardID, Data)
    End Function

    Private Function _presenze_exportTXT(FileName As String) As RispostaFunzioni
        Dim ret As New RispostaFunzioni

        ret.Errore = False
        ret.Esito = True
        ret.Messaggio = ""

        Dim righegriglia As Integer

        ' Setup errors in the status bar are logged but do not mark the result as failed.
        Try
            ' aggiorna la barra di avanzamento
            If Not CommandLine Then
                MenuPrincipale.sbMessaggio.Caption = "Esportazione elenco presenze su file TXT"
                Application.DoEvents()
                MenuPrincipale.ProgressBar_Visible = True
                MenuPrincipale.ProgressBar_Value = 0
                MenuPrincipale.ProgressBar_Min = 0
                MenuPrincipale.ProgressBar_Max = timbrate.Count
            End If
        Catch ex As Exception
            logVisualizza($"Errore nell'inizializzazione dell'esportazione delle presenze.{vbNewLine}rif.ERRORE: {ex.Message}")
        End Try

        ' The writer is opened outside any Try, so an error opening FileName reaches the caller as
        ' an exception, not as Errore. An existing file is overwritten.
        Dim Writer As New IO.StreamWriter(FileName)
        Dim _riga As String = ""

        Try
            logVisualizza("Creazione file...")

            ' The loop walks the shared `timbrate` list by index. Its count must not change while
            ' the file is being written.
            For righegriglia = 0 To timbrate.Count - 1

                MenuPrincipale.ProgressBar_Value = righegriglia

                ' In command-line mode every record is written, including hidden ones. In the GUI
                ' only records whose Nascosta flag is False are written.
                If CommandLine Or (Not CommandLine And Not timbrate(righegriglia).Nascosta) Then

                    ' Fields use fixed-width zero padding: device 4 digits, InOut 1, CardID 10,
                    ' Verifica 6. With separator S, device 7, InOut 1, card 1234, name N, time
                    ' 08:05:00 and Verifica 12, the row is
                    ' 0007S1S0000001234SNS<dd/MM/yyyy>S08:05:00S000012.
                    _riga = timbrate(righegriglia).Dispositivo.ToString("0000") & Dichiarazioni.Programma.Opzioni.opz_CSVChar
                    _riga &= timbrate(righegriglia).InOut.ToString("0") & Dichiarazioni.Programma.Opzioni.opz_CSVChar
                    _riga &= timbrate(righegriglia).CardID.ToString("0000000000") & Dichiarazioni.Programma.Opzioni.opz_CSVChar

                    ' The name is written as is. A name containing the separator character would
                    ' split into an extra column for any reader of this file.
                    _riga &= timbrate(righegriglia).Nome & Dichiarazioni.Programma.Opzioni.opz_CSVChar

                    _riga &= timbrate(righegriglia).Data.ToString("dd/MM/yyyy") & Dichiarazioni.Programma.Opzioni.opz_CSVChar
                    _riga &= timbrate(righegriglia).ora.ToString("HH:mm:ss") & Dichiarazioni.Programma.Opzioni.opz_CSVChar
                    ' Verifica closes the row with no trailing separator.
                    _riga &= timbrate(righegriglia).Verifica.ToString("000000")

                    Writer.WriteLine(_riga)

                End If

            Next righegriglia

            logVisualizza("Creazione file completata")
        Catch ex As Exception
            logVisualizza($"Errore nella creazione del file.{vbNewLine}rif.ERRORE: {ex.Message}")
            ret.Errore = True
            ret.Messaggio = ex.Message
        End Try

        ' Close flushes the buffered rows to disk, so a write failure can surface here rather than
        ' inside the loop. That is why it is in its own Try.
        Try
            logVisualizza("Scrittura file...")
            Writer.Close()
            ' A row error caught above has already set Errore, so Esito becomes False even when
            ' Close succeeds.
            ret.Esito = Not ret.Errore
            logVisualizza("Scrittura completata!")
        Catch ex As Exception
            logVisualizza($"Errore nella scrittura del file.{vbNewLine}rif.ERRORE: {ex.Message}")
            ret.Errore = True
            ret.Esito = False
            ret.Messaggio = ex.Message
        End Try

        Try

            If Not CommandLine Then
                MenuPrincipale.sbMessaggio.Caption = ""
                Application.DoEvents()
                MenuPrincipale.ProgressBar_Visible = False
            End If

            ' A row or write error above has already turned the result to failure.
            ret.Esito = Not ret.Errore
        Catch ex As Exception
            logVisualizza($"Errore nell'aggiornamento del menu principale.{vbNewLine}rif.ERRORE: {ex.Message}")
            ret.Errore = True
            ret.Esito = False
            ret.Messaggio = ex.Message
        End Try

        Return ret
    End Function

    Private Function _presenze_exportCloud(Optional ByVal ResendOnly As Boolean = False) As RispostaFunzioni
        Dim ret As New RispostaFunzioni

        ret.Errore = False
        ret.Esito = True
        ret.Messaggio = ""

        Dim righegriglia As Integer
        Dim fileName As String

        Try

#Region "Inizializzazioni"

            ' aggiorna la barra di avanzamento

            Try

                ' The bar maximum is the full record count, including records that the loop later
                ' skips for having CardID 0.
                If Not CommandLine Then
                    MenuPrincipale.sbMessaggio.Caption = $"Esportazione elenco presenze rilevate su Server in Cloud"
                    Application.DoEvents()
                    MenuPrincipale.ProgressBar_Visible = True
                    MenuPrincipale.ProgressBar_Value = 0
                    MenuPrincipale.ProgressBar_Min = 0
                    MenuPrincipale.ProgressBar_Max = timbrate.Count
                End If

                logVisualizza($"Fine dell'inizializzazione del menu principale.")

            Catch ex As Exception
                ' A status bar failure marks the result as failed, but the function carries on
                ' with the export and may later overwrite Esito.
                ret.Errore = True
                ret.Esito = False
                logVisualizza($"Errore nell'inizializzazione del menu principale.{vbNewLine}rif.ERRORE: {ex.Message}")
                ret.Messaggio = ex.Message
            End Try

            logVisualizza("Inizio creazione file.")

            logVisualizza("Inizializzazione param 1")
            ' The name combines the company code with a timestamp down to ten-thousandths of a
            ' second, such as FileReg_<code>_yyyyMMdd_HHmmssffff.txt. Two calls give the same name
            ' only if they start within the same tick of that clock.
            fileName = $"FileReg_{Dichiarazioni.Programma.DatiCloud.CodiceAzienda}_{Date.Now.ToString("yyyyMMdd_HHmmssffff")}.txt"
            logVisualizza("Inizializzazione param 2")
            ' Path.Combine with three parts gives StartupPath\Cloud\Send. The folder is created on
            ' first use.
            Dim FilePath As String = Path.Combine(Application.StartupPath, "Cloud", "Send")
            logVisualizza("Inizializzazione param 3")

            If Not Directory.Exists(FilePath) Then
                Directory.CreateDirectory(FilePath)
            End If

            logVisualizza("Inizializzazione param 4")
            Dim FilePath_fileName As String = Path.Combine(FilePath, fileName)
            logVisualizza("Inizializzazione param 5")

            ' Opening the writer here sits inside the outer Try, so an error is caught there,
            ' skipping the whole send, and reported as a file-creation error.
            Dim Writer As New IO.StreamWriter(FilePath_fileName)
            logVisualizza("Inizializzazione param 6")
            logVisualizza("Inizializzazione param 7")
            ' exportString builds the upload payload alongside the local file. sentOkString holds
            ' the current record's line.
            Dim exportString As String = ""
            logVisualizza("Inizializzazione param 8")
            Dim sentOkString As String = ""
            logVisualizza("Parametri inizializzati")

#End Region

            'Importo l'eventuale buffer (presenze non inviate)

            Try

                logVisualizza("Lettura buffer")
                ' When OnlyNew is set, records buffered by an earlier failed send are read back
                ' from PercorsoBuffer before the contract check, so they can be sent in this run.
                If OnlyNew Then
                    _presenzeKO_ImportBuffer()
                End If
                logVisualizza("Buffer letto")

                logVisualizza("Lettura contratto")
                Dim _Azienda As _Azienda = Azienda_Leggi(Dichiarazioni.Programma.DatiCloud.CodiceAzienda, Dichiarazioni.Programma.DatiCloud.PIVA)
                logVisualizza("Contratto letto")

                ' An empty Codice means no company was found. That branch only buffers the records
                ' and leaves the result at its initial success values.
                If _Azienda.Codice.Length > 0 Then
                    logVisualizza("Lettura azienda completata." & vbNewLine & "Azienda trovata: " & _Azienda.Codice)

                    ' Sending requires all three conditions: not blocked, not suspended, and an
                    ' expiry date of today or later. An expiry of exactly today still passes.
                    If (_Azienda.Flag_Bloccato = 0 And _Azienda.Flag_Sospeso = 0 And _Azienda.Data_Scadenza >= Now.Date) Then

                        Dim checkTab As _Azienda_CheckTabelleConfigurate = Azienda_Check(Dichiarazioni.Programma.DatiCloud.CodiceAzienda, Dichiarazioni.Programma.DatiCloud.PIVA)
                        Dim TimbrateKO As New List(Of ipsTimbrate)
                        Dim sentOkCount As Integer = 0

                        ' Records are written only when both the Personale and Turni tables are
                        ' reported as configured (value 1). Otherwise nothing is written or
                        ' uploaded and the case is only logged.
                        If checkTab.Personale = 1 And checkTab.Turni = 1 Then

                            logVisualizza("Avvio scrittura presenze...")

                            Try

                                logVisualizza("Creazione file...")

                                ' The progress bar is set only in the GUI here, unlike the TXT
                                ' exporter.
                                For righegriglia = 0 To timbrate.Count - 1

                                    If Not CommandLine Then
                                        MenuPrincipale.ProgressBar_Value = righegriglia
                                    End If

                                    ' The same visibility rule as the TXT export applies:
                                    ' command-line runs include hidden records.
                                    If CommandLine Or (Not CommandLine And Not timbrate(righegriglia).Nascosta) Then

                                        ' Records with CardID 0 are skipped. They are not written,
                                        ' not uploaded and not counted in sentOkCount.
                                        If timbrate(righegriglia).CardID = 0 Then
                                            Continue For
                                        End If

                                        sentOkString = timbrate(righegriglia).Dispositivo.ToString("0000")
                                        sentOkString &= "~"

                                        ' InOut is reduced to a direction flag. Values 1 and 2
                                        ' become 0, values 4 and 5 become 1, and any other value,
                                        ' for example 3, also becomes 0.
                                        Select Case timbrate(righegriglia).InOut.ToString("0")
                                            Case "1", "2"
                                                sentOkString &= "0"
                                            Case "4", "5"
                                                sentOkString &= "1"
                                            Case Else
                                                sentOkString &= "0"
                                        End Select

                                        sentOkString &= "~"

                                        ' Fields are joined with "~". For example, device 7, InOut
                                        ' 4, card 1234, time 08:05 and Verifica 12 give
                                        ' 0007~1~0000001234~<yyyy-MM-dd>~08:05~000012.
                                        sentOkString &= timbrate(righegriglia).CardID.ToString("0000000000")
                                        sentOkString &= "~"

                                        sentOkString &= timbrate(righegriglia).Data.ToString("yyyy-MM-dd")
                                        sentOkString &= "~"

                                        ' The time comes from Data unless Data's time part is
                                        ' midnight and ora's is not, in which case ora is used.
                                        ' The Replace turns a culture time separator of "." into
                                        ' ":", because ":" in a custom .NET format follows the
                                        ' current culture.
                                        If timbrate(righegriglia).Data.ToString("HH:mm").Replace(".", ":") = "00:00" Then

                                            If timbrate(righegriglia).ora.ToString("HH:mm").Replace(".", ":") <> "00:00" Then
                                                sentOkString &= timbrate(righegriglia).ora.ToString("HH:mm").Replace(".", ":")
                                            Else
                                                sentOkString &= timbrate(righegriglia).Data.ToString("HH:mm").Replace(".", ":")
                                            End If

                                        Else
                                            sentOkString &= timbrate(righegriglia).Data.ToString("HH:mm").Replace(".", ":")
                                        End If

                                        sentOkString &= "~"

                                        sentOkString &= timbrate(righegriglia).Verifica.ToString("000000")

                                        Writer.WriteLine(sentOkString)
                                        ' Records are joined with "⌂", and no separator comes
                                        ' before the first record. Two records A and B give "A⌂B".
                                        exportString &= $"{If(exportString.Length > 0, "⌂", "")}{sentOkString}"
                                        sentOkCount += 1


                                    End If

                                Next righegriglia

                                'Scrivo presenze non inviate nel buffer

                                _presenzeKO_ExportBuffer(TimbrateKO)

                                logVisualizza("Creazione file completata!")

                            Catch ex As Exception
                                logVisualizza($"Errore nella creazione del file.{vbNewLine}rif.ERRORE: {ex.Message}")
                                ret.Errore = True
                                ret.Esito = False
                                ret.Messaggio = ex.Message
                            End Try

                            ' The two counts can differ. The total includes skipped CardID 0
                            ' records and hidden GUI records, while sentOkCount counts only
                            ' written ones.
                            logVisualizza($"Scrittura presenze completata{vbNewLine}Record inviati con successo: {sentOkCount}{vbNewLine}Numero totale di record: {timbrate.Count}")

                            ' The payload is the UTF-8 bytes of exportString and is sent under the
                            ' same name as the local copy in Cloud\Send. The local file is not what
                            ' gets uploaded. A failed upload goes to the Catch below, as any other
                            ' failure while sending.
                            Dim Invio As RispostaFunzioni = FileUpload(fileName, System.Text.Encoding.UTF8.GetBytes(exportString))
                            If Not Invio.Esito Then Throw New Exception(Invio.Messaggio)

                        Else
                            logVisualizza("Tabelle non configurate correttamente")
                        End If

                        logVisualizza("Elaborazione cartellini presenze completata")

                        ' Esito is set True once the contract check passes, whether or not the
                        ' tables were configured.
                        ret.Esito = True

                    Else
                        logVisualizza("Non è stato possibile inviare le presenze - ImportExport r. 286")
                        ' For a blocked, suspended or expired contract, the result is a failure,
                        ' but no buffer is written.
                        ret.Esito = False
                    End If

                Else
                    logVisualizza("Azienda non registrata o contratto non attivo, avviare l'applicazione in modalita GUI e inserire i dati.")
                    ' The whole current list is buffered, so nothing is lost when the company is
                    ' not registered. This takes effect only when OnlyNew is set and the list is
                    ' not empty.
                    _presenzeKO_ExportBuffer(timbrate)
                End If

            Catch ex As Exception
                ' Any failure in the reading, writing or upload steps comes here. The full list is
                ' buffered for a later resend, and the result is marked failed.
                logVisualizza($"Errore nell'invio dati.{vbNewLine}rif.ERRORE: {ex.Message}")
                _presenzeKO_ExportBuffer(timbrate)
                ret.Errore = True
                ret.Esito = False
                ret.Messaggio = ex.Message
            End Try

            ' The local copy in Cloud\Send is closed only when no exception escaped to the outer
            ' Catch.
            Writer.Close()

        Catch ex As Exception
            logVisualizza($"Errore nella creazione del file.{vbNewLine}rif.ERRORE: {ex.Message}")
            ret.Errore = True
            ret.Esito = False
            ret.Messaggio = ex.Message
        Finally

            ' The status bar is cleared and the progress bar hidden in Finally, so this runs on
            ' success and on every failure path.
            Try
                If Not CommandLine Then
                    MenuPrincipale.sbMessaggio.Caption = ""
                    Application.DoEvents()
                    MenuPrincipale.ProgressBar_Visible = False
                End If

            Catch ex As Exception
                logVisualizza($"Errore nell'aggiornamento del menu principale.{vbNewLine}rif.ERRORE: {ex.Message}")
                ret.Errore = True
                ret.Esito = False
                ret.Messaggio = ex.Message
            End Try

        End Try

        Return ret

    End Function

    Public Sub _presenzeKO_ExportBuffer(timbrateKO As List(Of ipsTimbrate))
        Try

            ' Both conditions must hold. An empty list, or OnlyNew being False, writes nothing and
            ' leaves `timbrate` untouched.
            If timbrateKO.Count > 0 And OnlyNew Then

                logVisualizza("Aggiornamento timbrate con timbrate non inviate")
                ' The shared `timbrate` list is replaced by the given list, which
                ' _presenze_exportBuffer then writes. Callers see the replaced list after this
                ' returns. When `timbrate` itself is passed, the contents stay the same.
                timbrate = timbrateKO
                logVisualizza("Aggiornamento timbrate riuscito")

                logVisualizza($"Scrittura buffer per presnze non inviate (tot. {timbrate.Count})...")
                _presenze_exportBuffer(PercorsoBuffer)
                logVisualizza("Scrittura buffer riuscita")

            End If

        Catch ex As Exception
            ' Errors are only logged, so a failed buffer write does not change the caller's
            ' result.
            logVisualizza($"Errore nell'esportazione del buffer.{vbNewLine}rif.ERRORE: {ex.Message}")
        End Try
    End Sub
    Public Sub _presenzeKO_ImportBuffer()
        Try

            ' The buffer is read without the second-argument option set (False), then deleted so
            ' the same records are not loaded twice. If the import throws, the delete is skipped,
            ' the file stays for the next run, and the error is silently ignored.
            If File.Exists(PercorsoBuffer) Then
                _presenze_importBuffer(PercorsoBuffer, False)
                File.Delete(PercorsoBuffer)
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Module
