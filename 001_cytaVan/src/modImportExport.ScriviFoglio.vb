' Writes one of three in-memory lists to a new Excel workbook through OLE DB: punches, the punch
' summary or the user list, chosen by the name of the spread grid passed in. _Excel_ScriviFoglio
' deletes any existing file and opens the module-level ExcelConnection through
' _Excel_ApriConnessione. It then creates a sheet with CREATE TABLE, reads that empty sheet back
' into a DataSet to get its columns, adds rows in memory and pushes them with a data adapter's
' Update. When opz_XMLFoglioOperatore is 1, punches and summary rows are split into one table per
' user, located with Utente_TrovaIndex, and each table becomes its own sheet. Failures come back
' in the Errore, Esito and Messaggio fields of the returned RispostaFunzioni instead of being
' thrown.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.IO
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native

Imports GARVAREN.oblaVex

Partial Module modImportExport


  Private Function _Excel_ScriviFoglio(ByVal OggettoGriglia As GARVAREN.milaBex, ByVal NomeFile As String) As RispostaFunzioni

    ' Starts out as success, and each later stage runs only while Errore is still False.
    Dim Risposta As New RispostaFunzioni
    Risposta.Errore = False
    Risposta.Esito = True
    Risposta.Messaggio = ""

    Dim Riga As Long = 0


    Dim TempDs As New DataSet
    Dim TempCmd As String = ""

    Dim Estensione As String = Path.GetExtension(NomeFile)
    Dim Conn_Excel As String = ""

    If Estensione.ToLower.Trim = ".xls" Then
      Conn_Excel = ";Extended Properties='Excel 8.0'"
    Else
      Conn_Excel = ";Extended Properties='Excel 8.0'"
    End If

    Risposta.ValoreT01 = NomeFile


    ' Deleting the file first means the connection opened below starts from a new workbook instead
    ' of adding sheets to an old one.
    If System.IO.File.Exists(NomeFile) Then System.IO.File.Delete(NomeFile)


    ' The commands below run on the module-level ExcelConnection, and only Errore from this call
    ' decides whether they run.
    Risposta = _Excel_ApriConnessione(NomeFile, Conn_Excel)

    If Not Risposta.Errore Then

      ' *** Prima di tutto  costruiamo i fogli all'interno del file di Excel
      Select Case CType(OggettoGriglia, FpSpread).Name.ToLower
        Case "Presenze".ToLower
          ' Column order matters: the Presenze rows are filled by position 0 to 7 below, so these
          ' eight columns must keep this order.
          TempCmd = "CREATE TABLE [" & CType(OggettoGriglia, FpSpread).Name & "] ([Numero] int,[Dispositivo] int, [DataRilevata] datetime,[Ora] char(10), [CardID] float,[Nome_e_Cognome] char(255),[Tipo_Rilevazione] int,[Ingresso_Uscita] int);"
        Case "RiepilogoPresenze".ToLower
          ' The summary rows are also filled by position, 0 to 4, matching this column order.
          TempCmd = "CREATE TABLE [" & CType(OggettoGriglia, FpSpread).Name & "] ([DataRilevata] datetime, [CardID] float,[Nome_e_Cognome] char(255),[Ore_100] float,[Ore_60] float);"
        Case "Collaboratori".ToLower
          TempCmd = "CREATE TABLE [" & CType(OggettoGriglia, FpSpread).Name & "] ([Numero] int,[Nome_e_Cognome] char(255),[CardID] float,[pWD] float,[Impronta] int,[Abilitato] int,[Tipo_Utente] int);"
      End Select

      Try
        ' For a grid name outside the three cases TempCmd is still empty, so executing it throws
        ' and the catch sets Errore.
        Dim ExcelCmd As New OleDbCommand(TempCmd, ExcelConnection)
        ExcelCmd.ExecuteNonQuery()
        Risposta.Errore = False
        Risposta.Esito = True
        Risposta.Messaggio = ""
      Catch ex As Exception
        Risposta.Errore = True
        Risposta.Esito = False
        Risposta.Messaggio = ex.Message
      End Try
    End If
    ' * Inseriamo i record
    If Not Risposta.Errore Then
      Try
        ' Reading back the empty sheet gives TempDs a table with the sheet's columns, and the
        ' command builder uses this SELECT to derive the INSERT used at the end.
        Dim ExcelTemp As New OleDbDataAdapter("SELECT * FROM [" & CType(OggettoGriglia, FpSpread).Name & "]", ExcelConnection)
        Dim ObjCmdBldr As OleDbCommandBuilder
        Try
          ExcelTemp.SelectCommand.CommandType = CommandType.Text
          ObjCmdBldr = New OleDbCommandBuilder(ExcelTemp)
          TempDs.Clear()
          ExcelTemp.Fill(TempDs, CType(OggettoGriglia, FpSpread).Name)
        Catch ex As Exception
          Risposta.Errore = True
          Risposta.Esito = False
          Risposta.Messaggio = ex.Message
        End Try

        ' Holds the index of the row just added, so its columns can be filled.
        Dim TPwd As Long = 0
        If Not Risposta.Errore Then
          Select Case CType(OggettoGriglia, FpSpread).Name.ToLower
            Case "Presenze".ToLower
              ' When this option is 1, punches go on one sheet per employee, plus one shared
              ' sheet for punches whose card matches no one.
              If Dichiarazioni.Programma.Opzioni.opz_XMLFoglioOperatore = 1 Then
                ' Presentazione dell'attendant organizzata a fogli


                ' ** Separo la tabella da prendere come modello per le altre
                Dim TModello As DataTable = TempDs.Tables.Item(0)
                ' The schema table is detached, so only the per-user tables and at most one table
                ' for unknown cards are written; the grid-named sheet created above stays empty.
                TempDs.Tables.Clear()


                Try
                  ' Tables are added in the same order as utenti, so table index i belongs to
                  ' utenti(i), which is the index Utente_TrovaIndex returns.
                  For Each User As ipsUtenti In utenti
                    Dim TTemp As DataTable = TModello.Clone()
                    ' A user with EnrollNumber 12 and UserName "Desk" gives the name "(12) Desk",
                    ' while an empty UserName gives "(12)" after Trim.
                    TTemp.TableName = String.Format("({0}) {1}", User.EnrollNumber, User.UserName).Trim
                    TempDs.Tables.Add(TTemp)
                  Next
                Catch ex As Exception

                End Try


                Try
                  Dim LastPwd As Integer = -1
                  Dim LastTable As Integer = 0
                  Dim UnTable As Integer = -1

                  For Riga = 0 To timbrate.Count - 1
                    ' Hidden punches are skipped only in interactive runs; when CommandLine is
                    ' True every punch is exported.
                    If Not CommandLine And timbrate(Riga).Nascosta Then
                      ' Questo record è nascosto
                    Else
                      ' The lookup runs only when the card differs from the previous punch, so a
                      ' run of punches with the same card reuses LastTable.
                      If LastPwd <> timbrate(Riga).CardID Then
                        LastTable = Utente_TrovaIndex(timbrate(Riga).CardID)
                      End If
                      LastPwd = timbrate(Riga).CardID
                      ' Abbiamo trovato una linea di timbratura di un utente che non è presente nel file anagrafico
                      If LastTable < 0 Then
                        If UnTable < 0 Then
                          ' The table for unknown cards is created on first need and takes the
                          ' index after all user tables; with 5 users it gets index 5 and is
                          ' reused for every later unmatched card.
                          UnTable = TempDs.Tables.Count

                          Dim NewTable As DataTable = TModello.Clone()
                          NewTable.TableName = "Utenti non anagrafati"
                          TempDs.Tables.Add(NewTable)
                        End If
                        LastTable = UnTable
                      End If

                      TempDs.Tables.Item(LastTable).Rows.Add()
                      TPwd = TempDs.Tables.Item(LastTable).Rows.Count - 1

                      ' Numero is the punch's position in timbrate, not in this sheet; position 7
                      ' is written as "000007", and split or skipped punches leave gaps in the
                      ' numbering.
                      TempDs.Tables.Item(LastTable).Rows(TPwd)(0) = Riga.ToString("000000")
                      TempDs.Tables.Item(LastTable).Rows(TPwd)(1) = timbrate(Riga).Dispositivo.ToString("0000")
                      TempDs.Tables.Item(LastTable).Rows(TPwd)(2) = timbrate(Riga).Data.ToString("dd/MM/yyyy")
                      TempDs.Tables.Item(LastTable).Rows(TPwd)(3) = timbrate(Riga).ora.ToString("HH:mm:ss")
                      TempDs.Tables.Item(LastTable).Rows(TPwd)(4) = timbrate(Riga).CardID.ToString("0000")
                      TempDs.Tables.Item(LastTable).Rows(TPwd)(5) = timbrate(Riga).Nome
                      TempDs.Tables.Item(LastTable).Rows(TPwd)(6) = timbrate(Riga).Verifica.ToString("0")
                      TempDs.Tables.Item(LastTable).Rows(TPwd)(7) = timbrate(Riga).InOut.ToString("0")
                    End If
                  Next
                Catch ex As Exception

                End Try
              Else
                ' Presentazione dell'attendant organizzata con un solo foglio

                Try
                  For Riga = 0 To timbrate.Count - 1
                    If Not CommandLine And timbrate(Riga).Nascosta Then
                      ' Questo record è nascosto
                    Else
                      ' Every visible punch goes to the single grid-named table read back from the
                      ' sheet.
                      TempDs.Tables.Item(0).Rows.Add()
                      TPwd = TempDs.Tables.Item(0).Rows.Count - 1

                      TempDs.Tables.Item(0).Rows(TPwd)(0) = Riga.ToString("000000")
                      TempDs.Tables.Item(0).Rows(TPwd)(1) = timbrate(Riga).Dispositivo.ToString("0000")
                      TempDs.Tables.Item(0).Rows(TPwd)(2) = timbrate(Riga).Data.ToString("dd/MM/yyyy")
                      TempDs.Tables.Item(0).Rows(TPwd)(3) = timbrate(Riga).ora.ToString("HH:mm:ss")
                      TempDs.Tables.Item(0).Rows(TPwd)(4) = timbrate(Riga).CardID.ToString("0000")
                      TempDs.Tables.Item(0).Rows(TPwd)(5) = timbrate(Riga).Nome
                      TempDs.Tables.Item(0).Rows(TPwd)(6) = timbrate(Riga).Verifica.ToString("0")
                      TempDs.Tables.Item(0).Rows(TPwd)(7) = timbrate(Riga).InOut.ToString("0")
                    End If
                  Next
                Catch ex As Exception

                End Try
              End If
            Case "RiepilogoPresenze".ToLower
              If Dichiarazioni.Programma.Opzioni.opz_XMLFoglioOperatore = 1 Then
                ' Presentazione dell'attendant organizzata a fogli

                Dim TModello As DataTable = TempDs.Tables.Item(0)
                ' Same split as for punches, except that summary rows carry no hidden flag.
                TempDs.Tables.Clear()

                ' As in the punch export, there is a table for every user, enabled or not.
                For Each User As ipsUtenti In utenti
                  Dim TTemp As DataTable = TModello.Clone()
                  TTemp.TableName = String.Format("({0}) {1}", User.EnrollNumber, User.UserName).Trim
                  TempDs.Tables.Add(TTemp)
                Next

                Dim LastPwd As Integer = -1
                Dim LastTable As Integer = 0
                Dim UnTable As Integer = -1

                ' Scansiono tutte le righe del resoconto; come nel foglio unico, nessuna è nascosta
                For Riga = 0 To Riepilogo.Count - 1
                  If LastPwd <> Riepilogo.Item(Riga).CardID Then
                    LastTable = Utente_TrovaIndex(Riepilogo.Item(Riga).CardID)
                  End If

                  LastPwd = Riepilogo.Item(Riga).CardID

                  If LastTable < 0 Then
                    If UnTable < 0 Then
                      UnTable = TempDs.Tables.Count

                      Dim NewTable As DataTable = TModello.Clone()
                      NewTable.TableName = "Utenti non anagrafati"
                      TempDs.Tables.Add(NewTable)
                    End If
                    LastTable = UnTable
                  End If

                  TempDs.Tables(LastTable).Rows.Add()
                  TPwd = TempDs.Tables(LastTable).Rows.Count - 1
                  TempDs.Tables(LastTable).Rows(TPwd)(0) = Riepilogo.Item(Riga).Data.ToString("dd/MM/yyyy")
                  TempDs.Tables(LastTable).Rows(TPwd)(1) = Riepilogo.Item(Riga).CardID.ToString("0000")
                  TempDs.Tables(LastTable).Rows(TPwd)(2) = Riepilogo.Item(Riga).Nome
                  ' The hour totals are stored as they are, without text formatting.
                  TempDs.Tables(LastTable).Rows(TPwd)(3) = Riepilogo.Item(Riga).Ore100
                  TempDs.Tables(LastTable).Rows(TPwd)(4) = Riepilogo.Item(Riga).Ore60
                Next

              Else
                ' Presentazione dell'attendant organizzata con un solo foglio
                For Riga = 0 To Riepilogo.Count - 1
                  ' All summary rows go to the single grid-named table.
                  TempDs.Tables(0).Rows.Add()
                  TPwd = TempDs.Tables(0).Rows.Count - 1
                  TempDs.Tables(0).Rows(TPwd)(0) = Riepilogo.Item(Riga).Data.ToString("dd/MM/yyyy")
                  TempDs.Tables(0).Rows(TPwd)(1) = Riepilogo.Item(Riga).CardID.ToString("0000")
                  TempDs.Tables(0).Rows(TPwd)(2) = Riepilogo.Item(Riga).Nome
                  TempDs.Tables(0).Rows(TPwd)(3) = Riepilogo.Item(Riga).Ore100
                  TempDs.Tables(0).Rows(TPwd)(4) = Riepilogo.Item(Riga).Ore60
                Next
              End If
            Case "Collaboratori".ToLower
              ' One row per user, always on the single sheet, whatever opz_XMLFoglioOperatore
              ' holds.
              For Riga = 0 To utenti.Count - 1
                TempDs.Tables(0).Rows.Add()
                TPwd = TempDs.Tables(0).Rows.Count - 1

                TempDs.Tables(0).Rows(TPwd).Item("Numero") = utenti(Riga).EnrollNumber
                TempDs.Tables(0).Rows(TPwd).Item("Nome_e_Cognome") = utenti.Item(Riga).UserName
                ' Val keeps only the leading numeric part of its input, so "0042" becomes 42 and
                ' text with no leading digits becomes 0.
                TempDs.Tables(0).Rows(TPwd).Item("CardID") = Val(utenti.Item(Riga).CardID)
                ' "PWD" finds the pWD column because DataTable column lookup falls back to a
                ' case-insensitive match.
                TempDs.Tables(0).Rows(TPwd).Item("PWD") = Val(utenti.Item(Riga).Password)
                TempDs.Tables(0).Rows(TPwd).Item("Impronta") = Val(utenti(Riga).Impronta)
                TempDs.Tables(0).Rows(TPwd).Item("Abilitato") = Val(utenti.Item(Riga).Enabled)
                TempDs.Tables(0).Rows(TPwd).Item("Tipo_Utente") = Val(utenti.Item(Riga).MachinePrivilege)
              Next
          End Select
        End If

        Try
          ' Every row was added in memory, so Update sends each one as an INSERT. Each table is
          ' written to the sheet of its name.
          ExcelTemp.InsertCommand = ObjCmdBldr.GetInsertCommand

          For Each Tabella As DataTable In TempDs.Tables
            ' The grid-named table reuses the adapter and INSERT built above; any other table
            ' needs its own sheet and adapter.
            Dim ExcelFoglio As OleDbDataAdapter = ExcelTemp
            If Tabella.TableName <> CType(OggettoGriglia, FpSpread).Name Then
              ' A per-operator table gets its own sheet, created as the grid's sheet was.
              Call New OleDbCommand(TempCmd.Replace("[" & CType(OggettoGriglia, FpSpread).Name & "]", "[" & Tabella.TableName & "]"), ExcelConnection).ExecuteNonQuery()
              ExcelFoglio = New OleDbDataAdapter("SELECT * FROM [" & Tabella.TableName & "]", ExcelConnection)
              ExcelFoglio.InsertCommand = New OleDbCommandBuilder(ExcelFoglio).GetInsertCommand
            End If
            ' Every row is in the Added state, so Update issues one INSERT per row.
            ExcelFoglio.Update(Tabella)
          Next
          ' These objects are disposed only when every sheet was written without an exception.
          ExcelTemp.Dispose()
          TempDs.Dispose()
          ObjCmdBldr.Dispose()
        Catch ex As Exception
          Risposta.Errore = True
          Risposta.Esito = False
          Risposta.Messaggio = ex.Message
        End Try
      Catch ex As Exception
        Risposta.Errore = True
        Risposta.Esito = False
        Risposta.Messaggio = ex.Message
      End Try
      ' Reached only when the connection opened and the sheet was created; after a successful
      ' close Esito is True, so Errore and Messaggio carry the outcome of the export.
      Try
        ExcelConnection.Close()
        Risposta.Esito = True
      Catch ex As Exception
        Risposta.Errore = True
        Risposta.Esito = False
        Risposta.Messaggio = ex.Message
      End Try
    End If
    Return Risposta
  End Function

  ''' <summary>
  ''' Trova l'utente nella tabella degli utenti
  ''' </summary>
  Public Function Utente_TrovaIndex(ByVal targetID As String) As Integer
    ' Scans utenti in order and returns the index of the first user whose EnrollNumber equals
    ' targetID, or -1 when nothing matches or the scan throws; the per-user export uses this index
    ' as its table index.
    Dim RiTornata As Integer = -1
    Try
      For Riga = 0 To utenti.Count - 1
        If utenti.Item(Riga).EnrollNumber = targetID Then
          RiTornata = Riga
          ' Stopping at the first match means that duplicate enroll numbers always resolve to the
          ' earliest user.
          Exit For
        End If
      Next
    Catch ex As Exception
      RiTornata = -1
    End Try
    Return RiTornata
  End Function

End Module
