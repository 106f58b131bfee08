' Stand-in for the FarPoint Spread grid (a vendor control not to be had here): the sheet model.
' SheetView keeps the cells, columns and rows of one sheet and is the source of truth that FpSpread
' shows. Indices are 0-based, as in the sheet collections the program uses.
Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1 = 0
        R1C1 = 1
    End Enum
End Namespace

Namespace FarPoint.Win.Spread

    Public Class SheetView
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
        ' Raised on any change of the sheet; FpSpread redraws (Livello 0 values, 1 columns, 2 rows and columns).
        Friend Event Cambiato(ByVal sender As SheetView, ByVal Livello As Integer)

        Private _righe As New List(Of Dictionary(Of Integer, Cell))
        Private _colonne As New List(Of Column)
        Private _righeInfo As New List(Of Row)
        Private _ordineCrescente As Boolean = True
        Private _ultimaColonnaOrdinata As Integer = -1

        Public Property SheetName As String = "Sheet1"
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Rows As Rows
        Public ReadOnly Property ColumnHeader As SheetHeader
        Public ReadOnly Property RowHeader As SheetHeader
        Public ReadOnly Property ColumnFooter As SheetHeader
        Public Property ActiveRowIndex As Integer
        Public Property ActiveColumnIndex As Integer

        Public Sub New()
            Cells = New Cells(Me)
            Columns = New Columns(Me)
            Rows = New Rows(Me)
            ColumnHeader = New SheetHeader(Me, True)
            RowHeader = New SheetHeader(Me, False)
            ColumnFooter = New SheetHeader(Me, False)
        End Sub

        Public Sub Reset()
            _righe.Clear() : _righeInfo.Clear() : _colonne.Clear()
            ActiveRowIndex = 0 : ActiveColumnIndex = 0
            Notifica(True)
        End Sub

        Public Property RowCount As Integer
            Get
                Return _righe.Count
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                While _righe.Count < value
                    _righe.Add(New Dictionary(Of Integer, Cell))
                    _righeInfo.Add(New Row(Me))
                End While
                If _righe.Count > value Then
                    _righe.RemoveRange(value, _righe.Count - value)
                    _righeInfo.RemoveRange(value, _righeInfo.Count - value)
                End If
                Notifica(True)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return _colonne.Count
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                While _colonne.Count < value
                    _colonne.Add(New Column(Me))
                End While
                If _colonne.Count > value Then
                    _colonne.RemoveRange(value, _colonne.Count - value)
                    For Each rg In _righe
                        For Each k In rg.Keys.Where(Function(c) c >= value).ToList()
                            rg.Remove(k)
                        Next
                    Next
                End If
                Notifica(True)
            End Set
        End Property

        ' The cell at (r, c); a cell never written is handed out unattached and joins the sheet on
        ' its first write, so that reading creates no cells.
        Friend Function Cella(ByVal r As Integer, ByVal c As Integer) As Cell
            If r >= RowCount Then RowCount = r + 1
            If c >= ColumnCount Then ColumnCount = c + 1
            Dim cl As Cell = Nothing
            If Not _righe(r).TryGetValue(c, cl) Then cl = New Cell(Me, r, c)
            Return cl
        End Function

        Friend Sub Aggancia(ByVal cl As Cell)
            If cl.Riga < _righe.Count AndAlso Not _righe(cl.Riga).ContainsKey(cl.Colonna) Then _righe(cl.Riga)(cl.Colonna) = cl
        End Sub

        ' The cell if it was ever written, Nothing otherwise (reading does not create cells).
        Friend Function CellaSeEsiste(ByVal r As Integer, ByVal c As Integer) As Cell
            If r < 0 OrElse r >= _righe.Count Then Return Nothing
            Dim cl As Cell = Nothing
            _righe(r).TryGetValue(c, cl)
            Return cl
        End Function

        Friend Function Colonna(ByVal c As Integer) As Column
            If c >= ColumnCount Then ColumnCount = c + 1
            Return _colonne(c)
        End Function

        Friend Function Riga(ByVal r As Integer) As Row
            If r >= RowCount Then RowCount = r + 1
            Return _righeInfo(r)
        End Function

        Friend Sub Notifica(Optional ByVal Struttura As Boolean = False)
            RaiseEvent Cambiato(Me, If(Struttura, 2, 0))
        End Sub

        Friend Sub NotificaColonne()
            RaiseEvent Cambiato(Me, 1)
        End Sub

        ' Visibility or height of one row changed.
        Friend Event RigaCambiata(ByVal sender As SheetView, ByVal r As Integer)
        Friend Sub NotificaRiga(ByVal rg As Row)
            Dim r As Integer = _righeInfo.IndexOf(rg)
            If r >= 0 Then RaiseEvent RigaCambiata(Me, r)
        End Sub

        Public Sub AddRows(ByVal row As Integer, ByVal count As Integer)
            For i As Integer = 0 To count - 1
                _righe.Insert(row, New Dictionary(Of Integer, Cell))
                _righeInfo.Insert(row, New Row(Me))
            Next
            Rinumera()
            Notifica(True)
        End Sub

        Public Sub RemoveRows(ByVal row As Integer, ByVal count As Integer)
            _righe.RemoveRange(row, count)
            _righeInfo.RemoveRange(row, count)
            Rinumera()
            Notifica(True)
        End Sub

        Public Sub ClearRange(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal dataOnly As Boolean)
            For r As Integer = row To Math.Min(row + rowCount, Me.RowCount) - 1
                For c As Integer = column To column + columnCount - 1
                    Dim cl = CellaSeEsiste(r, c)
                    If cl IsNot Nothing Then cl.Value = Nothing
                Next
            Next
            Notifica()
        End Sub

        Private Sub Rinumera()
            For r As Integer = 0 To _righe.Count - 1
                For Each kv In _righe(r)
                    kv.Value.Riga = r
                Next
            Next
        End Sub

        ' Sorts the rows on the values of one column; a second call on the same column reverses the order.
        Public Sub AutoSortColumn(ByVal column As Integer)
            If column = _ultimaColonnaOrdinata Then _ordineCrescente = Not _ordineCrescente Else _ordineCrescente = True
            _ultimaColonnaOrdinata = column
            Dim indici = Enumerable.Range(0, _righe.Count).ToList()
            Dim chiave = Function(r As Integer) As Object
                             Dim cl = CellaSeEsiste(r, column)
                             Return If(cl Is Nothing, Nothing, cl.Value)
                         End Function
            indici.Sort(Function(a, b)
                            Dim x = Confronta(chiave(a), chiave(b))
                            If x = 0 Then x = a.CompareTo(b)
                            Return If(_ordineCrescente, x, -x)
                        End Function)
            Dim nuoveRighe = indici.Select(Function(i) _righe(i)).ToList()
            Dim nuoveInfo = indici.Select(Function(i) _righeInfo(i)).ToList()
            _righe = nuoveRighe
            _righeInfo = nuoveInfo
            Rinumera()
            Notifica(True)
        End Sub

        Private Shared Function Confronta(ByVal a As Object, ByVal b As Object) As Integer
            Dim va = (a Is Nothing OrElse a.ToString = "")
            Dim vb = (b Is Nothing OrElse b.ToString = "")
            If va AndAlso vb Then Return 0
            If va Then Return 1
            If vb Then Return -1
            If TypeOf a Is IComparable AndAlso a.GetType Is b.GetType Then Return CType(a, IComparable).CompareTo(b)
            Dim da As Double, db As Double
            If Double.TryParse(a.ToString, da) AndAlso Double.TryParse(b.ToString, db) Then Return da.CompareTo(db)
            Return String.Compare(a.ToString, b.ToString, StringComparison.CurrentCultureIgnoreCase)
        End Function
    End Class

    Public Class Cell
        Private ReadOnly _foglio As SheetView
        Friend Riga As Integer
        Friend ReadOnly Colonna As Integer
        Private ReadOnly _intestazione As Column    ' set for a column-header cell: its value is the column label
        Private _value As Object
        Private _cellType As CellType.BaseCellType
        Private _locked As Boolean?

        Friend Sub New(ByVal foglio As SheetView, ByVal r As Integer, ByVal c As Integer, Optional ByVal intestazione As Column = Nothing)
            _foglio = foglio : Riga = r : Colonna = c : _intestazione = intestazione
        End Sub

        Public Property Value As Object
            Get
                If _intestazione IsNot Nothing Then Return _intestazione.Label
                Return _value
            End Get
            Set(value As Object)
                If _intestazione IsNot Nothing Then
                    _intestazione.Label = If(value Is Nothing, "", value.ToString)
                Else
                    _value = value
                    Aggancia()
                    _foglio.Notifica()
                End If
            End Set
        End Property

        ' The text shown for the value, formatted by the cell type; setting it parses by the cell type.
        Public Property Text As String
            Get
                Dim t = TipoEffettivo()
                If t Is Nothing Then Return If(Value Is Nothing, "", Value.ToString)
                Return t.Formatta(Value)
            End Get
            Set(value As String)
                Dim t = TipoEffettivo()
                Me.Value = If(t Is Nothing, CObj(value), t.Interpreta(value))
            End Set
        End Property

        Public Property CellType As CellType.BaseCellType
            Get
                Return _cellType
            End Get
            Set(value As CellType.BaseCellType)
                _cellType = value
                Aggancia()
                _foglio.Notifica()
            End Set
        End Property

        Friend Function TipoEffettivo() As CellType.BaseCellType
            If _cellType IsNot Nothing OrElse _intestazione IsNot Nothing Then Return _cellType
            Return _foglio.Colonna(Colonna).CellType
        End Function

        Public Property Locked As Boolean
            Get
                If _locked.HasValue Then Return _locked.Value
                Return _foglio.Colonna(Colonna).Locked
            End Get
            Set(value As Boolean)
                _locked = value
                Aggancia()
                _foglio.Notifica()
            End Set
        End Property

        ' A header cell stands for its column label and never joins the data cells.
        Private Sub Aggancia()
            If _intestazione Is Nothing Then _foglio.Aggancia(Me)
        End Sub

        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _hAlign As CellHorizontalAlignment
        Private _vAlign As CellVerticalAlignment

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value : Aggancia() : _foglio.Notifica()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value : Aggancia() : _foglio.Notifica()
            End Set
        End Property
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return _hAlign
            End Get
            Set(value As CellHorizontalAlignment)
                _hAlign = value : Aggancia()
            End Set
        End Property
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return _vAlign
            End Get
            Set(value As CellVerticalAlignment)
                _vAlign = value : Aggancia()
            End Set
        End Property
    End Class

    Public Class Cells
        Private ReadOnly _foglio As SheetView
        Private ReadOnly _intestazione As Boolean
        Friend Sub New(ByVal foglio As SheetView, Optional ByVal intestazione As Boolean = False)
            _foglio = foglio : _intestazione = intestazione
        End Sub
        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                If _intestazione Then Return New Cell(_foglio, row, column, _foglio.Colonna(column))
                Return _foglio.Cella(row, column)
            End Get
        End Property
        Public Function [Get](ByVal row As Integer, ByVal column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    Public Class Column
        Private ReadOnly _foglio As SheetView
        Private _label As String = ""
        Private _width As Single = 60
        Private _visible As Boolean = True
        Private _cellType As CellType.BaseCellType
        Private _locked As Boolean
        Friend Sub New(ByVal foglio As SheetView)
            _foglio = foglio
        End Sub
        Public Property Label As String
            Get
                Return _label
            End Get
            Set(value As String)
                _label = value : _foglio.NotificaColonne()
            End Set
        End Property
        Public Property Width As Single
            Get
                Return _width
            End Get
            Set(value As Single)
                _width = value : _foglio.NotificaColonne()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : _foglio.NotificaColonne()
            End Set
        End Property
        Public Property CellType As CellType.BaseCellType
            Get
                Return _cellType
            End Get
            Set(value As CellType.BaseCellType)
                _cellType = value : _foglio.NotificaColonne()
            End Set
        End Property
        Public Property Locked As Boolean
            Get
                Return _locked
            End Get
            Set(value As Boolean)
                _locked = value : _foglio.NotificaColonne()
            End Set
        End Property
        Public Property BackColor As Color = Color.Empty
    End Class

    Public Class Columns
        Private ReadOnly _foglio As SheetView
        Friend Sub New(ByVal foglio As SheetView)
            _foglio = foglio
        End Sub
        Default Public ReadOnly Property Item(ByVal column As Integer) As Column
            Get
                Return _foglio.Colonna(column)
            End Get
        End Property
        Public Function [Get](ByVal column As Integer) As Column
            Return Item(column)
        End Function
    End Class

    Public Class Row
        Private ReadOnly _foglio As SheetView
        Private _visible As Boolean = True
        Private _height As Single = 20
        Friend Sub New(ByVal foglio As SheetView)
            _foglio = foglio
        End Sub
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : _foglio.NotificaRiga(Me)
            End Set
        End Property
        Public Property Height As Single
            Get
                Return _height
            End Get
            Set(value As Single)
                _height = value : _foglio.NotificaRiga(Me)
            End Set
        End Property
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value : _foglio.Notifica()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value : _foglio.Notifica()
            End Set
        End Property
    End Class

    Public Class Rows
        Private ReadOnly _foglio As SheetView
        Friend Sub New(ByVal foglio As SheetView)
            _foglio = foglio
        End Sub
        Default Public ReadOnly Property Item(ByVal row As Integer) As Row
            Get
                Return _foglio.Riga(row)
            End Get
        End Property
        Public Function [Get](ByVal row As Integer) As Row
            Return Item(row)
        End Function
    End Class

    ' Column header, row header and column footer of a sheet: the column-header cells are the column labels.
    Public Class SheetHeader
        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property DefaultStyle As New StyleInfo
        Public ReadOnly Property Rows As New HeaderRows
        Public ReadOnly Property Columns As New HeaderColumns
        Friend Sub New(ByVal foglio As SheetView, ByVal colonne As Boolean)
            Cells = New Cells(foglio, colonne)
        End Sub
    End Class

    Public Class HeaderRows
        Private ReadOnly _righe As New Dictionary(Of Integer, HeaderRow)
        Public Function [Get](ByVal row As Integer) As HeaderRow
            If Not _righe.ContainsKey(row) Then _righe(row) = New HeaderRow
            Return _righe(row)
        End Function
    End Class

    Public Class HeaderRow
        Public Property Height As Single = 20
    End Class

    Public Class HeaderColumns
        Public ReadOnly Property [Default] As New HeaderRowDefault
    End Class

    Public Class HeaderRowDefault
        Public Property Resizable As Boolean = True
    End Class

    Public Class StyleInfo
        Public Property NoteIndicatorColor As Color
        Public Property Parent As String
    End Class
End Namespace
