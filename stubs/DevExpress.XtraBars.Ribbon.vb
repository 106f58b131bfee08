' Stand-in for DevExpress.XtraBars.Ribbon (part of the DevExpress WinForms control suite, a vendor
' library not to be had here): the ribbon window, the ribbon (a TabControl with one tab per page,
' one GroupBox with a ToolStrip per group), its status bar (a StatusStrip) and the application
' button that shows a backstage view over the window.
Imports System.ComponentModel
Imports DevExpress.XtraBars

Namespace DevExpress.XtraBars.Ribbon
    ''' <summary>Finestra con barra multifunzione: Ribbon e StatusBar sono quelle che il designer assegna.</summary>
    Partial Public Class RibbonForm
        Inherits System.Windows.Forms.Form

        Public Property Ribbon As RibbonControl
        Public Property StatusBar As RibbonStatusBar
    End Class

    Public Delegate Sub RibbonPageChangingEventHandler(sender As Object, e As RibbonPageChangingEventArgs)

    ''' <summary>Cambio di pagina in corso: Page è la pagina che sta per essere mostrata.</summary>
    Partial Public Class RibbonPageChangingEventArgs
        Inherits CancelEventArgs

        Public ReadOnly Property Page As RibbonPage

        Public Sub New(page As RibbonPage)
            Me.Page = page
        End Sub
    End Class

    ''' <summary>
    ''' Barra multifunzione: un pulsante "File" (mostra ApplicationButtonDropDownControl sopra la
    ''' finestra) e una scheda per pagina. Cambiare scheda solleva SelectedPageChanging (annullabile).
    ''' </summary>
    Partial Public Class RibbonControl
        Inherits System.Windows.Forms.Control

        Private ReadOnly _Schede As New TabControl With {.Dock = DockStyle.Fill}
        Private ReadOnly _PulsanteFile As New Button With {.Text = "File", .Dock = DockStyle.Left, .Width = 60}
        Private _GenitoreContenuto As Control

        Public ReadOnly Property Pages As RibbonPageCollection
        Public ReadOnly Property Items As New RibbonBarItems()
        Public ReadOnly Property PageCategories As New RibbonPageCategoryCollection()
        Public ReadOnly Property RepositoryItems As New DevExpress.XtraEditors.Repository.RepositoryItemCollection()
        Public Property StatusBar As RibbonStatusBar
        Public Property ApplicationButtonDropDownControl As Object

        Public Event SelectedPageChanging As RibbonPageChangingEventHandler

        Public Sub New()
            Pages = New RibbonPageCollection(Me)
            Dock = DockStyle.Top
            Height = 110
            Controls.Add(_Schede)
            Controls.Add(_PulsanteFile)
            AddHandler _PulsanteFile.Click, Sub() ShowApplicationButtonContentControl()
            AddHandler _Schede.Selecting, AddressOf Schede_Selecting
        End Sub

        Friend ReadOnly Property Schede As TabControl
            Get
                Return _Schede
            End Get
        End Property

        Public Property SelectedPage As RibbonPage
            Get
                Return Pages.FirstOrDefault(Function(p) p.Scheda Is _Schede.SelectedTab)
            End Get
            Set(value As RibbonPage)
                If value IsNot Nothing Then _Schede.SelectedTab = value.Scheda
            End Set
        End Property

        Private Sub Schede_Selecting(sender As Object, e As TabControlCancelEventArgs)
            Dim nuova = Pages.FirstOrDefault(Function(p) p.Scheda Is e.TabPage)
            If nuova Is Nothing Then Return
            Dim args As New RibbonPageChangingEventArgs(nuova)
            RaiseEvent SelectedPageChanging(Me, args)
            e.Cancel = args.Cancel
        End Sub

        ''' <summary>Mostra il controllo del pulsante applicazione sopra tutta la finestra.</summary>
        Public Sub ShowApplicationButtonContentControl()
            Dim contenuto = TryCast(ApplicationButtonDropDownControl, Control)
            Dim finestra = FindForm()
            If contenuto Is Nothing OrElse finestra Is Nothing OrElse contenuto.Parent Is finestra Then Return
            If TypeOf contenuto Is BackstageViewControl Then DirectCast(contenuto, BackstageViewControl).Ribbon = Me
            _GenitoreContenuto = contenuto.Parent
            contenuto.Dock = DockStyle.None
            finestra.Controls.Add(contenuto)
            contenuto.Bounds = finestra.ClientRectangle
            contenuto.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            contenuto.Visible = True
            contenuto.BringToFront()
        End Sub

        ''' <summary>Nasconde il controllo del pulsante applicazione e lo rende al suo contenitore.</summary>
        Public Sub HideApplicationButtonContentControl()
            Dim contenuto = TryCast(ApplicationButtonDropDownControl, Control)
            If contenuto Is Nothing OrElse contenuto.Parent Is Nothing OrElse contenuto.Parent IsNot FindForm() Then Return
            contenuto.Parent.Controls.Remove(contenuto)
            If _GenitoreContenuto IsNot Nothing Then
                _GenitoreContenuto.Controls.Add(contenuto)
                contenuto.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                contenuto.Dock = DockStyle.Fill
            End If
        End Sub
    End Class

    ''' <summary>Pagine della barra: ogni pagina aggiunta diventa una scheda.</summary>
    Partial Public Class RibbonPageCollection
        Implements IEnumerable(Of RibbonPage)

        Private ReadOnly _Proprietario As RibbonControl
        Private ReadOnly _Pagine As New List(Of RibbonPage)

        Friend Sub New(proprietario As RibbonControl)
            _Proprietario = proprietario
        End Sub

        Public Sub Add(page As RibbonPage)
            _Pagine.Add(page)
            _Proprietario.Schede.TabPages.Add(page.Scheda)
        End Sub

        Public Sub AddRange(pages As RibbonPage())
            For Each p In pages
                Add(p)
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _Pagine.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As RibbonPage
            Get
                Return _Pagine(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of RibbonPage) Implements IEnumerable(Of RibbonPage).GetEnumerator
            Return _Pagine.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _Pagine.GetEnumerator()
        End Function
    End Class

    ''' <summary>Voci della barra; CreateButton crea e registra un nuovo pulsante.</summary>
    Partial Public Class RibbonBarItems
        Inherits System.Collections.ObjectModel.Collection(Of BarItem)

        Public Sub AddRange(items As BarItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        Public Function CreateButton(caption As String) As BarButtonItem
            Dim pulsante As New BarButtonItem With {.Caption = caption}
            Add(pulsante)
            Return pulsante
        End Function
    End Class

    Partial Public Class RibbonPageCategoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPageCategory)

        Public Sub AddRange(categories As RibbonPageCategory())
            For Each c In categories
                Add(c)
            Next
        End Sub
    End Class

    ''' <summary>Pagina: una scheda che affianca i riquadri dei suoi gruppi.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class RibbonPage
        Inherits Component

        Private ReadOnly _Riquadri As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = True, .AutoScroll = True}
        Friend ReadOnly Scheda As New TabPage()

        Public ReadOnly Property Groups As New RibbonPageGroupCollection()

        Public Sub New()
            Scheda.Controls.Add(_Riquadri)
            AddHandler Groups.Cambiata, Sub()
                                            _Riquadri.Controls.Clear()
                                            For Each g In Groups
                                                _Riquadri.Controls.Add(g.Riquadro)
                                            Next
                                        End Sub
        End Sub

        Public Property Name As String = ""

        Public Property Text As String
            Get
                Return Scheda.Text
            End Get
            Set(value As String)
                Scheda.Text = value
            End Set
        End Property
    End Class

    Partial Public Class RibbonPageGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of RibbonPageGroup)

        Friend Event Cambiata As EventHandler

        Public Sub AddRange(groups As RibbonPageGroup())
            For Each g In groups
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RibbonPageGroup)
            MyBase.InsertItem(index, item)
            RaiseEvent Cambiata(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Cambiata(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Gruppo: un riquadro con titolo e una barra con una voce per collegamento.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class RibbonPageGroup
        Inherits Component

        Friend ReadOnly Riquadro As New GroupBox()
        Private ReadOnly _Barra As New ToolStrip With {.Dock = DockStyle.None, .AutoSize = True, .GripStyle = ToolStripGripStyle.Hidden, .Location = New Point(3, 16)}

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection()
        Public Property Name As String = ""

        Public Sub New()
            Riquadro.Controls.Add(_Barra)
            AddHandler ItemLinks.Cambiata, Sub() ItemLinks.Riempi(_Barra.Items, False)
            AddHandler _Barra.SizeChanged, Sub() Riquadro.Size = New Size(_Barra.Width + 8, _Barra.Height + 22)
            Riquadro.Size = New Size(_Barra.Width + 8, _Barra.Height + 22)
        End Sub

        Public Property Text As String
            Get
                Return Riquadro.Text
            End Get
            Set(value As String)
                Riquadro.Text = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Riquadro.Enabled
            End Get
            Set(value As Boolean)
                Riquadro.Enabled = value
            End Set
        End Property
    End Class

    ''' <summary>Categoria di pagine: ne tiene il nome e il testo.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Partial Public Class RibbonPageCategory
        Inherits Component

        Public Property Name As String = ""
        Public Property Text As String = ""
    End Class

    ''' <summary>Barra di stato: una voce per ogni collegamento di ItemLinks.</summary>
    Partial Public Class RibbonStatusBar
        Inherits StatusStrip

        Public ReadOnly Property ItemLinks As New BarItemLinkCollection()
        Public Property Ribbon As RibbonControl

        Public Sub New()
            AddHandler ItemLinks.Cambiata, Sub() ItemLinks.Riempi(Items, False)
        End Sub
    End Class
End Namespace
