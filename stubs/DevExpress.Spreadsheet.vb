' Stand-in for DevExpress.Spreadsheet (part of the DevExpress WinForms control suite, a vendor
' library not to be had here): the workbook that the Excel writer builds. Sheets, cells, header-row
' formats, frozen rows and fitted columns are kept in memory; SaveDocument writes them as an Excel
' 97-2003 (.xls) file through NPOI.
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace DevExpress.Spreadsheet
    ''' <summary>Cartella di lavoro: nasce con un foglio vuoto, come un nuovo documento.</summary>
    Partial Public Class Workbook

        Public ReadOnly Property Worksheets As New WorksheetCollection()

        Public Sub New()
            Worksheets.Add()
        End Sub

        ''' <summary>Scrive la cartella nel file indicato, nel formato Excel 97-2003.</summary>
        Public Sub SaveDocument(fileName As String)
            Dim libro As New HSSFWorkbook()
            For Each foglio In Worksheets
                foglio.Scrivi(libro)
            Next
            Using flusso As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                libro.Write(flusso)
            End Using
        End Sub
    End Class

    Partial Public Class WorksheetCollection
        Implements IEnumerable(Of Worksheet)

        Private ReadOnly _Fogli As New List(Of Worksheet)

        ''' <summary>Aggiunge in fondo un foglio con un nome libero (Sheet1, Sheet2, ...).</summary>
        Public Function Add() As Worksheet
            Dim n = 1
            While _Fogli.Any(Function(f) String.Equals(f.Name, "Sheet" & n, StringComparison.OrdinalIgnoreCase))
                n += 1
            End While
            Dim foglio As New Worksheet("Sheet" & n)
            _Fogli.Add(foglio)
            Return foglio
        End Function

        Public Sub RemoveAt(index As Integer)
            _Fogli.RemoveAt(index)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _Fogli.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Worksheet
            Get
                Return _Fogli(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Worksheet) Implements IEnumerable(Of Worksheet).GetEnumerator
            Return _Fogli.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _Fogli.GetEnumerator()
        End Function
    End Class

    ''' <summary>Foglio: celle per riga e colonna (da 0), formati di riga, righe bloccate, colonne adattate.</summary>
    Partial Public Class Worksheet
        Private ReadOnly _Celle As New Dictionary(Of Tuple(Of Integer, Integer), Cell)
        Private ReadOnly _Righe As New Dictionary(Of Integer, Row)
        Private ReadOnly _Colonne As New Dictionary(Of Integer, Column)
        Private _RigheBloccate As Integer = -1

        Public Property Name As String

        Friend Sub New(nome As String)
            Name = nome
        End Sub

        ''' <summary>La cella; una cella mai scritta vale "".</summary>
        Public ReadOnly Property Cells(row As Integer, column As Integer) As Cell
            Get
                Dim chiave = Tuple.Create(row, column)
                Dim cella As Cell = Nothing
                If Not _Celle.TryGetValue(chiave, cella) Then
                    cella = New Cell()
                    _Celle(chiave) = cella
                End If
                Return cella
            End Get
        End Property

        Public ReadOnly Property Rows(index As Integer) As Row
            Get
                If Not _Righe.ContainsKey(index) Then _Righe(index) = New Row()
                Return _Righe(index)
            End Get
        End Property

        Public ReadOnly Property Columns(index As Integer) As Column
            Get
                If Not _Colonne.ContainsKey(index) Then _Colonne(index) = New Column()
                Return _Colonne(index)
            End Get
        End Property

        ''' <summary>Blocca le righe da 0 a rowOffset, che restano visibili scorrendo.</summary>
        Public Sub FreezeRows(rowOffset As Integer)
            _RigheBloccate = rowOffset
        End Sub

        Friend Sub Scrivi(libro As HSSFWorkbook)
            Dim foglio = libro.CreateSheet(Name)
            Dim stili As New Dictionary(Of Integer, ICellStyle)
            For Each r In _Righe
                stili(r.Key) = r.Value.CreaStile(libro)
            Next
            Dim larghezze As New Dictionary(Of Integer, Integer)
            For Each c In _Celle.Where(Function(x) x.Value.Valore IsNot Nothing)
                Dim riga = If(foglio.GetRow(c.Key.Item1), foglio.CreateRow(c.Key.Item1))
                Dim cella = riga.CreateCell(c.Key.Item2)
                c.Value.Scrivi(cella)
                If stili.ContainsKey(c.Key.Item1) Then cella.CellStyle = stili(c.Key.Item1)
                Dim lunghezza = c.Value.Valore.ToString().Length
                If Not larghezze.ContainsKey(c.Key.Item2) OrElse larghezze(c.Key.Item2) < lunghezza Then larghezze(c.Key.Item2) = lunghezza
            Next
            For Each col In _Colonne.Where(Function(x) x.Value.Adattata)
                Dim caratteri = If(larghezze.ContainsKey(col.Key), larghezze(col.Key), 0)
                foglio.SetColumnWidth(col.Key, Math.Min(255, caratteri + 2) * 256)
            Next
            If _RigheBloccate >= 0 Then foglio.CreateFreezePane(0, _RigheBloccate + 1)
        End Sub
    End Class

    ''' <summary>Cella: Value è il valore scritto, "" se vuota.</summary>
    Partial Public Class Cell
        Friend Valore As Object

        Public Property Value As Object
            Get
                Return If(Valore, "")
            End Get
            Set(v As Object)
                Valore = v
            End Set
        End Property

        Friend Sub Scrivi(cella As ICell)
            Select Case True
                Case TypeOf Valore Is Boolean
                    cella.SetCellValue(CBool(Valore))
                Case TypeOf Valore Is Byte, TypeOf Valore Is Short, TypeOf Valore Is Integer, TypeOf Valore Is Long,
                     TypeOf Valore Is Single, TypeOf Valore Is Double, TypeOf Valore Is Decimal
                    cella.SetCellValue(CDbl(Valore))
                Case Else
                    cella.SetCellValue(Valore.ToString())
            End Select
        End Sub
    End Class

    ''' <summary>Formato di una riga: carattere e colore di riempimento.</summary>
    Partial Public Class Row
        Public ReadOnly Property Font As New SpreadsheetFont()
        Public Property FillColor As Color = Color.Empty

        Friend Function CreaStile(libro As HSSFWorkbook) As ICellStyle
            Dim stile = libro.CreateCellStyle()
            Dim carattere = libro.CreateFont()
            carattere.IsBold = Font.Bold
            If Not Font.Color.IsEmpty Then carattere.Color = ColoreTavolozza(libro, Font.Color)
            stile.SetFont(carattere)
            If Not FillColor.IsEmpty Then
                stile.FillForegroundColor = ColoreTavolozza(libro, FillColor)
                stile.FillPattern = FillPattern.SolidForeground
            End If
            Return stile
        End Function

        Private Shared Function ColoreTavolozza(libro As HSSFWorkbook, colore As Color) As Short
            Return libro.GetCustomPalette().FindSimilarColor(colore.R, colore.G, colore.B).Indexed
        End Function
    End Class

    Partial Public Class SpreadsheetFont
        Public Property Bold As Boolean
        Public Property Color As Color = Color.Empty
    End Class

    ''' <summary>Colonna: AutoFit la allarga al testo più lungo al salvataggio.</summary>
    Partial Public Class Column
        Friend Adattata As Boolean

        Public Sub AutoFit()
            Adattata = True
        End Sub
    End Class
End Namespace
