' Stand-in for DevExpress.XtraEditors.ComboBoxEdit (part of the DevExpress WinForms control suite, a
' vendor library not to be had here): what the backstage views of cytaVan need beyond
' DevExpress.XtraEditors.ComboBoxEdit.vb.
Namespace DevExpress.XtraEditors
    Partial Public Class ComboBoxEdit
        ''' <summary>
        ''' Un indice fuori dall'elenco non seleziona nulla (-1) invece di dare errore: la pagina dei
        ''' tracciati sceglie l'indice 0 quando l'elenco è ancora vuoto (backstageView_info.Schermate.vb:62) e
        ''' l'ultimo elemento (Count - 1) di un elenco vuoto (backstageView_info.Tracciati.vb:359).
        ''' </summary>
        Public Shadows Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= Items.Count Then value = -1
                MyBase.SelectedIndex = value
            End Set
        End Property
    End Class
End Namespace
