Imports System.Management
Imports System.Text
Imports System.Windows.Forms
Imports cytaVan.modUtenti
Module modR0701
    Public fnCommHandleIndex As Integer
    Public Const cnsPV_Min As Integer = 0

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Genera il record standard da memorizzare con i dati delle letture delle impronte
    ''' </summary>
    ''' <returns>Ritorna una singola stringa composta dalla concatenazione dei 5 parametri di uscita. Ogni parametro è separato da un tab e ha capo a fine stringa</returns>
    ''' -----------------------------------------------------------------------------
    Public Function _funcMakeGeneralLogFileData(ByVal anCount As Long, ByVal aSEnrollNumber As Long, ByVal aVerifyMode As Long, ByVal aInOutMode As Long, ByVal adwDate As DateTime) As String
        Dim tempPrefix As String
        Dim tempResult As String
        Dim tempResultOneLine As String = ""

        Try
            tempPrefix = CStr(anCount) + vbTab + CStr(aSEnrollNumber) + vbTab + CStr(aVerifyMode) + vbTab + CStr(aInOutMode) + vbTab
            tempResult = Trim(Str(Year(adwDate))) + "/" + Format(Month(adwDate), "0#") + "/" + Format(DateAndTime.Day(adwDate), "0#") + " " + Format(Hour(adwDate), "0#") + ":" + Format(Minute(adwDate), "0#") + ":" + Format(Second(adwDate), "0#")
            tempResultOneLine = tempPrefix + tempResult + vbCrLf
        Catch ex As Exception
            tempResultOneLine = vbCrLf
        End Try

        Return tempResultOneLine

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Conversione da ByteArray a Struttura
    ''' </summary>
    ''' <param name="aByteArray">array di bytes da convertire</param>
    ''' <param name="aType">typeof variabile da convertire in bytearray</param>
    ''' <returns>la struttura</returns>
    ''' -----------------------------------------------------------------------------
    Public Function _ConvertByteArrayToStructure(ByVal aByteArray() As Byte, ByVal aType As Type) As Object
        Dim tmpStruct = Nothing
        Try
            Dim mSize As Integer = System.Runtime.InteropServices.Marshal.SizeOf(aType)
            If aByteArray.Length < mSize Then
                Return Nothing
            End If
            Dim lStructurePointer As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(mSize)
            System.Runtime.InteropServices.Marshal.Copy(aByteArray, 0, lStructurePointer, mSize)
            Dim lReturnValue As Object
            lReturnValue = System.Runtime.InteropServices.Marshal.PtrToStructure(lStructurePointer, aType)
            System.Runtime.InteropServices.Marshal.FreeHGlobal(lStructurePointer)
            tmpStruct = lReturnValue
        Catch ex As Exception
            tmpStruct = Nothing
        End Try
        Return tmpStruct
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Conversione da Struttura ad arrayBytes
    ''' </summary>
    ''' <param name="aStruct">struttura da convertire in arraybytes</param>
    ''' <param name="aByteArray">arrybytes dove inserire i dati convertiti</param>
    ''' -----------------------------------------------------------------------------
    Public Sub ConvertStructureToByteArray(ByVal aStruct As Object, ByRef aByteArray() As Byte)
        Try
            Dim lStructurePointer As IntPtr = System.IntPtr.Zero
            Dim mSize As Integer = System.Runtime.InteropServices.Marshal.SizeOf(aStruct)
            If aByteArray.Length < mSize Then
                Return
            End If
            lStructurePointer = System.Runtime.InteropServices.Marshal.AllocHGlobal(mSize)
            System.Runtime.InteropServices.Marshal.StructureToPtr(aStruct, lStructurePointer, False)
            System.Runtime.InteropServices.Marshal.Copy(lStructurePointer, aByteArray, 0, mSize)
            System.Runtime.InteropServices.Marshal.FreeHGlobal(lStructurePointer)
        Catch ex As Exception

        End Try
    End Sub


    Public Sub _Device_Disconnect(ByVal tnCommHandleIndex As Integer)
        If DeviceAttivo Then
            Try
                logVisualizza("Disconnessione dispositivo...")
                FK_DisConnect(tnCommHandleIndex)
                logVisualizza("Disconnessione riuscita")
            Catch ex As Exception
                logVisualizza(String.Format("Errore disconnessione ({0})", ex.Message))
            End Try
        End If
    End Sub

    Public Function _Device_Connect(ByVal DeviceType As Byte, ByVal vnMachineNumber As Integer, ByVal vnLicense As Long, ByVal vnCommPort As Integer, ByVal vnCommBaudrate As Integer, ByVal vnTimeOut As Long, ByVal vpszIPAddress As String, ByVal vpszNetPort As Integer, ByVal vpszNetPassword As Integer, ByVal vnProtocolType As Long, ByVal serialNumber As String) As Long
        Dim tempSerialNumberOk As Boolean = False
        Try

            logVisualizza(String.Format("Connessione dispositivo {0}...", vnMachineNumber.ToString("0000")))

            Select Case DeviceType
                Case 0 'USB
                    '.......modificaz.del16102007
                    fnCommHandleIndex = FK_ConnectUSB(vnMachineNumber, vnLicense)
                Case 1 'Comm
                    Dim vpszLogicalAddress As String = ""
                    Dim vnComKey As Long = 0

                    '.......modificaz.del16102007
                    fnCommHandleIndex = FK_ConnectComm(vnMachineNumber, vnCommPort, vnCommBaudrate, vpszLogicalAddress, vnComKey, vnLicense, vnTimeOut)

                Case 2 'TCPIP
                    '.......modificaz.del16102007
                    fnCommHandleIndex = FK_ConnectNet(vnMachineNumber, vpszIPAddress, vpszNetPort, vnTimeOut, vnProtocolType, vpszNetPassword, vnLicense)
                Case Else

            End Select

            If fnCommHandleIndex > 0 Then
                ' allocazione per restituire il numero sx
                Dim vpszProData As String = Space(256)
                Try
                    FK_GetProductData(fnCommHandleIndex, 1, vpszProData)
                    If vpszProData.Length > 3 Then
                        tempSerialNumberOk = serialNumber = If(IsNumeric(vpszProData.Trim()), vpszProData.Trim(), vpszProData.Trim.Substring(3))
                    End If
                    If tempSerialNumberOk Then
                        tempSerialNumberOk = True
                        DeviceAttivo = True
                        logVisualizza("Connessione dispositivo riuscita")
                    Else
                        _Device_Connect = -1
                        msgVisualizza(String.Format("Errore connessione dispositivo - numero seriale [{0}] errato", serialNumber) + vbCrLf + "Verificare la registrazione prima di procedere.")
                    End If
                Catch ex As Exception
                    logVisualizza(String.Format("Errore connessione dispositivo - numero seriale [{0}] errato", serialNumber))
                    tempSerialNumberOk = False
                    _Device_Connect = -1
                End Try
            Else
                tempSerialNumberOk = False
                _Device_Connect = fnCommHandleIndex
                DeviceAttivo = False
                logVisualizza("Connessione dispositivo fallita")
            End If
        Catch ex As Exception
            logVisualizza(String.Format("Collegamento al dispositivo non riuscito. ({0})", ex.Message))
            DeviceAttivo = False
            _Device_Connect = -1
        End Try
    End Function


    Public Sub _SetDateTime(ByVal DeviceNumber As Integer, ByVal DataOra As Date)
        If DeviceAttivo Then
            Application.DoEvents()
            Try
                If FK_EnableDevice(fnCommHandleIndex, 0) = cnsRisultatoKO Then Exit Sub
            Catch ex As Exception
            End Try
            Try

                If FK_SetDeviceTime(fnCommHandleIndex, DataOra) = cnsRisultatoOK Then
                    Application.DoEvents()
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Lettura relivazioni presenze dalla centralina digitalpersona
    ''' </summary>
    ''' <remarks>La routine gira su timbrate[] </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub _ReadRecords(ByVal flagOnlyNewRecords As Boolean, ByVal abUSBFlag As Boolean, ByVal DeviceNumber As Integer, ByVal tFiltroData As Integer, Optional ByVal tDadata As String = "", Optional ByVal tAdata As String = "")
        Dim flagReadRecordWork As Boolean = True

        ' 'new update del 24102007
        If Not CommandLine Then MenuPrincipale.sbMessaggio.Caption = "Lettura Timbrate"
        Application.DoEvents()
        Dim vnEnrollNumber As Integer
        Dim vnVerifyMode As Integer
        Dim vnInOutMode As Integer
        Dim adwDate As Date
        Dim index As Integer
        Dim lResult As Long
        Dim vpszName As String = ""
        Dim DA As String = ""
        Dim DM As String = ""
        Dim maxRecordCounter As Integer = 10000
        Dim tmpResult As Integer
        Dim go1 As Integer
        Dim go2 As Integer

        Dim Etmp As Exception
        Dim Etmp1 As Exception
        Dim bCommOK As Boolean
        Dim iCounter As Integer
        Dim retData As Integer
        Dim tmpRecordsPresenti As Integer
        Dim retGLM As Integer

        If DeviceAttivo Then

            Dim tempFileName As String = ""
            Application.DoEvents()

            Try
                If Not abUSBFlag Then
                    lResult = FK_EnableDevice(fnCommHandleIndex, 0) 'Disable the device and ready to be read
                    If lResult = cnsRisultatoKO Then
                        Exit Sub
                    End If
                End If
            Catch Etmp

            End Try

            Application.DoEvents()
            Try
                If abUSBFlag Then
                    lResult = FK_USBLoadGeneralLogDataFromFile(fnCommHandleIndex, tempFileName)
                Else
                    tmpResult = If(flagOnlyNewRecords, 1, 0)
                    lResult = FK_LoadGeneralLogData(fnCommHandleIndex, tmpResult)
                End If
            Catch Etmp1
            End Try

            If lResult = cnsRisultatoOK Then

                logVisualizza("Inizio lettura presenze")

                Try
                    'Legge I record delle timbrate
                    bCommOK = False
                    iCounter = 0

                    If Not CommandLine Then

                        retData = 0
                        tmpRecordsPresenti = 0
                        ' se è abilitata la scrittura, leggo quanti record nuovi e già letti ci sono nel dispositivo e 
                        'imposto il range della progress bar
                        Try
                            Select Case flagOnlyNewRecords
                                Case True
                                    retGLM = 6
                                Case False
                                    retGLM = 8

                            End Select

                            bCommOK = False
                            iCounter = 0
                            Do
                                lResult = FK_GetDeviceStatus(fnCommHandleIndex, retGLM, retData)
                                If lResult = cnsRisultatoOK Then Exit Do
                                bCommOK = True
                                If bCommOK Then
                                    lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoOK)
                                    lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoKO) 'Disable the device and ready to be read
                                    bCommOK = False
                                End If
                                iCounter = iCounter + 1
                            Loop Until iCounter > 5

                            tmpRecordsPresenti = tmpRecordsPresenti + retData
                        Catch ex As Exception
                        End Try
                        maxRecordCounter = tmpRecordsPresenti
                        If Not CommandLine Then
                            MenuPrincipale.ProgressBar_Visible = True
                            MenuPrincipale.ProgressBar_Value = cnsPV_Min
                            MenuPrincipale.ProgressBar_Min = cnsPV_Min
                            MenuPrincipale.ProgressBar_Max = maxRecordCounter
                        End If
                    End If

                    Application.DoEvents()

                    index = 1
                    Do
                        Application.DoEvents()
                        If Not CommandLine Then
                            If index > maxRecordCounter Then
                                maxRecordCounter = maxRecordCounter + 1000
                                MenuPrincipale.ProgressBar_Max = maxRecordCounter
                            End If
                            MenuPrincipale.ProgressBar_Value = index
                        End If

                        ' fine getstdstricount
                        bCommOK = False
                        iCounter = 0
                        Do

                            Application.DoEvents()
                            lResult = FK_GetGeneralLogData(fnCommHandleIndex, vnEnrollNumber, vnVerifyMode, vnInOutMode, adwDate)
                            If ((lResult = cnsAddressOutOfRange) OrElse (lResult = cnsRisultatoOK)) Then Exit Do

                            lResult = FK_EnableDevice(fnCommHandleIndex, 1)
                            lResult = FK_EnableDevice(fnCommHandleIndex, 0) 'Disable the device and ready to be read
                            iCounter = iCounter + 1
                        Loop Until ((iCounter > 5))

                        If ((lResult = cnsAddressOutOfRange)) Then
                            lResult = cnsRisultatoOK
                            Exit Do
                        Else
                            If (lResult = cnsRisultatoOK) Then
                                Dim Presenza As ipsTimbrate
                                Presenza = New ipsTimbrate
                                Try
                                    vpszName = Space(256)
                                    bCommOK = False
                                    iCounter = 0
                                    Do
                                        Dim tmpVal As Long = FK_GetUserName(fnCommHandleIndex, vnEnrollNumber, vpszName)

                                        If ((tmpVal = cnsAddressOutOfRange) OrElse (tmpVal = cnsRisultatoOK)) Then Exit Do

                                        lResult = FK_EnableDevice(fnCommHandleIndex, 1)
                                        lResult = FK_EnableDevice(fnCommHandleIndex, 0) 'Disable the device and ready to be read
                                        iCounter = iCounter + 1
                                    Loop Until ((iCounter > 5))
                                Catch ex As Exception
                                    vpszName = ""
                                End Try
                                Presenza.Nome = vpszName.Trim
                                Presenza.EnrollNumber = CInt(index)
                                Presenza.Data = CDate(adwDate)
                                Presenza.ora = CDate(adwDate.Hour & ":" & adwDate.Minute & ":" & adwDate.Second)
                                Presenza.CardID = vnEnrollNumber
                                Presenza.Verifica = vnVerifyMode
                                Presenza.InOut = vnInOutMode
                                Presenza.Dispositivo = DeviceNumber

                                If tFiltroData = 1 Then
                                    If tDadata <> "" And tAdata <> "" Then


                                        DA = adwDate.Day
                                        If Len(DA) < 2 Then DA = "0" & DA
                                        DM = adwDate.Month
                                        If Len(DM) < 2 Then DM = "0" & DM
                                        Dim tmpDate As String = DA & "/" & DM & "/" & adwDate.Year

                                        go1 = DateTime.Compare(CDate(tmpDate), tDadata)
                                        go2 = DateTime.Compare(CDate(tmpDate), tAdata)

                                        If go1 >= 0 And go2 <= 0 Then
                                            timbrate.Add(Presenza)
                                        End If
                                    End If
                                Else
                                    timbrate.Add(Presenza)
                                End If
                            End If
                        End If
                        index = index + 1
                    Loop
                    logVisualizza(String.Format("Lettura completata (Totale presenze: {0})", index))

                Catch ex As Exception
                    logVisualizza(String.Format("Errore lettura presenze ({0})", ex.Message))
                End Try
            End If

            Try
                If Not abUSBFlag Then
                    FK_EnableDevice(fnCommHandleIndex, 1)
                End If
                If Not CommandLine Then
                    MenuPrincipale.ProgressBar_Visible = False
                    MenuPrincipale.sbMessaggio.Caption = ""
                    Application.DoEvents()
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub


    Public Sub _leggiCampanelle()
        Dim tempBuffer(1024) As Byte
        Application.DoEvents()
        Try
            logVisualizza("Inizio lettura campanelle...")

            If FK_EnableDevice(fnCommHandleIndex, 0) <> cnsRisultatoOK Then Exit Sub
            If FK_GetBellTime(fnCommHandleIndex, mBellCount, tempBuffer) = cnsRisultatoOK Then
                mBellInfo = _ConvertByteArrayToStructure(tempBuffer, GetType(BELLINFO))
            End If
            logVisualizza("Lettura completata")
            FK_EnableDevice(fnCommHandleIndex, 1)
        Catch ex As Exception
            logVisualizza(String.Format("Errore lettura campanelle ({0})", ex.Message))
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Scrive i dati delle campanelle sul dispositivo
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub _scriviCampanelle()
        Dim tempBuffer(1024) As Byte

        Try

            logVisualizza("Inizio scrittura campanelle...")
            logVisualizza("Conversione dati...")
            ConvertStructureToByteArray(mBellInfo, tempBuffer)
            logVisualizza("Conversione riuscita")

            Dim tmpBoolean As Boolean = False

            If FK_EnableDevice(fnCommHandleIndex, 0) = cnsRisultatoOK Then
                logVisualizza("Connessione dispositivo riuscita")
                tmpBoolean = True
            Else
                logVisualizza("Connessione dispositivo non riuscita")
            End If
            If tmpBoolean Then
                logVisualizza("Invio dati...")

                FK_SetBellTime(fnCommHandleIndex, mBellCount, tempBuffer)

                FK_EnableDevice(fnCommHandleIndex, 1)
                logVisualizza("Invio completato")
            End If
        Catch ex As Exception
            logVisualizza(String.Format("Errore scrittura campanelle ({0})", ex.Message))
        End Try
    End Sub

    Public Sub _User_ClearList()
        Try
            If IsNothing(utenti) Then
                utenti = New List(Of ipsUtenti)
            Else
                utenti.Clear()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Public Function nuovoUtente(ByVal abilitazioneUtente As ipsAbilitazione) As ipsUtenti
        Dim tmpUtente As ipsUtenti
        Try
            tmpUtente.EnrollNumber = abilitazioneUtente.ID
            tmpUtente.MachinePrivilege = abilitazioneUtente.Livello
            tmpUtente.Enabled = abilitazioneUtente.Abilitato
        Catch ex As Exception

        End Try
        Return tmpUtente
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Lettura utenti dalla centralina DigitalPersona
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub _User_ReadRecords(ByVal DeviceNumber As Integer, ByVal Primo As Boolean, ByVal SerialNumber As String)

        ' 'new update del 24102007
        If Not CommandLine Then
            MenuPrincipale.sbMessaggio.Caption = "Importazione lista degli utenti registrati"
            Application.DoEvents()
            ' 'end new update
        End If

        Dim mFaceLen As Integer

        Dim lResult As Integer
        Dim IDPassword As Long = 0

        Dim retData As String
        Dim tmpbuff(20079) As Byte
        Dim InfoName As New System.Text.StringBuilder(255)

        Dim abilitazioni As New List(Of ipsAbilitazione)

        Dim iDeltaCounterMax As Integer = 0
        Dim iDeltaCounterDelay As Integer = 25
        If DeviceAttivo Then
            Application.DoEvents()
            Dim utentet As New ipsUtenti

            lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoKO) 'Disable the device and ready to be read


            If lResult = cnsRisultatoOK Then

                logVisualizza("Inizio lettura utenti...")
                If Not CommandLine Then MenuPrincipale.sbMessaggio.Caption = "Lettura dati utenti"

                Application.DoEvents()

                If lResult = cnsRisultatoOK Then
                    Dim tmpUserCounter As Integer = 0
                    Dim tmpPasswordCounter As Integer = 0
                    Dim iCounter As Integer
                    Dim tempTmp As Integer
                    Try

                        For tempTmp = 1 To 3
                            Select Case tempTmp
                                Case 1 'Informazioni
                                    iCounter = 3
                                Case 2 'Utenti
                                    iCounter = 4
                                Case 3 'Utenti
                                    iCounter = 9
                            End Select
                            Do
                                lResult = FK_GetDeviceStatus(CInt(fnCommHandleIndex), iCounter, tmpPasswordCounter)
                                If ((lResult = cnsAddressOutOfRange) OrElse (lResult = cnsRisultatoOK)) Then Exit Do
                                lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoOK)
                                lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoKO)
                                iDeltaCounterMax += 1
                            Loop Until iDeltaCounterMax > 5
                            tmpUserCounter = tmpUserCounter + tmpPasswordCounter
                        Next
                    Catch ex As Exception
                    End Try

                    lResult = FK_ReadAllUserID(CInt(fnCommHandleIndex))
                    If Not CommandLine Then
                        MenuPrincipale.ProgressBar_Visible = True
                        MenuPrincipale.ProgressBar_Value = cnsPV_Min
                        MenuPrincipale.ProgressBar_Min = cnsPV_Min
                        MenuPrincipale.ProgressBar_Max = If(tmpUserCounter = 0, 12000, tmpUserCounter)
                    End If

                    Dim index As Integer
                    Dim nEnrollNumber As Integer
                    Dim nBackupNumber As Integer
                    Dim nPrivilage As Integer
                    Dim bEnabled As Integer

                    'lista delle abilitazioni
                    Try


                        For index = cnsPV_Min To tmpUserCounter

                            If Not CommandLine Then MenuPrincipale.ProgressBar_Value = index

                            lResult = FK_GetAllUserID(CInt(fnCommHandleIndex), _
                                                      nEnrollNumber, nBackupNumber, nPrivilage, bEnabled)

                            If ((lResult = cnsAddressOutOfRange)) Then
                                Exit For
                            End If
                            If ((lResult = cnsRisultatoOK)) Then

                                Dim abilitazione As ipsAbilitazione
                                abilitazione.ID = nEnrollNumber
                                abilitazione.Abilitato = bEnabled
                                abilitazione.Livello = nPrivilage
                                abilitazione.Tipo = nBackupNumber

                                Sleep(iDeltaCounterDelay)
                                abilitazioni.Add(abilitazione)

                            End If

                        Next index

                        'dopo aver estratto le abilitazioni elaboro gli utenti

                        logVisualizza("Inizio elaborazione dati utenti...")

                        If Not CommandLine Then MenuPrincipale.sbMessaggio.Caption = "Elaborazione dati utenti"
                        Application.DoEvents()
                        If Not CommandLine Then
                            MenuPrincipale.ProgressBar_Visible = True
                            MenuPrincipale.ProgressBar_Value = cnsPV_Min
                            MenuPrincipale.ProgressBar_Min = cnsPV_Min
                            MenuPrincipale.ProgressBar_Max = abilitazioni.Count
                        End If
                        index = 0
                        For Each abilita As ipsAbilitazione In abilitazioni
                            Try
                                Application.DoEvents()
                                If Not CommandLine Then MenuPrincipale.ProgressBar_Value = index
                                IDPassword = Utenti_TrovaCodice(abilita.ID)
                                If (IDPassword >= 0) Then
                                    utentet = utenti(IDPassword)
                                Else
                                    utentet = nuovoUtente(abilita)
                                    retData = Space(256)
                                    iDeltaCounterMax = 0
                                    Do
                                        lResult = FK_GetUserName(fnCommHandleIndex, utentet.EnrollNumber, retData)
                                        If ((lResult = cnsAddressOutOfRange) OrElse (lResult = cnsRisultatoOK)) Then Exit Do
                                        lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoOK)
                                        lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoKO)
                                        iDeltaCounterMax = iDeltaCounterMax + 1
                                    Loop Until ((iDeltaCounterMax > 5))

                                    utentet.UserName = retData.Trim
                                End If

                                nBackupNumber = Val(abilita.Tipo)


                                iDeltaCounterMax = 0
                                Do
                                    lResult = FK_GetEnrollData(fnCommHandleIndex, abilita.ID, nBackupNumber, _
                                                               nPrivilage, tmpbuff, mFaceLen)

                                    If ((lResult = cnsAddressOutOfRange) OrElse (lResult = cnsRisultatoOK)) Then Exit Do
                                    lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoOK)
                                    lResult = FK_EnableDevice(fnCommHandleIndex, cnsRisultatoKO)
                                    iDeltaCounterMax = iDeltaCounterMax + 1
                                Loop Until ((iDeltaCounterMax > 5))

                                If (lResult = cnsRisultatoOK) Then

                                    Select Case nBackupNumber
                                        Case 0 'fingerprint 
                                            utentet.Stringa = tmpbuff.Clone
                                            utentet.Impronta = If(utentet.Stringa.Length > 0, 1, 0)
                                        Case 10 'Password (PIN)
                                            'ritardo via MilliSleep 25 milliSecondi letto su specifiche del SDK del costruttore
                                            Sleep(iDeltaCounterDelay)
                                            Dim versioneFirmware As String
                                            If Not SerialNumber.StartsWith("22") Then
                                                versioneFirmware = PassDecrypt(mFaceLen)
                                            End If
                                            If mFaceLen > 0 Then
                                                utentet.Password = mFaceLen.ToString
                                            End If
                                        Case 11 'CardID
                                            If mFaceLen > 0 Then
                                                utentet.CardID = mFaceLen.ToString
                                            End If
                                        Case Else
                                    End Select

                                End If
                                If nPrivilage > utentet.MachinePrivilege Then utentet.MachinePrivilege = nPrivilage
                                _utenti_Add(utentet, True)



                            Catch ex As Exception

                            Finally
                                index += 1
                            End Try
                        Next



                    Catch ex As Exception
                    End Try

                End If
                logVisualizza("Lettura dati completata")
                Try

                    Application.DoEvents()
                    FK_EnableDevice(fnCommHandleIndex, 1)

                Catch ex As Exception

                End Try

            End If
            If Not CommandLine Then
                MenuPrincipale.ProgressBar_Visible = False
                MenuPrincipale.sbMessaggio.Caption = ""
            End If

        End If

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Sottoprogramma di scrittura utenti sul dispositivo
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub _User_WriteRecords(ByVal DeviceNumber As Integer)
        Dim tabIdentificatore As Integer
        Dim retData As String
        Dim lResult As Integer
        Dim index As Integer = 0
        Dim FaceLen As Integer
        Dim nBackupNumber As Integer
        Dim tmpbuff(20079) As Byte
        Dim zPassword As Long = 0
        Dim sPassword As String = CStr(0)

        Application.DoEvents()

        If DeviceAttivo Then
            Try
                _User_DeletePassCard(fnCommHandleIndex)
            Catch ex As Exception

            End Try
            Try
                logVisualizza("Inizio scrittura utenti...")
                lResult = FK_EnableDevice(fnCommHandleIndex, 0)
                If lResult <> 0 AndAlso ((lResult = cnsRisultatoOK)) Then
                    logVisualizza("Inizio invio utenti...")
                    If Not CommandLine Then
                        MenuPrincipale.ProgressBar_Visible = True
                        MenuPrincipale.ProgressBar_Value = cnsPV_Min
                        MenuPrincipale.ProgressBar_Min = cnsPV_Min
                        MenuPrincipale.ProgressBar_Max = utenti.Count
                    End If
                    For index = 1 To utenti.Count


                        If Not CommandLine Then MenuPrincipale.ProgressBar_Value = index
                        tabIdentificatore = utenti(index - 1).EnrollNumber
                        retData = utenti(index - 1).UserName

                        lResult = FK_SetUserName(fnCommHandleIndex, tabIdentificatore, retData)
                        If lResult = NessunUtente Then
                            Exit For
                        End If
                        If lResult = PasswordScaduta Then
                            lResult = FK_SetUserInfo(fnCommHandleIndex, tabIdentificatore, retData, 0, 0, 0, 0, 0, 0, 0)
                        End If

                        'carte
                        sPassword = Val(utenti(index - 1).CardID).ToString
                        zPassword = CreatePassEnrollData(cnsAbilitazioneCarta, sPassword, sPassword.Length)

                        Try
                            ZeroMemory(tmpbuff(0), 64)
                        Catch ex As Exception
                            ZeroMemory(tmpbuff(0), 64)
                        End Try
                        lResult = FK_PutEnrollData(CInt(fnCommHandleIndex), tabIdentificatore, cnsAbilitazioneCarta, utenti(index - 1).MachinePrivilege, tmpbuff, CInt(zPassword))

                        'PASSWORD
                        sPassword = Val(utenti(index - 1).Password).ToString
                        zPassword = CreatePassEnrollData(cnsAbilitazionePW, sPassword, sPassword.Length)

                        lResult = FK_PutEnrollData(CInt(fnCommHandleIndex), tabIdentificatore, cnsAbilitazionePW, utenti(index - 1).MachinePrivilege, tmpbuff, CInt(zPassword))


                        lResult = FK_PutEnrollData(CInt(fnCommHandleIndex), tabIdentificatore, nBackupNumber, utenti(index - 1).MachinePrivilege, utenti(index - 1).Stringa, FaceLen)
                        lResult = FK_SaveEnrollData(CInt(fnCommHandleIndex))

                    Next index
                    FK_EnableDevice(fnCommHandleIndex, 1)
                End If
                logVisualizza("Scrittura utenti completata")

            Catch ex As Exception
                logVisualizza(String.Format("Errore scrittura utenti ({0})", ex.Message))
            End Try
            Try

                FK_DisConnect(fnCommHandleIndex)
            Catch ex As Exception

            End Try

            If Not CommandLine Then
                MenuPrincipale.ProgressBar_Visible = False
                MenuPrincipale.sbMessaggio.Caption = ""
            End If
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Routine che cancella password e carte degli utenti da un dispositivo digitalpersona
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub _User_DeletePassCard(ByVal DeviceNumber As Integer)
        Dim lResult As Integer

        Dim nEnrollNumber As Integer
        Dim nBackupNumber As Integer
        Dim nPrivilage As Integer
        Dim bEnabled As Integer

        Dim bData(20079) As Byte
        Dim index As Integer = 0
        Application.DoEvents()
        If DeviceAttivo Then

            Try
                lResult = FK_EnableDevice(fnCommHandleIndex, 0)
                If lResult Then
                    Application.DoEvents()
                    lResult = FK_ReadAllUserID(CInt(fnCommHandleIndex))
                    index = 0
                    Do
                        index = index + 1
                        lResult = FK_GetAllUserID(CInt(fnCommHandleIndex), nEnrollNumber, nBackupNumber, nPrivilage, bEnabled)
                        If ((lResult = 1) AndAlso (nBackupNumber <> 0)) Then
                            Select Case nBackupNumber
                                Case cnsAbilitazionePW, cnsAbilitazioneCarta 'carta e password
                                    lResult = FK_DeleteEnrollData(CInt(fnCommHandleIndex), nEnrollNumber, nBackupNumber)
                                Case Else

                            End Select

                        End If
                        If lResult = NessunUtente Then
                            Exit Do
                        End If
                        If lResult = PasswordScaduta Then
                            Continue Do
                        End If
                        If ((lResult = cnsRisultatoOK)) Then
                            Continue Do
                        End If
                    Loop
                End If


            Catch ex As Exception

            End Try
        End If
    End Sub
    Public Sub _CancellaCard_DalDispostito(ByVal tmpCardID As Object)

    End Sub
End Module
