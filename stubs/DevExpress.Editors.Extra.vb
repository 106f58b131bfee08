' Stand-in for DevExpress.XtraEditors (part of the DevExpress WinForms control suite, a vendor
' library not to be had here): what the ribbon editors of cytaVan need beyond the combo box that
' the search panel uses (DevExpress.XtraEditors.ComboBoxEdit.vb): a list settings object of its own,
' made without a combo box, that a ribbon BarEditItem shows as a drop-down list.
Namespace DevExpress.XtraEditors.Repository
    Partial Public Class RepositoryItemComboBox
        Inherits RepositoryItem

        ''' <summary>Impostazioni a sé (voce di barra): gli elementi stanno in un elenco proprio.</summary>
        Public Sub New()
            Me.New(New System.Windows.Forms.ComboBox())
        End Sub
    End Class
End Namespace
