Partial Class draleZo
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents lblSeparator As System.Windows.Forms.Label

    Public Sub New()
        _Inizializzazione = True
        InitializeComponent()
        _OriginalBackColor = BackColor
    End Sub


#Region " 3.10 - Funzione di click tasto situato accanto alla casella di testo "
    Public Event Click As ClickEventHandler
#End Region

#Region " 3.11 - Funzione di doppio click tasto situato accanto alla casella di testo "
    Public Event DoubleClick As DoubleClickEventHandler
#End Region

#Region " 3.12 - Funzione gestione tasti premuti "
    'Premuto 
    Public Event KeyDown As KeyDownEventHandler
#End Region

#Region " 3.13 - Funzione gestione tasti premuti "
    'Hit 
    Public Event KeyPress As KeyPressEventHandler
#End Region

#Region " 3.14 - Funzione gestione tasti premuti "
    'Rilasciato 
    Public Event KeyUp As KeyUpEventHandler
#End Region

#Region " 3.15 - Funzione gestione tasti premuti "
    Public Event MouseDown As MouseDownEventHandler
#End Region

#Region " 3.16 - Funzione gestione tasti premuti "
    Public Event MouseUp As MouseUpEventHandler
#End Region

#Region " 3.17 - Funzione gestione tasti premuti "
    Public Event MouseMove As MouseMoveEventHandler
#End Region

#Region " 3.18 - Entra nella casella di testo e la seleziona interamente "
    Public Event GotFocus As GotFocusEventHandler
#End Region

#Region " 3.19 - Funzione di inizio stato NON ATTIVO "
    Public Event LostFocus As LostFocusEventHandler
#End Region

#Region " 3.110 - Funzione di uscita dalla casella di testo (dopo uscita) "
    Public Event Leave As LeaveEventHandler
#End Region

#Region " 3.111 - Funzione di cambiamento testo inserito "
    Public Event TextChanged As TextChangedEventHandler
#End Region

#Region " 3.112 - Funzione di uscita con controllo della variazione del dato "
#End Region

#Region " 3.113 - Funzione di click tasto situato accanto alla casella di testo "
    Public Event ButtonClick As ButtonClickEventHandler
#End Region

#Region " 3.114 - Funzione di click tasto situato accanto alla casella di testo "
    Public Event ButtonCallManager As ButtonCallManagerEventHandler
#End Region

#Region " 3.115 - Funzione di click di pressione del tasto GO di esecuzione programma "
    Public Event ExecuteProgram As ExecuteProgramEventHandler
#End Region

#Region " 3.116 - Funzione di click tasto situato accanto alla casella di testo "
    Public Event CheckboxChange As CheckboxChangeEventHandler
#End Region

#Region " 3.117 - Modifica della visualizzazione delle barre di scorrimento "
    Public Event ScrollBarsChange As ScrollBarsChangeEventHandler
#End Region

#Region " 3.118 - Gestione dell'errore in fase di inserimento "
    Public Event InvalidEntry As InvalidEntryEventHandler
#End Region

#Region " 3.119 - Gestione dell'errore in fase di lettura o caricamento dei dati "
    Public Event BeforeRead As BeforeReadEventHandler
    Public Event AfterRead As AfterReadEventHandler
#End Region

End Class
