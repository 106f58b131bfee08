''' <summary>
''' Keeps the in-memory user list in step with the attendance devices and shows it in a grid.
''' Utenti_Leggi clears the list and refills it from one device or from all of them. Utenti_Scrivi
''' sends the list back to the devices. _utenti_ConfiguraGriglia fills the shared label arrays and
''' sets up the columns, so it must run before _utenti_CaricaGriglia, which indexes those arrays to
''' fill each row. _utenti_Add and Utenti_TrovaCodice keep the list keyed by EnrollNumber, with a
''' linear search.
''' </summary>
Module modUtenti
#Region "Griglia gestione utenti"
    ''' <summary>
    ''' Matches the MaxCols value of 9 set in _utenti_ConfiguraGriglia.
    ''' </summary>
    Public Const Griglia_UtentiCols As Integer = 9
    Public FiltroUtente As Integer = -1
    Public FiltroCollaboratore As Integer = -1
    ''' <summary>
    ''' Labels for MachinePrivilege values 0 to 2. Only the first three slots are filled.
    ''' </summary>
    Public arrTipoUtente(3) As String
    Public arrSiNo(2) As String
#End Region
    ''' <summary>
    ''' A selezione of -1 means every configured device; any other value is an index into
    ''' Programma.Dispositivi.
    ''' </summary>
    Sub Utenti_Leggi(ByVal selezione As Object)
        _User_ClearList()
        Dim Dispositivo As ipsDevice
        Dim conta As Integer
        Try
            Dim Ip As String
            Dim esito As Long
            If selezione = -1 Then
                For conta = 0 To Programma.Dispositivi.Count - 1
                    Ip = ""
                    Dispositivo = DirectCast(Programma.Dispositivi(conta), ipsDevice)
                    Ip = FormattaIp(Dispositivo.IndirizzoIP)
                    ' Each device gets its own connect and disconnect. An exception anywhere in
                    ' the Try silently skips every device after it.
                    esito = _Device_Connect(Dispositivo.TipoConnessione, Dispositivo.NumeroDispositivo, Dispositivo.Licenza, 0, 0, 5000, Ip, Dispositivo.Porta, 0, 0, Dispositivo.Matricola)
                    If esito = 0 Then
                        If conta = 0 Then
                            ' Only the first device passes True to _User_ReadRecords; later
                            ' devices pass False.
                            _User_ReadRecords(Dispositivo.NumeroDispositivo, True, Dispositivo.Matricola)
                        Else
                            _User_ReadRecords(Dispositivo.NumeroDispositivo, False, Dispositivo.Matricola)
                        End If
                    End If
                    ' Runs after every connect attempt, whether or not it succeeded.
                    _Device_Disconnect(fnCommHandleindex)
                Next
            Else
                Dispositivo = DirectCast(Programma.Dispositivi(CInt(selezione)), ipsDevice)
                Ip = ""
                Ip = FormattaIp(Dispositivo.IndirizzoIP)
                esito = _Device_Connect(Dispositivo.TipoConnessione, Dispositivo.NumeroDispositivo, Dispositivo.Licenza, 0, 0, 5000, Ip, Dispositivo.Porta, 0, 0, Dispositivo.Matricola)
                If esito = 0 Then
                    ' conta is never assigned on this branch, so it is still 0 and True is always
                    ' passed.
                    If conta = 0 Then
                        _User_ReadRecords(Dispositivo.NumeroDispositivo, True, Dispositivo.Matricola)
                    Else
                        _User_ReadRecords(Dispositivo.NumeroDispositivo, False, Dispositivo.Matricola)
                    End If
                End If
                _Device_Disconnect(fnCommHandleindex)
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same device selection as Utenti_Leggi, but the user list is not cleared first and nothing is
    ''' read back.
    ''' </summary>
    Sub Utenti_Scrivi(ByVal selezione As Object)
        Try
            Dim Ip As String
            Dim Dispositivo As ipsDevice
            Dim conta As Integer
            Dim esito As Long
            If selezione = -1 Then
                For conta = 0 To Programma.Dispositivi.Count - 1
                    Dispositivo = DirectCast(Programma.Dispositivi(conta), ipsDevice)
                    Ip = ""
                    Ip = FormattaIp(Dispositivo.IndirizzoIP)
                    esito = _Device_Connect(Dispositivo.TipoConnessione, Dispositivo.NumeroDispositivo, Dispositivo.Licenza, 0, 0, 5000, Ip, Dispositivo.Porta, 0, 0, Dispositivo.Matricola)
                    If esito = 0 Then
                        _User_WriteRecords(Dispositivo.NumeroDispositivo)
                    End If
                    _Device_Disconnect(fnCommHandleindex)
                Next
            Else
                Dispositivo = DirectCast(Programma.Dispositivi(CInt(selezione)), ipsDevice)
                Ip = ""
                Ip = FormattaIp(Dispositivo.IndirizzoIP)
                esito = _Device_Connect(Dispositivo.TipoConnessione, Dispositivo.NumeroDispositivo, Dispositivo.Licenza, 0, 0, 5000, Ip, Dispositivo.Porta, 0, 0, Dispositivo.Matricola)
                If esito = 0 Then
                    _User_WriteRecords(Dispositivo.NumeroDispositivo)
                End If
                _Device_Disconnect(fnCommHandleindex)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Sub _utenti_ConfiguraGriglia(ByVal OggettoGriglia As GARVAREN.milaBex)
        Try
            arrSiNo(0) = "No"
            arrSiNo(1) = "Sì"
            arrTipoUtente(0) = "Utente"
            arrTipoUtente(1) = "Amministratore"
            arrTipoUtente(2) = "Super user"

            ' Nine columns: 7 and 8 are hidden, and 9 holds the user type.
            OggettoGriglia.MaxCols = 9
            OggettoGriglia.MaxRows = 0

            OggettoGriglia.ColHeader_SetText(1, "ID")
            OggettoGriglia.ColHeader_SetText(2, "Collaboratore")
            OggettoGriglia.ColHeader_SetText(3, "Badge")
            OggettoGriglia.ColHeader_SetText(4, "Password")
            OggettoGriglia.ColHeader_SetText(5, "Impronta")
            OggettoGriglia.ColHeader_SetText(6, "Abilitato")
            OggettoGriglia.ColHeader_SetText(9, "Tipo utente")
            ' MENÙ CONTESTUALE
            ' ID | OggettoGriglia.SpreadPulisci | Messaggio
            OggettoGriglia.Tag = "2" ' | ID MENU CONTESTUALE
            OggettoGriglia.colHidden(7) = True
            OggettoGriglia.colHidden(8) = True
            OggettoGriglia.colHidden(9) = False
            ' Combo items are separated by tabs. The values written later must match these labels
            ' exactly: No/Sì, or the three user types.
            OggettoGriglia.TypeComboBoxList(5, -1, 0, False) = arrSiNo(0) & vbTab & arrSiNo(1)
            OggettoGriglia.TypeComboBoxList(6, -1, 0, False) = arrSiNo(0) & vbTab & arrSiNo(1)
            OggettoGriglia.TypeComboBoxList(9, -1, 1, False) = arrTipoUtente(0) & vbTab & arrTipoUtente(1) & vbTab & arrTipoUtente(2)

            OggettoGriglia.MaxRows = 1
            OggettoGriglia.MaxRows = 0

            OggettoGriglia.ColumnWidth_Load()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Needs _utenti_ConfiguraGriglia to have filled arrSiNo and arrTipoUtente first, because rows
    ''' look up their labels there.
    ''' </summary>
    Sub _utenti_CaricaGriglia(ByVal OggettoGriglia As GARVAREN.milaBex)
        Try
            OggettoGriglia.MaxRows = 0
            ' Clearing to 0 first removes old rows. The grid then gets 10 spare empty rows beyond
            ' the user count.
            OggettoGriglia.MaxRows = utenti.Count + 10
            MenuPrincipale.sbMessaggio.Caption = "Caricamento lista utenti"
            MenuPrincipale.ProgressBar_Visible = True
            MenuPrincipale.ProgressBar_Value = 0
            MenuPrincipale.ProgressBar_Min = 0
            MenuPrincipale.ProgressBar_Max = utenti.Count
        Catch ex As Exception

        End Try
        Try
            ' The order depends on how ipsUtenti compares. If sorting fails, the grid is loaded in
            ' the current order.
            utenti.Sort()
        Catch ex As Exception

        End Try
        Dim conta As Integer = 0
        Try
            ' Grid rows are 1-based, so row N shows the Nth user after sorting.
            For Each Riga As ipsUtenti In utenti
                conta = conta + 1
                MenuPrincipale.ProgressBar_Value = conta
                Try
                    ' Pads to five digits, for example 42 becomes "00042".
                    OggettoGriglia.SetText(1, conta, Riga.EnrollNumber.ToString("00000"))
                    OggettoGriglia.SetText(2, conta, Riga.UserName)
                    OggettoGriglia.SetText(3, conta, Riga.CardID)
                    OggettoGriglia.SetText(4, conta, Riga.Password)
                    ' Nothing, an empty string or a numeric zero (for example "0") shows No. Any
                    ' other content, such as "12", shows Sì.
                    If IsNothing(Riga.Impronta) OrElse Riga.Impronta.Length = 0 Then
                        OggettoGriglia.SetText(5, conta, "No")
                    ElseIf IsNumeric(Riga.Impronta) AndAlso Riga.Impronta = 0 Then
                        OggettoGriglia.SetText(5, conta, "No")
                    Else
                        OggettoGriglia.SetText(5, conta, "Sì")
                    End If
                    ' Enabled must be 0 or 1, and MachinePrivilege 0 to 2. Any other value throws,
                    ' and the row keeps only the columns already written.
                    OggettoGriglia.SetText(6, conta, arrSiNo(Riga.Enabled))
                    OggettoGriglia.SetText(9, conta, arrTipoUtente(Riga.MachinePrivilege))
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        Try
            ' The statistic comes from the grid's row count, not from utenti.Count.
            Programma.ipsStat.NumeroUtenti = OggettoGriglia.DataRowCnt
            GaugeUtenti_Aggiorna()
        Catch ex As Exception

        End Try
        MenuPrincipale.sbMessaggio.Caption = ""
        ' Lets the interface repaint the cleared status text before the progress bar is hidden.
        Application.DoEvents()
        MenuPrincipale.ProgressBar_Visible = False
    End Sub

    Sub _Utenti_CaricaElenco(ByVal OggettoGriglia As GARVAREN.milaBex)
        _utenti_CaricaGriglia(OggettoGriglia)
    End Sub
    ''' <summary>
    ''' Returns True when a user with the same EnrollNumber already existed. In that case the list
    ''' grows only if the user is new, and the entry is replaced only when aggiornaValore is True.
    ''' False means the user was appended.
    ''' </summary>
    Function _utenti_Add(ByVal utente As base.ipsUtenti, Optional ByVal aggiornaValore As Boolean = False) As Boolean
        Dim conta As Long = 0
        Dim esiste As Boolean = False
        Try
            For conta = 0 To utenti.Count - 1
                If utenti(CInt(conta)).EnrollNumber = utente.EnrollNumber Then
                    esiste = True
                    Exit For
                End If
            Next
            If esiste Then
                If aggiornaValore Then
                    utenti(CInt(conta)) = utente
                End If
            Else
                utenti.Add(utente)
            End If
        Catch ex As Exception

        End Try
        Return esiste
    End Function
    ''' <summary>
    ''' Returns the list position of the first user whose EnrollNumber equals tCodice, or -1 if
    ''' there is none or the search fails. For example, if the user with code 7 is the third entry,
    ''' it returns 2.
    ''' </summary>
    Public Function Utenti_TrovaCodice(ByVal tCodice As Long) As Long
        Dim Codice As Long = -1
        Try
            For conta As Long = 0 To utenti.Count - 1
                If utenti(CInt(conta)).EnrollNumber = tCodice Then
                    Codice = conta
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Return Codice
    End Function
End Module
