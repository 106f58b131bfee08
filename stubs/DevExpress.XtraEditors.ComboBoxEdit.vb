' Stand-in for DevExpress.XtraEditors.ComboBoxEdit (a vendor control suite not to be had here):
' a drop-down list on top of System.Windows.Forms.ComboBox, with the Properties object, editor
' buttons and text-edit styles that the search panel (SearchPanel) sets.
Namespace DevExpress.XtraEditors
    ''' <summary>
    ''' Casella a discesa: SelectedIndex e SelectedIndexChanged sono quelli del ComboBox; gli
    ''' elementi si gestiscono da Properties.Items.
    ''' </summary>
    Partial Public Class ComboBoxEdit
        Inherits System.Windows.Forms.ComboBox

        Public ReadOnly Property Properties As Repository.RepositoryItemComboBox

        Public Sub New()
            Properties = New Repository.RepositoryItemComboBox(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>
    ''' Impostazioni della casella: elementi (quelli del ComboBox proprietario), pulsanti e stile
    ''' del testo. BeginInit/EndInit sospendono il ridisegno dell'elenco.
    ''' </summary>
    Partial Public Class RepositoryItemComboBox
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly _Proprietario As System.Windows.Forms.ComboBox
        Private _TextEditStyle As Controls.TextEditStyles

        Friend Sub New(ByVal Proprietario As System.Windows.Forms.ComboBox)
            _Proprietario = Proprietario
        End Sub

        Public ReadOnly Property Items As System.Windows.Forms.ComboBox.ObjectCollection
            Get
                Return _Proprietario.Items
            End Get
        End Property

        Public ReadOnly Property Buttons As New System.Collections.Generic.List(Of Controls.EditorButton)

        ''' <summary>
        ''' Standard lascia scrivere nella casella; DisableTextEditor e HideTextEditor permettono
        ''' solo la scelta dall'elenco.
        ''' </summary>
        Public Property TextEditStyle As Controls.TextEditStyles
            Get
                Return _TextEditStyle
            End Get
            Set(value As Controls.TextEditStyles)
                _TextEditStyle = value
                If value = Controls.TextEditStyles.Standard Then
                    _Proprietario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
                Else
                    _Proprietario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            _Proprietario.BeginUpdate()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            _Proprietario.EndUpdate()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Combo = 0
    End Enum

    Public Enum TextEditStyles
        Standard = 0
        DisableTextEditor = 1
        HideTextEditor = 2
    End Enum

    ''' <summary>Pulsante della casella, del tipo predefinito indicato.</summary>
    Partial Public Class EditorButton
        Private ReadOnly _Tipo As ButtonPredefines

        Public Sub New(ByVal Tipo As ButtonPredefines)
            _Tipo = Tipo
        End Sub
    End Class
End Namespace
