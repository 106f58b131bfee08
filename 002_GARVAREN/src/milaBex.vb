''' <summary>
''' La griglia del programma: un FpSpread con lo strato a base 1 (colonna, riga) che usano i
''' chiamanti: SetText/GetText, MaxRows/MaxCols, la cella corrente (Col/Row, blocco Col2/Row2),
''' le proprietà Type* e Cell_*, Action, la ricerca e il salvataggio di larghezze, altezze e zoom.
''' </summary>
Public Class milaBex
    Inherits FarPoint.Win.Spread.FpSpread

    Public Enum CellTypeConstants
        CellTypeEdit = 1
        ' 13 è il tipo numerico: la colonna 1 della griglia dispositivi (Registrazione), che il
        ' designer imposta con Cell_Type = 13, è una NumberCellType.
        CellTypeNumber = 13
    End Enum

    ' Eventi in stile VB6, con colonna e riga a base 1
    Public Shadows Event LeaveCell(ByVal sender As Object, ByVal cancel As Boolean, ByVal col As Integer, ByVal row As Integer, ByVal newCol As Integer, ByVal newRow As Integer)
    Public Shadows Event ButtonClicked(ByVal sender As Object, ByVal col As Integer, ByVal row As Integer, ByVal buttonDown As Integer)

    Dim _col As Integer = 1
    Dim _row As Integer = 1
    Dim _col2 As Integer = 1
    Dim _row2 As Integer = 1
    Dim _BlockMode As Boolean = False
    Dim _Cell_BackColor As Color = Color.Empty
    Dim _Cell_ForeColor As Color = Color.Empty
    Dim _Cell_Type As CellTypeConstants = CellTypeConstants.CellTypeEdit
    Dim _TypeComboBoxList As String = ""
    Dim _TypeHAlign As FarPoint.Win.Spread.CellHorizontalAlignment
    Dim _TypeVAlign As FarPoint.Win.Spread.CellVerticalAlignment
    Dim _TypeMaxEditLen As Integer = 0
    Dim _TypeNumberDecPlaces As Integer = 0
    Dim _Zoom As Integer = 100

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Dimensioni e cella attiva"

    Public Property MaxRows As Integer
        Get
            Return ActiveSheet.RowCount
        End Get
        Set(value As Integer)
            ActiveSheet.RowCount = value
        End Set
    End Property

    Public Property MaxCols As Integer
        Get
            Return ActiveSheet.ColumnCount
        End Get
        Set(value As Integer)
            ActiveSheet.ColumnCount = value
        End Set
    End Property

    ''' <summary>Ultima riga (a base 1) che contiene almeno un valore; 0 se la griglia è vuota.</summary>
    Public ReadOnly Property DataRowCnt As Integer
        Get
            For r As Integer = MaxRows To 1 Step -1
                For c As Integer = 1 To MaxCols
                    If GetText(c, r) <> "" Then Return r
                Next
            Next
            Return 0
        End Get
    End Property

    Public Property ActiveRow As Integer
        Get
            Return ActiveSheet.ActiveRowIndex + 1
        End Get
        Set(value As Integer)
            SetActiveCell(value - 1, ActiveSheet.ActiveColumnIndex)
        End Set
    End Property

    Public Property ActiveCol As Integer
        Get
            Return ActiveSheet.ActiveColumnIndex + 1
        End Get
        Set(value As Integer)
            SetActiveCell(ActiveSheet.ActiveRowIndex, value - 1)
        End Set
    End Property

    ' Cella corrente (Col, Row) e blocco (Col..Col2, Row..Row2) a cui si applicano Cell_* e Type*
    Public Property Col As Integer
        Get
            Return _col
        End Get
        Set(value As Integer)
            _col = value
        End Set
    End Property

    Public Property Row As Integer
        Get
            Return _row
        End Get
        Set(value As Integer)
            _row = value
        End Set
    End Property

    Public Property Col2 As Integer
        Get
            Return _col2
        End Get
        Set(value As Integer)
            _col2 = value
        End Set
    End Property

    Public Property Row2 As Integer
        Get
            Return _row2
        End Get
        Set(value As Integer)
            _row2 = value
        End Set
    End Property

    Public Property BlockMode As Boolean
        Get
            Return _BlockMode
        End Get
        Set(value As Boolean)
            _BlockMode = value
        End Set
    End Property

#End Region

