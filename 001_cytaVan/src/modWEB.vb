Imports System.Net
Imports System.IO

Module modWEB

    ''' <summary>
    ''' Describes one installable release: its version text, its release date and one _File
    ''' descriptor for each downloadable component. Instances are filled either from the server
    ''' reply in _Versioni_AggiornaUltimaVersioneOnline or from the local XML in
    ''' Versioni_CaricaFile. Implementing IComparable lets listaDownload.Sort order them by version.
    ''' </summary>
    Public Structure _FileInstallazione
        Implements IComparable(Of _FileInstallazione)

        Public Descrizione As String
        Public Percorso As String
        Public BrabeRia As _File
        Public Stampe As _File
        Public LibreriaDevExpress As _File
        Public LibreriaBase As _File
        Public Framework32 As _File
        Public Framework64 As _File
        Public SQLExpress32 As _File
        Public SQLExpress64 As _File
        Public CrystalReport32 As _File
        Public CrystalReport64 As _File
        Public OfficeEngine32 As _File
        Public OfficeEngine64 As _File
        Public Versione As String
        Public Data_Rilascio As Date
        Public Flag_Abilitato As Byte

        ''' <summary>
        ''' Compares the Versione strings as text, not part by part as numbers. This gives the
        ''' numeric order only while every part keeps a fixed width: "01.09.0100" sorts before
        ''' "01.10.0001" because the fourth character '0' is less than '1'. An unpadded "1.10" would
        ''' sort before "1.9".
        ''' </summary>
        Public Function CompareTo(other As _FileInstallazione) As Integer _
                                        Implements IComparable(Of _FileInstallazione).CompareTo
            Return Me.Versione.CompareTo(other.Versione)
        End Function
    End Structure

    ''' <summary>
    ''' Company record filled by position from the cloud reply in Azienda_Leggi and Azienda_Leggi2.
    ''' Both functions set Codice to "" before the request and overwrite it only on a verified OK
    ''' reply, so an empty Codice tells the caller that no company data arrived.
    ''' </summary>
    Public Structure _Azienda
        Public Codice As String
        Public Descrizione As String
        Public Indirizzo As String
        Public Citta As String
        Public Provincia As String
        Public CAP As String
        Public PIVA As String
        Public Telefono As String
        Public Telefax As String
        Public Nazione As String
        Public Lingua As String
        Public Valuta As String
        Public CodiceCliFor As Integer
        Public CFISC As String
        Public Logo As String
        Public Data_Attivazione As Date
        Public Data_Scadenza As Date
        Public DB_Connection As String
        Public Flag_Bloccato As Byte
        Public Flag_Sospeso As Byte
        Public Messaggio As String
        Public Collaboratori_Max As Integer
    End Structure
    ''' <summary>
    ''' Table counts returned by Azienda_Check. All three start at zero and stay zero when the reply
    ''' is missing or fails verification. Val also turns a non-numeric field into zero.
    ''' </summary>
    Public Structure _Azienda_CheckTabelleConfigurate
        Public Turni As Integer
        Public Festivita As Integer
        Public Personale As Integer
    End Structure

    ''' <summary>
    ''' Base address for the licensing and registration commands sent through RichiestaHTTP. It
    ''' starts empty, and a request built on an empty base is not an absolute URI, so the Uri
    ''' constructor throws and RichiestaHTTP returns "". It must therefore be assigned before the
    ''' first request.
    ''' </summary>
    Public _URI As String = ""
    ''' <summary>
    ''' Base address for the cloud commands: company data, users, presences, uploads and reports.
    ''' Like _URI it must be assigned before use.
    ''' </summary>
    Public _URICLOUD As String = ""
    Public _URICLOUDWEB As String = ""
    ''' <summary>
    ''' Release, local and debug values that the base-address fields above can be set to. Each value
    ''' ends without a slash, because RichiestaHTTP adds "/" before the hash.
    ''' </summary>
    Public Const _URI_Release As String = "http://services.vendor-one.example/licensing/api/ak"
    Public Const _URI_Local As String = "http://cloud.timeclock-app.example/api/ak"
    Public Const _URI_Debug As String = "http://localhost:50518/api/ak"
    Public Const _URICLOUDWEB_Release As String = "https://www.timeclock-cloud.example/"
    Public Const _URICLOUDWEB_Local As String = "http://cloud.timeclock-app.example/api/ak"
    Public Const _URICLOUDWEB_Debug As String = "http://localhost:44399/api/ak"
    Public Const _URICLOUD_Release As String = "https://www.timeclock-cloud.example/api/ak"
    Public Const _URICLOUD_Local As String = "http://cloud.timeclock-app.example/api/ak"
    Public Const _URICLOUD_Debug As String = "https://localhost:44399/api/ak"

    ''' <summary>
    ''' Describes a single downloadable file. Its text form, produced by _FileComponi or sent by the
    ''' server, holds six fields in fixed order: description, file name, download name, name of the
    ''' setup inside the zip, base URL and the zipped flag. Trovato records whether _FileScomponi
    ''' parsed a non-Nothing string.
    ''' </summary>
    Public Structure _File
        Public FileName As String
        Public FileURL As String
        Public Zipped As Boolean
        Public FileName_Download As String
        Public FileName_InternalZIP As String
        Public Descrizione As String
        Public Trovato As Boolean
    End Structure

    Public Const _URLBase_Download As String = "https://www.vendor-two.example/download/Suite0400/"

    ''' <summary>
    ''' Completion flags shared between the transfer methods and the WebClient handlers. The methods
    ''' reset _DownloadCompletato to False before starting an asynchronous download, and a
    ''' completion handler sets it True, which ends the wait loop in FileDownload.
    ''' </summary>
    Public _DownloadCompletato As Boolean
    Public _DownloadPercentuale As Double
    Public _UploadCompletato As Boolean
    Public _UploadPercentuale As Double

    ''' <summary>
    ''' Release list read from the local XML by Versioni_CaricaFile, newest first after its sort and
    ''' reverse. _Versioni_ScriviFile writes it back in the same column order.
    ''' </summary>
    Public listaDownload As New List(Of _FileInstallazione)

    Private AggiornamentoTrovato As Boolean = False
    Private fwDownload As New _File
    ''' <summary>
    ''' Single progress form shared by FileDownload and the WebClient handlers, which write status
    ''' text into its PB.Description.
    ''' </summary>
    Private frmDownload As New DownloadAggiornamento

