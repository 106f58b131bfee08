' Stand-in for DevExpress.XtraBars (part of the DevExpress WinForms control suite, a vendor library
' not to be had here): bar items (buttons, check items, static texts, editors, sub-menus) and the
' links that place them in ribbon groups, sub-menus and status bars. Each link is shown as a plain
' System.Windows.Forms.ToolStripItem; clicking it raises the item's ItemClick.
Imports System.ComponentModel

Namespace DevExpress.XtraBars
    Public Enum BarItemVisibility
        Always = 0
        Never = 1
        OnlyInCustomizing = 2
        OnlyInRuntime = 3
    End Enum

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    ''' <summary>Dati del clic su una voce: la voce e il collegamento premuto.</summary>
    Partial Public Class ItemClickEventArgs
        Inherits EventArgs

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As BarItemLink

        Public Sub New(item As BarItem, link As BarItemLink)
            Me.Item = item
            Me.Link = link
        End Sub
    End Class

    ''' <summary>Collegamento di una voce in un contenitore (gruppo, sotto-menu, barra di stato).</summary>
    Partial Public Class BarItemLink
        Public ReadOnly Property Item As BarItem

        Friend Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    ''' <summary>Elenco dei collegamenti di un contenitore; ogni modifica ricostruisce le voci mostrate.</summary>
    Partial Public Class BarItemLinkCollection
        Implements IEnumerable(Of BarItemLink)

        Private ReadOnly _Link As New List(Of BarItemLink)
        Friend Event Cambiata As EventHandler

        Public Function Add(item As BarItem) As BarItemLink
            Dim link As New BarItemLink(item)
            _Link.Add(link)
            RaiseEvent Cambiata(Me, EventArgs.Empty)
            Return link
        End Function

        Public Sub Clear()
            _Link.Clear()
            RaiseEvent Cambiata(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _Link.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BarItemLink
            Get
                Return _Link(index)
            End Get
        End Property

        ''' <summary>Sostituisce le voci di destinazione con una voce per collegamento.</summary>
        Friend Sub Riempi(destinazione As ToolStripItemCollection, inMenu As Boolean)
            For Each vecchia As ToolStripItem In destinazione.Cast(Of ToolStripItem).ToList()
                Dim l = TryCast(vecchia.Tag, BarItemLink)
                If l IsNot Nothing Then l.Item.RimuoviVoce(vecchia)
            Next
            destinazione.Clear()
            For Each l In _Link
                destinazione.Add(l.Item.CreaVocePerLink(l, inMenu))
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of BarItemLink) Implements IEnumerable(Of BarItemLink).GetEnumerator
            Return _Link.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _Link.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Voce di barra: testo e visibilità valgono per ogni collegamento mostrato; il clic su un
    ''' collegamento solleva ItemClick con la voce come mittente.
    ''' </summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class BarItem
        Inherits Component

        Private _Caption As String = ""
        Private _Visibility As BarItemVisibility = BarItemVisibility.Always
        Protected ReadOnly Voci As New List(Of ToolStripItem)

        Public Property Name As String = ""
        Public Property Tag As Object

        ''' <summary>L'ultimo collegamento premuto.</summary>
        Public ReadOnly Property PressedLink As BarItemLink

        Public Event ItemClick As ItemClickEventHandler

        Public Property Caption As String
            Get
                Return _Caption
            End Get
            Set(value As String)
                _Caption = If(value, "")
                AggiornaVoci()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return _Visibility
            End Get
            Set(value As BarItemVisibility)
                _Visibility = value
                AggiornaVoci()
            End Set
        End Property

        ''' <summary>Solleva ItemClick come un clic sul primo collegamento mostrato.</summary>
        Public Sub PerformClick()
            OnItemClick(If(Voci.Count > 0, TryCast(Voci(0).Tag, BarItemLink), Nothing))
        End Sub

        ''' <summary>Ridisegna subito le voci mostrate.</summary>
        Public Sub Refresh()
            AggiornaVoci()
            For Each v In Voci
                If v.Owner IsNot Nothing Then v.Owner.Update()
            Next
        End Sub

        Protected Overridable Sub OnItemClick(link As BarItemLink)
            _PressedLink = link
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me, link))
        End Sub

        Friend Function CreaVocePerLink(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim v = CreaVoce(link, inMenu)
            v.Tag = link
            Voci.Add(v)
            AggiornaVoce(v)
            Return v
        End Function

        Friend Sub RimuoviVoce(v As ToolStripItem)
            Voci.Remove(v)
        End Sub

        ''' <summary>Crea la voce mostrata per un collegamento: un pulsante, o una voce di menu.</summary>
        Protected Overridable Function CreaVoce(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim v As ToolStripItem
            If inMenu Then v = New ToolStripMenuItem() Else v = New ToolStripButton()
            AddHandler v.Click, Sub() OnItemClick(link)
            Return v
        End Function

        Protected Overridable Sub AggiornaVoce(v As ToolStripItem)
            v.Text = _Caption
            v.Available = (_Visibility = BarItemVisibility.Always OrElse _Visibility = BarItemVisibility.OnlyInRuntime)
        End Sub

        Protected Sub AggiornaVoci()
            For Each v In Voci
                AggiornaVoce(v)
            Next
        End Sub
    End Class

    Partial Public Class BarButtonItem
        Inherits BarItem
    End Class

    ''' <summary>Voce con spunta: il clic inverte Checked (CheckedChanged) e poi solleva ItemClick.</summary>
    Partial Public Class BarCheckItem
        Inherits BarItem

        Private _Checked As Boolean

        Public Event CheckedChanged As ItemClickEventHandler

        Public Property Checked As Boolean
            Get
                Return _Checked
            End Get
            Set(value As Boolean)
                If _Checked = value Then Return
                _Checked = value
                AggiornaVoci()
                RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me, Nothing))
            End Set
        End Property

        Protected Overrides Sub OnItemClick(link As BarItemLink)
            Checked = Not Checked
            MyBase.OnItemClick(link)
        End Sub

        Protected Overrides Sub AggiornaVoce(v As ToolStripItem)
            MyBase.AggiornaVoce(v)
            If TypeOf v Is ToolStripButton Then DirectCast(v, ToolStripButton).Checked = _Checked
            If TypeOf v Is ToolStripMenuItem Then DirectCast(v, ToolStripMenuItem).Checked = _Checked
        End Sub
    End Class

    ''' <summary>Testo fisso (barra di stato).</summary>
    Partial Public Class BarStaticItem
        Inherits BarItem

        Protected Overrides Function CreaVoce(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim v As New ToolStripLabel()
            AddHandler v.Click, Sub() OnItemClick(link)
            Return v
        End Function
    End Class

    ''' <summary>
    ''' Sotto-menu: un pulsante a discesa con una voce per ogni collegamento di ItemLinks.
    ''' </summary>
    Partial Public Class BarSubItem
        Inherits BarItem

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection()

        Public Sub New()
            AddHandler ItemLinks.Cambiata, Sub() AggiornaMenu()
        End Sub

        Public Function AddItem(item As BarItem) As BarItemLink
            Return ItemLinks.Add(item)
        End Function

        Public Sub ClearLinks()
            ItemLinks.Clear()
        End Sub

        Protected Overrides Function CreaVoce(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim v As ToolStripDropDownItem
            If inMenu Then v = New ToolStripMenuItem() Else v = New ToolStripDropDownButton()
            AddHandler v.Click, Sub() OnItemClick(link)
            ItemLinks.Riempi(v.DropDownItems, True)
            Return v
        End Function

        Private Sub AggiornaMenu()
            For Each v In Voci
                ItemLinks.Riempi(DirectCast(v, ToolStripDropDownItem).DropDownItems, True)
            Next
        End Sub
    End Class

    Partial Public Class BarButtonGroup
        Inherits BarSubItem
    End Class

    Partial Public Class BarMdiChildrenListItem
        Inherits BarSubItem
    End Class

    Partial Public Class BarWorkspaceMenuItem
        Inherits BarSubItem

        Public Property WorkspaceManager As DevExpress.Utils.WorkspaceManager
    End Class

    ''' <summary>
    ''' Voce con un editor (elenco, data, barra di avanzamento o testo, secondo Edit) preceduto dalla
    ''' didascalia. EditValue è il valore mostrato; ogni cambio solleva EditValueChanged. Aprire o
    ''' cliccare l'editor solleva ItemClick.
    ''' </summary>
    Partial Public Class BarEditItem
        Inherits BarItem

        Private _EditValue As Object
        Private _Aggiornamento As Boolean

        Public Property Edit As DevExpress.XtraEditors.Repository.RepositoryItem
        Public Property EditWidth As Integer = 100

        Public Event EditValueChanged As EventHandler

        Public Property EditValue As Object
            Get
                Return _EditValue
            End Get
            Set(value As Object)
                If Object.Equals(_EditValue, value) Then Return
                _EditValue = value
                AggiornaVoci()
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Function CreaVoce(link As BarItemLink, inMenu As Boolean) As ToolStripItem
            Dim riquadro As New Panel With {.Height = 24}
            Dim didascalia As New Label With {.AutoSize = True, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft, .Padding = New Padding(0, 5, 3, 0)}
            Dim editor As Control
            If TypeOf Edit Is DevExpress.XtraEditors.Repository.RepositoryItemComboBox Then
                Dim elenco As New ComboBox()
                If DirectCast(Edit, DevExpress.XtraEditors.Repository.RepositoryItemComboBox).TextEditStyle <> DevExpress.XtraEditors.Controls.TextEditStyles.Standard Then
                    elenco.DropDownStyle = ComboBoxStyle.DropDownList
                End If
                AddHandler elenco.DropDown, Sub()
                                                CaricaElenco(elenco)
                                                OnItemClick(link)
                                            End Sub
                AddHandler elenco.SelectionChangeCommitted, Sub() ImpostaDaEditor(elenco.SelectedItem)
                AddHandler elenco.Validated, Sub()
                                                 If elenco.DropDownStyle = ComboBoxStyle.DropDown AndAlso Not Object.Equals(CStr(If(_EditValue, "")), elenco.Text) Then ImpostaDaEditor(elenco.Text)
                                             End Sub
                editor = elenco
            ElseIf TypeOf Edit Is DevExpress.XtraEditors.Repository.RepositoryItemDateEdit Then
                Dim data As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
                AddHandler data.ValueChanged, Sub() ImpostaDaEditor(data.Value.Date)
                AddHandler data.Enter, Sub() OnItemClick(link)
                editor = data
            ElseIf TypeOf Edit Is DevExpress.XtraEditors.Repository.RepositoryItemProgressBar Then
                editor = New ProgressBar()
            Else
                Dim testo As New TextBox()
                AddHandler testo.TextChanged, Sub() ImpostaDaEditor(testo.Text)
                AddHandler testo.Click, Sub() OnItemClick(link)
                editor = testo
            End If
            editor.Dock = DockStyle.Fill
            riquadro.Controls.Add(editor)
            riquadro.Controls.Add(didascalia)
            Dim v As New ToolStripControlHost(riquadro) With {.AutoSize = False}
            Return v
        End Function

        Private Sub ImpostaDaEditor(valore As Object)
            If _Aggiornamento Then Return
            EditValue = valore
        End Sub

        Private Sub CaricaElenco(elenco As ComboBox)
            Dim repo = TryCast(Edit, DevExpress.XtraEditors.Repository.RepositoryItemComboBox)
            If repo Is Nothing Then Return
            Dim testo = elenco.Text
            elenco.Items.Clear()
            For Each o In repo.Items
                elenco.Items.Add(o)
            Next
            Dim i = If(_EditValue Is Nothing, -1, elenco.Items.IndexOf(_EditValue))
            If i >= 0 Then elenco.SelectedIndex = i Else If elenco.DropDownStyle = ComboBoxStyle.DropDown Then elenco.Text = testo
        End Sub

        Protected Overrides Sub AggiornaVoce(v As ToolStripItem)
            MyBase.AggiornaVoce(v)
            Dim host = TryCast(v, ToolStripControlHost)
            If host Is Nothing Then Return
            _Aggiornamento = True
            Try
                Dim riquadro = host.Control
                Dim didascalia = riquadro.Controls.OfType(Of Label).First()
                Dim editor = riquadro.Controls(0)
                didascalia.Text = Caption
                riquadro.Width = EditWidth + If(Caption = "", 0, didascalia.PreferredWidth + 3)
                riquadro.MinimumSize = riquadro.Size
                host.Size = riquadro.Size
                If TypeOf editor Is ComboBox Then
                    Dim elenco = DirectCast(editor, ComboBox)
                    CaricaElenco(elenco)
                    If elenco.DropDownStyle = ComboBoxStyle.DropDown Then elenco.Text = CStr(If(_EditValue, ""))
                ElseIf TypeOf editor Is DateTimePicker Then
                    If IsDate(_EditValue) Then DirectCast(editor, DateTimePicker).Value = CDate(_EditValue)
                ElseIf TypeOf editor Is ProgressBar Then
                    Dim barra = DirectCast(editor, ProgressBar)
                    Dim repo = DirectCast(Edit, DevExpress.XtraEditors.Repository.RepositoryItemProgressBar)
                    barra.Minimum = Math.Min(repo.Minimum, repo.Maximum)
                    barra.Maximum = repo.Maximum
                    Dim n As Integer = If(IsNumeric(_EditValue), CInt(_EditValue), barra.Minimum)
                    barra.Value = Math.Max(barra.Minimum, Math.Min(barra.Maximum, n))
                ElseIf TypeOf editor Is TextBox Then
                    editor.Text = CStr(If(_EditValue, ""))
                End If
            Finally
                _Aggiornamento = False
            End Try
        End Sub
    End Class

    ''' <summary>Menu contestuale: solo i collegamenti e la barra multifunzione di appartenenza.</summary>
    <DesignTimeVisible(False)>
    Partial Public Class PopupMenu
        Inherits Component

        Public Property Name As String = ""
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection()
        Public Property Ribbon As DevExpress.XtraBars.Ribbon.RibbonControl

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace
