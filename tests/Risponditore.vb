''' <summary>
''' Fa l'utente davanti alle finestre modali del programma (Mono: CommonDialog+DialogForm e
''' MessageBox+MessageBoxForm). Nella finestra dei file scrive il nome in coda e preme Salva o Apri;
''' un nome rifiutato con un messaggio chiude la finestra, così il test fallisce invece di attendere.
''' Ai messaggi risponde con la risposta in coda, poi Sì (o OK), e ne tiene il testo.
''' </summary>
Friend Class Risponditore
    Implements IDisposable
    Private WithEvents _Orologio As New System.Windows.Forms.Timer With {.Interval = 100}
    Public ReadOnly Messaggi As New List(Of String)
    Public ReadOnly Risposte As New Queue(Of String)
    Public ReadOnly FileDaDare As Queue(Of String)
    Private _InCorso As Boolean
    Private _Dialogo As Form
    Private _Nome As String

    Public Sub New(ParamArray nomiFile As String())
        FileDaDare = New Queue(Of String)(nomiFile)
        _Orologio.Start()
    End Sub

    Private Sub Rispondi(sender As Object, e As EventArgs) Handles _Orologio.Tick
        If _Dialogo IsNot Nothing AndAlso Not _Dialogo.Visible Then _Dialogo = Nothing
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "DialogForm" AndAlso Not _InCorso AndAlso Application.OpenForms.Cast(Of Form).Last Is f AndAlso (f Is _Dialogo OrElse FileDaDare.Count > 0) Then
                ' Ogni finestra dei file prende il nome successivo; finché resta aperta lo ripropone.
                If f IsNot _Dialogo Then _Dialogo = f : _Nome = FileDaDare.Dequeue
                _InCorso = True
                Dim tutti = Controlli(f).ToList
                ' Fuori dal Tick: premere Salva o Apri può aprire un messaggio a cui rispondere.
                f.BeginInvoke(Sub()
                                  Dim messaggiPrima = Messaggi.Count
                                  tutti.Last(Function(c) c.GetType Is GetType(ComboBox)).Text = _Nome
                                  tutti.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                                  If f.Visible AndAlso Messaggi.Count > messaggiPrima Then f.Close()
                                  _InCorso = False
                              End Sub)
            ElseIf f.GetType.Name = "MessageBoxForm" Then
                Messaggi.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                Dim risposta = If(Risposte.Count > 0, Risposte.Dequeue, "Yes")
                Dim pulsante = Controlli(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = risposta OrElse b.Text = "OK")
                If pulsante IsNot Nothing Then pulsante.PerformClick() Else f.Close()
            End If
        Next
    End Sub

    Friend Shared Function Controlli(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Controlli(k)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _Orologio.Dispose()
    End Sub
End Class
