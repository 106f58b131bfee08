' Builds a read-only help list for one input field. A caller sets the public fields (field kind,
' limits, name, function-key descriptions and the key names bound to search, check and manager
' actions) before the form loads. Load reads them once and fills the funzioni list with a header
' for the field kind and its extra keys. It then appends a line for each of F3 to F12 that has a
' description or a bound action. Escape closes the form.
Option Strict Off
Option Explicit On
Friend Class frmGuida
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Selects the header block in Load: 0 text, 1 or 2 numeric, 3 date, 4 time. Any other value
    ''' adds no header, only the function-key lines.
    ''' </summary>
    Public TipoCampo As Integer
    ''' <summary>
    ''' Read only for text fields, where Load passes it through CDbl, so it must hold a number. A
    ''' value equal to zero prints "no limit" instead of the count.
    ''' </summary>
    Public MaxLength As String
    ''' <summary>
    ''' Shown verbatim for numeric, date and time fields; Load does not parse or check it against
    ''' MinValue.
    ''' </summary>
    Public MaxValue As String
    Public MinValue As String
    ''' <summary>
    ''' Holds a key name such as "F4". Load compares it with "F3" to "F12" by exact string equality,
    ''' so "f4" or "F04" never produce a line.
    ''' </summary>
    Public TF_Button As String
    Public TF_Check As String
    Public TF_Manager As String
    Public FieldName As String
    Private crlf As String

    ''' <summary>
    ''' A non-empty description for a key takes priority over any TF_ binding on the same key.
    ''' </summary>
    Public FunctionKey03_Description As String
    Public FunctionKey04_Description As String
    Public FunctionKey05_Description As String
    Public FunctionKey06_Description As String
    Public FunctionKey07_Description As String
    Public FunctionKey08_Description As String
    Public FunctionKey09_Description As String
    Public FunctionKey10_Description As String
    Public FunctionKey11_Description As String
    Public FunctionKey12_Description As String
    Private Sub cmdOK_Click()
        Me.Close()
    End Sub
    Private Sub Guida_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = CShort(eventArgs.KeyCode)
        Dim Shift As Short = CShort(eventArgs.KeyData \ &H10000)
        If KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close()
    End Sub
    Private Sub Guida_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Without this, Escape pressed while the list has focus would not reach the form's KeyDown
        ' handler.
        Me.KeyPreview = True
        crlf = Chr(13) & Chr(10)
        ' Empties the list so the form shows only the lines built from the current field settings.
        funzioni.Items.Clear()
        Select Case TipoCampo
            Case 0
                funzioni.Items.Add("Campo di testo [" & Me.FieldName & "]")
                ' Example: MaxLength "0" prints the no-limit line, "30" prints "30". An empty or
                ' non-numeric string makes CDbl throw here.
                If CDbl(Me.MaxLength) = 0 Then
                    funzioni.Items.Add("Numero di caratteri ammessi: [nessun limite]")
                Else
                    funzioni.Items.Add("Numero di caratteri ammessi: " & Me.MaxLength)
                End If
                funzioni.Items.Add("")
                funzioni.Items.Add("****** FUNZIONI AGGIUNTIVE ******")
            Case 1, 2
                funzioni.Items.Add("Campo numerico [" & Me.FieldName & "]")
                funzioni.Items.Add("Valore minimo ammesso: " & Me.MinValue)
                funzioni.Items.Add("Valore massimo ammesso: " & Me.MaxValue)
                funzioni.Items.Add("")
                funzioni.Items.Add("****** FUNZIONI AGGIUNTIVE ******")
                funzioni.Items.Add("[Freccia Su] - Incrementa il valore di 1")
                funzioni.Items.Add("[Freccia Giù] - Decrementa il valore di 1")
                funzioni.Items.Add("[F2] - Visualizza le informazioni sul campo")
            Case 3
                funzioni.Items.Add("Campo Data [" & Me.FieldName & "]")
                funzioni.Items.Add("Valore minimo ammesso: " & Me.MinValue)
                funzioni.Items.Add("Valore massimo ammesso: " & Me.MaxValue)
                funzioni.Items.Add("")
                funzioni.Items.Add("****** FUNZIONI AGGIUNTIVE ******")
                funzioni.Items.Add("[Freccia Su] - Incrementa di 1 giorno la data")
                funzioni.Items.Add("[Freccia Giù] - Decrementa di 1 giorno la data")
                funzioni.Items.Add("[Pagina Su] - Incrementa di 1 mese la data")
                funzioni.Items.Add("[Pagina Giù] - Decrementa di 1 mese la data")
                funzioni.Items.Add("[A] - Aggiunge i giorni specificati alla data")
                funzioni.Items.Add("[I] - Imposta la data all'inizio del mese")
                funzioni.Items.Add("[F] - Imposta la data alla fine del mese")
                funzioni.Items.Add("[O] - Imposta la data odierna")
                funzioni.Items.Add("[F2] - Visualizza le informazioni sul campo")
            Case 4
                funzioni.Items.Add("Campo Ora [" & Me.FieldName & "]")
                funzioni.Items.Add("Valore minimo ammesso: " & Me.MinValue)
                funzioni.Items.Add("Valore massimo ammesso: " & Me.MaxValue)
                funzioni.Items.Add("")
                funzioni.Items.Add("****** FUNZIONI AGGIUNTIVE ******")
                funzioni.Items.Add("[Freccia Su] - Incrementa di 1 Ora")
                funzioni.Items.Add("[Freccia Giù] - Decrementa di 1 ora")
                funzioni.Items.Add("[Pagina Su] - Incrementa di 1 minuto")
                funzioni.Items.Add("[Pagina Giù] - Decrementa di 1 minuto")
                funzioni.Items.Add("[A] - Aggiunge i minuti specificati all'orario")
                funzioni.Items.Add("[I] - Imposta l'ora iniziale (Valore Minimo)")
                funzioni.Items.Add("[F] - Imposta l'ora finale (Valore Massimo)")
                funzioni.Items.Add("[O] - Imposta l'ora attuale")
                funzioni.Items.Add("[F2] - Visualizza le informazioni sul campo")
        End Select
        ' Runs after the header, so key lines always follow the kind-specific list, in F3 to F12
        ' order, with at most one line per key.
        For i As Integer = 3 To 12
            Dim baseKeyName As String = "F" & i.ToString()
            Dim keyDesc As String = ""

            ' controllo dei tasti di funzione
            Select Case i
                Case 3
                    If Not String.IsNullOrEmpty(FunctionKey03_Description) Then keyDesc = FunctionKey03_Description
                Case 4
                    If Not String.IsNullOrEmpty(FunctionKey04_Description) Then keyDesc = FunctionKey04_Description
                Case 5
                    If Not String.IsNullOrEmpty(FunctionKey05_Description) Then keyDesc = FunctionKey05_Description
                Case 6
                    If Not String.IsNullOrEmpty(FunctionKey06_Description) Then keyDesc = FunctionKey06_Description
                Case 7
                    If Not String.IsNullOrEmpty(FunctionKey07_Description) Then keyDesc = FunctionKey07_Description
                Case 8
                    If Not String.IsNullOrEmpty(FunctionKey08_Description) Then keyDesc = FunctionKey08_Description
                Case 9
                    If Not String.IsNullOrEmpty(FunctionKey09_Description) Then keyDesc = FunctionKey09_Description
                Case 10
                    If Not String.IsNullOrEmpty(FunctionKey10_Description) Then keyDesc = FunctionKey10_Description
                Case 11
                    If Not String.IsNullOrEmpty(FunctionKey11_Description) Then keyDesc = FunctionKey11_Description
                Case 12
                    If Not String.IsNullOrEmpty(FunctionKey12_Description) Then keyDesc = FunctionKey12_Description
            End Select
            ' Priority for each key is description, then TF_Button, then TF_Check, then
            ' TF_Manager. Example: with TF_Button and TF_Check both "F5" and no F5 description,
            ' only the search line appears.
            If keyDesc.Length > 0 Then
                funzioni.Items.Add("[" & baseKeyName & "] - " & keyDesc)
            Else
                ' Each TF_ binding is only tested when no description exists for this key. A
                ' binding outside F3 to F12 is never shown.
                If TF_Button = baseKeyName Then
                    If Len(TF_Button) > 0 Then
                        funzioni.Items.Add("[" & TF_Button & "] - Attiva la finesta di ricerca")
                    End If
                Else
                    If TF_Check = baseKeyName Then
                        funzioni.Items.Add("[" & TF_Check & "] - Attiva/Disattiva il check")
                    Else
                        If TF_Manager = baseKeyName Then
                            funzioni.Items.Add("[" & TF_Manager & "] - Richiama il programma di gestione dell'archivio")
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    Private Sub Funzioni_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
