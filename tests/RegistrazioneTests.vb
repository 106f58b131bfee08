' The registration dialog (Registrazione) in front of the licence server stand-in (stubs/server, always
' refuses), as a new user meets it at a first start with /ldb: the dialog is created and its buttons
' pressed; Esci is pressed in the started program itself, through the X server.
Imports System.IO
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Threading
Imports cytaVan

''' <summary>Starts the built stand-in server (mono server.exe --dati cartella) and waits for its
''' licence port; stops it at the end.</summary>
Public Class ServerAvviato
    Implements IDisposable

    Public Shared ReadOnly Bin As String = Path.GetDirectoryName(New Uri(GetType(ServerAvviato).Assembly.CodeBase).LocalPath)
    Private ReadOnly _Dati As String = Path.Combine(Path.GetTempPath(), "cytaVan_srv_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _Server As Process

    Public Sub New()
        Dim exe As String = Path.GetFullPath(Path.Combine(Bin, "..", "..", "..", "..", "stubs", "server", "bin", Path.GetFileName(Path.GetDirectoryName(Bin)), "net48", "server.exe"))
        _Server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" --dati ""{1}""", exe, _Dati)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        For i As Integer = 1 To 300
            Try
                Using c As New TcpClient("127.0.0.1", 50518)
                    Exit For
                End Using
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _Server.HasExited Then _Server.Kill()
        _Server.WaitForExit(5000)
        Try
            Directory.Delete(_Dati, True)
        Catch
        End Try
    End Sub
End Class

