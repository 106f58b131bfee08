Partial Public Class milaBex

#Region "Action"

    Dim _appunti As String = ""

    ''' <summary>
    ''' Esegue un'azione sulla griglia (colonna e riga a base 1): 0 rende attiva la cella,
    ''' 3 svuota la riga, 5 elimina la riga, 7 inserisce una riga, 22 copia, 23 taglia, 24 incolla.
    ''' Copia, taglia e incolla lavorano sul blocco (BlockMode) o sulla cella attiva.
    ''' </summary>
    Public WriteOnly Property Action(ByVal col As Integer, ByVal row As Integer) As Integer
        Set(value As Integer)
            Select Case value
                Case 0
                    If row >= 1 And row <= MaxRows And col >= 1 And col <= MaxCols Then
                        SetActiveCell(row - 1, col - 1)
                        _col = col
                        _row = row
                    End If
                Case 3
                    If row >= 1 And row <= MaxRows Then ActiveSheet.ClearRange(row - 1, 0, 1, MaxCols, True)
                Case 5
                    If row >= 1 And row <= MaxRows Then
                        ActiveSheet.RemoveRows(row - 1, 1)
                        If ActiveSheet.ActiveRowIndex >= MaxRows And MaxRows > 0 Then SetActiveCell(MaxRows - 1, ActiveSheet.ActiveColumnIndex)
                    End If
                Case 7
                    If row >= 1 And row <= MaxRows + 1 Then ActiveSheet.AddRows(row - 1, 1)
                Case 22
                    Appunti_Copia()
                Case 23
                    Appunti_Copia()
                    For Each cl In CelleSelezione()
                        If Not cl.Locked Then cl.Value = Nothing
                    Next
                Case 24
                    Appunti_Incolla()
            End Select
        End Set
    End Property

    ' Celle del blocco selezionato (BlockMode) o la sola cella attiva, a righe
    Private Function RettangoloSelezione() As Rectangle
        If _BlockMode Then
            Return Rectangle.FromLTRB(Math.Min(_col, _col2), Math.Min(_row, _row2), Math.Max(_col, _col2) + 1, Math.Max(_row, _row2) + 1)
        End If
        Return New Rectangle(ActiveCol, ActiveRow, 1, 1)
    End Function

    Private Iterator Function CelleSelezione() As IEnumerable(Of FarPoint.Win.Spread.Cell)
        Dim rt = RettangoloSelezione()
        For r As Integer = rt.Top To rt.Bottom - 1
            For c As Integer = rt.Left To rt.Right - 1
                If r >= 1 And r <= MaxRows And c >= 1 And c <= MaxCols Then Yield ActiveSheet.Cells(r - 1, c - 1)
            Next
        Next
    End Function

    Private Sub Appunti_Copia()
        Dim rt = RettangoloSelezione()
        Dim righe As New List(Of String)
        For r As Integer = rt.Top To rt.Bottom - 1
            Dim celle As New List(Of String)
            For c As Integer = rt.Left To rt.Right - 1
                celle.Add(GetText(c, r))
            Next
            righe.Add(String.Join(vbTab, celle))
        Next
        _appunti = String.Join(vbCrLf, righe)
        Try
            Clipboard.SetText(If(_appunti = "", " ", _appunti))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Appunti_Incolla()
        Dim testo As String = ""
        Try
            If Clipboard.ContainsText Then testo = Clipboard.GetText
        Catch ex As Exception
            testo = _appunti
        End Try
        If testo = " " Then testo = ""
        Dim righe = testo.Replace(vbCrLf, vbLf).TrimEnd(CChar(vbLf)).Split(CChar(vbLf))
        For i As Integer = 0 To righe.Length - 1
            Dim celle = righe(i).Split(CChar(vbTab))
            For j As Integer = 0 To celle.Length - 1
                Dim r As Integer = ActiveRow + i, c As Integer = ActiveCol + j
                If r <= MaxRows And c <= MaxCols AndAlso Not Locked(c, r) Then SetText(c, r, celle(j))
            Next
        Next
    End Sub

#End Region

#Region "Ricerca"

    Dim _CercaTesto As String = ""
    Dim _CercaColonna As Integer = 0          ' 0 = tutte le colonne
    Dim _Search_FoundAtRow As Integer = 0
    Dim _Search_FoundAtCol As Integer = 0

    Public ReadOnly Property Search_FoundAtRow As Integer
        Get
            Return _Search_FoundAtRow
        End Get
    End Property

    Public ReadOnly Property Search_FoundAtCol As Integer
        Get
            Return _Search_FoundAtCol
        End Get
    End Property

    Public Function CercaInGriglia(ByVal Testo As String, ByVal CaseSensitive As Boolean, ByVal RigaInizio As Integer, ByVal ColonnaInizio As Integer, ByVal MostraRisultato As Boolean) As Boolean
        _CercaTesto = Testo
        _CercaColonna = 0
        Return _Cerca(RigaInizio, ColonnaInizio - 1, 1, CaseSensitive, MostraRisultato)
    End Function

    Public Function CercaInGriglia_Next(ByVal CaseSensitive As Boolean, ByVal MostraRisultato As Boolean) As Boolean
        Return _Cerca(_Search_FoundAtRow, _Search_FoundAtCol, 1, CaseSensitive, MostraRisultato)
    End Function

    Public Function CercaInGriglia_Previous(ByVal CaseSensitive As Boolean, ByVal MostraRisultato As Boolean) As Boolean
        Return _Cerca(_Search_FoundAtRow, _Search_FoundAtCol, -1, CaseSensitive, MostraRisultato)
    End Function

    Public Function CercaInColonna(ByVal Testo As String, ByVal CaseSensitive As Boolean, ByVal RigaInizio As Integer, ByVal Colonna As Integer, ByVal MostraRisultato As Boolean) As Boolean
        _CercaTesto = Testo
        _CercaColonna = Colonna
        Return _Cerca(RigaInizio, Colonna, 1, CaseSensitive, MostraRisultato)
    End Function

    Public Function CercaInColonna_Next(ByVal CaseSensitive As Boolean, ByVal MostraRisultato As Boolean) As Boolean
        Return _Cerca(_Search_FoundAtRow, _CercaColonna, 1, CaseSensitive, MostraRisultato)
    End Function

    Public Function CercaInColonna_Previous(ByVal CaseSensitive As Boolean, ByVal MostraRisultato As Boolean) As Boolean
        Return _Cerca(_Search_FoundAtRow, _CercaColonna, -1, CaseSensitive, MostraRisultato)
    End Function

    ' Cerca il testo riga per riga (e nella riga colonna per colonna) partendo dalla cella dopo
    ' (Passo 1) o prima (Passo -1) di (Riga, Colonna); riga 0 = dall'inizio. Con _CercaColonna > 0
    ' guarda solo quella colonna.
    Private Function _Cerca(ByVal Riga As Integer, ByVal Colonna As Integer, ByVal Passo As Integer, ByVal CaseSensitive As Boolean, ByVal MostraRisultato As Boolean) As Boolean
        If _CercaTesto = "" Then Return False
        Dim confronto As StringComparison = If(CaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim primaCol As Integer = If(_CercaColonna > 0, _CercaColonna, 1)
        Dim ultimaCol As Integer = If(_CercaColonna > 0, _CercaColonna, MaxCols)
        Dim r As Integer = Riga, c As Integer = Colonna
        If r < 1 Then r = 1 : c = primaCol - 1
        Do
            c += Passo
            If c > ultimaCol Then c = primaCol : r += 1
            If c < primaCol Then c = ultimaCol : r -= 1
            If r < 1 Or r > MaxRows Then Return False
            If GetText(c, r).IndexOf(_CercaTesto, confronto) >= 0 Then
                _Search_FoundAtRow = r
                _Search_FoundAtCol = c
                If MostraRisultato Then Action(c, r) = 0
                Return True
            End If
        Loop
    End Function

#End Region

#Region "Zoom, larghezze e altezze salvate"

    Dim _Column_AutoSaveWidth As Boolean = False
    Dim _Row_AutoSaveHeight As Boolean = False

    Public Property Zoom As Integer
        Get
            Return _Zoom
        End Get
        Set(value As Integer)
            _Zoom = Math.Max(10, Math.Min(400, value))
            ZoomFactor = _Zoom / 100.0F
        End Set
    End Property

    Public Sub ZoomUp()
        Zoom = _Zoom + 10
        If _Column_AutoSaveWidth Or _Row_AutoSaveHeight Then _Registro_Scrivi("Zoom", _Zoom.ToString)
    End Sub

    Public Sub ZoomDown()
        Zoom = _Zoom - 10
        If _Column_AutoSaveWidth Or _Row_AutoSaveHeight Then _Registro_Scrivi("Zoom", _Zoom.ToString)
    End Sub

    Public Property Column_AutoSaveWidth As Boolean
        Get
            Return _Column_AutoSaveWidth
        End Get
        Set(value As Boolean)
            _Column_AutoSaveWidth = value
        End Set
    End Property

    Public Property Row_AutoSaveHeight As Boolean
        Get
            Return _Row_AutoSaveHeight
        End Get
        Set(value As Boolean)
            _Row_AutoSaveHeight = value
        End Set
    End Property

    Public Sub ColumnWidth_Load()
        For c As Integer = 1 To MaxCols
            Dim v As String = _Registro_Leggi("Colonna_" & c)
            If v <> "" Then ActiveSheet.Columns(c - 1).Width = CSng(Val(v))
        Next
    End Sub

    Public Sub rowheight_Load()
        For r As Integer = 1 To MaxRows
            Dim v As String = _Registro_Leggi("Riga_" & r)
            If v <> "" Then ActiveSheet.Rows(r - 1).Height = CSng(Val(v))
        Next
    End Sub

    Public Sub Zoom_Load()
        Dim v As String = _Registro_Leggi("Zoom")
        If v <> "" Then Zoom = CInt(Val(v))
    End Sub

    Private Sub milaBex_ColumnWidthChanged(sender As Object, e As EventArgs) Handles MyBase.ColumnWidthChanged
        If Not _Column_AutoSaveWidth Then Exit Sub
        For c As Integer = 1 To MaxCols
            _Registro_Scrivi("Colonna_" & c, CInt(ActiveSheet.Columns(c - 1).Width).ToString)
        Next
    End Sub

    Private Sub milaBex_RowHeightChanged(sender As Object, e As EventArgs) Handles MyBase.RowHeightChanged
        If Not _Row_AutoSaveHeight Then Exit Sub
        For r As Integer = 1 To MaxRows
            _Registro_Scrivi("Riga_" & r, CInt(ActiveSheet.Rows(r - 1).Height).ToString)
        Next
    End Sub

    ' Come SaveContent di draleZo: HKCU\Software\GARVAREN Informatica srl\<prodotto>\<form>\<griglia>
    Private Function _Registro_Chiave() As String
        Dim frm As Form = Me.FindForm
        Dim NomeContainer As String = If(IsNothing(frm), "", frm.Name)
        Return "Software\GARVAREN Informatica srl\" & Application.ProductName.Trim & "\" & NomeContainer.Trim & "\" & Me.Name
    End Function

    Private Sub _Registro_Scrivi(ByVal Nome As String, ByVal Valore As String)
        Try
            Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(_Registro_Chiave)
                k.SetValue(Nome, Valore)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Function _Registro_Leggi(ByVal Nome As String) As String
        Using k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(_Registro_Chiave)
            If IsNothing(k) Then Return ""
            Return CStr(k.GetValue(Nome, ""))
        End Using
    End Function

#End Region

End Class
