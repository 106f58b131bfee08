' The form's grid and ribbon handlers are kept here. They cover a test request to a web service,
' header sorting, and keeping user code and user name columns in step in the attendance and
' summary grids. They also cover a ribbon progress bar, rebuilding the in-memory `timbrate` list
' from the `Presenze` grid and the `utenti` list from the `Collaboratori` grid, and save and load
' dialogs. The dialogs route each request by the grid's `Tag` and the file type. `utenti` is
' shared by the combo, lookup and rebuild code, and `timbrate` is rebuilt before the summary is
' computed and before an attendance export. Long operations are wrapped between
' `_ElaborazioneInCorso(True)` and `_ElaborazioneInCorso(False)`, and the swallowed exceptions in
' between let the closing call run.
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.Utils.Paint
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGauges.Core.Model
Imports FarPoint.CalcEngine
Imports FarPoint.Win.Spread

Partial Public Class MenuPrincipale
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Sends a GET request carrying the date range and user filter, then reads the reply as one
    ''' text string. Only http and https URIs send anything. With any other scheme `WSAnswer` stays
    ''' empty, splits into a single empty field and matches neither case, so nothing is shown.
    ''' </summary>
    Private Sub btnUser_EsportaCloudTest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnUser_EsportaCloudTest.ItemClick

        ' The request is a fixed prefix followed by both dates formatted as yyyy-MM-dd and then
        ' `FiltroUtente`, with every field separated by "|".
        Dim WSRequest As String = String.Format("~PRD|IPS|00000000000|{0}|{1}|{2}", Format(daData.EditValue, "yyyy-MM-dd"), Format(aData.EditValue, "yyyy-MM-dd"), FiltroUtente)
        ' The request is appended to `_URI` after "/TCST|" with no escaping. A URI that cannot be
        ' parsed throws in the `Uri` constructor, and the outer Catch shows the message.
        Dim WSUrl As String = _URI & "/TCST|" & WSRequest
        Try
            Dim WSAnswer As String
            Dim WSParams() As String

            WSAnswer = ""
            Dim uriGetRequest As New Uri(WSUrl)
            ' Both branches build the same request, so the scheme only decides whether a request
            ' is sent at all.
            Select Case uriGetRequest.Scheme
                Case Uri.UriSchemeHttp
                    Dim myNewHttpRequest1 As Net.HttpWebRequest = CType(Net.WebRequest.Create(uriGetRequest), Net.HttpWebRequest)
                    myNewHttpRequest1.Method = "GET"
                    myNewHttpRequest1.ContentType = "text"
                    ' `GetResponse` throws `WebException` for protocol errors and unreachable
                    ' hosts, and the outer Catch displays the message.
                    Using myHttpWebResponse As Net.HttpWebResponse = CType(myNewHttpRequest1.GetResponse(), Net.HttpWebResponse)
                        Using Lettore As New StreamReader(myHttpWebResponse.GetResponseStream)
                            WSAnswer = Lettore.ReadToEnd
                        End Using
                    End Using
                Case Uri.UriSchemeHttps
                    Dim myNewHttpRequest1 As Net.HttpWebRequest = CType(Net.WebRequest.Create(uriGetRequest), Net.HttpWebRequest)
                    myNewHttpRequest1.Method = "GET"
                    myNewHttpRequest1.ContentType = "text"
                    Using myHttpWebResponse As Net.HttpWebResponse = CType(myNewHttpRequest1.GetResponse(), Net.HttpWebResponse)
                        Using Lettore As New StreamReader(myHttpWebResponse.GetResponseStream)
                            WSAnswer = Lettore.ReadToEnd
                        End Using
                    End Using
            End Select

            ' The reply may arrive wrapped in double quotes, as a JSON string would be. One
            ' leading and one trailing quote are removed independently, so a reply wrapped as
            ' "KO|msg" becomes KO|msg.
            If WSAnswer.StartsWith("""") Then
                WSAnswer = WSAnswer.Substring(1)
            End If
            If WSAnswer.EndsWith("""") Then
                WSAnswer = WSAnswer.Substring(0, WSAnswer.Length - 1)
            End If

            ' `Split` always returns at least one element, so the first field can be read. For
            ' example, "KO|msg" gives {"KO","msg"}.
            WSParams = WSAnswer.Split("|")
            If WSParams.Count > 0 Then
                Select Case WSParams(0)

                    Case "OK"
                        ' An "OK" answer with no second field throws here, and the outer Catch
                        ' reports the exception.
                        Dim Risultato As String = WSParams(1)
                    ' The whole raw answer is shown, including the "KO" prefix. Any first field
                    ' other than OK or KO is ignored without a message.
                    Case "KO"
                        msgVisualizza(WSAnswer, MsgBoxStyle.Critical)

                End Select
            End If

        Catch ex As Exception
            msgVisualizza(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' A click on a column header sorts the sheet on that column. Clicks on data cells do nothing
    ''' here. `sender` is used late-bound.
    ''' </summary>
    Private Sub GrigliaPresenze_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles RiepilogoPresenze.CellClick
        If e.ColumnHeader Then
            sender.ActiveSheet.AutoSortColumn(e.Column)
        End If
    End Sub

    ''' <summary>
    ''' Same header-sort behaviour as the summary grid, applied to the attendance grid.
    ''' </summary>
    Private Sub Griglia_CellClick(sender As Object, e As CellClickEventArgs) Handles Presenze.CellClick
        If e.ColumnHeader Then
            sender.ActiveSheet.AutoSortColumn(e.Column)
        End If

    End Sub

    ''' <summary>
    ''' `e.Column` is zero-based while `SetText` takes one-based columns, so `nCol` 6 is the name
    ''' combo. The picked item's index is used directly as an index into `utenti`, so the combo
    ''' items must be in the same order as that list. Any exception, such as no selection giving
    ''' index -1, is ignored and the cell is left unchanged.
    ''' </summary>
    Private Sub Presenze_ComboSelChange(sender As Object, e As EditorNotifyEventArgs) Handles Presenze.ComboSelChange
        Try
            Dim nCol As Integer = e.Column + 1
            Select Case nCol
                Case 6
                    ' Writes the chosen user's `EnrollNumber` into column 5 of the same row,
                    ' keeping the code column in step with the name combo.
                    Presenze.SetText(5, e.Row + 1, utenti(CType(e.EditingControl, FarPoint.Win.FpCombo).SelectedIndex).EnrollNumber)

            End Select

        Catch Eccezzione As Exception
        End Try

    End Sub

    ''' <summary>
    ''' This is the reverse of `ComboSelChange`. When the user leaves the code cell (column 5,
    ''' numbered as in `SetText`), the code is looked up and column 6 gets either the user's name or
    ''' "Utente sconosciuto" when `Utenti_TrovaCodice` returns a negative index.
    ''' </summary>
    Private Sub Presenze_LeaveCell(sender As Object, cancel As Boolean, icol As Integer, irow As Integer, inewCol As Integer, inewRow As Integer) Handles Presenze.LeaveCell
        Try
            Select Case icol
                Case 5
                    Dim nIndex As Long = Utenti_TrovaCodice(Presenze.GetValue(icol, irow))
                    If nIndex >= 0 Then
                        Presenze.SetText(6, irow, utenti(nIndex).UserName)
                    Else
                        Presenze.SetText(6, irow, "Utente sconosciuto")
                    End If

            End Select

        Catch Eccezzione As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Visibility is reported as True only for `Always`. Setting it maps True to `Always` and False
    ''' to `Never`.
    ''' </summary>
    Public Property ProgressBar_Visible As Boolean
        Get
            If Me.RibbonProgressbar.Visibility = DevExpress.XtraBars.BarItemVisibility.Always Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value = True Then
                Me.RibbonProgressbar.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                Me.RibbonProgressbar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If
            ' `Refresh` repaints the item at once, so the change shows even while a long loop is
            ' running.
            Me.RibbonProgressbar.Refresh()
        End Set
    End Property

    Public Property ProgressBar_Caption As String
        Get
            Return Me.RibbonProgressbar.Caption
        End Get
        Set(value As String)
            Me.RibbonProgressbar.Caption = value
        End Set
    End Property

    ''' <summary>
    ''' `Min` and `Max` read and write `Progressbar`, while `Caption`, `Visible` and `Value` act on
    ''' `RibbonProgressbar`.
    ''' </summary>
    Public Property ProgressBar_Min As Long
        Get
            Return Me.Progressbar.Minimum
        End Get
        Set(value As Long)
            Me.Progressbar.Minimum = value
        End Set
    End Property

    Public Property ProgressBar_Max As Long
        Get
            Return Me.Progressbar.Maximum
        End Get
        Set(value As Long)
            Me.Progressbar.Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the ribbon item's `EditValue`, which can lag behind the last value set
    ''' because the setter skips values.
    ''' </summary>
    Public Property ProgressBar_Value As Long
        Get
            Return Me.RibbonProgressbar.EditValue
        End Get
        Set(value As Long)
            ' Repaints are throttled to roughly one per hundredth of the range. With `Maximum`
            ' 1000, `nStep` is 10, so 10, 20 and 30 are drawn and values in between are skipped.
            ' `Maximum` / 100 is a Double rounded into an Integer, so a `Maximum` of 50 or less
            ' gives 0, which becomes 1, and every value is drawn.
            Dim nStep As Integer = 0
            Try
                nStep = Me.Progressbar.Maximum / 100
                If nStep = 0 Then
                    nStep = 1
                End If
                If value Mod nStep = 0 Then
                    Me.RibbonProgressbar.EditValue = value
                    Me.RibbonProgressbar.Refresh()
                    ' `DoEvents` lets the form repaint and process pending messages while the
                    ' caller's loop keeps the UI thread busy.
                    Application.DoEvents()
                End If
            Catch ex As Exception
                ' On any failure the bar is shown as full.
                Me.RibbonProgressbar.EditValue = Me.Progressbar.Maximum
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Adds `tValore` to the current value. `Maximum` is raised first whenever the sum would reach
    ''' or pass it, so the value never exceeds the range. For example, with `Maximum` 100, value 95
    ''' and `tValore` 10, `Maximum` becomes 105 and the value becomes 105. Unlike the
    ''' `ProgressBar_Value` setter, every call repaints, with no step throttling.
    ''' </summary>
    Public Sub ProgressBar_Incrementa(tValore As Object)
        If Me.Progressbar.Maximum <= Me.Ribbon_Progressbar.EditValue + tValore Then
            Me.Progressbar.Maximum = Me.Ribbon_Progressbar.EditValue + tValore
        End If
        Try
            Me.Ribbon_Progressbar.EditValue = Me.Ribbon_Progressbar.EditValue + tValore
        Catch ex As Exception

        End Try
        Me.RibbonProgressbar.Refresh()
        Application.DoEvents()
        Return
    End Sub

    ''' <summary>
    ''' Summary-grid counterpart of `Presenze_ComboSelChange`. The zero-based column 2 (`nCol` 3) is
    ''' the name combo, and the chosen user's code goes into column 2 of the same row.
    ''' </summary>
    Private Sub RiepilogoPresenze_ComboSelChange(sender As Object, e As EditorNotifyEventArgs) Handles RiepilogoPresenze.ComboSelChange
        Try
            Dim nCol As Integer = e.Column + 1
            Select Case nCol
                Case 3
                    RiepilogoPresenze.SetText(2, e.Row + 1, utenti(CType(e.EditingControl, FarPoint.Win.FpCombo).SelectedIndex).EnrollNumber)

            End Select

        Catch Eccezzione As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Summary-grid counterpart of `Presenze_LeaveCell`. Leaving code column 2 fills name column 3
    ''' with the matching user name, or with "Utente sconosciuto" when the code is not found.
    ''' </summary>
    Private Sub RiepilogoPresenze_LeaveCell(sender As Object, cancel As Boolean, icol As Integer, irow As Integer, inewCol As Integer, inewRow As Integer) Handles RiepilogoPresenze.LeaveCell
        Try
            Select Case icol
                Case 2
                    Dim nIndex As Long = Utenti_TrovaCodice(RiepilogoPresenze.GetValue(icol, irow))
                    If nIndex >= 0 Then
                        RiepilogoPresenze.SetText(3, irow, utenti(nIndex).UserName)
                    Else
                        RiepilogoPresenze.SetText(3, irow, "Utente sconosciuto")
                    End If

            End Select

        Catch Eccezzione As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. `timbrate` is rebuilt from the grid first, then `_Presenze_GeneraElenco`
    ''' runs, then the summary is computed. An exception stops the remaining steps but is swallowed,
    ''' so the busy state is always cleared.
    ''' </summary>
    Private Sub btnRiepilogo_Aggiona_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRiepilogo_Aggiona.ItemClick

        _ElaborazioneInCorso(True)
        Try
            _Presenze_RicalcolaElenco()
            _Presenze_GeneraElenco()
            _RiepilogoPresenze_Calcola()
        Catch ex As Exception
        End Try
        _ElaborazioneInCorso(False)
    End Sub

    ''' <summary>
    ''' Shows the two date pickers only while the date filter box is checked.
    ''' </summary>
    Private Sub checkData_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles checkData.CheckedChanged
        If checkData.Checked Then
            daData.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            aData.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            daData.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            aData.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

    End Sub

    ''' <summary>
    ''' The summary grid is saved as XLS. The returned result is not inspected.
    ''' </summary>
    Private Sub btnRiepilogo_SalveXLS_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRiepilogo_SalveXLS.ItemClick

        cmDialog_Save(_TipoFile.XLS, RiepilogoPresenze)

    End Sub

    ''' <summary>
    ''' The summary grid is saved as XML. The returned result is not inspected.
    ''' </summary>
    Private Sub btnRiepilogo_SaveXML_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRiepilogo_SaveXML.ItemClick

        cmDialog_Save(_TipoFile.XML, RiepilogoPresenze)

    End Sub

    ''' <summary>
    ''' The summary grid is saved as CSV. The returned result is not inspected.
    ''' </summary>
    Private Sub btnRiepilogo_SaveCSV_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRiepilogo_SaveCSV.ItemClick

        cmDialog_Save(_TipoFile.CSV, RiepilogoPresenze)

    End Sub

    ''' <summary>
    ''' Returns a blank punch record that `_Presenze_RicalcolaElenco` then overwrites field by
    ''' field. `EnrollNumber` starts as the grid's active row rather than a user code, and
    ''' placeholder date and time strings are used. The row state starts as new and not complete,
    ''' which `_Timbrata_Controlla` changes only when every check passes.
    ''' </summary>
    Private Function _Timbrata_Inizializza() As ipsTimbrate
        Dim EnrollNew As ipsTimbrate
        Try

            EnrollNew.EnrollNumber = Presenze.ActiveRow
            EnrollNew.Dispositivo = 0
            EnrollNew.Data = "01/01/1900"
            EnrollNew.ora = "00:00"
            EnrollNew.CardID = 0
            EnrollNew.Nome = ""
            EnrollNew.Verifica = 0
            EnrollNew.InOut = 0

            EnrollNew.Riga.Completa = False
            EnrollNew.Riga.Nuova = True

        Catch ex As Exception
        End Try
        Return EnrollNew

    End Function

    ''' <summary>
    ''' Checks each field in turn for a non-empty string form and stops at the first empty one. Only
    ''' when all eight pass does it mark the row complete and no longer new. Otherwise `Riga` comes
    ''' back as it was passed in. If a field is `Nothing`, `ToString` throws, the Catch swallows it,
    ''' and `Riga` is also returned unchanged.
    ''' </summary>
    Private Function _Timbrata_Controlla(ByVal tTimbrata As ipsTimbrate) As RigaTimbrata

        Dim Controllo As Boolean = True

        Try

            If tTimbrata.EnrollNumber.ToString.Length = 0 Then
                Controllo = False
            End If
            If Controllo = True Then
                If tTimbrata.Dispositivo.ToString.Length = 0 Then
                    Controllo = False
                End If
            End If

            If Controllo = True Then
                If tTimbrata.Data.ToString.Length = 0 Then
                    Controllo = False
                End If
            End If

            If Controllo = True Then
                If tTimbrata.ora.ToString.Length = 0 Then
                    Controllo = False
                End If
            End If

            If Controllo = True Then
                If tTimbrata.CardID.ToString.Length = 0 Then
                    Controllo = False
                End If
            End If

            If Controllo = True Then
                If tTimbrata.Nome.ToString.Length = 0 Then
                    Controllo = False
                End If
            End If

            If Controllo = True Then
                If tTimbrata.Verifica.ToString.Length = 0 Then
                    Controllo = False
                End If
            End If

            If Controllo = True Then
                If tTimbrata.InOut.ToString.Length = 0 Then
                    Controllo = False
                End If
            End If

            If Controllo = True Then
                tTimbrata.Riga.Completa = True
                tTimbrata.Riga.Nuova = False
            End If

        Catch ex As Exception
        End Try

        ' Only `Riga` is returned, so the caller must store it back into its own record.
        Return tTimbrata.Riga

    End Function

    ''' <summary>
    ''' Empties `timbrate` and rebuilds it with one record per grid data row, from row 1 to
    ''' `DataRowCnt`, reading columns 1 to 8 in order. A row that throws is skipped and is not
    ''' added, so the list can be shorter than the grid.
    ''' </summary>
    Sub _Presenze_RicalcolaElenco()

        Dim EnrollNew As ipsTimbrate
        Dim Valore As Object

        timbrate.Clear()

        For nMyEnroll As Integer = 1 To Presenze.DataRowCnt
            Try
                ' EnrollNew is reinitialized for each row, and each field is assigned only
                ' when its cell parses. A cell that fails IsNumeric or IsDate keeps the
                ' initial value in that field.
                EnrollNew = _Timbrata_Inizializza()
                Valore = Presenze.GetValue(1, nMyEnroll)
                If IsNumeric(Valore) Then EnrollNew.EnrollNumber = CType(Valore, Integer)
                Valore = Presenze.GetValue(2, nMyEnroll)
                If IsNumeric(Valore) Then EnrollNew.Dispositivo = CType(Valore, Integer)
                ' The date and time are read as displayed text, not as the cell value, and parsed
                ' only when `IsDate` accepts them.
                Valore = Presenze.GetText(3, nMyEnroll)
                If IsDate(Valore) Then EnrollNew.Data = CType(Valore, Date)
                Valore = Presenze.GetText(4, nMyEnroll)
                If IsDate(Valore) Then EnrollNew.ora = CType(Valore, Date)

                Valore = Presenze.GetValue(5, nMyEnroll)
                If IsNumeric(Valore) Then EnrollNew.CardID = CType(Valore, Integer)
                EnrollNew.Nome = Presenze.GetText(6, nMyEnroll)
                ' The label is mapped to a numeric code. Any label other than the three known ones
                ' gets the same code as "Impronta", 33.
                Select Case Presenze.GetText(7, nMyEnroll)
                    Case "Impronta"
                        EnrollNew.Verifica = 33
                    Case "Password"
                        EnrollNew.Verifica = 34
                    Case "Badge"
                        EnrollNew.Verifica = 35
                    Case Else
                        EnrollNew.Verifica = 33
                End Select

                ' The entry/exit label is mapped to a code: "USCITA 1" gives 4 and "INGRESSO 2"
                ' gives 2. Unrecognised text gives 0.
                Select Case Presenze.GetText(8, nMyEnroll)
                    Case "INGRESSO 1"
                        EnrollNew.InOut = 1
                    Case "USCITA 1"
                        EnrollNew.InOut = 4
                    Case "INGRESSO 2"
                        EnrollNew.InOut = 2
                    Case "USCITA 2"
                        EnrollNew.InOut = 5
                    Case Else
                        EnrollNew.InOut = 0
                End Select

                ' The completeness check runs after every field is filled, so it sees the parsed
                ' values rather than the defaults.
                EnrollNew.Riga = _Timbrata_Controlla(EnrollNew)

                Presenze.Row = nMyEnroll
                ' The sheet's `Rows` collection is zero-based while the loop index is one-based,
                ' hence `nMyEnroll - 1`. Hidden rows are still added to the list but flagged.
                If Not (Presenze.ActiveSheet.Rows((nMyEnroll - 1)).Visible) Then
                    EnrollNew.Nascosta = True
                Else
                    EnrollNew.Nascosta = False
                End If

                timbrate.Add(EnrollNew)

            Catch ex As Exception
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the user list from the `Collaboratori` grid. The current list is copied before
    ''' `_User_ClearList` empties it. Only rows whose column 1 gives a positive number through `Val`
    ''' are added, so blank or non-numeric codes (`Val` gives 0) are skipped. Any exception ends the
    ''' whole loop.
    ''' </summary>
    Private Sub _Utenti_GeneraElenco()

        Dim Index As Integer
        Dim Valore As String = ""
        Dim nPrivilege As Integer = 0
        ' The grid has no column for the fingerprint data: it is taken from the list the grid was
        ' loaded from, so that sending the users writes the fingerprints as well.
        Dim precedenti As New List(Of ipsUtenti)(utenti)

        _User_ClearList()

        Dim tutente As ipsUtenti
        tutente = New ipsUtenti
        Try
            For Index = 1 To Collaboratori.DataRowCnt
                Valore = Collaboratori.GetText(1, Index)
                tutente.EnrollNumber = Val(Valore)
                If tutente.EnrollNumber > 0 Then
                    Valore = Collaboratori.GetText(2, Index)
                    tutente.UserName = Valore

                    Valore = Collaboratori.GetText(3, Index)
                    tutente.CardID = Valore

                    Valore = Collaboratori.GetText(4, Index)
                    tutente.Password = Valore

                    Valore = Collaboratori.GetText(5, Index)
                    ' Column 5 is case-insensitive: only "no" gives 0, and any other text,
                    ' including empty, gives 1.
                    tutente.Impronta = If(Valore.ToLower = "no", 0, 1)
                    ' The code is copied into a local variable so that the lambda passed to `Find`
                    ' compares against a fixed value.
                    Dim codice As Integer = tutente.EnrollNumber
                    tutente.Stringa = precedenti.Find(Function(u) u.EnrollNumber = codice).Stringa

                    ' Column 6 follows the same rule as column 5: only "no" disables the user.
                    Valore = Collaboratori.GetValue(6, Index)
                    If Valore.ToLower = "no" Then
                        tutente.Enabled = 0
                    Else
                        tutente.Enabled = 1
                    End If

                    ' Columns 7 and 8 are not read, and the privilege comes from column 9.
                    nPrivilege = Collaboratori.GetValue(9, Index)
                    tutente.MachinePrivilege = Convert.ToInt32(nPrivilege)

                    _utenti_Add(tutente, False)

                End If
            Next


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shows a save dialog filtered by file type, then calls the exporter chosen by the grid's
    ''' `Tag` ("1" attendance, "2" users, "3" summary) and by the type. A combination not listed, or
    ''' an empty file name, leaves `Risposta` at its starting values, with `Esito` True. Cancelling
    ''' returns `Esito` False and `Errore` False.
    ''' </summary>
    Private Function cmDialog_Save(ByVal TipoFile As _TipoFile, tGriglia As GARVAREN.milaBex, Optional ByVal CodiceTracciato As String = "") As RispostaFunzioni

        Dim Risposta As New RispostaFunzioni

        Risposta.Errore = False
        Risposta.Esito = True
        Risposta.Messaggio = ""

        Dim sfd As New System.Windows.Forms.SaveFileDialog
        sfd.Title = "Specificare il nome del file"
        Try
            Select Case TipoFile
                Case _TipoFile.CSV
                    sfd.Filter = "File di testo (*.csv)|*.csv"
                Case _TipoFile.XML
                    sfd.Filter = "File XML (*.xml)|*.xml"
                Case _TipoFile.XLS
                    sfd.Filter = "File di Excel 97-2003 (*.xls)|*.xls"
                Case _TipoFile.TXT
                    sfd.Filter = "File di testo (*.txt)|*.txt"
                Case _TipoFile.TXTP
                    sfd.Filter = "File di testo (*.txt)|*.txt"
            End Select
            sfd.FilterIndex = 0

            Dim result As DialogResult = sfd.ShowDialog()
            Dim filename As String
            ' The busy state is set only after the dialog closes. Both Try blocks swallow
            ' exceptions, so the `_ElaborazioneInCorso(False)` call below always runs.
            _ElaborazioneInCorso(True)
            Try
                If result = DialogResult.OK Then
                    Risposta.Esito = True
                    If sfd.FileName.Length > 0 Then
                        filename = sfd.FileName

                        Select Case tGriglia.Tag
                            Case "1"

                                ' `timbrate` is rebuilt before any attendance export so that the
                                ' file reflects edits made in the grid.
                                _Presenze_RicalcolaElenco()

                                Select Case TipoFile
                                    Case _TipoFile.CSV
                                        Risposta = presenze_exportTXT(tGriglia, filename)
                                    Case _TipoFile.XML
                                        Risposta = presenze_exportXML(tGriglia, filename)
                                    Case _TipoFile.XLS
                                        Risposta = presenze_exportXLS(tGriglia, filename)
                                    Case _TipoFile.TXT
                                        Risposta = presenze_exportTXT2(tGriglia, filename)
                                    Case _TipoFile.TXTP
                                        ' The custom export receives a single string, the layout
                                        ' code and the file name joined by "|".
                                        Risposta = presenze_exportPersonalizzato(CodiceTracciato & "|" & filename)
                                End Select

                            Case "2"
                                Select Case TipoFile
                                    Case _TipoFile.CSV
                                        Risposta = utenti_exportTXT(tGriglia, filename)
                                    Case _TipoFile.XML
                                        Risposta = utenti_exportXML(tGriglia, filename)
                                    Case _TipoFile.XLS
                                        Risposta = utenti_exportXLS(tGriglia, filename)
                                End Select

                            Case "3"
                                Select Case TipoFile
                                    Case _TipoFile.CSV
                                        Risposta = riepilogo_exportTXT(tGriglia, filename)
                                    Case _TipoFile.XML
                                        Risposta = riepilogo_exportXML(tGriglia, filename)
                                    Case _TipoFile.XLS
                                        Risposta = riepilogo_exportXLS(tGriglia, filename)
                                End Select
                        End Select

                    End If

                Else
                    Risposta.Esito = False
                    Risposta.Errore = False
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try

        _ElaborazioneInCorso(False)

        Return Risposta

    End Function

    ''' <summary>
    ''' Shows an open dialog filtered by file type and calls the importer chosen by the grid's `Tag`
    ''' ("1" attendance, "2" users) and by the type. `Esito` starts False and becomes True once a
    ''' file is picked, and a successful import replaces it with the importer's own result. For TXT
    ''' no filter is set. A `Tag` other than "1" or "2" imports nothing but still reports `Esito`
    ''' True.
    ''' </summary>
    Private Function cmDialog_Load(ByVal TipoFile As _TipoFile, tGriglia As GARVAREN.milaBex) As RispostaFunzioni

        Dim Risposta As New RispostaFunzioni
        Risposta.Errore = False
        Risposta.Esito = False
        Risposta.Messaggio = ""

        Dim ofd As New System.Windows.Forms.OpenFileDialog
        ofd.Title = "Selezionare il nome del file"
        Try
            Select Case TipoFile
                Case _TipoFile.CSV
                    ofd.Filter = "file di testo (*.csv)|*.csv"
                Case _TipoFile.XML
                    ofd.Filter = "file XML (*.xml)|*.xml"
                Case _TipoFile.XLS
                    ofd.Filter = "File di Excel 97-2003 (*.xls)|*.xls"
            End Select
            ofd.FilterIndex = 0

            Dim result As DialogResult = ofd.ShowDialog()

            Dim filename As String

            _ElaborazioneInCorso(True)
            If result = DialogResult.OK Then
                Risposta.Esito = True
                If ofd.FileName.Length > 0 Then
                    filename = ofd.FileName
                    Try
                        Select Case tGriglia.Tag
                            Case "1"
                                Select Case TipoFile
                                    Case _TipoFile.CSV
                                        Risposta = presenze_importTXT(tGriglia, filename)
                                    Case _TipoFile.XML
                                        Risposta = presenze_importXML(tGriglia, filename)
                                    Case _TipoFile.XLS
                                        Risposta = presenze_importXLS(tGriglia, filename)
                                    Case _TipoFile.TXT
                                        Risposta = presenze_importTXT2(tGriglia, filename)
                                End Select

                            Case "2"

                                Select Case TipoFile
                                    Case _TipoFile.CSV
                                        Risposta = utenti_importTXT(tGriglia, filename)
                                    Case _TipoFile.XML
                                        Risposta = utenti_importXML(tGriglia, filename)
                                    Case _TipoFile.XLS
                                        Risposta = utenti_importXLS(tGriglia, filename)
                                End Select
                        End Select
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
        End Try

        _ElaborazioneInCorso(False)

        Return Risposta

    End Function

    ''' <summary>
    ''' Switches tabs by page name and keeps the date pickers consistent with it. The users page
    ''' hides the pickers and unchecks the filter box, while the attendance and summary pages show
    ''' them only when the box is checked. An unknown name hides the pickers without changing the
    ''' tab.
    ''' </summary>
    Sub _PageSelect(ByVal tpagename As String)

        Try
            Select Case tpagename
                Case "pageutenti"
                    tabScreen.SelectedTabPageIndex = 1
                    daData.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                    aData.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                    ' Unchecking the box also raises `CheckedChanged`, which hides the pickers
                    ' again when the box was checked.
                    checkData.Checked = False
                Case "pagepresenze"
                    tabScreen.SelectedTabPageIndex = 0
                    If checkData.Checked Then
                        daData.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                        aData.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    End If

                Case "pageriepilogo"
                    tabScreen.SelectedTabPageIndex = 2
                    If checkData.Checked Then
                        daData.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                        aData.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    End If

                Case Else
                    daData.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                    aData.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End Select

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Any exception from the assignment is ignored, leaving the previous value in place.
    ''' </summary>
    Public Sub PresenzeValue_Set(Valore As Integer)
        Try
            Me.PresenzeValue.Value = Valore
        Catch ex As Exception

        End Try
    End Sub

End Class