Public Class RegistrazioneTests
    Implements IClassFixture(Of ServerAvviato), IDisposable

    Private ReadOnly _Dialogo As Registrazione
    Private ReadOnly _Messaggi As New List(Of String)
    Private WithEvents _Orologio As New System.Windows.Forms.Timer With {.Interval = 100}

    Public Sub New()
        ' As Main does with /ldb before it shows the dialog.
        _URI = "http://localhost:50518/api/ak"
        RegistrazioneAzienda.listaDispositivi = New List(Of ipsDevice)
        SerialeValido = False
        LogInRiuscito = False
        _Dialogo = New Registrazione()
        _Dialogo.Show()
        Application.DoEvents()
        _Orologio.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Orologio.Dispose()
        _Dialogo.Dispose()
        File.Delete(Path.Combine(Application.StartupPath, "_cytaVanR.xml"))
    End Sub

    ''' <summary>Reads and closes each message box (Mono's MessageBoxForm) the dialog opens.</summary>
    Private Sub ChiudiMessaggi(sender As Object, e As EventArgs) Handles _Orologio.Tick
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(m) m.GetType.Name = "MessageBoxForm").ToList
            _Messaggi.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
            f.Close()
        Next
    End Sub

    ''' <summary>Types into a field and moves to the company name, as the user leaves the field.</summary>
    Private Sub Digita(Campo As GARVAREN.draleZo, Testo As String)
        Dim casella As Control = Campo.Controls("txtTesto")
        casella.Focus()
        Application.DoEvents()
        casella.Text = Testo
        _Dialogo.Azienda.Controls("txtTesto").Focus()
        Application.DoEvents()
    End Sub

    Private Sub AssertRifiutato(Messaggio As String)
        Assert.True(_Messaggi.Single.StartsWith(Messaggio), _Messaggi.Single)
        Assert.Contains("rifiutata", _Messaggi.Single)
        Assert.True(_Dialogo.Visible)
        Assert.False(SerialeValido)
        Assert.False(_Dialogo.OK.Enabled)
    End Sub

    <Fact>
    Public Sub Attiva_NuovaRegistrazioneRifiutata()
        _Dialogo.Azienda.Text = "Esempio s.r.l."
        _Dialogo.Azienda_Email.Text = "mario@esempio.it"
        _Dialogo.deviceMatricola.Text = "12345678"
        _Dialogo.btnAttiva.PerformClick()
        AssertRifiutato("Errore nella registrazione dell'account")
        Assert.True(_Dialogo.Cancel.Enabled)
    End Sub

    <Fact>
    Public Sub Accedi_AccessoRifiutato()
        _Dialogo.LogInForm.SelectedTabPageIndex = 1
        _Dialogo.textNomeUtente.Text = "mario@esempio.it"
        _Dialogo.textPassword.Text = "segreta"
        _Dialogo.btnAccedi.PerformClick()
        AssertRifiutato("Errore nel tentativo di effettuare l'accesso.")
        Assert.False(LogInRiuscito)
        Assert.True(_Dialogo.btnAccedi.Visible)
    End Sub

    <Fact>
    Public Sub AcquistoTipo_NomeRivenditoreSoloPerRivenditore()
        _Dialogo.Acquisto_Tipo.SelectedIndex = 2
        Assert.True(_Dialogo.panelNomeRivenditore.Visible)
        _Dialogo.Acquisto_Tipo.SelectedIndex = 3
        Assert.False(_Dialogo.panelNomeRivenditore.Visible)
    End Sub

    ' 12345678903 has a right check digit (modFunzioni's own example); 12345678901 a wrong one.
    <Fact>
    Public Sub PartitaIVA_CifraDiControlloErrataCancellaIlCampo()
        Digita(_Dialogo.Azienda_PIVA, "12345678903")
        Assert.Equal("12345678903", _Dialogo.Azienda_PIVA.Text)
        Digita(_Dialogo.Azienda_PIVA, "12345678901")
        Assert.Equal({"Partita IVA Errata."}, _Messaggi)
        Assert.Equal("", _Dialogo.Azienda_PIVA.Text)
    End Sub

    <Fact>
    Public Sub Email_SenzaChiocciolaCancellaIlCampo()
        Digita(_Dialogo.Azienda_Email, "mario@esempio.it")
        Assert.Equal("mario@esempio.it", _Dialogo.Azienda_Email.Text)
        Digita(_Dialogo.Azienda_Email, "mario.esempio.it")
        Assert.Equal("", _Dialogo.Azienda_Email.Text)
    End Sub

    <Fact>
    Public Sub Password_ConfermaDiversaVieneCancellata()
        Digita(_Dialogo.Azienda_Password, "segreta")
        Digita(_Dialogo.Azienda_PasswordConferma, "segreto")
        Assert.Equal({"Attenzione!" & vbNewLine & "Le password non corrispondono."}, _Messaggi)
        Assert.Equal("", _Dialogo.Azienda_PasswordConferma.Text)
        Assert.Equal("segreta", _Dialogo.Azienda_Password.Text)
    End Sub

End Class

