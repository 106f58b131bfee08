' Terminal jobs from the command line (/nlp /dat /pra /prn /usr /usw /sdo): the program runs in a folder of
' its own, with a device table in _cytaVan.xml and the terminals as FK_Terminale_<n>.txt files.
Imports System.Diagnostics
Imports System.IO
Imports System.Linq

Public Class DeviceTests
    Implements IDisposable

    Private ReadOnly Cartelle As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each c As String In Cartelle
            Try
                Directory.Delete(c, True)
            Catch
            End Try
        Next
    End Sub

    ' Keeps this process on the X display between the program runs: Xvfb resets, dropping new
    ' clients, each time its last client leaves.
    Shared Sub New()
        Application.DoEvents()
    End Sub

    Private Const Terminale7 As String =
        "[INFO]" & vbLf & "Matricola=ABC12345678" & vbLf &
        "[UTENTI]" & vbLf & "1;0;1;Mario Rossi" & vbLf & "2;1;1;Anna Bianchi" & vbLf &
        "[ENROLL]" & vbLf & "1;0;AQIDBA==" & vbLf & "1;11;123456" & vbLf & "2;0;CQkJ" & vbLf & "2;10;4321" & vbLf &
        "[LOG]" & vbLf & "1;35;1;2026-12-14 08:00:00" & vbLf & "2;34;1;2026-12-14 08:05:00" & vbLf & "1;35;2;2026-12-15 17:00:00" & vbLf

    Private Shared Function Dispositivo(matricola As String, numero As Integer) As String
        Return String.Format("<Dispositivi><Matricola>{0}</Matricola><NumeroDispositivo>{1}</NumeroDispositivo><TipoConnessione>2</TipoConnessione>" &
                             "<taRead_OnlyNewRecords>0</taRead_OnlyNewRecords><IndirizzoIP>127.0.0.1</IndirizzoIP><Porta>5005</Porta><Ubicazione>Ingresso</Ubicazione></Dispositivi>", matricola, numero)
    End Function

    ''' <summary>Copies the built program into a new folder and writes its device table there.</summary>
    Private Function Prepara(ParamArray dispositivi() As String) As String
        Dim qui As String = Path.GetDirectoryName(New Uri(GetType(DeviceTests).Assembly.CodeBase).LocalPath)
        Dim programma As String = Path.GetFullPath(Path.Combine(qui, "..", "..", "..", "..", "001_cytaVan", "src", "bin", Path.GetFileName(Path.GetDirectoryName(qui)), "net48"))
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "cytaVan_dev_" & Guid.NewGuid.ToString("N"))
        Cartelle.Add(cartella)
        For Each f As String In Directory.GetFiles(programma, "*", SearchOption.AllDirectories)
            Dim dest As String = Path.Combine(cartella, f.Substring(programma.Length).TrimStart(Path.DirectorySeparatorChar))
            Directory.CreateDirectory(Path.GetDirectoryName(dest))
            File.Copy(f, dest)
        Next
        File.WriteAllText(Path.Combine(cartella, "_cytaVan.xml"), "<NewDataSet>" & String.Concat(dispositivi) & "</NewDataSet>")
        Return cartella
    End Function

    Private Shared Sub Esegui(cartella As String, ParamArray argomenti() As String)
        Dim exe As String = Path.Combine(cartella, "cytaVan.exe")
        Dim psi As New ProcessStartInfo With {.UseShellExecute = False, .WorkingDirectory = cartella}
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            psi.FileName = "mono"
            psi.Arguments = """" & exe & """ " & String.Join(" ", argomenti)
        Else
            psi.FileName = exe
            psi.Arguments = String.Join(" ", argomenti)
        End If
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("LANG") = "it_IT.UTF-8"
        Using p As Process = Process.Start(psi)
            Assert.True(p.WaitForExit(120000), "il programma non è terminato")
        End Using
    End Sub

    Private Shared Function Righe(cartella As String, nome As String) As String()
        Return File.ReadAllLines(Path.Combine(cartella, nome)).Where(Function(r) r.Trim <> "").ToArray
    End Function

    <Fact>
    Public Sub Pra_LeggeTutteLeTimbrate()
        Dim c As String = Prepara(Dispositivo("12345678", 7))
        File.WriteAllText(Path.Combine(c, "FK_Terminale_7.txt"), Terminale7)
        Esegui(c, "/nlp=7", "/pra", "/pet=out.csv")
        Dim r As String() = Righe(c, "out.csv")
        Assert.Equal(3, r.Length)
        Assert.StartsWith("0007,1,0000000001,Mario Rossi,14/12/2026,", r(0))
        Assert.EndsWith(",000035", r(0))
        Assert.StartsWith("0007,1,0000000002,Anna Bianchi,14/12/2026,", r(1))
    End Sub

    <Fact>
    Public Sub Prn_LeggeSoloLeNuove()
        Dim c As String = Prepara(Dispositivo("12345678", 7))
        Dim t As String = Path.Combine(c, "FK_Terminale_7.txt")
        File.WriteAllText(t, Terminale7)
        Esegui(c, "/nlp=7", "/prn", "/pet=a.csv")
        File.AppendAllText(t, "[LOG]" & vbLf & "2;34;2;2026-12-15 17:30:00" & vbLf)
        Esegui(c, "/nlp=7", "/prn", "/pet=b.csv")
        Assert.Equal(3, Righe(c, "a.csv").Length)
        Assert.StartsWith("0007,2,0000000002,Anna Bianchi,15/12/2026,", Righe(c, "b.csv").Single)
    End Sub

    <Fact>
    Public Sub Dat_FiltraLeTimbratePerData()
        Dim c As String = Prepara(Dispositivo("12345678", 7))
        File.WriteAllText(Path.Combine(c, "FK_Terminale_7.txt"), Terminale7)
        Esegui(c, "/nlp=7", "/dat=1512202615122026", "/pra", "/pet=out.csv")
        Assert.StartsWith("0007,2,0000000001,Mario Rossi,15/12/2026,", Righe(c, "out.csv").Single)
    End Sub

    ' /nlp names a terminal number; the second terminal here, number 7, sits at list index 1.
    <Fact>
    Public Sub Usr_LeggeGliUtentiDelTerminaleIndicato()
        Dim c As String = Prepara(Dispositivo("555000111", 3), Dispositivo("12345678", 7))
        File.WriteAllText(Path.Combine(c, "FK_Terminale_7.txt"), Terminale7)
        Esegui(c, "/nlp=7", "/usr", "/uet=utenti.csv")
        Assert.Equal({"000001,Mario Rossi,123456,,1,1,0", "000002,Anna Bianchi,,4321,1,1,1"}, Righe(c, "utenti.csv"))
    End Sub

    ' Each user's own fingerprint is written, besides card and PIN.
    <Fact>
    Public Sub Usw_ScriveUtentiEImprontePropri()
        Dim c As String = Prepara(Dispositivo("555000111", 3), Dispositivo("12345678", 7))
        File.WriteAllText(Path.Combine(c, "FK_Terminale_7.txt"), Terminale7)
        File.WriteAllText(Path.Combine(c, "FK_Terminale_3.txt"), "[INFO]" & vbLf & "Matricola=555000111" & vbLf)
        Esegui(c, "/nlp=7", "/usr", "/nlp=3", "/usw")
        Dim r As String() = Righe(c, "FK_Terminale_3.txt")
        For Each atteso In {"1;0;1;Mario Rossi", "2;1;1;Anna Bianchi", "1;0;AQIDBA==", "1;11;123456", "2;0;CQkJ", "2;10;4321"}
            Assert.Contains(atteso, r)
        Next
    End Sub

    <Fact>
    Public Sub Sdo_ImpostaOrologioDelTerminaleIndicato()
        Dim c As String = Prepara(Dispositivo("555000111", 3), Dispositivo("12345678", 7))
        File.WriteAllText(Path.Combine(c, "FK_Terminale_7.txt"), Terminale7)
        Esegui(c, "/nlp=7", "/sdo=20261215103000")
        Assert.Contains("DataOra=2026-12-15 10:30:00", Righe(c, "FK_Terminale_7.txt"))
    End Sub

    ' Terminal 5 answers with another serial, terminal 6 with none: neither may be read.
    <Fact>
    Public Sub Pra_NonLeggeTerminaliConMatricolaErrataOAssente()
        Dim c As String = Prepara(Dispositivo("12345678", 7), Dispositivo("99999999", 5), Dispositivo("66666666", 6))
        File.WriteAllText(Path.Combine(c, "FK_Terminale_7.txt"), Terminale7)
        File.WriteAllText(Path.Combine(c, "FK_Terminale_5.txt"), Terminale7)
        File.WriteAllText(Path.Combine(c, "FK_Terminale_6.txt"), Terminale7.Replace("Matricola=ABC12345678", ""))
        Esegui(c, "/pra", "/pet=out.csv")
        Assert.All(Righe(c, "out.csv"), Sub(r) Assert.StartsWith("0007,", r))
        Assert.Equal(3, Righe(c, "out.csv").Length)
    End Sub

End Class
