Imports System.Globalization
Imports System.Threading
Imports GARVAREN

''' <summary>
''' La casella draleZo su una form, come la trova l'utente: si scrive nel campo e si passa al
''' campo successivo (la convalida parte dal cambio di focus). Cultura italiana come il programma.
''' </summary>
Public Class DraleZoTests
    Implements IDisposable

    ''' <summary>Form di prova: rende pubblico il clic su un controllo (Control.InvokeOnClick).</summary>
    Private Class Modulo
        Inherits Form
        Public Sub Clicca(ByVal Controllo As Control)
            InvokeOnClick(Controllo, EventArgs.Empty)
        End Sub
    End Class

    Private ReadOnly _CulturaPrecedente As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly _Modulo As New Modulo()
    Private ReadOnly _Campo As New draleZo()
    Private ReadOnly _Altro As New TextBox()

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        _Campo.Name = "Scadenza"
        _Campo.ButtonCaption = ""
        _Campo.RequiredField_ColorOK = Color.LimeGreen
        _Campo.RequiredField_ColorKO = Color.Red
        _Altro.Name = "Altro"
        _Altro.Top = 40
        _Modulo.Controls.Add(_Campo)
        _Modulo.Controls.Add(_Altro)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Modulo.Dispose()
        Thread.CurrentThread.CurrentCulture = _CulturaPrecedente
    End Sub

    Private Sub Apri(ByVal Tipo As opz_TipoCampo)
        _Campo.FieldType = Tipo
        _Modulo.Show()
        Application.DoEvents()
    End Sub

    Private ReadOnly Property Casella As TextBox
        Get
            Return CType(_Campo.Controls("txtTesto"), TextBox)
        End Get
    End Property

    ''' <summary>Scrive nel campo e passa al campo successivo.</summary>
    Private Sub Digita(ByVal Testo As String)
        Casella.Focus()
        Application.DoEvents()
        Casella.Text = Testo
        _Altro.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Tasto premuto nel campo: SendKeys sotto Mono non arriva alle finestre di Xvfb, quindi il
    ''' KeyDown della casella e' sollevato dal suo OnKeyDown.
    ''' </summary>
    Private Sub PremiTasto(ByVal Tasto As Keys)
        Casella.Focus()
        Application.DoEvents()
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(Casella, New Object() {New KeyEventArgs(Tasto)})
    End Sub

    <Theory>
    <InlineData(opz_TipoCampo.t_Date, "3004", "30/04/*")>
    <InlineData(opz_TipoCampo.t_Time, "930", "09:03:00")>    ' tre cifre: ora, minuti, secondi di una cifra
    <InlineData(opz_TipoCampo.t_Integer, "1234", "1.234")>
    <InlineData(opz_TipoCampo.t_Float, "3,789", "3,78")>
    Public Sub ValoreDigitato_FormattatoAllUscitaDalCampo(ByVal Tipo As opz_TipoCampo, ByVal Digitato As String, ByVal Atteso As String)
        Apri(Tipo)
        Digita(Digitato)
        Assert.Equal(Atteso.Replace("*", Today.Year.ToString), Casella.Text)
        Select Case Tipo
            Case opz_TipoCampo.t_Date
                Assert.Equal(New Date(Today.Year, 4, 30), _Campo.Value)
            Case opz_TipoCampo.t_Integer
                Assert.Equal(1234L, _Campo.Value)
            Case opz_TipoCampo.t_Float
                Assert.Equal(3.78, CDbl(_Campo.Value), 6)
        End Select
    End Sub

    <Fact>
    Public Sub FuoriLimite_SegnalaErroreERipristinaIlValore()
        Apri(opz_TipoCampo.t_Integer)
        _Campo.MinValue = "1"
        _Campo.MaxValue = "100"
        Digita("50")
        Dim errori As New List(Of String)
        AddHandler _Campo.InvalidEntry, Sub(codice, messaggio) errori.Add(codice & " " & messaggio)

        Digita("500")

        Assert.Equal({"2 Il valore digitato è troppo alto"}, errori)
        Assert.Equal(50L, _Campo.Value)
        Assert.False(_Campo.ValueCheck_Status)
        Assert.Same(_Campo, _Modulo.ActiveControl)
    End Sub

    <Fact>
    Public Sub CampoObbligatorio_DiventaValidoQuandoCompilato()
        Apri(opz_TipoCampo.t_Text)
        _Campo.RequiredField = True
        Dim barra As Control = _Campo.Controls("lblRequired")
        Assert.False(_Campo.RequiredField_Status)
        Assert.Equal(Color.Red, barra.BackColor)

        Digita("Rossi")

        Assert.True(_Campo.RequiredField_Status)
        Assert.Equal(Color.LimeGreen, barra.BackColor)
    End Sub

    ''' <summary>
    ''' Le finestre modali bloccano: un timer, che gira nel loro ciclo di messaggi, aspetta la
    ''' finestra col nome dato e vi esegue Azione (che la chiude); dopo 5 secondi si arrende.
    ''' </summary>
    Private Function ConDialogo(ByVal Nome As String, ByVal Azione As Action(Of Form)) As System.Windows.Forms.Timer
        Dim attese As Integer = 0
        Dim controllo As New System.Windows.Forms.Timer() With {.Interval = 50}
        AddHandler controllo.Tick,
            Sub()
                attese += 1
                Dim finestra As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = Nome AndAlso f.Visible)
                If finestra Is Nothing AndAlso attese < 100 Then Return
                controllo.Stop()
                If finestra IsNot Nothing Then Azione(finestra)
            End Sub
        controllo.Start()
        Return controllo
    End Function

    Private Shared Function Trova(Of T As Control)(ByVal Finestra As Form, ByVal Nome As String) As T
        Return CType(Finestra.Controls.Find(Nome, True)(0), T)
    End Function

    <Fact>
    Public Sub F2_MostraLaGuidaDelCampoData()
        Apri(opz_TipoCampo.t_Date)
        Dim righe As New List(Of String)
        Using ConDialogo("frmGuida", Sub(guida)
                                         righe.AddRange(Trova(Of ListBox)(guida, "funzioni").Items.Cast(Of Object).Select(Function(r) r.ToString))
                                         Trova(Of Button)(guida, "CancelButton").PerformClick()
                                     End Sub)
            PremiTasto(Keys.F2)
        End Using

        Assert.Contains("Campo Data [Scadenza]", righe)
        Assert.Contains("Valore minimo ammesso: 01/01/1900", righe)
        Assert.Contains("Valore massimo ammesso: 31/12/2079", righe)
        Assert.Contains("[Pagina Su] - Incrementa di 1 mese la data", righe)
    End Sub

    <Fact>
    Public Sub Calendario_LaDataSceltaVaNelCampo()
        Apri(opz_TipoCampo.t_Date)
        _Campo.ShowCalendarButton = True
        Digita("15052026")
        Dim aperta As Date
        Using ConDialogo("frmCalendario", Sub(calendario)
                                              Dim mese = Trova(Of MonthCalendar)(calendario, "Calendario")
                                              aperta = mese.SelectionStart
                                              mese.SetDate(New Date(2026, 6, 3))
                                              Trova(Of Button)(calendario, "OKButton").PerformClick()
                                          End Sub)
            _Modulo.Clicca(_Campo.Controls.Find("btnCalendar", True)(0))
        End Using

        Assert.Equal(New Date(2026, 5, 15), aperta)
        Assert.Equal("03/06/2026", Casella.Text)
        Assert.Equal(New Date(2026, 6, 3), _Campo.Value)
    End Sub

    <Fact>
    Public Sub ImportoInLettere_RestituisceIlTesto()
        Assert.Equal("milleduecentotrentaquattro/50 euro", _Campo.Utility_NumToWord(1234.5, "euro", 0))
    End Sub

    <Fact>
    Public Sub Clic_SollevaUnSoloEventoClick()
        Apri(opz_TipoCampo.t_Text)
        Dim clic As Integer = 0
        AddHandler _Campo.Click, Sub(s, e) clic += 1

        _Modulo.Clicca(Casella)
        _Modulo.Clicca(_Campo)

        Assert.Equal(2, clic)
    End Sub

End Class
