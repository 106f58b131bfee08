Partial Public Class draleZo
    Inherits System.Windows.Forms.UserControl

#Region "Variabili"

    ' Colore del bordo quando il controllo ha il focus (proprieta' BorderColor_Active)
    Dim _BorderColor_Active As System.Drawing.Color
    ' Impedisce che il ripristino del check rientri in ckField_CheckedChanged
    Dim _changingCheck As Boolean
    ' Ultimo valore mostrato (Mostra_Risultato): _FieldValidating vi ritorna se il valore digitato e' fuori limite
    Dim _ValoreAccettato As String

#End Region

#Region "Conversioni"

    '-------------------------------------------------------------------------------
    '- String_toDate
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' Legge una data o un orario memorizzati come testo: prima nei formati fissi del controllo
    ''' (gg/mm/aaaa, con o senza ora, oppure solo ora), poi con le regole della lingua corrente
    ''' (ad esempio "30 aprile"). Un testo non valido solleva l'eccezione di CDate.
    ''' </summary>
    Private Function String_toDate(ByVal Stringa As Object) As Date
        If TypeOf Stringa Is Date Then Return CDate(Stringa)
        Dim testo As String = CStr(Stringa).Trim
        Dim risultato As Date
        Dim formati() As String = {"dd/MM/yyyy", "d/M/yyyy", "dd/MM/yyyy HH:mm:ss", "d/M/yyyy H:mm:ss", "HH:mm:ss", "H:mm:ss", "HH:mm", "H:mm"}
        If Date.TryParseExact(testo, formati, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, risultato) Then
            Return risultato
        End If
        Return CDate(testo)
    End Function

    '-------------------------------------------------------------------------------
    '- String_toDouble
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' Legge un numero scritto all'italiana: la virgola separa i decimali e i punti, se c'e' la
    ''' virgola, sono separatori delle migliaia ("1.234,5" = 1234.5). Senza virgola il punto vale
    ''' come separatore decimale. Un testo vuoto vale 0.
    ''' </summary>
    Private Function String_toDouble(ByVal Stringa As Object) As Double
        If IsNothing(Stringa) Then Return 0
        If TypeOf Stringa Is Double OrElse TypeOf Stringa Is Single OrElse TypeOf Stringa Is Decimal OrElse
           TypeOf Stringa Is Integer OrElse TypeOf Stringa Is Long OrElse TypeOf Stringa Is Short OrElse TypeOf Stringa Is Byte Then
            Return CDbl(Stringa)
        End If
        Dim testo As String = CStr(Stringa).Trim
        If testo.Length = 0 Then Return 0
        If testo.Contains(",") Then
            testo = testo.Replace(".", "").Replace(",", ".")
        End If
        Return Double.Parse(testo, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    '-------------------------------------------------------------------------------
    '- Converti_NumeroInLettere
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' Scrive un importo in lettere come sugli assegni: la parte intera in parole, i centesimi in
    ''' cifre dopo la barra e la valuta in coda, ad esempio 1234,5 "euro" =
    ''' "milleduecentotrentaquattro/50 euro". Formato 1 restituisce il testo in maiuscolo, ogni
    ''' altro valore in minuscolo.
    ''' </summary>
    Private Function Converti_NumeroInLettere(ByVal Valore As Double, ByVal Valuta As String, ByVal Formato As Byte) As String
        Dim centesimiTotali As Long = CLng(Math.Round(Math.Abs(Valore) * 100))
        Dim intero As Long = centesimiTotali \ 100
        Dim centesimi As Long = centesimiTotali Mod 100
        Dim risultato As String = ""

        If intero = 0 Then
            risultato = "zero"
        Else
            Dim miliardi As Long = intero \ 1000000000
            Dim milioni As Long = (intero \ 1000000) Mod 1000
            Dim migliaia As Long = (intero \ 1000) Mod 1000
            Dim unita As Long = intero Mod 1000
            If miliardi = 1 Then
                risultato &= "unmiliardo"
            ElseIf miliardi > 1 Then
                risultato &= _Lettere_Multiplo(miliardi) & "miliardi"
            End If
            If milioni = 1 Then
                risultato &= "unmilione"
            ElseIf milioni > 1 Then
                risultato &= _Lettere_Multiplo(milioni) & "milioni"
            End If
            If migliaia = 1 Then
                risultato &= "mille"
            ElseIf migliaia > 1 Then
                risultato &= _Lettere_Multiplo(migliaia) & "mila"
            End If
            risultato &= _Lettere_Centinaia(unita)
            ' "tre" in fondo a un numero composto prende l'accento: ventitré, centotré
            If risultato.Length > 3 AndAlso risultato.EndsWith("tre") Then
                risultato = risultato.Substring(0, risultato.Length - 3) & "tré"
            End If
        End If

        If Valore < 0 Then risultato = "meno " & risultato
        risultato &= "/" & centesimi.ToString("00")
        If Not String.IsNullOrEmpty(Valuta) Then risultato &= " " & Valuta.Trim

        If Formato = 1 Then
            Return risultato.ToUpper
        Else
            Return risultato.ToLower
        End If
    End Function

    ''' <summary>
    ''' Centinaia davanti a mila/milioni/miliardi: "uno" finale perde la o (ventunmila).
    ''' </summary>
    Private Function _Lettere_Multiplo(ByVal Numero As Long) As String
        Dim testo As String = _Lettere_Centinaia(Numero)
        If testo.EndsWith("uno") Then testo = testo.Substring(0, testo.Length - 1)
        Return testo
    End Function

    ''' <summary>
    ''' Numero da 0 a 999 in lettere (0 = testo vuoto), con le elisioni dell'italiano:
    ''' ventuno, ventotto, centottanta.
    ''' </summary>
    Private Function _Lettere_Centinaia(ByVal Numero As Long) As String
        Dim unita() As String = {"", "uno", "due", "tre", "quattro", "cinque", "sei", "sette", "otto", "nove", "dieci",
                                 "undici", "dodici", "tredici", "quattordici", "quindici", "sedici", "diciassette", "diciotto", "diciannove"}
        Dim decine() As String = {"", "", "venti", "trenta", "quaranta", "cinquanta", "sessanta", "settanta", "ottanta", "novanta"}
        Dim centinaia As Long = Numero \ 100
        Dim resto As Long = Numero Mod 100
        Dim testo As String = ""

        If centinaia = 1 Then
            testo = "cento"
        ElseIf centinaia > 1 Then
            testo = unita(CInt(centinaia)) & "cento"
        End If
        ' cento + ottanta = centottanta, cento + otto = centotto
        If centinaia > 0 AndAlso (resto = 8 OrElse resto \ 10 = 8) Then testo = testo.Substring(0, testo.Length - 1)

        If resto < 20 Then
            testo &= unita(CInt(resto))
        Else
            Dim decina As String = decine(CInt(resto \ 10))
            Dim cifra As Long = resto Mod 10
            ' venti + uno = ventuno, trenta + otto = trentotto
            If cifra = 1 OrElse cifra = 8 Then decina = decina.Substring(0, decina.Length - 1)
            testo &= decina & unita(CInt(cifra))
        End If
        Return testo
    End Function

#End Region

#Region "Colori di selezione"

    ''' <summary>
    ''' Colore di sfondo con il focus per lo stile di formattazione: lo stesso che _Label_Formatta
    ''' assegna a Selection_BackColor (Flat e Simple azzurro chiaro, gli altri il colore Info).
    ''' </summary>
    Private Function SelectionBackColor(ByVal Stile As opz_StileFormattazione) As System.Drawing.Color
        Select Case Stile
            Case opz_StileFormattazione.ofStyle_Flat, opz_StileFormattazione.ofStyle_Simple
                Return System.Drawing.Color.LightCyan
            Case Else
                Return System.Drawing.SystemColors.Info
        End Select
    End Function

    ''' <summary>
    ''' Colore del testo con il focus per lo stile di formattazione (Flat e Simple nero, gli altri
    ''' il colore InfoText).
    ''' </summary>
    Private Function SelectionForeColor(ByVal Stile As opz_StileFormattazione) As System.Drawing.Color
        Select Case Stile
            Case opz_StileFormattazione.ofStyle_Flat, opz_StileFormattazione.ofStyle_Simple
                Return System.Drawing.Color.Black
            Case Else
                Return System.Drawing.SystemColors.InfoText
        End Select
    End Function

#End Region

#Region "Programma e registro"

    '-------------------------------------------------------------------------------
    '- _OttieniCodiceProgramma
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' Chiamata al Load. Nessuna form del programma espone un codice di programma e nessuno ne legge
    ''' uno, quindi non c'e' nulla da ottenere.
    ''' </summary>
    Private Sub _OttieniCodiceProgramma(ByVal sender As Object)
    End Sub

    '-------------------------------------------------------------------------------
    '- _Registry_Scrivi
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' Scrive il valore (testo) nella chiave di registro hkey\subKey sotto il nome Chiave.
    ''' </summary>
    Private Sub _Registry_Scrivi(ByVal Chiave As String, ByVal Valore As String, ByVal hkey As String, ByVal subKey As String)
        Try
            Microsoft.Win32.Registry.SetValue(hkey & "\" & subKey, Chiave, If(Valore, ""), Microsoft.Win32.RegistryValueKind.String)
        Catch ex As Exception

        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '- _Registry_Leggi
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' Legge il valore (testo) scritto da _Registry_Scrivi; chiave o nome mancanti danno "".
    ''' </summary>
    Private Function _Registry_Leggi(ByVal Chiave As String, ByVal hkey As String, ByVal subKey As String) As String
        Try
            Dim valore As Object = Microsoft.Win32.Registry.GetValue(hkey & "\" & subKey, Chiave, "")
            If IsNothing(valore) Then Return ""
            Return valore.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

End Class
