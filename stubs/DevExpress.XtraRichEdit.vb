' Stand-in for DevExpress.XtraRichEdit (part of the DevExpress WinForms control suite, a vendor
' library not to be had here): the rich text viewer of the help page, on top of
' System.Windows.Forms.RichTextBox.
Namespace DevExpress.XtraRichEdit
    ''' <summary>Testo formattato: RtfText accetta RTF; un testo che non è RTF è mostrato così com'è.</summary>
    Partial Public Class RichEditControl
        Inherits RichTextBox

        Public Property RtfText As String
            Get
                Return Rtf
            End Get
            Set(value As String)
                If value IsNot Nothing AndAlso value.TrimStart().StartsWith("{\rtf") Then
                    Rtf = value
                Else
                    Text = If(value, "")
                End If
            End Set
        End Property
    End Class
End Namespace