#Region " Ricerca Versioni e Aggiornamenti "

    ''' <summary>
    ''' Asks the server for the latest release of NomeProdotto, and if it is newer it asks the user,
    ''' logs the download, fetches the main package to the temp folder, extracts it when zipped,
    ''' launches the setup and ends the program. The outer Try swallows every exception, so a failed
    ''' check lets start-up continue silently.
    ''' </summary>
    Public Sub CercaAggiornamentoProgramma(NomeProdotto As String)
        Try
            ' When no verified OK reply arrives, _file keeps its default value and
            ' BrabeRia.FileName is Nothing, so the check below skips the whole update path.
            Dim _file As _FileInstallazione = _Versioni_AggiornaUltimaVersioneOnline(NomeProdotto)

            ' Builds the running version in the same fixed-width shape the server uses, so the two
            ' strings can be compared as text. For example, Major 1, Minor 2, Build 34 gives
            ' "01.02.0034".
            Dim versionestring As String = My.Application.Info.Version.Major.ToString("00") & "." & My.Application.Info.Version.Minor.ToString("00") & "." & My.Application.Info.Version.Build.ToString("0000")
            If IsNothing(_file.BrabeRia.FileName) = False Then
                ' Text comparison: "01.02.0034" < "01.02.0100" is True, so a server version of
                ' "01.02.0100" counts as newer. Equal strings skip the update.
                If (versionestring < _file.Versione) Then
                    ' è presente una nuova versione
                    Splash.Visible = False
                    ' Only a Yes answer goes further. A No answer goes straight to showing the
                    ' splash again.
                    If MsgBox("E' stata trovata una nuova Versione, Desideri scaricarla immediatamente ed avviare il programma di setup ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
                        ' Records the download on the server before it starts; the
                        ' operating-system field is sent as 0.
                        Versioni_DownloadLOG(NomeProdotto, _file.Versione, 0, RegistrazioneAzienda.Azienda, RegistrazioneAzienda.Azienda_PIVA, MACAddress(), My.Computer.Name, "Download per aggiornamento")
                        ' FileName_Download is both appended to FileURL to form the download
                        ' address and used as the local file name, so an empty value means there
                        ' is nothing to fetch.
                        If _file.BrabeRia.FileName_Download.Length > 0 Then
                            Dim ris As RispostaFunzioni
                            ' FileDownload returns the full local path in ValoreT01 and the temp
                            ' folder in ValoreT02. These two values feed the extraction and the
                            ' launch below.
                            ris = FileDownload(_file.BrabeRia.FileName, _file.BrabeRia.FileURL, _file.BrabeRia.FileName_Download)
                            If ris.Esito Then
                                If _file.BrabeRia.Zipped Then
                                    ' The bare archive name works here because FileDecomprimi
                                    ' joins it with the folder given in ValoreT02, which is where
                                    ' FileDownload saved the file.
                                    FileDecomprimi(_file.BrabeRia.FileName_Download, ris.ValoreT02)
                                End If
                                ' A zipped package is run from the setup it holds, extracted beside it.
                                Dim stringaRun As String = If(_file.BrabeRia.Zipped, Path.Combine(ris.ValoreT02, _file.BrabeRia.FileName_InternalZIP), ris.ValoreT01)
                                Try
                                    ' Starts the setup without waiting (Wait is False). The End
                                    ' statement that follows then terminates this process at once,
                                    ' so the program is not running while the setup works.
                                    Shell(stringaRun, AppWinStyle.NormalFocus, False)
                                    End
                                Catch ex As Exception
                                    ' Reached when Shell throws, for example when the computed
                                    ' path does not exist. The splash is then shown again and
                                    ' start-up goes on.
                                    MsgBox("Programma di setup non trovato.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Application.ProductName)
                                End Try
                            End If
                        End If
                    End If
                    Splash.Visible = True
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Sends the ~DNU command for a product and parses the verified reply "hash|OK|data". The data
    ''' is split on "~" into description, version, release date and up to twelve component
    ''' descriptors, in the fixed order of the assignments below. A shorter reply leaves the missing
    ''' components at their default value. Any exception ends parsing and returns whatever was
    ''' filled so far.
    ''' </summary>
    Private Function _Versioni_AggiornaUltimaVersioneOnline(NomeProdotto As String) As _FileInstallazione
        Dim _file As _FileInstallazione
        _file = Nothing
        Dim _mac As String = MACAddress().Trim
        ' The command is the product name followed by three zero placeholder fields. The MAC
        ' address read above is not part of it.
        Dim stringaOutput As String = "~DNU|" & NomeProdotto.Trim & "|" & "0" & "|0|0"
        Dim hashCodeOutput As String = ""
        ' RichiestaHTTP returns "" on any network or URI failure, and the Length test below then
        ' skips parsing.
        Dim retvalue As String = RichiestaHTTP(_URI, stringaOutput)
        Try
            If retvalue.Length > 0 Then
                Dim vettore As String() = retvalue.Split("|")
                hashCodeOutput = vettore(0)
                ' Integrity check: the first field must equal the hash of everything after the
                ' first "|". For a reply "H|OK|x", the text "OK|x" is hashed and compared with
                ' "H", so any changed character makes the reply ignored. It uses the same method 0
                ' hash that RichiestaHTTP used for the request.
                If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                    Select Case vettore(1)
                        Case "OK"
                            Dim stringaDati As String = vettore(2)
                            Dim vettoreDati As String() = stringaDati.Split("~")
                            If vettoreDati.Length >= 1 Then _file.Descrizione = vettoreDati(0)
                            If vettoreDati.Length >= 2 Then _file.Versione = vettoreDati(1)
                            ' Implicit String-to-Date conversion follows the current culture; a
                            ' value that does not parse throws into the Catch below.
                            If vettoreDati.Length >= 3 Then _file.Data_Rilascio = vettoreDati(2)
                            ' Each component is one descriptor whose six parts are separated by
                            ' "}" rather than "|", because "|" already frames the reply.
                            If vettoreDati.Length >= 4 Then _file.BrabeRia = _FileScomponi(vettoreDati(3), "}")
                            If vettoreDati.Length >= 5 Then _file.Stampe = _FileScomponi(vettoreDati(4), "}")
                            If vettoreDati.Length >= 6 Then _file.LibreriaBase = _FileScomponi(vettoreDati(5), "}")
                            If vettoreDati.Length >= 7 Then _file.LibreriaDevExpress = _FileScomponi(vettoreDati(6), "}")
                            If vettoreDati.Length >= 8 Then _file.CrystalReport32 = _FileScomponi(vettoreDati(7), "}")
                            If vettoreDati.Length >= 9 Then _file.CrystalReport64 = _FileScomponi(vettoreDati(8), "}")
                            If vettoreDati.Length >= 10 Then _file.SQLExpress32 = _FileScomponi(vettoreDati(9), "}")
                            If vettoreDati.Length >= 11 Then _file.SQLExpress64 = _FileScomponi(vettoreDati(10), "}")
                            If vettoreDati.Length >= 12 Then _file.Framework32 = _FileScomponi(vettoreDati(11), "}")
                            If vettoreDati.Length >= 13 Then _file.Framework64 = _FileScomponi(vettoreDati(12), "}")
                            If vettoreDati.Length >= 14 Then _file.OfficeEngine32 = _FileScomponi(vettoreDati(13), "}")
                            If vettoreDati.Length >= 15 Then _file.OfficeEngine64 = _FileScomponi(vettoreDati(14), "}")

                        ' A KO status returns the default structure, which the caller treats the
                        ' same as "no update".
                        Case "KO"
                            If vettore.Length >= 2 Then
                                _file = Nothing
                            End If
                    End Select
                End If
            End If

        Catch

        End Try

        Return _file
    End Function

    ''' <summary>
    ''' Reports a download to the server with product, version, company, VAT number, MAC address,
    ''' computer name and a note. The reply is read but not evaluated. Text values go through
    ''' Stringa_Pulisci so that characters with a meaning in URLs do not reach the request path.
    ''' </summary>
    Public Sub Versioni_DownloadLOG(Prodotto_Nome As String, Prodotto_Versione As String, SistemaOperativo As Integer, RagioneSociale As String, PIVA As String, MacAddress As String, Client_Name As String, Note As String)

        Dim _mac As String = MacAddress.Trim
        Dim stringaOutput As String = "~DNR|" & Prodotto_Nome.Trim & "|" &
                                        Stringa_Pulisci(Prodotto_Versione) & "|" &
                                        "0" & "|" &
                                        Stringa_Pulisci(RagioneSociale) & "|" &
                                        Stringa_Pulisci(PIVA) & "|" &
                                        Stringa_Pulisci(MacAddress) & "|" &
                                        Stringa_Pulisci(Client_Name) & "|" &
                                        Stringa_Pulisci(Note)

        Dim retvalue As String = RichiestaHTTP(_URI, stringaOutput)

    End Sub

    ''' <summary>
    ''' Splits one descriptor into a _File, with the parts in the order description, file name,
    ''' download name, internal setup name, base URL and zipped flag. For example,
    ''' "Main|prog.exe|prog.zip|setup.exe|base/|1" gives Zipped True, because VB converts the text
    ''' "1" to True. An empty string still splits into one element, giving Descrizione "" and
    ''' Trovato True. Nothing gives all-empty fields with Trovato False.
    ''' </summary>
    Private Function _FileScomponi(Stringa As String, Optional Separatore As String = "|") As _File
        Dim _file As New _File
        If IsNothing(Stringa) = False Then
            Try
                Dim vettoreDati As String() = Stringa.Split(Separatore)
                If vettoreDati.Length >= 1 Then _file.Descrizione = vettoreDati(0)
                If vettoreDati.Length >= 2 Then _file.FileName = vettoreDati(1)
                If vettoreDati.Length >= 3 Then _file.FileName_Download = vettoreDati(2)
                If vettoreDati.Length >= 4 Then _file.FileName_InternalZIP = vettoreDati(3)
                If vettoreDati.Length >= 5 Then _file.FileURL = vettoreDati(4)
                ' Text that is neither a Boolean word nor a number makes this conversion throw.
                ' The Catch then sets Trovato False but keeps the fields already assigned.
                If vettoreDati.Length >= 6 Then _file.Zipped = vettoreDati(5)
                _file.Trovato = True
            Catch ex As Exception
                _file.Trovato = False
            End Try
        Else
            _file.Descrizione = ""
            _file.FileName = ""
            _file.FileName_Download = ""
            _file.FileName_InternalZIP = ""
            _file.FileURL = ""
            _file.Trovato = False
            _file.Zipped = False
        End If

        Return _file

    End Function
    ''' <summary>
    ''' Inverse of _FileScomponi: it joins the six parts with "|" and writes the zipped flag as "1"
    ''' or "0", which _FileScomponi converts back to Boolean. Each string field must be non-Nothing,
    ''' since Trim is called on all of them.
    ''' </summary>
    Private Function _FileComponi(xFile As _File) As String
        Dim Stringa As String = ""

        Stringa = xFile.Descrizione.Trim() & "|"
        Stringa = Stringa & xFile.FileName.Trim() & "|"
        Stringa = Stringa & xFile.FileName_Download.Trim() & "|"
        Stringa = Stringa & xFile.FileName_InternalZIP.Trim() & "|"
        Stringa = Stringa & xFile.FileURL.Trim() & "|"
        If xFile.Zipped Then
            Stringa = Stringa & "1"
        Else
            Stringa = Stringa & "0"
        End If

        Return Stringa

    End Function

    ''' <summary>
    ''' Rebuilds listaDownload from the setup-versions XML next to the executable. Every row of
    ''' every table is read by column position: name, version, release date, then main, 32-bit and
    ''' 64-bit framework descriptors, which is the order _Versioni_ScriviFile writes. Rows with an
    ''' empty name are dropped. Errore and Esito report a missing file or a read failure, and
    ''' Messaggio holds the text.
    ''' </summary>
    Public Function Versioni_CaricaFile() As RispostaFunzioni
        Dim _risposta As New RispostaFunzioni
        _risposta.Errore = False
        _risposta.Esito = True
        _risposta.Messaggio = ""
        Dim xFile As _FileInstallazione
        Dim n As Integer = 0
        Dim posizione_dati As String = ""
        Dim fs As Xml.XmlReader = Nothing


        Try
            posizione_dati = Path.Combine(My.Application.Info.DirectoryPath, "_cytaVan_SetupVersioni.xml")
        Catch ex As Exception
            posizione_dati = ""
        End Try


        ' Cleared before reading, so after a failed or missing file the list is empty rather than
        ' holding stale entries.
        listaDownload.Clear()
        Dim dsGruppi As New DataSet
        ' A missing file is reported as an error with both flags set and no rows loaded.
        If System.IO.File.Exists(posizione_dati) = True Then
            Try
                fs = Xml.XmlReader.Create(posizione_dati, New Xml.XmlReaderSettings)
                dsGruppi.ReadXml(fs)
            Catch ex As Exception
                _risposta.Errore = True
                _risposta.Messaggio = ex.Message
            Finally
                ' The reader is closed here whether ReadXml succeeded or not, because the DataSet
                ' already holds the data.
                If fs IsNot Nothing Then fs.Close()
            End Try

            If _risposta.Errore = False Then
                Try
                    ' Tables and rows are iterated as Object and reached late-bound (itemArray),
                    ' so the code depends on the DataSet shape only at run time.
                    For Each Dt As Object In dsGruppi.Tables
                        For Each R As Object In Dt.rows
                            n = R.itemArray.Length
                            xFile = New _FileInstallazione
                            If n >= 1 Then xFile.Descrizione = R.itemarray(0).ToString Else xFile.Descrizione = ""
                            If n >= 2 Then xFile.Versione = R.itemarray(1).ToString Else xFile.Versione = ""
                            ' When the date column is absent, the release date falls back to the
                            ' current time. An existing but unparsable value throws into the
                            ' Catch, which marks the whole load as failed.
                            If n >= 3 Then xFile.Data_Rilascio = R.itemarray(2).ToString Else xFile.Data_Rilascio = Now
                            ' Missing descriptor columns are replaced by the parse of "", which
                            ' has empty fields and Trovato True.
                            If n >= 4 Then xFile.BrabeRia = _FileScomponi(R.itemarray(3).ToString, "|") Else xFile.BrabeRia = _FileScomponi("", "|")
                            If n >= 5 Then xFile.Framework32 = _FileScomponi(R.itemarray(4).ToString, "|") Else xFile.Framework32 = _FileScomponi("", "|")
                            If n >= 6 Then xFile.Framework64 = _FileScomponi(R.itemarray(5).ToString, "|") Else xFile.Framework64 = _FileScomponi("", "|")
                            ' Rows without a product name are not added, so blank rows in the XML
                            ' are ignored.
                            If xFile.Descrizione.Length > 0 Then listaDownload.Add(xFile)
                        Next
                    Next

                Catch EX As Exception
                    _risposta.Errore = True
                    _risposta.Esito = False
                    _risposta.Messaggio = EX.Message
                End Try
            End If
        Else
            _risposta.Errore = True
            _risposta.Esito = False
            _risposta.Messaggio = "File XML non trovato"
        End If

        Try
            fs.Close()
        Catch ex As Exception

        End Try

        ' Sort uses _FileInstallazione.CompareTo, which is ascending by version text, and Reverse
        ' then puts the newest release at index 0.
        listaDownload.Sort()
        listaDownload.Reverse()

        Return _risposta

    End Function

    ''' <summary>
    ''' Writes listaDownload to the setup-versions XML as one table, "VersioniDisponibili", with six
    ''' string columns in the order Versioni_CaricaFile reads back. Any existing file is deleted
    ''' first; a failed delete is ignored because WriteXml overwrites the file anyway. Only a
    ''' failure of the final write is reported in the result.
    ''' </summary>
    Public Function _Versioni_ScriviFile() As RispostaFunzioni
        Dim _risposta As New RispostaFunzioni
        _risposta.Errore = False
        _risposta.Esito = True
        _risposta.Messaggio = ""
        Dim posizione_dati As String = ""
        Try
            posizione_dati = Path.Combine(My.Application.Info.DirectoryPath, "_cytaVan_SetupVersioni.xml")
        Catch EX As Exception

        End Try
        Try
            If System.IO.File.Exists(posizione_dati) Then
                System.IO.File.Delete(posizione_dati)
            End If
        Catch ex As Exception

        End Try


        ' Columns created without a type are String columns, so the release date and the
        ' descriptors are stored as text.
        Dim dti As New DataSet
        Dim tbl As New DataTable
        Dim dtr As DataRow = Nothing
        Dim col As New DataColumn

        Try
            col = New DataColumn
            col.ColumnName = "Prodotto_Nome"
            tbl.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "Prodotto_Versione"
            tbl.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "Data_Rilascio"
            tbl.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "File_IA"
            tbl.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "File_Framework32"
            tbl.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "File_Framework64"
            tbl.Columns.Add(col)

        Catch ex As Exception

        End Try

        ' One row per release, in list order. _FileComponi turns each descriptor into its
        ' "|"-separated text form.
        For Each L In listaDownload
            dtr = tbl.NewRow
            dtr.Item("Prodotto_Nome") = L.Descrizione
            dtr.Item("Prodotto_Versione") = L.Versione
            dtr.Item("Data_Rilascio") = L.Data_Rilascio
            dtr.Item("File_IA") = _FileComponi(L.BrabeRia)
            dtr.Item("File_Framework32") = _FileComponi(L.Framework32)
            dtr.Item("File_Framework64") = _FileComponi(L.Framework64)
            tbl.Rows.Add(dtr)
        Next

        Try
            dti.Tables.Add(tbl)
            ' The table name becomes the element name of each row in the XML. The reader does not
            ' depend on it because it reads columns by position.
            dti.Tables(0).TableName = "VersioniDisponibili"

            dti.WriteXml(posizione_dati)
        Catch ex As Exception
            _risposta.Errore = True
            _risposta.Esito = False
            _risposta.Messaggio = ex.Message
        End Try

        Return _risposta

    End Function

#End Region

#Region " Servizi Web "

    ''' <summary>
    ''' Extracts a zip that lies in DestinationFolder into a "_tempsetup" subfolder, moves each
    ''' extracted top-level file up into DestinationFolder (overwriting files of the same name) and
    ''' then deletes the subfolder with everything left in it. Each stage has its own Try, so a
    ''' failure in one stage does not stop the next.
    ''' </summary>
    Public Function FileDecomprimi(ZIPfilename As String, DestinationFolder As String) As RispostaFunzioni
        Dim TempFolder As String = ""
        Dim Risposta As RispostaFunzioni
        Risposta.Errore = False
        Risposta.Esito = False
        Risposta.Messaggio = ""
        Risposta.ValoreT01 = ""
        Risposta.ValoreT02 = ""

        Try
            TempFolder = Path.Combine(DestinationFolder, "_tempsetup")
            System.IO.Directory.CreateDirectory(TempFolder)
        Catch ex As Exception

        End Try

        Try
            ' ExtractToDirectory throws if a file it would create already exists. If an earlier
            ' run left same-named files in _tempsetup, the extraction is skipped by the empty
            ' Catch.
            System.IO.Compression.ZipFile.ExtractToDirectory(Path.Combine(DestinationFolder, ZIPfilename), TempFolder)
        Catch ex As Exception

        End Try

        Try
            ' GetFiles is not recursive, so only files at the top level of the archive are moved.
            ' Files in subfolders are removed when the temp folder is deleted.
            Dim filePaths As String() = Directory.GetFiles(TempFolder, "*.*")
            Dim filename As String = ""
            For Each StringaPath In filePaths
                Try
                    filename = Path.GetFileName(StringaPath)
                    ' Copy with overwrite followed by Delete acts as a move that replaces an
                    ' existing target file.
                    System.IO.File.Copy(StringaPath, Path.Combine(DestinationFolder, filename), True)
                    System.IO.File.Delete(StringaPath)
                Catch ex As Exception

                End Try
            Next
            Directory.Delete(TempFolder, True)
        Catch ex As Exception

        End Try

        Return Risposta

    End Function

    ''' <summary>
    ''' Sends one command as an HTTP or HTTPS GET whose path is "hash|command" under _URI. For
    ''' example, with H the hash of "~CHS|ABC", the request path ends in "/H|~CHS|ABC". Returns the
    ''' response body with its double quotes removed, or "" on any failure. Other URI schemes also
    ''' return "".
    ''' </summary>
    Public Function RichiestaHTTP(_URI As String, _Comando As String, Optional _Metodo As Byte = 0) As String

        Dim _risposta As String = ""
        Dim _TotUrl As String = ""
        Dim _PartialUrl As String = ""
        Dim _Hash As String = ""

        ' Method 0 uses HASHCODE_Create and method 1 uses the standard MD5 hex. Any other value
        ' leaves the hash empty, so the path becomes "/|command". The server checks the hash, so
        ' the method must match what it expects for that command.
        Select Case _Metodo
            Case 0 ' Algoritmo Test 
                _PartialUrl = HASHCODE_Create(_Comando)
            Case 1 ' MD5 CORRETTO
                _PartialUrl = hashCODE_CreateStandard(_Comando)
        End Select
        ' The command travels in the URL itself. Characters with a URL meaning, such as "/" or
        ' "#", would change the path, which is why callers pass text values through
        ' Stringa_Pulisci first.
        _TotUrl = _URI & "/" & _PartialUrl & "|" & _Comando


        Try
            Dim uri As New System.Uri(_TotUrl)
            Select Case uri.Scheme
                Case Uri.UriSchemeHttp
                    Dim request As Net.HttpWebRequest = WebRequest.Create(uri)
                    request.Method = "GET"
                    Using response As Net.HttpWebResponse = request.GetResponse()

                        Dim reader As New StreamReader(response.GetResponseStream())
                        _risposta = reader.ReadToEnd
                        ' The body comes back quoted. Removing every double quote also removes any
                        ' quote inside the data, so reply fields cannot contain one.
                        _risposta = _risposta.Replace("""", "")

                    End Using
                ' Same handling as the HTTP branch; only the scheme differs.
                Case Uri.UriSchemeHttps
                    Dim request As Net.HttpWebRequest = WebRequest.Create(uri)
                    request.Method = "GET"
                    Using response As Net.HttpWebResponse = request.GetResponse()

                        Dim reader As New StreamReader(response.GetResponseStream())
                        _risposta = reader.ReadToEnd
                        _risposta = _risposta.Replace("""", "")

                    End Using
            End Select
        Catch ex As Exception
            ' Every failure is reduced to "", so callers test Length > 0 before they split the
            ' reply.
            _risposta = ""
        End Try

        Return _risposta

    End Function

    ''' <summary>
    ''' Produces the "method 0" hash that both the requests and most reply checks use. It copies the
    ''' character codes of Valore into a byte buffer, computes MD5 over it and concatenates the Hex
    ''' text of the hash bytes. Client and server must follow this exact procedure for the
    ''' comparisons in this module to succeed, so it cannot be swapped for hashCODE_CreateStandard
    ''' without changing the server.
    ''' </summary>
    Public Function HASHCODE_Create(Valore As String) As String

        Dim hashcode As String = ""
        Dim codice As String = ""
        Dim k As Long
        ' In VB, Dim x(n) creates n+1 elements. The loop below fills the first Len(Valore) of
        ' them, so the extra last element stays 0 and is part of the hashed input.
        Dim Inbuff(Len(Valore)) As Byte
        Dim sbuff As String
        Dim l As Long

        'copio nel buffer il dato da cryptare 
        Try

            For k = 0 To UBound(Inbuff) - 1
                ' Asc returns the code of the character in the system ANSI code page, so non-ASCII
                ' characters such as "⌂" or "Ç" hash according to that code page. A code above 255
                ' cannot fit a Byte; that exception is swallowed and the remaining bytes stay 0.
                Inbuff(k) = Asc(Mid(Valore, k + 1, 1))
            Next k
        Catch ex As Exception

        End Try

        Try
            Dim md5Service As New System.Security.Cryptography.MD5CryptoServiceProvider

            'creiamo l'hash 

            Dim rawHash As Byte() = md5Service.ComputeHash(Inbuff)

            sbuff = ""

            ' The loop runs up to UBound(rawHash) - 1, so it covers bytes 0 to 14 of the 16-byte
            ' MD5. The server side has to produce the same subset.
            For k = 0 To UBound(rawHash) - 1
                ' Hex does not pad: the bytes 0x0A and 0xFF give "AFF", not "0AFF". The resulting
                ' length therefore varies with the hash value.
                sbuff = sbuff & Hex(rawHash(k))
            Next k

            '<- da qui in poi lavora sulla variabile sbuff 
            codice = ""

            ' Copies sbuff one character at a time, so codice ends up equal to sbuff.
            For k = 1 To Len(sbuff)
                codice = codice & Mid(sbuff, k, 1)
                l = l + 1
            Next
        Catch ex As Exception

        End Try


        Return codice
    End Function
    ''' <summary>
    ''' Produces the "method 1" hash: MD5 over the UTF-8 bytes of Valore, written as two uppercase
    ''' hex digits per byte. The result is always 32 characters; for example, a byte 0x0A becomes
    ''' "0A". RichiestaHTTP uses it when _Metodo is 1, and a few replies are verified with it.
    ''' </summary>
    Public Function hashCODE_CreateStandard(Valore As String) As String
        Using md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Dim hash As Byte() = md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Valore))
            Dim sb As New System.Text.StringBuilder()

            ' Convert each byte to its hexadecimal code.
            For i As Integer = 0 To hash.Length - 1
                sb.Append(hash(i).ToString("X2"))
            Next

            Return sb.ToString()
        End Using
    End Function

    ''' <summary>
    ''' Returns the physical address of the first network interface that has one, in the order
    ''' GetAllNetworkInterfaces lists them. PhysicalAddress.ToString gives hex digits without
    ''' separators. It returns "" when no interface has an address, and shows any exception through
    ''' msgVisualizza.
    ''' </summary>
    Public Function MACAddress() As String
        Dim test As String = ""
        Dim Verifica As Boolean = False
        Dim mac As String = ""


        Try
            Dim ni As System.Net.NetworkInformation.NetworkInterface = Nothing
            Dim tmp As String = ""
            For Each ni In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If mac.Length < 8 Then
                    tmp = ni.GetPhysicalAddress.ToString
                    ' Interfaces without a hardware address, such as loopback, give "" and are
                    ' skipped, so the first real adapter wins.
                    If tmp = "" Then Continue For
                    Return tmp
                Else
                    tmp = ni.GetPhysicalAddress.ToString.ToUpper
                    If tmp = mac.ToUpper Then
                        Verifica = True
                        Return tmp
                    End If
                End If
            Next
            ni = Nothing


        Catch ex As Exception
            msgVisualizza(ex.ToString, MsgBoxStyle.Critical, False)
        End Try
        Return test

    End Function

    ''' <summary>
    ''' Downloads Address &amp; fileNameOriginale into the user's temp folder and shows frmDownload
    ''' while it runs. The call is asynchronous on the shared WebClient, and this method blocks in a
    ''' DoEvents loop until the completion handler sets _DownloadCompletato. The full file path
    ''' comes back in ValoreT01 and the temp folder in ValoreT02.
    ''' </summary>
    Public Function FileDownload(filename As String, Address As String, fileNameOriginale As String) As RispostaFunzioni
        Dim Risposta As RispostaFunzioni
        Risposta.Errore = False
        Risposta.Esito = False
        Risposta.Messaggio = ""
        Risposta.ValoreT01 = ""
        Risposta.ValoreT02 = ""

        Dim filePath As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, fileNameOriginale)

        ' Both paths are set before the download starts, so callers receive them even when an
        ' exception occurs later.
        Risposta.ValoreT01 = filePath
        Risposta.ValoreT02 = My.Computer.FileSystem.SpecialDirectories.Temp

        frmDownload.Show()
        frmDownload.Refresh()

        ' The two parts are joined with no separator, so Address must already end with "/".
        Dim _URIDownload As New Uri(Address & fileNameOriginale)
        Try
            _DownloadCompletato = False

            ' A file with this name already in the temp folder is reused without any download.
            If System.IO.File.Exists(filePath) = False Then
                ' The target path travels as UserState; fileReader_DownloadDataCompleted passes it
                ' to _FileReader_ScriviFile, which writes the bytes there.
                fileReader.DownloadDataAsync(_URIDownload, filePath)
                ' DoEvents pumps the message loop. WebClient raises its progress and completion
                ' events through the UI thread's synchronization context, so without pumping the
                ' flag would never be set and this loop would never end.
                While _DownloadCompletato = False
                    Application.DoEvents()
                End While
            End If
            Risposta.Esito = True
            Risposta.Errore = False

        Catch ex As System.Net.HttpListenerException
            Risposta.Esito = False
            Risposta.Errore = True
            Risposta.Messaggio = "Error accessing " & Address & " - " & ex.Message
        Catch ex As Exception
            Risposta.Messaggio = "Error accessing " & Address & " - " & ex.Message
        End Try
        frmDownload.Close()

        Return Risposta


    End Function

    ''' <summary>
    ''' Reads the whole file Address\fileNameOriginale into memory and sends it through the
    ''' byte-array overload. fileName is used only in error messages. If the read fails, the default
    ''' RispostaFunzioni is returned.
    ''' </summary>
    Public Function FileUpload(fileName As String, Address As String, fileNameOriginale As String) As RispostaFunzioni
        Dim Risposta As RispostaFunzioni

        Try
            Dim DataBytes As Byte() = File.ReadAllBytes(Path.Combine(Address, fileNameOriginale))
            Risposta = FileUpload(fileName, DataBytes)
        Catch ex As Exception

        End Try

        Return Risposta

    End Function

    ''' <summary>
    ''' Posts a byte array to the cloud service under the command "~PRN|company code", using the
    ''' same "hash|command" URL shape as RichiestaHTTP. The response body is only written to the
    ''' console. Esito True means the POST completed without an exception.
    ''' </summary>
    Public Function FileUpload(fileName As String, DataBytes As Byte()) As RispostaFunzioni
        Dim Risposta As RispostaFunzioni
        Dim stringa As String = String.Format("~PRN|{0}", Dichiarazioni.Programma.DatiCloud.CodiceAzienda)
        Risposta.Errore = False
        Risposta.Esito = False
        Risposta.Messaggio = ""
        Risposta.ValoreT01 = ""
        Risposta.ValoreT02 = ""

        Try
            _UploadCompletato = False

            Dim accountCode As String = ""

            ' The selector is the constant 0, so the method 0 hash (HASHCODE_Create) is what
            ' reaches the server.
            Select Case 0
                Case 0 ' Algoritmo Test 
                    accountCode = HASHCODE_Create(stringa)
                Case 1 ' MD5 CORRETTO
                    accountCode = hashCODE_CreateStandard(stringa)
            End Select

            Dim urlVersioni As String = _URICLOUD & "/" & accountCode & "|" & stringa

            Try
                Dim uri As New System.Uri(urlVersioni)
                Select Case uri.Scheme
                    Case Uri.UriSchemeHttp
                        Dim request As Net.HttpWebRequest = WebRequest.Create(uri)
                        request.Method = "POST"
                        request.ContentType = "file"
                        ' HttpWebRequest needs ContentLength set before GetRequestStream and the
                        ' written byte count to match it exactly; otherwise the write or the send
                        ' fails.
                        request.ContentLength = DataBytes.Length
                        Dim response As Net.HttpWebResponse
                        Using stream As Stream = request.GetRequestStream
                            stream.Write(DataBytes, 0, DataBytes.Length)
                        End Using
                        response = request.GetResponse()
                        Using responseStream As Stream = response.GetResponseStream
                            Console.WriteLine(New IO.StreamReader(responseStream).ReadToEnd)
                        End Using
                        response.Close()

                    Case Uri.UriSchemeHttps
                        Dim request As Net.HttpWebRequest = WebRequest.Create(uri)
                        request.Method = "POST"
                        request.ContentType = "file"
                        request.ContentLength = DataBytes.Length
                        Dim response As Net.HttpWebResponse
                        Using stream As Stream = request.GetRequestStream
                            stream.Write(DataBytes, 0, DataBytes.Length)
                        End Using
                        response = request.GetResponse()
                        Using responseStream As Stream = response.GetResponseStream
                            Console.WriteLine(New IO.StreamReader(responseStream).ReadToEnd)
                        End Using
                        response.Close()
                End Select

            Catch ex As Exception
                ' Any failure in the request sets Errore, leaves Esito False and returns at once
                ' with the file name in the message.
                Risposta.Errore = True
                Risposta.Messaggio = "Error accessing " & fileName & " - " & ex.Message
                Return Risposta
            End Try

            Risposta.Esito = True
            Risposta.Errore = False

        Catch ex As System.Net.HttpListenerException
            Risposta.Esito = False
            Risposta.Errore = True
            Risposta.Messaggio = "Error accessing " & fileName & " - " & ex.Message
        Catch ex As Exception
            Risposta.Messaggio = "Error accessing " & fileName & " - " & ex.Message
        End Try

        Return Risposta


    End Function

    ''' <summary>
    ''' Requests a report for a date range from the cloud and returns its text in Messaggio. With
    ''' both dates empty, the range defaults to the current month. Over HTTPS the reply is encrypted
    ''' and is decrypted here; over HTTP it is taken as plain text with quotes removed.
    ''' </summary>
    Public Function FileReportDownload(Optional DaData As String = "", Optional aData As String = "", Optional CodicePersonale As String = "") As RispostaFunzioni
        Dim Risposta As RispostaFunzioni
        Dim DataOggi As Date

        Try
            ' Last day of the current month: add one month, take the 1st of that month, then
            ' subtract one day. In a 30-day month this gives day 30; in a 31-day month, day 31.
            DataOggi = DateAdd(DateInterval.Month, 1, Now())
            DataOggi = DateAdd(DateInterval.Day, -1, New DateTime(DataOggi.Year, DataOggi.Month, 1))


            ' The defaults apply only when both bounds are empty. Passing just one leaves the
            ' other empty in the command.
            If DaData.Length = 0 And aData.Length = 0 Then
                ' Both bounds use year-month-day order, for example "yyyy-MM-01" to "yyyy-MM-30"
                ' for a 30-day month.
                DaData = String.Format("{0}-{1}-01", DataOggi.Year.ToString("0000"), DataOggi.Month.ToString("00"))
                aData = String.Format("{0}-{1}-{2}", DataOggi.Year.ToString("0000"), DataOggi.Month.ToString("00"), DataOggi.Day.ToString("00"))
            End If
        Catch ex As Exception

        End Try

        Dim stringa As String = String.Format("~PRD|{0}|{1}|{2}|{3}", Dichiarazioni.Programma.DatiCloud.CodiceAzienda, Dichiarazioni.Programma.DatiCloud.PIVA, DaData, aData)
        Risposta.Errore = False
        Risposta.Esito = False
        Risposta.Messaggio = ""
        Risposta.ValoreT01 = ""
        Risposta.ValoreT02 = ""

        Try
            _DownloadCompletato = False

            ' The literal "TCST" takes the place of the hash that RichiestaHTTP would put before
            ' the command.
            Dim urlVersioni As String = _URICLOUD & "/TCST|" & stringa

            Try
                Dim uri As New System.Uri(urlVersioni)
                Select Case uri.Scheme
                    Case Uri.UriSchemeHttp
                        Dim request As Net.HttpWebRequest = WebRequest.Create(uri)
                        request.Method = "GET"
                        Using response As Net.HttpWebResponse = request.GetResponse()

                            Dim reader As New StreamReader(response.GetResponseStream())
                            Risposta.Messaggio = reader.ReadToEnd
                            Risposta.Messaggio = Risposta.Messaggio.Replace("""", "")

                        End Using
                    Case Uri.UriSchemeHttps
                        Dim request As Net.HttpWebRequest = WebRequest.Create(uri)
                        request.Method = "GET"
                        request.ContentType = "text"
                        Dim tempRis As String
                        Using response As Net.HttpWebResponse = request.GetResponse()
                            Dim reader As New StreamReader(response.GetResponseStream())
                            tempRis = reader.ReadToEnd
                        End Using
                        ' Removes only one leading and one trailing quote, so the encrypted text
                        ' inside stays intact for decryption.
                        If tempRis.StartsWith("""") Then tempRis = tempRis.Substring(1)
                        If tempRis.EndsWith("""") Then tempRis = tempRis.Substring(0, tempRis.Length - 1)

                        Dim crypt As clsCryptoService = New clsCryptoService("<ENCRYPTION_KEY>")
                        ' After decryption, backslashes become double quotes and the literal
                        ' markers "+vbCrLf+" and "+vbTab+" become real line breaks and tabs. For
                        ' example, "a+vbTab+b" becomes "a", a tab, then "b".
                        Risposta.Messaggio = crypt.DecryptData(tempRis).Replace("\", """")
                        Risposta.Messaggio = Risposta.Messaggio.Replace("+vbCrLf+", Chr(13) & Chr(10))
                        Risposta.Messaggio = Risposta.Messaggio.Replace("+vbTab+", Chr(9))

                End Select

            Catch ex As Exception
                ' Any failure returns Errore True, Esito False and whatever Messaggio held so far.
                Risposta.Errore = True
                Return Risposta
            End Try

            Risposta.Esito = True
            Risposta.Errore = False

        Catch ex As System.Net.HttpListenerException
            Risposta.Esito = False
            Risposta.Errore = True
        Catch ex As Exception
        End Try

        Return Risposta


    End Function

#End Region

#Region " Gestione FileReader e Progress Bar "

    ''' <summary>
    ''' One WebClient shared by all asynchronous transfers, wired to the handlers below through
    ''' WithEvents. A WebClient runs one asynchronous operation at a time and throws
    ''' NotSupportedException if a second one starts while it is busy.
    ''' </summary>
    Public WithEvents fileReader As New WebClient

    ''' <summary>
    ''' Writes the downloaded bytes to the path given as UserState, but only when the transfer
    ''' neither failed nor was cancelled. The flag is set in every case, so the wait loop in
    ''' FileDownload also ends after a failure.
    ''' </summary>
    Private Sub fileReader_DownloadDataCompleted(sender As Object, e As System.Net.DownloadDataCompletedEventArgs) Handles fileReader.DownloadDataCompleted
        frmDownload.PB.Description = "Download Completato, Controllo integrità archivio in corso."
        If e.Error Is Nothing AndAlso Not e.Cancelled Then
            _FileReader_ScriviFile(e.UserState, e.Result)
        End If
        _DownloadCompletato = True
    End Sub
    Private Sub fileReader_UploadDataCompleted(sender As Object, e As System.Net.DownloadDataCompletedEventArgs) Handles fileReader.DownloadDataCompleted
        frmDownload.PB.Description = "Download Completato, Controllo integrità archivio in corso."
        If e.Error Is Nothing AndAlso Not e.Cancelled Then
            _FileReader_ScriviFile(e.UserState, e.Result)
        End If
        _UploadCompletato = True
    End Sub
    ''' <summary>
    ''' Writes the buffer in blocks of up to 4096 bytes and calls DoEvents between blocks to keep
    ''' the progress form responsive. For example, 10000 bytes are written as 4096, 4096 and 1808.
    ''' An empty array still runs the loop once, writing zero bytes, so an empty file is created.
    ''' FileMode.Create replaces any existing file.
    ''' </summary>
    Private Sub _FileReader_ScriviFile(NomeFile As String, bytesToWrite As Byte())
        Dim x As Integer = 0
        Using output As New FileStream(NomeFile, FileMode.Create, FileAccess.Write)
            Do
                Dim bytesPorzione = Math.Min(4096, bytesToWrite.Length - x)
                Dim pezzo As Byte() = New Byte(bytesPorzione - 1) {}
                Array.Copy(bytesToWrite, x, pezzo, 0, bytesPorzione)
                output.Write(pezzo, 0, pezzo.Length)
                Application.DoEvents()
                x += bytesPorzione
            Loop While x < bytesToWrite.Length
        End Using


    End Sub
    ''' <summary>
    ''' Completion of a file-based download also releases the wait on _DownloadCompletato.
    ''' </summary>
    Private Sub fileReader_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles fileReader.DownloadFileCompleted
        _DownloadCompletato = True
    End Sub

    ''' <summary>
    ''' The "0,000" format pads to at least four digits and inserts the culture's group separator: 5
    ''' shows as "0,005" and 1234567 as "1,234,567".
    ''' </summary>
    Private Sub fileReader_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles fileReader.DownloadProgressChanged
        frmDownload.PB.Description = "Download " & e.BytesReceived.ToString("0,000") & " di " & e.TotalBytesToReceive.ToString("0,000")
    End Sub

    Private Sub fileReader_DownloadStringCompleted(sender As Object, e As System.Net.DownloadStringCompletedEventArgs) Handles fileReader.DownloadStringCompleted
    End Sub

    Private Sub fileReader_OpenReadCompleted(sender As Object, e As System.Net.OpenReadCompletedEventArgs) Handles fileReader.OpenReadCompleted
    End Sub

    Private Sub fileReader_OpenWriteCompleted(sender As Object, e As System.Net.OpenWriteCompletedEventArgs) Handles fileReader.OpenWriteCompleted
    End Sub

    Private Sub fileReader_UploadDataCompleted(sender As Object, e As System.Net.UploadDataCompletedEventArgs) Handles fileReader.UploadDataCompleted
    End Sub

    Private Sub fileReader_UploadFileCompleted(sender As Object, e As System.Net.UploadFileCompletedEventArgs) Handles fileReader.UploadFileCompleted
    End Sub

    Private Sub fileReader_UploadProgressChanged(sender As Object, e As System.Net.UploadProgressChangedEventArgs) Handles fileReader.UploadProgressChanged
    End Sub

    Private Sub fileReader_UploadStringCompleted(sender As Object, e As System.Net.UploadStringCompletedEventArgs) Handles fileReader.UploadStringCompleted
    End Sub

    Private Sub fileReader_UploadValuesCompleted(sender As Object, e As System.Net.UploadValuesCompletedEventArgs) Handles fileReader.UploadValuesCompleted
    End Sub

#End Region

#Region " Web Services "
    ''' <summary>
    ''' Fetches the devices registered to a company with "~LHW" and rebuilds
    ''' RegistrazioneAzienda.listaDispositivi from the verified reply. Devices are separated by "⌂",
    ''' and their fields by "~" in the order serial number, hardware version, purchase date,
    ''' warranty end, connection type, IP address and port. KO and hash mismatches are shown as
    ''' messages.
    ''' </summary>
    Public Sub AccountLeggiDispositivi(progressivoAzienda As Integer, Client_Name As String)
        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = (String.Format("~LHW|{0}|{1}", progressivoAzienda, Stringa_Pulisci(Client_Name)))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URI, stringaOutput)
        Dim vettore As String()
        Dim dispositivoTemp As New ipsDevice
        Dim listaDesideriTemp As String()
        ' The list is cleared before the request, so a failed or rejected request leaves it empty.
        RegistrazioneAzienda.listaDispositivi.Clear()
        Dim listaMatricoleTemp As String()

        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        If vettore.Length >= 2 Then
                            listaMatricoleTemp = vettore(2).Split("⌂")
                            Dim data As Date
                            For Each desiderioTemp In listaMatricoleTemp
                                ' Each device has its own Try, so one malformed record is skipped
                                ' while the rest are still added.
                                Try
                                    listaDesideriTemp = (desiderioTemp).split("~")
                                    If listaDesideriTemp.Length > 0 Then
                                        dispositivoTemp.Matricola = Val(listaDesideriTemp(0))
                                    End If
                                    If dispositivoTemp.Matricola.Length > 0 Then
                                        If listaDesideriTemp.Length > 1 Then dispositivoTemp.VersioneHW = listaDesideriTemp(1)
                                        ' Dates arrive in cleaned form; Stringa_Ricostruisci
                                        ' restores the "/" separators before GetDateFromString
                                        ' reads day/month/year.
                                        If listaDesideriTemp.Length > 2 Then dispositivoTemp.Acquisto_Data = GetDateFromString(Stringa_Ricostruisci(listaDesideriTemp(2)))
                                        If listaDesideriTemp.Length > 3 Then dispositivoTemp.Data_ScadenzaGaranzia = GetDateFromString(Stringa_Ricostruisci(listaDesideriTemp(3)))
                                        If listaDesideriTemp.Length > 4 Then dispositivoTemp.TipoConnessione = Stringa_Ricostruisci(listaDesideriTemp(4))
                                        If listaDesideriTemp.Length > 5 Then dispositivoTemp.IndirizzoIP = Stringa_Ricostruisci(listaDesideriTemp(5))
                                        If listaDesideriTemp.Length > 6 Then dispositivoTemp.Porta = Stringa_Ricostruisci(listaDesideriTemp(6))
                                        RegistrazioneAzienda.listaDispositivi.Add(dispositivoTemp)
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                            Exit Sub
                        End If
                    Case "KO" ' Registrazione Fallita
                        If vettore.Length >= 2 Then
                            msgVisualizza("Errore nei numeri seriali digitati", MsgBoxStyle.Critical, False)
                            Exit Sub
                        End If
                End Select
            Else
                ' Hash non corrisponde ad una scrittura legale, pacchetto chiaramente modificato
                msgVisualizza("Errore nella registrazione online. Controllare i dati dei Dispositivi. (Err. RHW001)", MsgBoxStyle.Critical, False)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the service answers "~CHS|mac" with a reply that passes the hash
    ''' check and has status OK. Any other outcome, including an exception, returns False.
    ''' </summary>
    Public Function CheckServizioWeb() As Boolean
        Dim _risposta As Boolean = False
        Try
            Dim _mac As String = MACAddress().Trim
            Dim stringaOutput As String = String.Format("~CHS|{0}", _mac)
            Dim hashCodeOutput As String = ""
            Dim retvalue As String = RichiestaHTTP(_URI, stringaOutput)

            If retvalue.Length > 0 Then
                Dim vettore As String() = retvalue.Split("|")
                hashCodeOutput = vettore(0)
                If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                    Select Case vettore(1)
                        Case "OK"
                            _risposta = True
                    End Select
                End If
            End If
        Catch ex As Exception

        End Try

        Return _risposta
    End Function

    ''' <summary>
    ''' Registers purchased devices online with "~RHW" and twelve fields, then appends the devices
    ''' in a verified OK reply to RegistrazioneAzienda.listaDispositivi. The list is not cleared
    ''' first, unlike in AccountLeggiDispositivi. The serial numbers and the company progressive are
    ''' sent without cleaning.
    ''' </summary>
    Public Sub Registra_Online(Prodotto_Codice As Integer, Cliente_RagSoc As String, Cliente_PIVA As String, Acquisto_Data As Date, Acquisto_Tipo As Byte, Acquisto_Rivenditore As String, Acquisto_Documento As String, Client_Name As String, Azienda_EMail As String, Azienda_CA As String, Seriali As String, Azienda_Progressivo As Integer)
        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        ' The purchase date is formatted "dd/MM/yyyy" and then cleaned, so each "/" travels as
        ' "Ç".
        stringaOutput = (String.Format("~RHW|{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7}|{8}|{9}|{10}|{11}", (Prodotto_Codice.ToString), Stringa_Pulisci(Cliente_RagSoc), Stringa_Pulisci(Cliente_PIVA), Stringa_Pulisci(Format(Acquisto_Data, "dd/MM/yyyy")), Acquisto_Tipo.ToString(), Stringa_Pulisci(Acquisto_Rivenditore), Stringa_Pulisci(Acquisto_Documento), Stringa_Pulisci(Client_Name), Stringa_Pulisci(Azienda_EMail), Stringa_Pulisci(Azienda_CA), Seriali, Azienda_Progressivo))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URI, stringaOutput)
        Dim vettore As String()
        Dim dispositivoTemp As New ipsDevice

        Try
            If retvalue.Length > 0 Then
                vettore = retvalue.Split("|")
                hashCodeOutput = vettore(0)
                If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                    Select Case vettore(1)
                        Case "OK"
                            ' Registrazione OK
                            If vettore.Length >= 2 Then
                                Dim listaMatricoleTemp As String() = vettore(2).Split("⌂")
                                Dim listaDesideriTemp As String()
                                Dim data As Date
                                For Each desiderioTemp In listaMatricoleTemp
                                    listaDesideriTemp = (desiderioTemp).split("~")
                                    If listaDesideriTemp.Length > 0 Then
                                        dispositivoTemp.Matricola = Val(listaDesideriTemp(0))
                                    End If
                                    ' Only records whose serial number is greater than zero are
                                    ' added; Val turns non-numeric text into 0, which filters out
                                    ' empty trailing records.
                                    If dispositivoTemp.Matricola > 0 Then
                                        If listaDesideriTemp.Length > 1 Then dispositivoTemp.VersioneHW = listaDesideriTemp(1)
                                        If listaDesideriTemp.Length > 2 Then dispositivoTemp.Acquisto_Data = GetDateFromString(Stringa_Ricostruisci(listaDesideriTemp(2)))
                                        If listaDesideriTemp.Length > 3 Then dispositivoTemp.Data_ScadenzaGaranzia = GetDateFromString(Stringa_Ricostruisci(listaDesideriTemp(3)))
                                        RegistrazioneAzienda.listaDispositivi.Add(dispositivoTemp)
                                    End If
                                Next

                                Exit Sub
                            End If
                        Case "KO" ' Registrazione Fallita
                            If vettore.Length >= 2 Then
                                ' On KO, the server's third field, when present, is added to the
                                ' message on a new line.
                                msgVisualizza("Errore nei numeri seriali digitati" & If(vettore.Length > 2, vbCrLf & vettore(2), ""), MsgBoxStyle.Critical, False)
                            End If
                    End Select
                Else
                    ' Hash non corrisponde ad una scrittura legale, pacchetto chiaramente modificato
                    msgVisualizza("Errore nella registrazione online. Controllare i dati dei Dispositivi. (Err. RHW001)", MsgBoxStyle.Critical, False)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates a cloud account with "~NUS" and, on a verified OK reply, stores the account code and
    ''' the parsed account data and marks the login as done. The result starts False, is set True
    ''' only on that path and is mirrored into LogInRiuscito. An exception returns False.
    ''' </summary>
    Public Function CreaAccount(Ragione_Sociale As String, PartitaIVA As String, NomeUtente As String, Email As String, Nome As String, Cognome As String, PasswordHash As String, salvaPassword As Integer, ClientName As String, Flag_Privacy As Boolean) As Boolean
        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        ' CreateAccountCode(True) first stamps UltimoAccesso with today at midnight, so the code
        ' sent matches the one later recomputed for the same day.
        Dim AccountCode As String = CreateAccountCode(True)
        ' The fields are sent in fixed order: company name, VAT number, user name, e-mail, first
        ' and last name, password hash, save-password flag, account code, computer name and
        ' privacy consent as 1 or 0.
        stringaOutput = (String.Format("~NUS|{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7}|{8}|{9}|{10}",
                                       Stringa_Pulisci(Ragione_Sociale),
                                       Stringa_Pulisci(PartitaIVA),
                                       Stringa_Pulisci(NomeUtente),
                                       Stringa_Pulisci(Email),
                                       Stringa_Pulisci(Nome),
                                       Stringa_Pulisci(Cognome),
                                       Stringa_Pulisci(PasswordHash.ToString),
                                       salvaPassword,
                                       Stringa_Pulisci(AccountCode),
                                       Stringa_Pulisci(ClientName),
                                       If(Flag_Privacy, 1, 0)
                                       )
        )
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URI, stringaOutput)
        ' Reset before the reply is read, so every early exit leaves the user logged out.
        LogInRiuscito = False
        Try
            If retvalue.Length > 0 Then
                Dim vettore As String() = retvalue.Split("|")
                hashCodeOutput = vettore(0)
                If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                    Select Case vettore(1)
                        Case "OK"
                            ' Registrazione OK
                            If vettore.Length >= 2 Then
                                RegistrazioneAzienda.AccountCode = AccountCode
                                RegistrazioneAzienda.Account = AccountLeggiStringaDati(vettore(2))
                                LogInRiuscito = True
                                CreaAccount = True
                                Exit Select
                            End If
                        Case "KO" ' Registrazione Fallita
                            If vettore.Length >= 2 Then
                                msgVisualizza("Errore nella registrazione dell'account" & If(vettore.Length >= 3, vbCrLf & vettore(2), ""), MsgBoxStyle.Critical, False)
                            End If

                    End Select
                Else
                    ' Hash non corrisponde ad una scrittura legale, pacchetto chiaramente modificato
                    msgVisualizza("Errore nella registrazione online. Controllare i dati dei Dispositivi. (Err. RHW001)", MsgBoxStyle.Critical, False)

                End If
            End If
            LogInRiuscito = CreaAccount
        Catch ex As Exception
            CreaAccount = False
        End Try

    End Function
    ''' <summary>
    ''' Logs in with "~ALI" using user name, password, type, save flag, account code and computer
    ''' name. A verified OK reply stores the account code and the parsed account and returns True;
    ''' KO shows the server's reason. LogInRiuscito always ends equal to the return value.
    ''' </summary>
    Public Function Accedi(NomeUtente As String, Password As String, Tipo As Integer, SalvaPassword As Byte) As Boolean
        Try
            Dim _mac As String = MACAddress().Trim
            Dim stringaOutput As String = ""
            Dim AccountCode As String = CreateAccountCode(True)
            stringaOutput = (String.Format("~ALI|{0}|{1}|{2}|{3}|{4}|{5}",
                                       Stringa_Pulisci(NomeUtente),
                                       Stringa_Pulisci(Password),
                                       Tipo,
                                       SalvaPassword,
                                       Stringa_Pulisci(AccountCode),
                                       Stringa_Pulisci(My.Computer.Name))
            )

            Dim hashCodeOutput As String = ""
            Dim retvalue As String = RichiestaHTTP(_URI, stringaOutput)
            LogInRiuscito = False
            If retvalue.Length > 0 Then
                Dim vettore As String() = retvalue.Split("|")
                hashCodeOutput = vettore(0)
                If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                    Select Case vettore(1)
                        Case "OK"
                            ' Registrazione OK
                            If vettore.Length >= 2 Then
                                RegistrazioneAzienda.AccountCode = AccountCode
                                RegistrazioneAzienda.Account = AccountLeggiStringaDati(vettore(2))
                                LogInRiuscito = True
                                Accedi = True
                                Exit Select
                            End If
                        Case "KO" ' Registrazione Fallita
                            If vettore.Length >= 2 Then
                                msgVisualizza("Errore nel tentativo di effettuare l'accesso. " & If(vettore.Length >= 3, vbCrLf & vettore(2), ""), MsgBoxStyle.Critical, False)
                                LogInRiuscito = False
                            End If

                    End Select
                Else
                    ' Hash non corrisponde ad una scrittura legale, pacchetto chiaramente modificato
                    msgVisualizza("Errore nella registrazione online. Controllare i dati dei Dispositivi. (Err. RHW001)", MsgBoxStyle.Critical, False)

                End If
            End If
            LogInRiuscito = Accedi
        Catch ex As Exception
            Accedi = False
        End Try
    End Function
    ''' <summary>
    ''' Refreshes an existing login with "~ALU". A verified OK reply returns True even without
    ''' account data, and when the data is present it also replaces RegistrazioneAzienda.Account. KO
    ''' shows the server's reason and returns False.
    ''' </summary>
    Public Function AccountAggiornaAccesso(NomeUtente As String, MemorizzaPassword As Integer, AccountCode As String) As Boolean
        Try
            Dim _mac As String = MACAddress().Trim
            Dim stringaOutput As String = ""
            stringaOutput = (String.Format("~ALU|{0}|{1}|{2}|{3}",
                                       Stringa_Pulisci(NomeUtente),
                                       Stringa_Pulisci(MemorizzaPassword),
                                       Stringa_Pulisci(AccountCode),
                                       Stringa_Pulisci(My.Computer.Name))
            )

            Dim hashCodeOutput As String = ""
            Dim retvalue As String = RichiestaHTTP(_URI, stringaOutput)
            LogInRiuscito = False
            If retvalue.Length > 0 Then
                Dim vettore As String() = retvalue.Split("|")
                hashCodeOutput = vettore(0)
                If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                    Select Case vettore(1)
                        Case "OK"
                            ' Registrazione OK
                            If vettore.Length >= 2 Then
                                RegistrazioneAzienda.Account = AccountLeggiStringaDati(vettore(2))
                                LogInRiuscito = True
                                AccountAggiornaAccesso = True
                            End If
                            AccountAggiornaAccesso = True
                        Case "KO" ' Registrazione Fallita
                            If vettore.Length >= 2 Then
                                msgVisualizza("Errore nel tentativo di effettuare l'accesso. " & If(vettore.Length >= 3, vbCrLf & vettore(2), ""), MsgBoxStyle.Critical, False)
                                LogInRiuscito = False
                            End If
                    End Select
                Else
                    ' Hash non corrisponde ad una scrittura legale, pacchetto chiaramente modificato
                    msgVisualizza("Errore nella registrazione online. Controllare i dati dei Dispositivi. (Err. RHW001)", MsgBoxStyle.Critical, False)

                End If
            End If
            LogInRiuscito = AccountAggiornaAccesso
        Catch ex As Exception
            AccountAggiornaAccesso = False
        End Try
    End Function
    ''' <summary>
    ''' Parses an account record whose fields are separated by "⌂" and restores each one with
    ''' Stringa_Ricostruisci, in the fixed order of the assignments below. A record with fewer
    ''' fields throws on the first missing index; the Catch then keeps the fields filled so far and
    ''' leaves the rest at their defaults.
    ''' </summary>
    Public Function AccountLeggiStringaDati(stringa As String) As ipsAccount
        Dim account As New ipsAccount
        Try
            Dim n As Integer = 0
            Dim valore As String
            Dim vettore As String() = stringa.Split("⌂")
            If vettore.Length >= n Then account.Progressivo = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.CodiceAzienda = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.CodiceCliente = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.NomeUtente = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.RagSoc = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.RifInt = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Nome = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Cognome = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.PIVA = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.CFISC = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Email = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Telefono = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.PasswordHash = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Indirizzo = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Comune = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Provincia = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Nazione = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then
                valore = Stringa_Ricostruisci(vettore(n))
                ' A creation date that IsDate rejects is replaced by 1900-01-01, so DataCreazione
                ' always holds a date value.
                account.DataCreazione = If(IsDate(valore), valore, "1900-01-01")
                n += 1
            End If
            If vettore.Length >= n Then account.Note = Stringa_Ricostruisci(vettore(n)) : n += 1
            If vettore.Length >= n Then account.Flag_Attivo = Stringa_Ricostruisci(vettore(n))
        Catch ex As Exception

        End Try
        Return account
    End Function

    ''' <summary>
    ''' Parses day/month/year text. Only the part before the first space is used, so any time part
    ''' is ignored. Fewer than three "/" parts, non-numeric parts or an impossible date fall into
    ''' the Catch and return the initial 1 January 1900.
    ''' </summary>
    Public Function GetDateFromString(stringDate As String) As Date
        Dim Giorno As Integer
        Dim Mese As Integer
        Dim Anno As Integer
        Dim Ora As Integer
        Dim Minuti As Integer
        Dim Secondi As Integer
        Dim Data As Date = New Date(1900, 1, 1)

        Try
            Dim vettoreData As String() = stringDate.Split(" ")
            Dim vettore As String() = vettoreData(0).Split("/")
            Anno = vettore(2)
            Mese = vettore(1)
            Giorno = vettore(0)
            Data = New Date(Anno, Mese, Giorno)
        Catch ex As Exception

        End Try
        Return Data

    End Function

    ''' <summary>
    ''' Replaces characters that have a meaning in URLs or paths before a value is put into a
    ''' command: "." becomes ",", "/" becomes "Ç", "#" becomes "ü", "\" becomes "{", ":" becomes "}"
    ''' and "&amp;" becomes "[". For example, "a/b:c" becomes "aÇb}c". The substitute characters
    ''' themselves are not escaped, so after Stringa_Ricostruisci an original "1,5" comes back as
    ''' "1.5". "|" is left unchanged, so values must not contain it. The argument must not be
    ''' Nothing.
    ''' </summary>
    Public Function Stringa_Pulisci(Stringa As String) As String
        Return Stringa.Trim.Replace(".", ",").Replace("/", "Ç").Replace("#", "ü").Replace("\", "{").Replace(":", "}").Replace("&", "[")
    End Function

    ''' <summary>
    ''' Exact inverse of the substitutions in Stringa_Pulisci, applied to values read from replies.
    ''' It also trims the value.
    ''' </summary>
    Public Function Stringa_Ricostruisci(Stringa As String) As String
        Return Stringa.Trim.Replace(",", ".").Replace("Ç", "/").Replace("ü", "#").Replace("{", "\").Replace("}", ":").Replace("[", "&")
    End Function

    ''' <summary>
    ''' Inserts or replaces a device in RegistrazioneAzienda.listaDispositivi, matched by serial
    ''' number. Only the first match is replaced; a device with no match is appended.
    ''' </summary>
    Public Sub _Dispositivo_AggiornaLista(_device As ipsDevice)
        Dim trovato As Boolean = False
        For c = 0 To RegistrazioneAzienda.listaDispositivi.Count - 1
            If RegistrazioneAzienda.listaDispositivi(c).Matricola = _device.Matricola Then
                RegistrazioneAzienda.listaDispositivi(c) = _device
                trovato = True
                Exit For
            End If
        Next
        If trovato = False Then
            RegistrazioneAzienda.listaDispositivi.Add(_device)
        End If

    End Sub


    ''' <summary>
    ''' Reads a company from the cloud with "~SCA" and fills the _Azienda fields from reply
    ''' positions 2 to 23, in the fixed order below. Codice stays "" unless a verified OK reply
    ''' arrives. KO and hash mismatches each show their own error code.
    ''' </summary>
    Public Function Azienda_Leggi(CodiceAzienda As String, PIVA As String) As _Azienda
        Dim Azienda As _Azienda
        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = "~SCA|" & (CodiceAzienda) & "|" & (PIVA)
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()
        Dim dispositivoTemp As New ipsDevice
        Azienda.Codice = ""

        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        If vettore.Length >= 2 Then
                            ' A reply with fewer than 24 fields throws at the first missing index.
                            ' The fields assigned before it keep their values and the rest stay at
                            ' their defaults.
                            Try
                                Azienda.Codice = vettore(2)
                                Azienda.Descrizione = vettore(3)
                                Azienda.Indirizzo = vettore(4)
                                Azienda.Citta = vettore(5)
                                Azienda.Provincia = vettore(6)
                                Azienda.CAP = vettore(7)
                                Azienda.PIVA = vettore(8)
                                Azienda.Telefono = vettore(9)
                                Azienda.Telefax = vettore(10)
                                Azienda.Nazione = vettore(11)
                                Azienda.Lingua = vettore(12)
                                Azienda.Valuta = vettore(13)
                                Azienda.CodiceCliFor = vettore(14)
                                Azienda.CFISC = vettore(15)
                                Azienda.Logo = vettore(16)
                                ' Dates pass through GetDateFromString, so an unreadable date
                                ' becomes 1 January 1900 instead of aborting the parse.
                                Azienda.Data_Attivazione = GetDateFromString(vettore(17))
                                Azienda.Data_Scadenza = GetDateFromString(vettore(18))
                                Azienda.DB_Connection = vettore(19)
                                Azienda.Flag_Bloccato = vettore(20)
                                Azienda.Flag_Sospeso = vettore(21)
                                Azienda.Messaggio = vettore(22)
                                Azienda.Collaboratori_Max = vettore(23)
                            Catch ex As Exception

                            End Try
                        End If
                    Case "KO" ' Registrazione Fallita
                        msgVisualizza("Errore nella registrazione online. Controllare i dati inseriti. (Err. SCA001)", MsgBoxStyle.Critical, False)

                End Select
            Else
                msgVisualizza("Errore nella registrazione online. Controllare i dati inseriti. (Err. SCA002)", MsgBoxStyle.Critical, False)
            End If
        End If

        Return Azienda
    End Function

    ''' <summary>
    ''' Same as Azienda_Leggi but for the "~SCB" command, which adds the user ID and password. It
    ''' uses the method 1 hash both for the request and for checking the reply.
    ''' </summary>
    Public Function Azienda_Leggi2(CodiceAzienda As String, PIVA As String, IDUtente As Integer, Password As String) As _Azienda
        Dim Azienda As _Azienda
        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = "~SCB|" & (CodiceAzienda) & "|" & (PIVA) & "|" & (IDUtente.ToString) & "|" & (Password)
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput, 1)
        Dim vettore As String()
        Dim dispositivoTemp As New ipsDevice
        Azienda.Codice = ""

        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If hashCODE_CreateStandard(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        If vettore.Length >= 2 Then
                            Try
                                Azienda.Codice = vettore(2)
                                Azienda.Descrizione = vettore(3)
                                Azienda.Indirizzo = vettore(4)
                                Azienda.Citta = vettore(5)
                                Azienda.Provincia = vettore(6)
                                Azienda.CAP = vettore(7)
                                Azienda.PIVA = vettore(8)
                                Azienda.Telefono = vettore(9)
                                Azienda.Telefax = vettore(10)
                                Azienda.Nazione = vettore(11)
                                Azienda.Lingua = vettore(12)
                                Azienda.Valuta = vettore(13)
                                Azienda.CodiceCliFor = vettore(14)
                                Azienda.CFISC = vettore(15)
                                Azienda.Logo = vettore(16)
                                ' These dates are converted implicitly using the current culture,
                                ' unlike Azienda_Leggi; a value that does not convert ends the
                                ' parse in the Catch.
                                Azienda.Data_Attivazione = vettore(17)
                                Azienda.Data_Scadenza = vettore(18)
                                Azienda.DB_Connection = vettore(19)
                                Azienda.Flag_Bloccato = vettore(20)
                                Azienda.Flag_Sospeso = (vettore(21))
                                Azienda.Messaggio = vettore(22)
                                Azienda.Collaboratori_Max = vettore(23)
                            Catch ex As Exception

                            End Try
                        End If
                    Case "KO" ' Registrazione Fallita
                        msgVisualizza("Errore nella registrazione online. Controllare i dati inseriti. (Err. SCB001)", MsgBoxStyle.Critical, False)

                End Select
            Else
                msgVisualizza("Errore nella registrazione online. Controllare i dati inseriti. (Err. SCB002)", MsgBoxStyle.Critical, False)
            End If
        End If

        Return Azienda
    End Function

    ''' <summary>
    ''' Asks with "~CHK" how many holiday, staff and shift records a company has configured. The
    ''' counts are taken with Val from reply positions 3, 4 and 5, so position 2 is skipped and
    ''' non-numeric values count as 0.
    ''' </summary>
    Public Function Azienda_Check(CodiceAzienda As String, PIVA As String) As _Azienda_CheckTabelleConfigurate
        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = (String.Format("~CHK|{0}|{1}", (CodiceAzienda), (PIVA)))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()
        Dim msg As String = "Errore nella registrazione online. Controllare i dati inseriti."
        Dim Azienda As _Azienda_CheckTabelleConfigurate
        Azienda.Festivita = 0
        Azienda.Personale = 0
        Azienda.Turni = 0

        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        If vettore.Length >= 2 Then
                            Try
                                Azienda.Festivita = Val(vettore(3))
                                Azienda.Personale = Val(vettore(4))
                                Azienda.Turni = Val(vettore(5))
                            Catch ex As Exception

                            End Try
                        End If
                    Case "KO" ' Registrazione Fallita
                        msgVisualizza(msg & " (Err. CHK001)", MsgBoxStyle.Critical, False)

                End Select
            Else
                msgVisualizza(msg & " (Err. CHK002)", MsgBoxStyle.Critical, False)
            End If
        End If

        Return Azienda
    End Function


    ''' <summary>
    ''' Returns the raw user-list text at position 3 of a verified OK reply to "~NSL". Otherwise it
    ''' returns "". KO and hash mismatches are shown with their own error codes.
    ''' </summary>
    Public Function Azienda_UtentiLista(CodiceAzienda As String, PIVA As String) As String
        Dim stringa As String = ""

        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = (String.Format("~NSL|{0}|{1}", (CodiceAzienda), (PIVA)))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()
        Dim msg As String = "Errore di collegamento con il server in cloud."


        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        If vettore.Length >= 2 Then
                            Try
                                stringa = vettore(3)
                            Catch ex As Exception
                                stringa = ""
                            End Try
                        End If
                    Case "KO" ' Registrazione Fallita
                        msgVisualizza(msg & " (Err. NSL001)", MsgBoxStyle.Critical, False)

                End Select
            Else
                msgVisualizza(msg & " (Err. NSL002)", MsgBoxStyle.Critical, False)
            End If
        End If

        Return stringa
    End Function

    ''' <summary>
    ''' Returns the raw text at position 3 of a verified OK reply to "~NSR" for one staff code, or
    ''' "" in every other case.
    ''' </summary>
    Public Function Azienda_UtenteLeggi(CodiceAzienda As String, PartitaIVA As String, CodicePersonale As String) As String
        Dim stringa As String = ""

        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = (String.Format("~NSR|{0}|{1}|{2}", (CodiceAzienda), (PartitaIVA), (CodicePersonale)))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()
        Dim msg As String = "Errore di collegamento con il server in cloud."


        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        If vettore.Length >= 2 Then
                            Try
                                stringa = vettore(3)
                            Catch ex As Exception
                                stringa = ""
                            End Try
                        End If
                    Case "KO" ' Registrazione Fallita
                        msgVisualizza(msg & " (Err. NSR001)", MsgBoxStyle.Critical, False)

                End Select
            Else
                msgVisualizza(msg & " (Err. NSR002)", MsgBoxStyle.Critical, False)
            End If
        End If

        Return stringa
    End Function

    ''' <summary>
    ''' Writes a user record with "~NRR" and returns "OK", "KO", or "" when there is no reply or the
    ''' hash check fails. Only the name passes through Stringa_Pulisci; the badge code and password
    ''' are sent as given.
    ''' </summary>
    Public Function Azienda_UtenteScrivi(CodiceAzienda As String, PartitaIVA As String, IDUtente As Integer, NomeCognome As String, CodiceBadge As String, Password As String, Dimesso As Integer, livelloUtente As Integer) As String
        Dim stringa As String = ""

        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = (String.Format("~NRR|{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7}", (CodiceAzienda), (PartitaIVA), (IDUtente), Stringa_Pulisci(NomeCognome), (CodiceBadge), (Password), Dimesso.ToString, livelloUtente.ToString))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()


        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        stringa = "OK"
                    Case "KO" ' Registrazione Fallita
                        stringa = "KO"
                        msgVisualizza("Errore di collegamento con il server in cloud. (Err. NRR001)", MsgBoxStyle.Critical, False)

                End Select
            End If
        End If

        Return stringa
    End Function


    ''' <summary>
    ''' Sends a presence record with "~PRR" and returns "OK", "KO" or "". Errors go to logVisualizza
    ''' instead of a message box.
    ''' </summary>
    Public Function Azienda_PresenzaScrivi(CodiceAzienda As String, PartitaIVA As String, Dispositivo As Integer, InOut As Integer, CardID As Integer, Nome As String, Data As Date, Ora As Date, Verifica As Integer) As String
        Dim stringa As String = ""

        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        ' The time is formatted "HH:mm:ss" and any "." is replaced by ":", since the ":" in a
        ' custom format is the culture's time separator. Stringa_Pulisci then turns each ":" into
        ' "}". Verifica is padded to six digits: 42 becomes "000042".
        stringaOutput = (String.Format("~PRR|{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7}|{8}", (CodiceAzienda), (PartitaIVA), (Dispositivo.ToString), (InOut.ToString), (CardID.ToString), Stringa_Pulisci(Nome), Stringa_Pulisci(Data.ToString("dd/MM/yyyy")), Stringa_Pulisci(Ora.ToString("HH:mm:ss").Replace(".", ":")), Verifica.ToString("000000")))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()

        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        stringa = "OK"
                    Case "KO" ' Registrazione Fallita
                        stringa = "KO"
                        logVisualizza("Errore di collegamento con il server in cloud. (Err. PRR001)", MsgBoxStyle.Critical, True)
                End Select
            Else
                logVisualizza("Errore di collegamento con il server in cloud. (Err. PRR002)", MsgBoxStyle.Critical, True)
            End If
        End If
        Return stringa
    End Function

    ''' <summary>
    ''' Sends a single presence with "~PPA". The request is hashed with method 0, while the reply is
    ''' verified with the method 1 hash. It returns "OK", "KO" or "".
    ''' </summary>
    Public Function Azienda_PresenzaSingolaScrivi(CodiceAzienda As String, PartitaIVA As String, Dispositivo As Integer, InOut As Integer, CardID As Integer, Nome As String, Data As Date, Ora As Date, Verifica As Integer) As String
        Dim stringa As String = ""

        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        ' Here the time uses the default culture format of Ora before cleaning, so the date part
        ' and separators depend on the machine's settings.
        stringaOutput = (String.Format("~PPA|{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7}|{8}", (CodiceAzienda), (PartitaIVA), (Dispositivo.ToString), (InOut.ToString), (CardID.ToString), Stringa_Pulisci(Nome), Stringa_Pulisci(Data.ToString("dd/MM/yyyy")), Stringa_Pulisci(Ora.ToString), Verifica.ToString("000000")))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()


        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If hashCODE_CreateStandard(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        stringa = "OK"
                    Case "KO" ' Registrazione Fallita
                        stringa = "KO"
                        msgVisualizza("Errore di collegamento con il server in cloud. (Err. PPA001)", MsgBoxStyle.Critical, False)
                End Select
            Else
                msgVisualizza("Errore di collegamento con il server in cloud. (Err. PPA002)", MsgBoxStyle.Critical, False)
            End If
        End If
        Return stringa
    End Function

    ''' <summary>
    ''' Variant of the single-presence command, "~PRM", with no date or time fields. The reply is
    ''' checked with the method 1 hash, and the result is "OK", "KO" or "".
    ''' </summary>
    Public Function Azienda_PresenzaSingolaScriviSenzaDataOra(CodiceAzienda As String, PartitaIVA As String, Dispositivo As Integer, InOut As Integer, CardID As Integer, Nome As String, Verifica As Integer) As String
        Dim stringa As String = ""

        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = (String.Format("~PRM|{0}|{1}|{2}|{3}|{4}|{5}|{6}", (CodiceAzienda), (PartitaIVA), (Dispositivo.ToString), (InOut.ToString), (CardID.ToString), Stringa_Pulisci(Nome), Verifica.ToString("000000")))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()


        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If hashCODE_CreateStandard(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        stringa = "OK"
                    Case "KO" ' Registrazione Fallita
                        stringa = "KO"
                        msgVisualizza("Errore di collegamento con il server in cloud. (Err. PRM001)", MsgBoxStyle.Critical, False)
                End Select
            Else
                msgVisualizza("Errore di collegamento con il server in cloud. (Err. PRM002)", MsgBoxStyle.Critical, False)
            End If
        End If
        Return stringa
    End Function


    ''' <summary>
    ''' Sends "~PLG" for one card and day and returns only the status, "OK", "KO" or ""; any data
    ''' after the status is not read. The reply is checked with the method 1 hash.
    ''' </summary>
    Public Function Azienda_PresenzeDelGiorno(CodiceAzienda As String, PartitaIVA As String, CardID As Integer, Data As String) As String
        Dim stringa As String = ""

        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = "~PLG|" & (CodiceAzienda) & "|" & (PartitaIVA) & "|" & (CardID.ToString) & "|" & Stringa_Pulisci((Data))
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()


        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If hashCODE_CreateStandard(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        stringa = "OK"
                    Case "KO" ' Registrazione Fallita
                        stringa = "KO"
                        msgVisualizza("Errore di collegamento con il server in cloud. (Err. PLG001)", MsgBoxStyle.Critical, False)
                End Select
            Else
                msgVisualizza("Errore di collegamento con il server in cloud. (Err. PLG002)", MsgBoxStyle.Critical, False)
            End If
        End If
        Return stringa
    End Function

    ''' <summary>
    ''' Sends "~PPE" for a company and returns "OK" or "KO" on a verified reply. A missing reply or
    ''' a failed hash check returns "" without a message.
    ''' </summary>
    Public Function Azienda_PresenzeElabora(CodiceAzienda As String, PartitaIVA As String) As String
        Dim stringa As String = ""

        Dim _mac As String = MACAddress().Trim
        Dim stringaOutput As String = ""
        stringaOutput = "~PPE|" & (CodiceAzienda) & "|" & (PartitaIVA)
        Dim hashCodeOutput As String = ""
        Dim retvalue As String = RichiestaHTTP(_URICLOUD, stringaOutput)
        Dim vettore As String()


        If retvalue.Length > 0 Then
            vettore = retvalue.Split("|")
            hashCodeOutput = vettore(0)
            If HASHCODE_Create(retvalue.Substring(vettore(0).Length + 1)) = hashCodeOutput Then
                Select Case vettore(1)
                    Case "OK"
                        ' Registrazione OK
                        stringa = "OK"
                    Case "KO" ' Registrazione Fallita
                        stringa = "KO"
                        msgVisualizza("Errore di collegamento con il server in cloud. (Err. PPE001)", MsgBoxStyle.Critical, False)
                End Select
            End If
        End If
        Return stringa
    End Function


#End Region

#Region " AccountCode "
    ''' <summary>
    ''' Builds the account code from the registration data held in RegistrazioneAzienda: e-mail,
    ''' save-password flag and last access date. With AggiornaUltimoAccesso, it first sets the last
    ''' access to today at midnight. Any exception returns "".
    ''' </summary>
    Public Function CreateAccountCode(Optional AggiornaUltimoAccesso As Boolean = False) As String
        Dim _risposta As String = ""
        Try
            If AggiornaUltimoAccesso = True Then
                If IsNothing(RegistrazioneAzienda) = False Then
                    If IsNothing(RegistrazioneAzienda.UltimoAccesso) = False Then
                        ' Midnight is used so the code depends only on the day: every call on the
                        ' same day and machine gives the same code.
                        RegistrazioneAzienda.UltimoAccesso = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0)
                    End If
                End If
            End If
            _risposta = CreateAccountCode(RegistrazioneAzienda.Azienda_Email, RegistrazioneAzienda.MemorizzaPassword, RegistrazioneAzienda.UltimoAccesso)
        Catch ex As Exception

        End Try
        Return _risposta
    End Function
    ''' <summary>
    ''' Hashes a fixed-format string with the method 0 hash. The string contains the user name, the
    ''' save-password flag, the last access date as yyyy-MM-dd and the processor ID, so the same
    ''' user gets a different code on another machine or another day.
    ''' </summary>
    Public Function CreateAccountCode(_UserName As String, _SavePassword As Integer, _LastAccess As Date) As String
        Dim _risposta As String = ""
        Try
            _risposta = HASHCODE_Create(String.Format("2018-11|{0}|{1}|{2}|{3}|1512", _UserName, _SavePassword, _LastAccess.ToString("yyyy-MM-dd"), getCPU_ID()))
        Catch ex As Exception

        End Try
        Return _risposta
    End Function
    ''' <summary>
    ''' Reads the ProcessorId of the first Win32_Processor instance through WMI. On machines with
    ''' several processors only the first value is used; if none is found, the result is "".
    ''' </summary>
    Public Function getCPU_ID() As String
        Dim strCPUName As String = String.Empty

        Dim cimobject1 As New System.Management.ManagementClass("Win32_Processor")
        Dim moc1 As System.Management.ManagementObjectCollection = cimobject1.GetInstances

        For Each mo1 As System.Management.ManagementObject In moc1
            If (strCPUName = String.Empty) Then
                strCPUName = mo1.Properties.Item("ProcessorId").Value.ToString()
            End If
        Next

        Return strCPUName
    End Function
#End Region


End Module