''' <summary>The started program, alone on the display with its own windows (no dialog of this process).</summary>
Public Class RegistrazioneAvvioTests
    Implements IClassFixture(Of ServerAvviato)

    ' Keeps this process on the X display: Xvfb resets each time its last client leaves.
    Shared Sub New()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The started program with /ldb shows the dialog at start (no registration in its folder); Esci,
    ''' pressed as the user presses it, ends Main's loop and the program.
    ''' </summary>
    <Fact>
    Public Sub Esci_TerminaIlProgramma()
        Dim programma As String = Path.GetFullPath(Path.Combine(ServerAvviato.Bin, "..", "..", "..", "..", "001_cytaVan", "src", "bin", Path.GetFileName(Path.GetDirectoryName(ServerAvviato.Bin)), "net48"))
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "cytaVan_reg_" & Guid.NewGuid.ToString("N"))
        For Each f As String In Directory.GetFiles(programma)
            Directory.CreateDirectory(cartella)
            File.Copy(f, Path.Combine(cartella, Path.GetFileName(f)))
        Next
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" /ldb", Path.Combine(cartella, "cytaVan.exe"))) With {.UseShellExecute = False, .WorkingDirectory = cartella}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Try
            Using p As Process = Process.Start(psi)
                Try
                    Assert.True(X11.Premi("&Esci", 90), "la registrazione non si apre")
                    Assert.True(p.WaitForExit(60000), "il programma non termina")
                Finally
                    If Not p.HasExited Then p.Kill()
                End Try
            End Using
        Finally
            Directory.Delete(cartella, True)
        End Try
    End Sub

    ''' <summary>Finds a window of the X display by its name (Mono names each control's window with its
    ''' text) and clicks it as the mouse does: press and release of button 1 on its client window.</summary>
    Private NotInheritable Class X11
        <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(nome As IntPtr) As IntPtr
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(d As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XDefaultRootWindow(d As IntPtr) As IntPtr
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XQueryTree(d As IntPtr, w As IntPtr, ByRef radice As IntPtr, ByRef padre As IntPtr, ByRef figli As IntPtr, ByRef n As Integer) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XFetchName(d As IntPtr, w As IntPtr, ByRef nome As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XFree(p As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XSendEvent(d As IntPtr, w As IntPtr, propaga As Integer, maschera As IntPtr, evento As IntPtr) As Integer
        End Function
        <DllImport("libX11.so.6")> Private Shared Function XFlush(d As IntPtr) As Integer
        End Function

        Private Shared Function Figli(d As IntPtr, w As IntPtr) As List(Of IntPtr)
            Dim r, p, f As IntPtr, n As Integer
            Dim elenco As New List(Of IntPtr)
            If XQueryTree(d, w, r, p, f, n) <> 0 AndAlso f <> IntPtr.Zero Then
                For i As Integer = 0 To n - 1
                    elenco.Add(Marshal.ReadIntPtr(f, i * IntPtr.Size))
                Next
                XFree(f)
            End If
            Return elenco
        End Function

        Private Shared Function Cerca(d As IntPtr, w As IntPtr, nome As String) As IntPtr
            Dim testo As IntPtr
            If XFetchName(d, w, testo) <> 0 AndAlso testo <> IntPtr.Zero Then
                Dim trovato As Boolean = Marshal.PtrToStringAnsi(testo) = nome
                XFree(testo)
                If trovato Then Return w
            End If
            For Each f In Figli(d, w)
                Dim t As IntPtr = Cerca(d, f, nome)
                If t <> IntPtr.Zero Then Return t
            Next
            Return IntPtr.Zero
        End Function

        Public Shared Function Premi(nome As String, secondi As Integer) As Boolean
            Dim d As IntPtr = XOpenDisplay(IntPtr.Zero)
            Try
                Dim w As IntPtr = IntPtr.Zero
                Dim limite As Date = Now.AddSeconds(secondi)
                Do While w = IntPtr.Zero AndAlso Now < limite
                    Thread.Sleep(500)
                    w = Cerca(d, XDefaultRootWindow(d), nome)
                Loop
                If w = IntPtr.Zero Then Return False
                Thread.Sleep(1000)
                Dim client As IntPtr = Figli(d, w).DefaultIfEmpty(w).First
                Dim evento As IntPtr = Marshal.AllocHGlobal(192)
                For Each tipo In {4, 5} ' ButtonPress, ButtonRelease (XButtonEvent, 64 bit)
                    For i As Integer = 0 To 191 Step 8
                        Marshal.WriteInt64(evento, i, 0)
                    Next
                    Marshal.WriteInt32(evento, 0, tipo)
                    Marshal.WriteIntPtr(evento, 24, d)
                    Marshal.WriteIntPtr(evento, 32, client)
                    Marshal.WriteInt32(evento, 64, 5) ' x
                    Marshal.WriteInt32(evento, 68, 5) ' y
                    Marshal.WriteInt32(evento, 80, If(tipo = 5, &H100, 0)) ' state: Button1Mask on release
                    Marshal.WriteInt32(evento, 84, 1) ' button
                    Marshal.WriteInt32(evento, 88, 1) ' same_screen
                    XSendEvent(d, client, 0, New IntPtr(If(tipo = 4, 4, 8)), evento)
                    XFlush(d)
                Next
                Marshal.FreeHGlobal(evento)
                Return True
            Finally
                XCloseDisplay(d)
            End Try
        End Function
    End Class

End Class
