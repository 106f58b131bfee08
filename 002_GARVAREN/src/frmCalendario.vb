''' <summary>
''' Calendario per la scelta di una data (pulsante calendario di draleZo). OK conferma la data
''' selezionata, Annulla o Esc chiudono senza scelta.
''' </summary>
Friend Class frmCalendario

    ''' <summary>
    ''' La finestra si apre nel punto indicato.
    ''' </summary>
    Public Sub New(ByVal Posizione As System.Drawing.Point)
        InitializeComponent()
        Me.Location = Posizione
    End Sub

    Public Property SelectedDate As Date
        Get
            Return Calendario.SelectionStart
        End Get
        Set(value As Date)
            Calendario.SetDate(value)
        End Set
    End Property

    Private Sub frmCalendario_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' CancelButton nasconde Form.CancelButton: Esc e' gestito qui, come in frmGuida.
        Me.KeyPreview = True
    End Sub

    Private Sub frmCalendario_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub

End Class
