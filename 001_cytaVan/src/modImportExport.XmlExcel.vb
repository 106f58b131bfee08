' Moves grid data between the in-memory lists (timbrate, Riepilogo, utenti) and XML or Excel
' files, choosing which list to use from the grid's lowercased name. Each public entry point
' returns a RispostaFunzioni whose Errore, Esito and Messaggio fields report failure instead of
' throwing. The steps of each method run in sequence and are skipped once Errore is set. Most
' entry points show a status caption on MenuPrincipale and call Application.DoEvents so the
' caption repaints. The Excel paths share the module-level ExcelConnection: _Excel_ApriConnessione
' opens it, _Excel_CaricaFile reads the sheet list and closes it, then hands the sheet name to
' _Excel_CaricaFoglio.
#Region " Imports "

Imports cytaVan.base
Imports GARVAREN
Imports System
Imports System.IO
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Xml
Imports DevExpress.Pdf
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports Microsoft.VisualBasic

#End Region

Partial Module modImportExport

#Region " Declares "

#End Region

    ''' <summary>
    ''' Builds a DataTable whose columns copy the grid headers, fills it from the list that matches
    ''' the grid name, wraps it in a DataSet named after the grid, and writes it with
    ''' DataSet.WriteXml.
    ''' </summary>
    Public Function _exportXML(ByVal OggettoGriglia As GARVAREN.milaBex, ByVal Filename As String) As RispostaFunzioni
        MenuPrincipale.sbMessaggio.Caption = "Esportazione su file XML"
        Application.DoEvents()
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""
        Dim i As Integer
        Dim fn As String = Filename
        Dim ds As DataSet = New DataSet
        Dim dt As DataTable = New DataTable
        Dim dr As DataRow = Nothing
        Dim dc As DataColumn = New DataColumn
        Try
            ' Any existing file is removed first; if the delete throws, every later step is
            ' skipped and the exception text is returned.
            If System.IO.File.Exists(fn) = True Then System.IO.File.Delete(fn)
        Catch ex As Exception
            r.Errore = True
            r.Esito = False
            r.Messaggio = ex.Message
        End Try
        If r.Errore = False Then
            Try
                ' Header columns are numbered from 1 to MaxCols. Spaces become underscores and
                ' slashes become hyphens so the names can be XML element names, e.g. "Data/Ora
                ' inizio" becomes "Data-Ora_inizio".
                For i = 1 To OggettoGriglia.MaxCols
                    dc = New DataColumn
                    dc.ColumnName = OggettoGriglia.ColHeader_GetText(i).Replace(" ", "_").Replace("/", "-") & ""
                    dt.Columns.Add(dc)
                Next i
            Catch ex As Exception
                r.Errore = True
                r.Esito = False
                r.Messaggio = ex.Message
            End Try
        End If
        If r.Errore = False Then
            ' The row code below addresses columns by position: Presenze needs at least 8 grid
            ' columns and the other two grids need at least 6 and 7. A grid name matching no case
            ' yields a table that has columns but no rows.
            Select Case OggettoGriglia.Name.ToLower
                Case "Presenze".ToLower
                    For i = 0 To timbrate.Count - 1
                        ' Hidden punches are skipped unless the program runs from the command
                        ' line. Column 0 holds the list index, not a running count, so skipped
                        ' rows leave gaps, e.g. 000000, 000002.
                        If CommandLine Or (Not CommandLine And Not timbrate.Item(i).Nascosta) Then
                            dr = dt.NewRow
                            dr.Item(0) = (i).ToString("000000")
                            dr.Item(1) = (timbrate.Item(i).Dispositivo).ToString("0000")
                            dr.Item(2) = (timbrate.Item(i).Data).ToString("dd/MM/yyyy")
                            dr.Item(3) = (timbrate.Item(i).ora).ToString("HH:mm:ss")
                            dr.Item(4) = (timbrate.Item(i).CardID).ToString("0000")
                            dr.Item(5) = (timbrate.Item(i).Nome)
                            dr.Item(6) = (timbrate.Item(i).Verifica).ToString("0")
                            dr.Item(7) = (timbrate.Item(i).InOut).ToString("0")
                            dt.Rows.Add(dr)
                        End If
                    Next i
                Case "RiepilogoPresenze".ToLower
                    For i = 0 To Riepilogo.Count - 1
                        dr = dt.NewRow
                        dr.Item(0) = (Riepilogo.Item(i).Data).ToString("dd/MM/yyyy")
                        dr.Item(1) = (Riepilogo.Item(i).CardID).ToString("0000")
                        dr.Item(2) = (Riepilogo.Item(i).Nome)
                        dr.Item(3) = (Riepilogo.Item(i).Ore100)
                        dr.Item(4) = (Riepilogo.Item(i).Ore60)
                        dr.Item(5) = ""
                        dt.Rows.Add(dr)
                    Next i
                Case "Collaboratori".ToLower
                    For i = 0 To utenti.Count - 1
                        dr = dt.NewRow
                        dr.Item(0) = (utenti.Item(i).EnrollNumber).ToString("000000")
                        dr.Item(1) = (utenti.Item(i).UserName)
                        dr.Item(2) = (utenti.Item(i).CardID)
                        dr.Item(3) = (utenti.Item(i).Password)
                        dr.Item(4) = (utenti.Item(i).Impronta)
                        dr.Item(5) = (utenti.Item(i).Enabled)
                        dr.Item(6) = (utenti.Item(i).MachinePrivilege).ToString
                        dt.Rows.Add(dr)
                    Next i
            End Select
            Try
                ds.Tables.Add(dt)
                ' The table name becomes the repeated row element name in the written XML, e.g.
                ' each row becomes a <Presenze> element.
                ds.Tables.Item(0).TableName = OggettoGriglia.Name()
            Catch ex As Exception
                r.Errore = True
                r.Esito = False
                r.Messaggio = ex.Message
            End Try
        End If
        If r.Errore = False Then
            Try
                ds.WriteXml(fn)
                r.Esito = True
            Catch ex As Exception
                r.Errore = True
                r.Esito = False
                r.Messaggio = ex.Message
            End Try
        End If
        ' The caption is cleared on every path, including after an error, before the result is
        ' returned.
        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()
        Return r
    End Function

    ''' <summary>
    ''' Writes the visible punches as hand-built indented UTF-8 XML under a root &lt;Table&gt;
    ''' element, turning code numbers into readable labels and passing each record to createNodeBat.
    ''' </summary>
    Public Function _exportXMLBat(ByVal OggettoGriglia As GARVAREN.milaBex, ByVal Filename As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""
        ' With an empty punch list no file is created and the result still reports success.
        If timbrate.Count > 0 Then
            Try
                Dim i As Integer
                Dim dispositivo As String
                Dim data As String
                Dim ora As String
                Dim CardID As String
                Dim nome As String
                Dim modalita As String
                Dim verso As String
                Dim objWriter As New XmlTextWriter(Filename, System.Text.Encoding.UTF8)
                objWriter.WriteStartDocument(True)
                objWriter.Formatting = Formatting.Indented
                objWriter.Indentation = 2
                objWriter.WriteStartElement("Table")
                For i = 0 To timbrate.Count - 1
                    If CommandLine Or (Not CommandLine And Not timbrate.Item(i).Nascosta) Then
                        ' Device, date, time and card ID each get a trailing space appended before
                        ' being passed to createNodeBat.
                        dispositivo = (timbrate.Item(i).Dispositivo).ToString("0000") & " "
                        data = (timbrate.Item(i).Data).ToString("dd/MM/yyyy") & " "
                        ' The time keeps only hours and minutes, unlike _exportXML, which also
                        ' writes seconds.
                        ora = (timbrate.Item(i).ora).ToString("HH:mm") & " "
                        CardID = (timbrate.Item(i).CardID).ToString("0000") & " "
                        nome = (timbrate.Item(i).Nome)
                        modalita = (timbrate.Item(i).Verifica).ToString("0")
                        ' Verification codes 33, 34 and 35 become labels, e.g. 34 becomes
                        ' "Password"; any other code stays as its number text.
                        Select Case modalita
                            Case "33"
                                modalita = "Impronta"
                            Case "34"
                                modalita = "Password"
                            Case "35"
                                modalita = "Badge"
                        End Select
                        verso = (timbrate.Item(i).InOut).ToString("0") & ""
                        ' Direction codes 1 and 2 are the two entries and 4 and 5 the two exits;
                        ' other values, such as 3, pass through unchanged.
                        Select Case verso
                            Case "1"
                                verso = "Ingresso 1"
                            Case "2"
                                verso = "Ingresso 2"
                            Case "4"
                                verso = "Uscita 1"
                            Case "5"
                                verso = "Uscita 2"
                        End Select
                        ' The sequence number is the list index plus one, so when hidden rows are
                        ' skipped the numbers jump, e.g. 1, 3, 4.
                        createNodeBat((i + 1), dispositivo, data, ora, CardID, nome, modalita, verso, objWriter)

                    End If
                Next

                ' The root element is closed before the document and the writer, so the file ends
                ' well-formed.
                objWriter.WriteEndElement()
                objWriter.WriteEndDocument()
                objWriter.Close()
            Catch ex As Exception
                r.Errore = True
                r.Esito = False
                r.Messaggio = ex.Message
            End Try
        End If
        Return r
    End Function

    ''' <summary>
    ''' Sends Excel export to one of two sheet writers and shows a status caption around the call.
    ''' </summary>
    Public Function _exportXLS(ByVal OggettoGriglia As GARVAREN.milaBex, ByVal Filename As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""
        MenuPrincipale.sbMessaggio.Caption = "Esportazione su file di Excel"
        Application.DoEvents()
        ' If either writer throws, the exception is discarded and r keeps its initial success
        ' values.
        Try
            ' The newer writer is used only when option opz_XMLFoglioOperatore equals 1 and the
            ' grid is Presenze or RiepilogoPresenze.
            If Programma.Opzioni.opz_XMLFoglioOperatore = 1 AndAlso (OggettoGriglia.Name().ToLower = "presenze" Or OggettoGriglia.Name().ToLower = "RiepilogoPresenze".ToLower) Then
                r = _Excel_ScriviFoglio_New(OggettoGriglia, Filename)

            Else
                r = _Excel_ScriviFoglio(OggettoGriglia, Filename)
            End If
        Catch ex As Exception
        End Try
        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()
        Return r
    End Function

    ''' <summary>
    ''' Returns the text of a CREATE TABLE statement for an eight-column punch table. The given name
    ''' is placed between square brackets as it is, e.g. "Presenze" gives "CREATE TABLE [Presenze]
    ''' (...".
    ''' </summary>
    Public Function _exportXLS_CreaTabellaPresenze(ByVal tableName As String) As String
        Dim tb As String = "CREATE TABLE [" & tableName & "] ([Numero] int,[Dispositivo] int, [DataRilevata] datetime,[Ora] char(10), [CardID] float,[Nome_e_Cognome] char(255),[Tipo_Rilevazione] int,[Ingresso_Uscita] int);"


        Return tb

    End Function

    ''' <summary>
    ''' Loads an XML file into a DataSet and rebuilds the punch list or the user list from its rows,
    ''' matching columns by position as _exportXML writes them.
    ''' </summary>
    Public Function _importXML(ByVal OggettoGriglia As GARVAREN.milaBex, ByVal Filename As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""
        MenuPrincipale.sbMessaggio.Caption = "Importazione da file XML"
        Application.DoEvents()
        Dim reader As XmlReader = Nothing
        Dim rowMovimento As ipsTimbrate
        Dim rowCollaboratore As ipsUtenti
        Dim ds As DataSet = New DataSet
        If System.IO.File.Exists(Filename) Then
            Try
                ' ReadXml infers tables and columns from the document. The reader is closed in the
                ' Finally block whether parsing succeeds or not.
                reader = XmlReader.Create(Filename, New XmlReaderSettings())
                ds.ReadXml(reader)
            Catch ex As Exception
                r.Errore = True
                r.Esito = False
                r.Messaggio = ex.Message
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            If r.Errore = False Then
                Try
                    Select Case OggettoGriglia.Name.ToLower
                        Case "Presenze".ToLower
                            ' The list is cleared before any row is converted, so a conversion
                            ' error part-way leaves only the rows read so far.
                            timbrate.Clear()
                            rowMovimento = Nothing
                            ' Rows from every table the DataSet inferred are added, not only the
                            ' first table.
                            For Each xTable In ds.Tables
                                For Each xRow In xTable.rows
                                    ' Column 0 goes into EnrollNumber; in files written by
                                    ' _exportXML that column holds the exported list index.
                                    rowMovimento.EnrollNumber = Convert.ToInt64(xRow.itemarray(0))
                                    rowMovimento.Dispositivo = (xRow.itemarray(1))
                                    ' Convert.ToDateTime parses with the current culture, so
                                    ' "05/03/2024" means 5 March only under a day-first culture.
                                    rowMovimento.Data = Convert.ToDateTime(xRow.itemarray(2))
                                    rowMovimento.ora = (xRow.itemarray(3))
                                    ' Val returns 0 for text that does not start with a number, so
                                    ' an unreadable card ID becomes 0 instead of raising an error.
                                    rowMovimento.CardID = Val(xRow.itemarray(4))
                                    rowMovimento.Nome = (xRow.itemarray(5))
                                    rowMovimento.Verifica = Val(xRow.itemarray(6))
                                    rowMovimento.InOut = Val(xRow.itemarray(7))
                                    timbrate.Add(rowMovimento)

                                Next xRow
                            Next xTable
                        ' Summary files are accepted but nothing is loaded, and the result still
                        ' reports success.
                        Case "RiepilogoPresenze".ToLower
                        Case "Collaboratori".ToLower
                            ' The existing users are cleared through _User_ClearList, then each
                            ' row is added through _utenti_Add.
                            _User_ClearList()
                            rowCollaboratore = Nothing
                            For Each xTable In ds.Tables
                                For Each xRow In xTable.rows
                                    rowCollaboratore.EnrollNumber = Convert.ToInt64(xRow.itemarray(0))
                                    rowCollaboratore.UserName = (xRow.itemarray(1))
                                    rowCollaboratore.CardID = (xRow.itemarray(2))
                                    rowCollaboratore.Password = (xRow.itemarray(3))
                                    rowCollaboratore.Impronta = Val(xRow.itemarray(4))
                                    rowCollaboratore.Enabled = Val(xRow.itemarray(5))
                                    rowCollaboratore.MachinePrivilege = Val(xRow.itemarray(6))
                                    _utenti_Add(rowCollaboratore, False)

                                Next xRow
                            Next xTable
                    End Select
                Catch ex As Exception
                    r.Errore = True
                    r.Esito = False
                    r.Messaggio = ex.Message
                End Try
            End If
        Else
            ' A missing file is reported without trying to read it.
            r.Errore = True
            r.Esito = False
            r.Messaggio = "File XML non trovato"
        End If
        MenuPrincipale.sbMessaggio.Caption = ""
        Application.DoEvents()
        Return r
    End Function

    ''' <summary>
    ''' Wraps _Excel_CaricaFile with a status caption and turns any exception it throws into an
    ''' error result.
    ''' </summary>
    Public Function _importXLS(ByVal OggettoGriglia As GARVAREN.milaBex, ByVal Filename As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""
        MenuPrincipale.sbMessaggio.Caption = "Importazione da file Excel"
        Application.DoEvents()
        Try
            r = _Excel_CaricaFile(OggettoGriglia, Filename)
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
    ''' Prints the elements, attributes and text of the configuration file to the console as
    ''' tag-like lines, then waits for a line of input.
    ''' </summary>
    Public Sub cambia_XML()
        ' The file name is relative, so it is looked up in the current working directory.
        Dim xmlReader As New XmlTextReader("ips.exe.configurazione")
        ' With no resolver, references to external resources in the file are not fetched.
        xmlReader.XmlResolver = Nothing

        While xmlReader.Read
            Select Case xmlReader.NodeType
                Case XmlNodeType.Element
                    Console.Write("<" + xmlReader.Name)
                    If xmlReader.HasAttributes Then

                        ' Each attribute prints as name='value' on the same line as its element
                        ' name.
                        While xmlReader.MoveToNextAttribute
                            Console.Write(" {0}='{1}'", xmlReader.Name, xmlReader.Value)
                        End While
                    End If
                    Console.WriteLine(">")

                Case XmlNodeType.Text
                    Console.WriteLine(xmlReader.Value)
                ' Self-closing elements produce no EndElement node, so they print only an opening
                ' line.
                Case XmlNodeType.EndElement
                    Console.Write("</" & xmlReader.Name)
                    Console.WriteLine(">")
            End Select
        End While
        Console.ReadLine()
    End Sub

    ''' <summary>
    ''' Opens the shared ExcelConnection for a workbook. It tries the provider string chosen by the
    ''' operating system's bitness first, then falls back to the 32-bit string.
    ''' </summary>
    Private Function _Excel_ApriConnessione(ByVal NomeFile As String, Optional _ProprietàFile As String = "") As RispostaFunzioni
        Dim x64 As Boolean = True
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""
        ' An empty or blank properties argument falls back to _ConnectionEXCEL_Properties, which
        ' is appended right after the quoted Data Source.
        If _ProprietàFile.Trim.Length = 0 Then
            _ProprietàFile = _ConnectionEXCEL_Properties
        End If
        ' x64 is always True, so this picks the 64-bit string on a 64-bit operating system and the
        ' 32-bit string otherwise.
        Select Case Environment.Is64BitOperatingSystem
            Case x64
                ExcelConnection = New System.Data.OleDb.OleDbConnection(_ConnectionEXCEL_64bit & "Data Source='" & NomeFile & "'" & _ProprietàFile)
            Case Else
                ExcelConnection = New System.Data.OleDb.OleDbConnection(_ConnectionEXCEL_32bit & "Data Source='" & NomeFile & "'" & _ProprietàFile)
        End Select
        Try
            ExcelConnection.Open()
            r.Esito = True
        Catch ex As Exception
            r.Esito = False
            r.Errore = True
            r.Messaggio = ex.Message
        End Try
        If r.Errore = True Then
            ' On failure the 32-bit string is tried again, and a success there clears the first
            ' error. On a 32-bit system this repeats the same attempt.
            ExcelConnection = New System.Data.OleDb.OleDbConnection(_ConnectionEXCEL_32bit & "Data Source='" & NomeFile & "'" & _ProprietàFile)
            Try
                ExcelConnection.Open()
                r.Esito = True
                r.Errore = False
                r.Messaggio = ""
            Catch ex As Exception
                r.Esito = False
                r.Errore = True
                r.Messaggio = ex.Message
            End Try
        End If
        Return r
    End Function

    ''' <summary>
    ''' Finds the first worksheet in the workbook through the OLE DB schema, then loads it into the
    ''' grid through _Excel_CaricaFoglio.
    ''' </summary>
    Private Function _Excel_CaricaFile(ByVal OggettoGriglia As GARVAREN.milaBex, ByVal NomeFile As String) As RispostaFunzioni
        Dim r As New RispostaFunzioni
        r.Errore = False
        r.Esito = True
        r.Messaggio = ""
        Dim NomeFoglio As String = ""
        If System.IO.File.Exists(NomeFile) Then
            ' The record counter is reset only when the file exists, before any connection is
            ' opened.
            _Record_Count = 0
            r = _Excel_ApriConnessione(NomeFile)
            If r.Esito = True Then
                Try
                    ' The restriction array filters the schema on its fourth column, TABLE_TYPE,
                    ' keeping only entries of type TABLE.
                    Dim schemaTable As DataTable = ExcelConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                    Dim Info_Tabella As New DataTable("Table")
                    Dim Info_Colonna As New DataColumn("Col")
                    Info_Tabella.Columns.Add(Info_Colonna)
                    Dim newRow As DataRowCollection = Info_Tabella.Rows
                    For i As Integer = 0 To schemaTable.Rows.Count - 1
                        Dim Riga As DataRow = schemaTable.Rows(i)
                        ' Only the first matching entry is used. If none match, NomeFoglio stays
                        ' empty and is still passed to the loader.
                        If Riga("TABLE_TYPE").ToString = "TABLE" Then
                            NomeFoglio = Riga("TABLE_NAME").ToString
                            Exit For
                        End If
                    Next
                    ' The connection is closed once the name is known, so _Excel_CaricaFoglio must
                    ' open its own access to the file.
                    ExcelConnection.Close()
                Catch ex As Exception
                    r.Errore = True
                    r.Esito = False
                    r.Messaggio = ex.Message
                End Try
            End If
        Else
            r.Esito = False
            r.Errore = True
            r.Messaggio = "File non trovato"
        End If
        ' Loading runs only when the connection opened and the schema read succeeded; otherwise
        ' the earlier error is returned.
        If r.Esito Then
            r = _Excel_CaricaFoglio(OggettoGriglia, NomeFile, NomeFoglio)
        End If
        Return r
    End Function


End Module
