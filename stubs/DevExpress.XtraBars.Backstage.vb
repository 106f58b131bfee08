' Stand-in for the backstage view of DevExpress.XtraBars.Ribbon (part of the DevExpress WinForms
' control suite, a vendor library not to be had here): a column of buttons, one per tab or button
' item, with a back button, beside a content area that shows the selected tab's client control.
Imports System.ComponentModel

Namespace DevExpress.XtraBars.Ribbon
    Public Delegate Sub BackstageViewItemEventHandler(sender As Object, e As BackstageViewItemEventArgs)

    Partial Public Class BackstageViewItemEventArgs
        Inherits EventArgs

        Public ReadOnly Property Item As BackstageViewItemBase

        Public Sub New(item As BackstageViewItemBase)
            Me.Item = item
        End Sub
    End Class

    ''' <summary>
    ''' Vista backstage: premere una scheda solleva ItemPressed e la seleziona (SelectedChanged della
    ''' scheda, SelectedTabChanged del controllo); premere un pulsante solleva ItemPressed e
    ''' ItemClick. Il pulsante "Indietro" chiude la vista sulla barra che la mostra.
    ''' </summary>
    Partial Public Class BackstageViewControl
        Inherits System.Windows.Forms.Control

        Private ReadOnly _Elenco As New FlowLayoutPanel With {.Dock = DockStyle.Left, .Width = 200, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = SystemColors.ControlDark}
        Private _SelectedTab As BackstageViewTabItem

        Public ReadOnly Property Items As BackstageViewItemCollection
        Public Property Ribbon As RibbonControl

        Public Event ItemClick As BackstageViewItemEventHandler
        Public Event SelectedTabChanged As BackstageViewItemEventHandler

        Public Sub New()
            Items = New BackstageViewItemCollection(Me)
            Dim indietro As New Button With {.Text = "< Indietro", .Width = 190, .Height = 30}
            AddHandler indietro.Click, Sub()
                                           If Ribbon IsNot Nothing Then Ribbon.HideApplicationButtonContentControl()
                                       End Sub
            _Elenco.Controls.Add(indietro)
            Controls.Add(_Elenco)
        End Sub

        Friend Sub Aggiungi(item As BackstageViewItemBase)
            item.Proprietario = Me
            _Elenco.Controls.Add(item.Pulsante)
            If _SelectedTab Is Nothing AndAlso TypeOf item Is BackstageViewTabItem Then SelectedTab = DirectCast(item, BackstageViewTabItem)
        End Sub

        Friend Sub Premuto(item As BackstageViewItemBase)
            Dim args As New BackstageViewItemEventArgs(item)
            item.OnItemPressed(args)
            If TypeOf item Is BackstageViewTabItem Then
                SelectedTab = DirectCast(item, BackstageViewTabItem)
            Else
                item.OnItemClick(args)
            End If
            RaiseEvent ItemClick(Me, args)
        End Sub

        Public Property SelectedTab As BackstageViewTabItem
            Get
                Return _SelectedTab
            End Get
            Set(value As BackstageViewTabItem)
                If value Is _SelectedTab Then Return
                Dim precedente = _SelectedTab
                _SelectedTab = value
                If precedente IsNot Nothing Then precedente.Selezione(False)
                If value IsNot Nothing Then value.Selezione(True)
                RaiseEvent SelectedTabChanged(Me, New BackstageViewItemEventArgs(value))
            End Set
        End Property

        ''' <summary>Posizione della scheda selezionata fra le sole schede.</summary>
        Public Property SelectedTabIndex As Integer
            Get
                Return Items.OfType(Of BackstageViewTabItem)().ToList().IndexOf(_SelectedTab)
            End Get
            Set(value As Integer)
                SelectedTab = Items.OfType(Of BackstageViewTabItem)().ElementAt(value)
            End Set
        End Property

        ''' <summary>Mostra il contenuto della scheda selezionata accanto all'elenco.</summary>
        Friend Sub MostraContenuto(contenuto As Control)
            If contenuto Is Nothing Then Return
            If contenuto.Parent IsNot Me Then Controls.Add(contenuto)
            contenuto.Dock = DockStyle.Fill
            contenuto.Visible = True
            _Elenco.SendToBack()
            contenuto.BringToFront()
        End Sub
    End Class

    Partial Public Class BackstageViewItemCollection
        Implements IEnumerable(Of BackstageViewItemBase)

        Private ReadOnly _Proprietario As BackstageViewControl
        Private ReadOnly _Voci As New List(Of BackstageViewItemBase)

        Friend Sub New(proprietario As BackstageViewControl)
            _Proprietario = proprietario
        End Sub

        Public Sub Add(item As BackstageViewItemBase)
            _Voci.Add(item)
            _Proprietario.Aggiungi(item)
        End Sub

        Public Sub AddRange(items As BackstageViewItemBase())
            For Each i In items
                Add(i)
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _Voci.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BackstageViewItemBase
            Get
                Return _Voci(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of BackstageViewItemBase) Implements IEnumerable(Of BackstageViewItemBase).GetEnumerator
            Return _Voci.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _Voci.GetEnumerator()
        End Function
    End Class

    ''' <summary>Voce della vista: un pulsante nell'elenco a sinistra.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public MustInherit Class BackstageViewItemBase
        Inherits Component

        Friend ReadOnly Pulsante As Control
        Friend Proprietario As BackstageViewControl

        Public Property Name As String = ""

        Public Event ItemPressed As BackstageViewItemEventHandler

        Protected Sub New(pulsante As Control)
            Me.Pulsante = pulsante
            AddHandler pulsante.Click, Sub()
                                           If Proprietario IsNot Nothing Then Proprietario.Premuto(Me)
                                       End Sub
        End Sub

        Public Property Caption As String
            Get
                Return Pulsante.Text
            End Get
            Set(value As String)
                Pulsante.Text = value
            End Set
        End Property

        Friend Sub OnItemPressed(e As BackstageViewItemEventArgs)
            RaiseEvent ItemPressed(Me, e)
        End Sub

        Friend Overridable Sub OnItemClick(e As BackstageViewItemEventArgs)
        End Sub
    End Class

    Partial Public Class BackstageViewItem
        Inherits BackstageViewItemBase

        Protected Sub New()
            MyBase.New(New Button With {.Width = 190, .Height = 30, .TextAlign = ContentAlignment.MiddleLeft, .FlatStyle = FlatStyle.Flat})
        End Sub
    End Class

    ''' <summary>Scheda: quando è selezionata mostra ContentControl.</summary>
    Partial Public Class BackstageViewTabItem
        Inherits BackstageViewItem

        Private _ContentControl As BackstageViewClientControl
        Private _Selected As Boolean

        Public Event SelectedChanged As BackstageViewItemEventHandler

        Public Sub New()
        End Sub

        Public Property ContentControl As BackstageViewClientControl
            Get
                Return _ContentControl
            End Get
            Set(value As BackstageViewClientControl)
                _ContentControl = value
                If value Is Nothing Then Return
                If _Selected AndAlso Proprietario IsNot Nothing Then Proprietario.MostraContenuto(value) Else value.Visible = False
            End Set
        End Property

        Friend Sub Selezione(valore As Boolean)
            _Selected = valore
            Pulsante.BackColor = If(valore, SystemColors.Highlight, SystemColors.Control)
            Pulsante.ForeColor = If(valore, SystemColors.HighlightText, SystemColors.ControlText)
            If _ContentControl IsNot Nothing Then
                If valore Then Proprietario.MostraContenuto(_ContentControl) Else _ContentControl.Visible = False
            End If
            RaiseEvent SelectedChanged(Me, New BackstageViewItemEventArgs(Me))
        End Sub
    End Class

    ''' <summary>Pulsante: premerlo solleva ItemClick.</summary>
    Partial Public Class BackstageViewButtonItem
        Inherits BackstageViewItem

        Public Event ItemClick As BackstageViewItemEventHandler

        Public Sub New()
        End Sub

        Friend Overrides Sub OnItemClick(e As BackstageViewItemEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub
    End Class

    ''' <summary>Separatore: una riga nell'elenco.</summary>
    Partial Public Class BackstageViewItemSeparator
        Inherits BackstageViewItemBase

        Public Sub New()
            MyBase.New(New Label With {.Width = 190, .Height = 2, .BorderStyle = BorderStyle.Fixed3D, .Margin = New Padding(3, 8, 3, 8)})
        End Sub
    End Class

    ''' <summary>Contenuto di una scheda; Load arriva alla prima volta che è mostrato.</summary>
    Partial Public Class BackstageViewClientControl
        Inherits UserControl
    End Class
End Namespace