#Region "Celle"

    Public Sub SetText(ByVal col As Integer, ByVal row As Integer, ByVal value As Object)
        If col < 1 Or row < 1 Or col > MaxCols Or row > MaxRows Then Exit Sub
        ActiveSheet.Cells(row - 1, col - 1).Text = If(IsNothing(value), "", value.ToString)
    End Sub

    Public Function GetText(ByVal col As Integer, ByVal row As Integer) As String
        If col < 1 Or row < 1 Or col > MaxCols Or row > MaxRows Then Return ""
        Return ActiveSheet.Cells(row - 1, col - 1).Text
    End Function

    Public Sub SetValue(ByVal col As Integer, ByVal row As Integer, ByVal value As Object)
        If col < 1 Or row < 1 Or col > MaxCols Or row > MaxRows Then Exit Sub
        ActiveSheet.Cells(row - 1, col - 1).Value = value
    End Sub

    Public Function GetValue(ByVal col As Integer, ByVal row As Integer) As Object
        If col < 1 Or row < 1 Or col > MaxCols Or row > MaxRows Then Return ""
        Dim v As Object = ActiveSheet.Cells(row - 1, col - 1).Value
        Return If(IsNothing(v), "", v)
    End Function

    Public Sub ColHeader_SetText(ByVal col As Integer, ByVal text As String)
        ActiveSheet.Columns(col - 1).Label = text
    End Sub

    Public Function ColHeader_GetText(ByVal col As Integer) As String
        If col < 1 Or col > MaxCols Then Return ""
        Return ActiveSheet.Columns(col - 1).Label
    End Function

    Public Property colHidden(ByVal col As Integer) As Boolean
        Get
            Return Not ActiveSheet.Columns(col - 1).Visible
        End Get
        Set(value As Boolean)
            ActiveSheet.Columns(col - 1).Visible = Not value
        End Set
    End Property

    Public Property rowHidden(ByVal row As Integer) As Boolean
        Get
            Return Not ActiveSheet.Rows(row - 1).Visible
        End Get
        Set(value As Boolean)
            ActiveSheet.Rows(row - 1).Visible = Not value
        End Set
    End Property

    Public Property colLocked(ByVal col As Integer) As Boolean
        Get
            Return ActiveSheet.Columns(col - 1).Locked
        End Get
        Set(value As Boolean)
            ActiveSheet.Columns(col - 1).Locked = value
        End Set
    End Property

    Public Property Locked(ByVal col As Integer, ByVal row As Integer) As Boolean
        Get
            Return ActiveSheet.Cells(row - 1, col - 1).Locked
        End Get
        Set(value As Boolean)
            ActiveSheet.Cells(row - 1, col - 1).Locked = value
        End Set
    End Property

    Public Property ColWidth(ByVal col As Integer) As Integer
        Get
            Return CInt(ActiveSheet.Columns(col - 1).Width)
        End Get
        Set(value As Integer)
            ActiveSheet.Columns(col - 1).Width = value
        End Set
    End Property

    Public Sub rowColor(ByVal row As Integer, ByVal BackColor As Color, ByVal ForeColor As Color)
        ActiveSheet.Rows(row - 1).BackColor = BackColor
        ActiveSheet.Rows(row - 1).ForeColor = ForeColor
    End Sub

#End Region

