' Stand-in for the FarPoint Spread grid (a vendor control not to be had here): the FpSpread control.
' It shows the active sheet's cells in a hosted DataGridView (virtual mode, kept in step with the
' SheetView, which stays the source of truth) and lets the user edit them. Plain looks.
Namespace FarPoint.Win
    ' The combo editor handed to ComboSelChange handlers.
    Public Class FpCombo
        Inherits Control
        Public Property SelectedIndex As Integer = -1
    End Class
End Namespace

Namespace FarPoint.Win.Spread

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property ColumnHeader As Boolean
        Public Sub New(ByVal row As Integer, ByVal column As Integer, ByVal columnHeader As Boolean)
            Me.Row = row : Me.Column = column : Me.ColumnHeader = columnHeader
        End Sub
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property EditingControl As Control
        Public Sub New(ByVal row As Integer, ByVal column As Integer, ByVal editingControl As Control)
            Me.Row = row : Me.Column = column : Me.EditingControl = editingControl
        End Sub
    End Class

    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer
        Public Sub New(ByVal row As Integer, ByVal column As Integer, ByVal newRow As Integer, ByVal newColumn As Integer)
            Me.Row = row : Me.Column = column : Me.NewRow = newRow : Me.NewColumn = newColumn
        End Sub
    End Class

    Public Class SheetViewCollection
        Private ReadOnly _fogli As New List(Of SheetView)
        Private ReadOnly _griglia As FpSpread
        Friend Automatico As SheetView      ' the sheet made on first use, replaced by the first one added
        Friend Sub New(ByVal griglia As FpSpread)
            _griglia = griglia
        End Sub
        Public Sub Add(ByVal foglio As SheetView)
            If Automatico IsNot Nothing AndAlso _fogli.Count = 1 AndAlso _fogli(0) Is Automatico Then
                _fogli.Clear()
                Automatico = Nothing
            End If
            _fogli.Add(foglio)
            _griglia.FogliCambiati()
        End Sub
        Public Sub AddRange(ByVal fogli As SheetView())
            For Each f In fogli
                Add(f)
            Next
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As SheetView
            Get
                Return _fogli(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _fogli.Count
            End Get
        End Property
        Friend Function IndexOf(ByVal foglio As SheetView) As Integer
            Return _fogli.IndexOf(foglio)
        End Function
    End Class

    Public Class FpSpread
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event CellClick(ByVal sender As Object, ByVal e As CellClickEventArgs)
        Public Event ComboSelChange(ByVal sender As Object, ByVal e As EditorNotifyEventArgs)
        Public Event ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs)
        Public Event LeaveCell(ByVal sender As Object, ByVal e As LeaveCellEventArgs)
        Public Event ColumnWidthChanged(ByVal sender As Object, ByVal e As EventArgs)
        Public Event RowHeightChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private WithEvents _vista As New DataGridView

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
        Private WithEvents _foglio As SheetView
        Private _indiceAttivo As Integer = 0
        Private _inSincronia As Boolean
        Private _zoom As Single = 1.0F
        Private ReadOnly _fontBase As Font
        Private _comboAttiva As ComboBox

        Public ReadOnly Property Sheets As SheetViewCollection
        Public ReadOnly Property NamedStyles As New NamedStyleCollection
        Public Property Skin As SpreadSkin
        Public ReadOnly Property HorizontalScrollBar As New FpScrollBar
        Public ReadOnly Property VerticalScrollBar As New FpScrollBar
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property TextTip As Object
        Public Property TextTipDelay As Integer
        Public Property TextTipPolicy As TextTipPolicy
        Public Property AllowEditOverflow As Boolean
        Public Property BorderStyle As BorderStyle

        Public Sub New()
            Sheets = New SheetViewCollection(Me)
            _vista.Dock = DockStyle.Fill
            _vista.VirtualMode = True
            _vista.AllowUserToAddRows = False
            _vista.AllowUserToDeleteRows = False
            _vista.RowHeadersWidth = 40
            _vista.SelectionMode = DataGridViewSelectionMode.CellSelect
            _fontBase = _vista.Font
            Controls.Add(_vista)
        End Sub

        Public Property ActiveSheet As SheetView
            Get
                If Sheets.Count = 0 Then
                    Dim f As New SheetView
                    Sheets.Add(f)
                    Sheets.Automatico = f
                End If
                If _indiceAttivo >= Sheets.Count Then _indiceAttivo = 0
                Return Sheets(_indiceAttivo)
            End Get
            Set(value As SheetView)
                If Sheets.IndexOf(value) < 0 Then Sheets.Add(value)
                _indiceAttivo = Sheets.IndexOf(value)
                FogliCambiati()
            End Set
        End Property

        ' Zoom as a factor (1 = 100%): scales the font and the row heights of the view.
        Public Property ZoomFactor As Single
            Get
                Return _zoom
            End Get
            Set(value As Single)
                _zoom = value
                _vista.Font = New Font(_fontBase.FontFamily, _fontBase.Size * _zoom)
                Sincronizza(True)
            End Set
        End Property

        ' Makes a cell active without raising LeaveCell (0-based, on the active sheet).
        Public Sub SetActiveCell(ByVal row As Integer, ByVal column As Integer)
            ActiveSheet.ActiveRowIndex = row
            ActiveSheet.ActiveColumnIndex = column
            Sincronizza(False)
        End Sub

        Friend Sub FogliCambiati()
            If Sheets.Count = 0 Then Return
            If _indiceAttivo >= Sheets.Count Then _indiceAttivo = 0
            _foglio = Sheets(_indiceAttivo)
            Sincronizza(True)
        End Sub

        Private Sub _foglio_Cambiato(ByVal sender As SheetView, ByVal Livello As Integer) Handles _foglio.Cambiato
            Sincronizza(Livello > 0, Livello > 1)
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Sincronizza(True)
        End Sub

        Private Function Colonna(ByVal t As CellType.BaseCellType) As DataGridViewColumn
            If TypeOf t Is CellType.ButtonCellType Then Return New DataGridViewButtonColumn
            If TypeOf t Is CellType.ComboBoxCellType Then
                Dim c As New DataGridViewComboBoxColumn With {.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton, .FlatStyle = FlatStyle.Flat}
                c.Items.AddRange(CType(t, CellType.ComboBoxCellType).Items)
                Return c
            End If
            Return New DataGridViewTextBoxColumn
        End Function

        ' Kind of view column for a cell type: plain text, button or combo (with its items).
        Private Shared Function Tipo(ByVal t As CellType.BaseCellType) As String
            If TypeOf t Is CellType.ButtonCellType Then Return "B"
            If TypeOf t Is CellType.ComboBoxCellType Then Return "C" & String.Join(vbTab, CType(t, CellType.ComboBoxCellType).Items)
            Return "T"
        End Function

        ' Brings the view in step with the active sheet.
        Private Sub Sincronizza(ByVal Struttura As Boolean, Optional ByVal Righe As Boolean = True)
            If _foglio Is Nothing OrElse _inSincronia Then Return
            _inSincronia = True
            Try
                If Struttura Then
                    Dim ricrea As Boolean = (_vista.Columns.Count <> _foglio.ColumnCount)
                    For c As Integer = 0 To Math.Min(_vista.Columns.Count, _foglio.ColumnCount) - 1
                        If CStr(_vista.Columns(c).Tag) <> Tipo(_foglio.Columns(c).CellType) Then ricrea = True
                    Next
                    If ricrea Then
                        _vista.RowCount = 0
                        _vista.Columns.Clear()
                        For c As Integer = 0 To _foglio.ColumnCount - 1
                            Dim dc = Colonna(_foglio.Columns(c).CellType)
                            dc.Tag = Tipo(_foglio.Columns(c).CellType)
                            dc.SortMode = DataGridViewColumnSortMode.NotSortable
                            _vista.Columns.Add(dc)
                        Next
                    End If
                    For c As Integer = 0 To _foglio.ColumnCount - 1
                        Dim col = _foglio.Columns(c)
                        Dim dc = _vista.Columns(c)
                        dc.HeaderText = col.Label
                        dc.Width = Math.Max(2, CInt(col.Width * _zoom))
                        dc.Visible = col.Visible
                        dc.ReadOnly = col.Locked
                    Next
                    If _vista.Columns.Count > 0 Then
                        _vista.RowTemplate.Height = Math.Max(2, CInt(20 * _zoom))
                        If ricrea OrElse Righe OrElse _vista.RowCount <> _foglio.RowCount Then
                            _vista.RowCount = 0
                            _vista.RowCount = _foglio.RowCount
                            For r As Integer = 0 To _foglio.RowCount - 1
                                Dim riga = _foglio.Rows(r)
                                If Not riga.Visible OrElse riga.Height <> 20 OrElse _zoom <> 1 Then AggiornaRiga(r)
                            Next
                        End If
                    End If
                End If
                Dim ar = _foglio.ActiveRowIndex, ac = _foglio.ActiveColumnIndex
                If ar >= 0 AndAlso ar < _vista.RowCount AndAlso ac >= 0 AndAlso ac < _vista.ColumnCount _
                    AndAlso _vista.Rows(ar).Visible AndAlso _vista.Columns(ac).Visible Then
                    If _vista.CurrentCell Is Nothing OrElse _vista.CurrentCell.RowIndex <> ar OrElse _vista.CurrentCell.ColumnIndex <> ac Then
                        _vista.CurrentCell = _vista(ac, ar)
                    End If
                End If
                _vista.Invalidate()
            Catch ex As InvalidOperationException
                ' the view is busy (e.g. editing): it catches up on the next change
            Finally
                _inSincronia = False
            End Try
        End Sub

        Private Sub AggiornaRiga(ByVal r As Integer)
            Dim riga = _foglio.Rows(r)
            If Not riga.Visible AndAlso _vista.CurrentCell IsNot Nothing AndAlso _vista.CurrentCell.RowIndex = r Then _vista.CurrentCell = Nothing
            _vista.Rows(r).Visible = riga.Visible
            _vista.Rows(r).Height = Math.Max(2, CInt(riga.Height * _zoom))
        End Sub

        Private Sub _foglio_RigaCambiata(ByVal sender As SheetView, ByVal r As Integer) Handles _foglio.RigaCambiata
            If _inSincronia OrElse r >= _vista.RowCount OrElse _vista.Columns.Count = 0 Then Return
            _inSincronia = True
            Try
                AggiornaRiga(r)
            Catch ex As InvalidOperationException
            Finally
                _inSincronia = False
            End Try
        End Sub

        Private Sub _vista_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles _vista.CellValueNeeded
            If _foglio Is Nothing Then Return
            Dim cl = _foglio.CellaSeEsiste(e.RowIndex, e.ColumnIndex)
            e.Value = If(cl Is Nothing, If(TypeOf _foglio.Columns(e.ColumnIndex).CellType Is CellType.ButtonCellType, CType(_foglio.Columns(e.ColumnIndex).CellType, CellType.ButtonCellType).Text, ""), cl.Text)
        End Sub

        Private Sub _vista_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs) Handles _vista.CellValuePushed
            If _foglio Is Nothing Then Return
            _foglio.Cells(e.RowIndex, e.ColumnIndex).Text = If(e.Value Is Nothing, "", e.Value.ToString)
        End Sub

        Private Sub _vista_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles _vista.CellFormatting
            If _foglio Is Nothing OrElse e.RowIndex < 0 Then Return
            Dim riga = _foglio.Rows(e.RowIndex)
            Dim cl = _foglio.CellaSeEsiste(e.RowIndex, e.ColumnIndex)
            Dim fondo = If(cl IsNot Nothing AndAlso cl.BackColor <> Color.Empty, cl.BackColor, If(riga.BackColor <> Color.Empty, riga.BackColor, _foglio.Columns(e.ColumnIndex).BackColor))
            Dim testo = If(cl IsNot Nothing AndAlso cl.ForeColor <> Color.Empty, cl.ForeColor, riga.ForeColor)
            If fondo <> Color.Empty Then e.CellStyle.BackColor = fondo
            If testo <> Color.Empty Then e.CellStyle.ForeColor = testo
        End Sub

        Private Sub _vista_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles _vista.CellBeginEdit
            If _foglio IsNot Nothing AndAlso _foglio.Cells(e.RowIndex, e.ColumnIndex).Locked Then e.Cancel = True
        End Sub

        Private Sub _vista_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles _vista.DataError
            e.ThrowException = False
        End Sub

        Private Sub _vista_CurrentCellChanged(sender As Object, e As EventArgs) Handles _vista.CurrentCellChanged
            If _foglio Is Nothing OrElse _inSincronia OrElse _vista.CurrentCell Is Nothing Then Return
            Dim r = _vista.CurrentCell.RowIndex, c = _vista.CurrentCell.ColumnIndex
            Dim vecchiaR = _foglio.ActiveRowIndex, vecchiaC = _foglio.ActiveColumnIndex
            If r = vecchiaR AndAlso c = vecchiaC Then Return
            _foglio.ActiveRowIndex = r
            _foglio.ActiveColumnIndex = c
            RaiseEvent LeaveCell(Me, New LeaveCellEventArgs(vecchiaR, vecchiaC, r, c))
        End Sub

        Private Sub _vista_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles _vista.CellMouseClick
            If e.RowIndex >= 0 Then RaiseEvent CellClick(Me, New CellClickEventArgs(e.RowIndex, e.ColumnIndex, False))
        End Sub

        ' A header click (Mono's view raises only this one for it, not CellMouseClick).
        Private Sub _vista_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles _vista.ColumnHeaderMouseClick
            RaiseEvent CellClick(Me, New CellClickEventArgs(-1, e.ColumnIndex, True))
        End Sub

        Private Sub _vista_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles _vista.CellContentClick
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso TypeOf _vista.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
                RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(e.RowIndex, e.ColumnIndex, Nothing))
            End If
        End Sub

        Private Sub _vista_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles _vista.EditingControlShowing
            If _comboAttiva IsNot Nothing Then RemoveHandler _comboAttiva.SelectionChangeCommitted, AddressOf ComboCambiata
            _comboAttiva = TryCast(e.Control, ComboBox)
            If _comboAttiva IsNot Nothing Then AddHandler _comboAttiva.SelectionChangeCommitted, AddressOf ComboCambiata
        End Sub

        Private Sub ComboCambiata(sender As Object, e As EventArgs)
            Dim cella = _vista.CurrentCell
            If cella Is Nothing Then Return
            _foglio.Cells(cella.RowIndex, cella.ColumnIndex).Text = _comboAttiva.Text
            RaiseEvent ComboSelChange(Me, New EditorNotifyEventArgs(cella.RowIndex, cella.ColumnIndex, New FpCombo With {.SelectedIndex = _comboAttiva.SelectedIndex, .Text = _comboAttiva.Text}))
        End Sub

        Private Sub _vista_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles _vista.ColumnWidthChanged
            If _foglio Is Nothing OrElse _inSincronia Then Return
            _inSincronia = True
            Try
                _foglio.Columns(e.Column.Index).Width = e.Column.Width / _zoom
            Finally
                _inSincronia = False
            End Try
            RaiseEvent ColumnWidthChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub _vista_RowHeightChanged(sender As Object, e As DataGridViewRowEventArgs) Handles _vista.RowHeightChanged
            If _foglio Is Nothing OrElse _inSincronia Then Return
            _inSincronia = True
            Try
                _foglio.Rows(e.Row.Index).Height = e.Row.Height / _zoom
            Finally
                _inSincronia = False
            End Try
            RaiseEvent RowHeightChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub _vista_Leave(sender As Object, e As EventArgs) Handles _vista.Leave
            OnLostFocus(e)
        End Sub
    End Class
End Namespace
