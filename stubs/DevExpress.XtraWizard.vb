' Stand-in for DevExpress.XtraWizard (part of the DevExpress WinForms control suite, a vendor library
' not to be had here): a wizard that shows one page at a time under a title bar, with Help,
' Back, Next, Finish and Cancel buttons below, and raises the navigation events for each of them.
Imports System.ComponentModel

Namespace DevExpress.XtraWizard
    Public Enum Direction
        Forward = 0
        Backward = 1
    End Enum

    Public Enum WizardStyle
        Wizard97 = 0
        WizardAero = 1
    End Enum

    Public Delegate Sub WizardPageChangingEventHandler(sender As Object, e As WizardPageChangingEventArgs)
    Public Delegate Sub WizardPageChangedEventHandler(sender As Object, e As WizardPageChangedEventArgs)
    Public Delegate Sub WizardCommandButtonClickEventHandler(sender As Object, e As WizardCommandButtonClickEventArgs)
    Public Delegate Sub WizardButtonClickEventHandler(sender As Object, e As WizardButtonClickEventArgs)

    ''' <summary>Cambio di pagina in corso: Page (modificabile) è la pagina che sta per entrare.</summary>
    Partial Public Class WizardPageChangingEventArgs
        Inherits CancelEventArgs

        Public Property Page As BaseWizardPage
        Public ReadOnly Property PrevPage As BaseWizardPage
        Public ReadOnly Property Direction As Direction

        Public Sub New(prevPage As BaseWizardPage, page As BaseWizardPage, direction As Direction)
            Me.PrevPage = prevPage
            Me.Page = page
            Me.Direction = direction
        End Sub
    End Class

    Partial Public Class WizardPageChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Page As BaseWizardPage
        Public ReadOnly Property PrevPage As BaseWizardPage
        Public ReadOnly Property Direction As Direction

        Public Sub New(prevPage As BaseWizardPage, page As BaseWizardPage, direction As Direction)
            Me.PrevPage = prevPage
            Me.Page = page
            Me.Direction = direction
        End Sub
    End Class

    ''' <summary>Pulsante premuto sulla pagina Page; Handled = True ferma l'azione del pulsante.</summary>
    Partial Public Class WizardButtonClickEventArgs
        Inherits EventArgs

        Public ReadOnly Property Page As BaseWizardPage
        Public Property Handled As Boolean

        Public Sub New(page As BaseWizardPage)
            Me.Page = page
        End Sub
    End Class

    Partial Public Class WizardCommandButtonClickEventArgs
        Inherits WizardButtonClickEventArgs

        Public Sub New(page As BaseWizardPage)
            MyBase.New(page)
        End Sub
    End Class

    Partial Public Class WizardAppearanceCollection
        Public ReadOnly Property AeroWizardTitle As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property PageTitle As New DevExpress.Utils.AppearanceObject()
    End Class

    ''' <summary>
    ''' Procedura guidata. Avanti/Indietro passano alla pagina visibile successiva/precedente
    ''' (NextClick/PrevClick, poi SelectedPageChanging annullabile e SelectedPageChanged); Fine solleva
    ''' FinishClick e, se non annullato, chiude la finestra con OK; Annulla solleva CancelClick e, se
    ''' non annullato, la chiude con Cancel; Guida solleva HelpClick.
    ''' </summary>
    Partial Public Class WizardControl
        Inherits System.Windows.Forms.Control

        Private ReadOnly _Testata As New Panel With {.Dock = DockStyle.Top, .Height = 56}
        Private ReadOnly _Titolo As New Label With {.Dock = DockStyle.Top, .Height = 24, .Font = New Font(SystemFonts.DefaultFont.FontFamily, 11, FontStyle.Bold)}
        Private ReadOnly _Descrizione As New Label With {.Dock = DockStyle.Fill}
        Private ReadOnly _Immagine As New PictureBox With {.Dock = DockStyle.Right, .Width = 56}
        Private ReadOnly _Pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
        Private ReadOnly _Annulla As New Button With {.Text = "Cancel"}
        Private ReadOnly _Fine As New Button With {.Text = "&Finish"}
        Private ReadOnly _Avanti As New Button With {.Text = "&Next >"}
        Private ReadOnly _Indietro As New Button With {.Text = "< &Back"}
        Private ReadOnly _Guida As New Button With {.Text = "&Help", .Visible = False}
        Private _SelectedPage As BaseWizardPage

        Public ReadOnly Property Pages As WizardPageCollection
        Public ReadOnly Property Appearance As New WizardAppearanceCollection()
        Public Property AllowHtmlText As Boolean
        Public Property WizardStyle As WizardStyle

        Public Event SelectedPageChanging As WizardPageChangingEventHandler
        Public Event SelectedPageChanged As WizardPageChangedEventHandler
        Public Event NextClick As WizardCommandButtonClickEventHandler
        Public Event PrevClick As WizardCommandButtonClickEventHandler
        Public Event HelpClick As WizardButtonClickEventHandler
        Public Event FinishClick As CancelEventHandler
        Public Event CancelClick As CancelEventHandler

        Public Sub New()
            Pages = New WizardPageCollection(Me)
            _Testata.Controls.Add(_Descrizione)
            _Testata.Controls.Add(_Titolo)
            _Testata.Controls.Add(_Immagine)
            _Pulsanti.Controls.AddRange(New Control() {_Annulla, _Fine, _Avanti, _Indietro, _Guida})
            Controls.Add(_Testata)
            Controls.Add(_Pulsanti)
            AddHandler _Avanti.Click, Sub() Avanti()
            AddHandler _Indietro.Click, Sub() Indietro()
            AddHandler _Fine.Click, Sub() Fine()
            AddHandler _Annulla.Click, Sub() Annulla()
            AddHandler _Guida.Click, Sub() RaiseEvent HelpClick(Me, New WizardButtonClickEventArgs(_SelectedPage))
        End Sub

        Public Property NextText As String
            Get
                Return _Avanti.Text
            End Get
            Set(value As String)
                _Avanti.Text = value
            End Set
        End Property

        Public Property PreviousText As String
            Get
                Return _Indietro.Text
            End Get
            Set(value As String)
                _Indietro.Text = value
            End Set
        End Property

        Public Property FinishText As String
            Get
                Return _Fine.Text
            End Get
            Set(value As String)
                _Fine.Text = value
            End Set
        End Property

        Public Property CancelText As String
            Get
                Return _Annulla.Text
            End Get
            Set(value As String)
                _Annulla.Text = value
            End Set
        End Property

        Public Property HelpText As String
            Get
                Return _Guida.Text
            End Get
            Set(value As String)
                _Guida.Text = value
            End Set
        End Property

        Public Property HelpVisible As Boolean
            Get
                Return _Guida.Visible
            End Get
            Set(value As Boolean)
                _Guida.Visible = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _Immagine.Image
            End Get
            Set(value As Image)
                _Immagine.Image = value
            End Set
        End Property

        Public Property ImageLayout As ImageLayout
            Get
                Return If(_Immagine.SizeMode = PictureBoxSizeMode.Zoom, ImageLayout.Zoom, ImageLayout.None)
            End Get
            Set(value As ImageLayout)
                _Immagine.SizeMode = If(value = ImageLayout.Zoom, PictureBoxSizeMode.Zoom, If(value = ImageLayout.Stretch, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Normal))
            End Set
        End Property

        Public Property ShowHeaderImage As Boolean
            Get
                Return _Immagine.Visible
            End Get
            Set(value As Boolean)
                _Immagine.Visible = value
            End Set
        End Property

        Public Property SelectedPage As BaseWizardPage
            Get
                Return _SelectedPage
            End Get
            Set(value As BaseWizardPage)
                If value Is Nothing OrElse value Is _SelectedPage Then Return
                Cambia(value, If(Pages.IndexOf(value) < Pages.IndexOf(_SelectedPage), Direction.Backward, Direction.Forward))
            End Set
        End Property

        Public Property SelectedPageIndex As Integer
            Get
                Return Pages.IndexOf(_SelectedPage)
            End Get
            Set(value As Integer)
                SelectedPage = Pages(value)
            End Set
        End Property

        Friend Sub PaginaAggiunta(pagina As BaseWizardPage)
            If pagina.Parent IsNot Me Then Controls.Add(pagina)
            pagina.Dock = DockStyle.Fill
            If _SelectedPage Is Nothing Then Mostra(pagina) Else pagina.MostraPagina(False)
            AggiornaPulsanti()
        End Sub

        Private Function Vicina(passo As Integer) As BaseWizardPage
            Dim i = Pages.IndexOf(_SelectedPage) + passo
            While i >= 0 AndAlso i < Pages.Count
                If Pages(i).Visible Then Return Pages(i)
                i += passo
            End While
            Return Nothing
        End Function

        Private Sub Avanti()
            Dim args As New WizardCommandButtonClickEventArgs(_SelectedPage)
            RaiseEvent NextClick(Me, args)
            If args.Handled Then Return
            Dim pagina = Vicina(1)
            If pagina IsNot Nothing Then Cambia(pagina, Direction.Forward)
        End Sub

        Private Sub Indietro()
            Dim args As New WizardCommandButtonClickEventArgs(_SelectedPage)
            RaiseEvent PrevClick(Me, args)
            If args.Handled Then Return
            Dim pagina = Vicina(-1)
            If pagina IsNot Nothing Then Cambia(pagina, Direction.Backward)
        End Sub

        Private Sub Fine()
            Dim args As New CancelEventArgs()
            RaiseEvent FinishClick(Me, args)
            If args.Cancel Then Return
            Dim finestra = FindForm()
            If finestra IsNot Nothing Then
                finestra.DialogResult = DialogResult.OK
                finestra.Close()
            End If
        End Sub

        Private Sub Annulla()
            Dim args As New CancelEventArgs()
            RaiseEvent CancelClick(Me, args)
            If args.Cancel Then Return
            Dim finestra = FindForm()
            If finestra IsNot Nothing Then
                finestra.DialogResult = DialogResult.Cancel
                finestra.Close()
            End If
        End Sub

        Private Sub Cambia(pagina As BaseWizardPage, verso As Direction)
            Dim precedente = _SelectedPage
            Dim args As New WizardPageChangingEventArgs(precedente, pagina, verso)
            RaiseEvent SelectedPageChanging(Me, args)
            If args.Cancel OrElse args.Page Is Nothing Then Return
            Mostra(args.Page)
            RaiseEvent SelectedPageChanged(Me, New WizardPageChangedEventArgs(precedente, args.Page, verso))
        End Sub

        Private Sub Mostra(pagina As BaseWizardPage)
            If _SelectedPage IsNot Nothing Then _SelectedPage.MostraPagina(False)
            _SelectedPage = pagina
            pagina.MostraPagina(True)
            pagina.BringToFront()
            AggiornaTestata()
            AggiornaPulsanti()
        End Sub

        ''' <summary>Titolo e descrizione della pagina mostrata.</summary>
        Friend Sub AggiornaTestata()
            If _SelectedPage Is Nothing Then Return
            _Titolo.Text = _SelectedPage.Text
            _Descrizione.Text = _SelectedPage.DescriptionText
        End Sub

        ''' <summary>Indietro attivo se c'è una pagina prima; Fine al posto di Avanti sull'ultima pagina.</summary>
        Friend Sub AggiornaPulsanti()
            If _SelectedPage Is Nothing Then Return
            Dim ultima = TypeOf _SelectedPage Is CompletionWizardPage OrElse Vicina(1) Is Nothing
            _Indietro.Enabled = Vicina(-1) IsNot Nothing
            _Avanti.Visible = Not ultima
            _Fine.Visible = ultima
        End Sub
    End Class

    Partial Public Class WizardPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseWizardPage)

        Private ReadOnly _Proprietario As WizardControl

        Friend Sub New(proprietario As WizardControl)
            _Proprietario = proprietario
        End Sub

        Public Sub AddRange(pages As BaseWizardPage())
            For Each p In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseWizardPage)
            MyBase.InsertItem(index, item)
            _Proprietario.PaginaAggiunta(item)
        End Sub
    End Class

    ''' <summary>
    ''' Pagina: Text è il titolo, DescriptionText la descrizione. Visible = False la esclude dal
    ''' percorso Avanti/Indietro.
    ''' </summary>
    Partial Public Class BaseWizardPage
        Inherits Panel

        Private _Visible As Boolean = True

        Private _DescriptionText As String = ""

        Public Property DescriptionText As String
            Get
                Return _DescriptionText
            End Get
            Set(value As String)
                _DescriptionText = value
                Dim procedura = TryCast(Parent, WizardControl)
                If procedura IsNot Nothing Then procedura.AggiornaTestata()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Dim procedura = TryCast(Parent, WizardControl)
            If procedura IsNot Nothing Then procedura.AggiornaTestata()
        End Sub

        Public Shadows Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
                Dim procedura = TryCast(Parent, WizardControl)
                If procedura IsNot Nothing Then procedura.AggiornaPulsanti()
            End Set
        End Property

        Friend Sub MostraPagina(valore As Boolean)
            MyBase.Visible = valore
        End Sub
    End Class

    Partial Public Class WizardPage
        Inherits BaseWizardPage
    End Class

    Partial Public Class WelcomeWizardPage
        Inherits BaseWizardPage
    End Class

    Partial Public Class CompletionWizardPage
        Inherits BaseWizardPage
    End Class
End Namespace
