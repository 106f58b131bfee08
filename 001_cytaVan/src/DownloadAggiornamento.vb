Public Class DownloadAggiornamento

End Class

''' <summary>
''' Pannello del messaggio di avanzamento del download: Description è il testo mostrato.
''' </summary>
Public Class PannelloAvanzamento
    Inherits System.Windows.Forms.Label

    Public Property Description As String
        Get
            Return Me.Text
        End Get
        Set(value As String)
            Me.Text = value
            Me.Refresh()
        End Set
    End Property
End Class
