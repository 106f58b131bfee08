' Stand-in for DevExpress.XtraTab (part of the DevExpress WinForms control suite, a vendor library
' not to be had here): the tab control and its pages, on top of System.Windows.Forms.TabControl.

Namespace DevExpress.XtraTab
    Public Delegate Sub TabPageChangedEventHandler(sender As Object, e As TabPageChangedEventArgs)

    Partial Public Class TabPageChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage

        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage
            Me.Page = page
        End Sub
    End Class

    ''' <summary>
    ''' Schede: SelectedTabPage/SelectedTabPageIndex scelgono la pagina, SelectedPageChanged
    ''' accompagna ogni cambio; ShowTabHeader False nasconde le linguette.
    ''' </summary>
    Partial Public Class XtraTabControl
        Inherits TabControl

        Private _ShowTabHeader As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Private _Precedente As XtraTabPage

        Public Event SelectedPageChanged As TabPageChangedEventHandler

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                SelectedTab = value
            End Set
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Public Property ShowTabHeader As DevExpress.Utils.DefaultBoolean
            Get
                Return _ShowTabHeader
            End Get
            Set(value As DevExpress.Utils.DefaultBoolean)
                _ShowTabHeader = value
                If value = DevExpress.Utils.DefaultBoolean.False Then
                    Appearance = TabAppearance.FlatButtons
                    ItemSize = New Size(0, 1)
                    SizeMode = TabSizeMode.Fixed
                Else
                    Appearance = TabAppearance.Normal
                    ItemSize = New Size(0, 18)
                    SizeMode = TabSizeMode.Normal
                End If
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim precedente = _Precedente
            _Precedente = SelectedTabPage
            RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(precedente, SelectedTabPage))
        End Sub
    End Class

    Partial Public Class XtraTabPage
        Inherits TabPage
    End Class
End Namespace
