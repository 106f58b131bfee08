Module Dichiarazioni

    ''' <summary>
    ''' Dati globali del programma (stessa forma di base.ipsProgramma): dispositivi configurati,
    ''' dati del contratto cloud, opzioni e statistiche dell'ultimo caricamento.
    ''' </summary>
    Public Class Programma
        Public Shared Dispositivi As New List(Of ipsDevice)
        Public Shared DatiCloud As ipsCloud
        Public Shared Opzioni As ipsOpzioni
        Public Shared ipsStat As ipsStatistiche
    End Class

    ''' <summary>
    ''' Tipo di connessione del dispositivo (ipsDevice.TipoConnessione, vedi _Device_Connect).
    ''' </summary>
    Public Enum mConnessione
        Usb = 0
        Seriale = 1
        Rete = 2
    End Enum

End Module