#Region "Proprietà della cella corrente (blocco Col..Col2 / Row..Row2)"

    ' Celle (a base 0) del blocco corrente: con BlockMode il rettangolo Col..Col2 x Row..Row2,
    ' altrimenti la sola cella Col, Row. -1 su colonna o riga vale "tutte".
    Private Iterator Function CelleBlocco() As IEnumerable(Of FarPoint.Win.Spread.Cell)
        Dim c1 As Integer = _col, c2 As Integer = If(_BlockMode, _col2, _col)
        Dim r1 As Integer = _row, r2 As Integer = If(_BlockMode, _row2, _row)
        If c1 = -1 Then c1 = 1 : c2 = MaxCols
        If r1 = -1 Then r1 = 1 : r2 = MaxRows
        For r As Integer = Math.Min(r1, r2) To Math.Max(r1, r2)
            For c As Integer = Math.Min(c1, c2) To Math.Max(c1, c2)
                If r >= 1 And c >= 1 Then Yield ActiveSheet.Cells(r - 1, c - 1)
            Next
        Next
    End Function

    Public Property Cell_BackColor As Color
        Get
            Return _Cell_BackColor
        End Get
        Set(value As Color)
            _Cell_BackColor = value
            If value <> Color.Empty Then
                For Each cl In CelleBlocco()
                    cl.BackColor = value
                Next
            End If
        End Set
    End Property

    Public Property Cell_ForeColor As Color
        Get
            Return _Cell_ForeColor
        End Get
        Set(value As Color)
            _Cell_ForeColor = value
            If value <> Color.Empty Then
                For Each cl In CelleBlocco()
                    cl.ForeColor = value
                Next
            End If
        End Set
    End Property

    Public Property Cell_Type As CellTypeConstants
        Get
            Return _Cell_Type
        End Get
        Set(value As CellTypeConstants)
            _Cell_Type = value
            For Each cl In CelleBlocco()
                If value = CellTypeConstants.CellTypeNumber Then
                    cl.CellType = New FarPoint.Win.Spread.CellType.NumberCellType With {.DecimalPlaces = _TypeNumberDecPlaces}
                Else
                    cl.CellType = New FarPoint.Win.Spread.CellType.TextCellType
                End If
            Next
        End Set
    End Property

    Public Property TypeHAlign As FarPoint.Win.Spread.CellHorizontalAlignment
        Get
            Return _TypeHAlign
        End Get
        Set(value As FarPoint.Win.Spread.CellHorizontalAlignment)
            _TypeHAlign = value
            If value <> FarPoint.Win.Spread.CellHorizontalAlignment.General Then
                For Each cl In CelleBlocco()
                    cl.HorizontalAlignment = value
                Next
            End If
        End Set
    End Property

    Public Property TypeVAlign As FarPoint.Win.Spread.CellVerticalAlignment
        Get
            Return _TypeVAlign
        End Get
        Set(value As FarPoint.Win.Spread.CellVerticalAlignment)
            _TypeVAlign = value
            If value <> FarPoint.Win.Spread.CellVerticalAlignment.General Then
                For Each cl In CelleBlocco()
                    cl.VerticalAlignment = value
                Next
            End If
        End Set
    End Property

    Public Property TypeMaxEditLen As Integer
        Get
            Return _TypeMaxEditLen
        End Get
        Set(value As Integer)
            _TypeMaxEditLen = value
            If value > 0 Then
                For Each cl In CelleBlocco()
                    If TypeOf cl.CellType Is FarPoint.Win.Spread.CellType.TextCellType Then CType(cl.CellType, FarPoint.Win.Spread.CellType.TextCellType).MaxLength = value
                Next
            End If
        End Set
    End Property

    Public Property TypeNumberDecPlaces As Integer
        Get
            Return _TypeNumberDecPlaces
        End Get
        Set(value As Integer)
            _TypeNumberDecPlaces = value
            For Each cl In CelleBlocco()
                If TypeOf cl.CellType Is FarPoint.Win.Spread.CellType.NumberCellType Then CType(cl.CellType, FarPoint.Win.Spread.CellType.NumberCellType).DecimalPlaces = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Elenco (voci separate da tabulazione) della combo. Senza argomenti vale per il blocco
    ''' corrente, se già a combo; con la colonna (e riga -1 o omessa) rende a combo tutta la colonna.
    ''' ValoreIndice 1: il valore della cella (GetValue) è l'indice della voce, 0: il suo testo
    ''' (la colonna 9 "Tipo utente" di Collaboratori è letta con GetValue come numero).
    ''' </summary>
    Public Property TypeComboBoxList(Optional ByVal col As Integer = 0, Optional ByVal row As Integer = -1, Optional ByVal ValoreIndice As Integer = 0, Optional ByVal Modificabile As Boolean = False) As String
        Get
            If col > 0 Then
                Dim t = TryCast(If(row > 0, ActiveSheet.Cells(row - 1, col - 1).CellType, ActiveSheet.Columns(col - 1).CellType), FarPoint.Win.Spread.CellType.ComboBoxCellType)
                Return If(t Is Nothing, "", String.Join(vbTab, t.Items))
            End If
            Return _TypeComboBoxList
        End Get
        Set(value As String)
            Dim voci As String() = If(IsNothing(value), New String() {}, value.Split(New Char() {CChar(vbTab)}, StringSplitOptions.RemoveEmptyEntries))
            If col > 0 Then
                Dim t As New FarPoint.Win.Spread.CellType.ComboBoxCellType With {.Items = voci, .Editable = Modificabile, .ValoreComeIndice = (ValoreIndice = 1)}
                If row > 0 Then
                    ActiveSheet.Cells(row - 1, col - 1).CellType = t
                Else
                    ActiveSheet.Columns(col - 1).CellType = t
                End If
            Else
                _TypeComboBoxList = value
                For Each cl In CelleBlocco()
                    If TypeOf cl.CellType Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then CType(cl.CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = voci
                Next
            End If
        End Set
    End Property

    ' Impostazioni tenute come impostate (i designer le portano ai valori di base)
    Public Property Cell_Highlight As Boolean
    Public Property Cell_HighlightDisableOnLostfocus As Boolean
    Public Property EditModeReplace As Boolean
    Public Property Redraw As Boolean = True
    Public Property FontName As String = ""
    Public Property Formula As String = ""
    Public Property TypeCheckText As String = ""
    Public Property TypeComboBoxCurSel As Integer = -1
    Public Property TypeCurrencyDecPlaces As Integer
    Public Property TypeFloatDecimalPlaces As Integer
    Public Property TypeNumberDecimal As Integer
    Public Property TypeNumberSeparator As String = ""
    Public Property TypeNumberSeparatorShow As Boolean

#End Region

#Region "Eventi"

    Private Sub milaBex_LeaveCell(sender As Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles MyBase.LeaveCell
        _col = e.NewColumn + 1
        _row = e.NewRow + 1
        RaiseEvent LeaveCell(Me, False, e.Column + 1, e.Row + 1, e.NewColumn + 1, e.NewRow + 1)
    End Sub

    Private Sub milaBex_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles MyBase.ButtonClicked
        RaiseEvent ButtonClicked(Me, e.Column + 1, e.Row + 1, 0)
    End Sub

#End Region

End Class
