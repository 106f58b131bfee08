' Stand-in for the signing side of the web protocol of the activation server and of the cloud
' service (modWEB.RichiestaHTTP): every answer is "firma|OK|dati..." or "firma|KO|messaggio", where
' firma is the hash of everything after the first "|", computed as the program verifies it
' (HASHCODE_Create for method 0, hashCODE_CreateStandard for method 1).
Imports System.Security.Cryptography
Imports System.Text

Public Module Firma

    ''' <summary>The program's method-0 hash: MD5 over the Asc() byte of each character plus one
    ''' trailing 0 byte, written as the upper-case Hex() (no zero padding) of the first 15 bytes.</summary>
    Public Function Firma0(Valore As String) As String
        Dim buffer(Len(Valore)) As Byte
        Try
            For k As Integer = 0 To Len(Valore) - 1
                buffer(k) = Asc(Mid(Valore, k + 1, 1))
            Next
        Catch ex As Exception
        End Try
        Dim hash As Byte() = MD5.Create().ComputeHash(buffer)
        Dim testo As New StringBuilder
        For k As Integer = 0 To hash.Length - 2
            testo.Append(Hex(hash(k)))
        Next
        Return testo.ToString
    End Function

    ''' <summary>The program's method-1 hash: MD5 of the UTF-8 bytes, upper-case two-digit hex.</summary>
    Public Function Firma1(Valore As String) As String
        Dim testo As New StringBuilder
        For Each b As Byte In MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(Valore))
            testo.Append(b.ToString("X2"))
        Next
        Return testo.ToString
    End Function

    ''' <summary>Signs an answer body ("OK|..." or "KO|...") with the given method.</summary>
    Public Function Firmata(Corpo As String, Optional Metodo As Integer = 0) As String
        Return If(Metodo = 1, Firma1(Corpo), Firma0(Corpo)) & "|" & Corpo
    End Function

    Public Function Rifiuto(Messaggio As String, Optional Metodo As Integer = 0) As String
        Return Firmata("KO|" & Messaggio, Metodo)
    End Function

End Module
