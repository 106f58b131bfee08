' Stand-in for the activation/licence server (modWEB commands sent to _URI: ~NUS new account, ~ALI
' sign-in, ~ALU, ~LHW, ~RHW device registration, ~CHS service check, ~RPW password reset, ~DNU update
' check, ~DNR download log, and the unsigned "TCST|" test request of MenuPrincipale.Griglie.vb). It ALWAYS
' refuses: every signed request gets "firma|KO|messaggio", which modWEB verifies and parses as a
' refusal; the unsigned test request gets "KO|messaggio".
Public Module ServerLicenze

    Public Const Messaggio As String = "Servizio di attivazione non disponibile: richiesta rifiutata."

    ''' <summary>Answers one request; Percorso is the unescaped path "/api/ak/firma|~CMD|...".</summary>
    Public Function Rispondi(Percorso As String) As String
        If Percorso.Contains("/TCST|") Then Return "KO|" & Messaggio
        Return Rifiuto(Messaggio)
    End Function

End Module
