' Exports the attendance punches held in the shared timbrate list, either to a cloud service or to
' local files, and also queries a day's punches from the cloud. Each cloud routine first reads the
' company record and goes on only if its code is non-empty, it is neither blocked nor suspended,
' its expiry date is after today, and the festivities, personnel and shifts tables are all flagged
' as configured. The two file routines write timbrate as a space-separated text layout or as a
' pipe-delimited buffer. Outside command-line mode each routine sets the main menu caption and
' progress bar, and clears them in a final block. Results come back in a RispostaFunzioni, except
' for the query, which returns a string.
#Region "IMPORTs"
Imports System.Data.OleDb
Imports System.IO
Imports cytaVan.modApplicazione
Imports cytaVan.modUtility
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports DevExpress.XtraEditors
Imports DevExpress.Spreadsheet
Imports DevExpress.Office.History
Imports DevExpress.XtraEditors.TextEdit
#End Region

Partial Module modImportExport

#Region "Presenze"

	''' <summary>
	''' Sends only the first punch, timbrate(0), to the cloud. With an empty list that index throws,
	''' and the catch reports it with Errore True and Esito False.
	''' </summary>
	Private Function _presenze_exportCloudSingolaTimbrata() As RispostaFunzioni
		Dim rf As New RispostaFunzioni

		' Esito starts True and stays True when the cloud flag is off or the company is blocked,
		' suspended or expired. Only the empty-code and unconfigured-table branches set it False.
		rf.Errore = False
		rf.Esito = True
		rf.Messaggio = ""

		Dim w As Integer

		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = "Esportazione elenco presenze rilevate su Server in Cloud"
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = True
				MenuPrincipale.ProgressBar_Value = 0
				MenuPrincipale.ProgressBar_Min = 0
				MenuPrincipale.ProgressBar_Max = timbrate.Count
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'esportazione del buffer.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		'Imporatzione dati
		Dim inOutCloud As String = ""
		Try
			logVisualizza("Invio presenze in cloud...")
			' The whole cloud step, including the closing "Invio terminato" log, is skipped unless
			' Flag_Attivo is exactly 1.
			If Programma.DatiCloud.Flag_Attivo = 1 Then
				'Verifica esistenza Azienda
				Dim dc As _Azienda
				dc = Azienda_Leggi2(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA, 60, "987654")
				' An empty Codice means the company record was not found.
				If dc.Codice.Length > 0 Then
					'Verifica flag_bloccato flag_sospeso
					If dc.Flag_Bloccato = 0 And dc.Flag_Sospeso = 0 Then
						'Verifica scadenza
						If dc.Data_Scadenza > Now.Date Then
							'Verifica tabelle configurate su cloud
							Dim dc2 As _Azienda_CheckTabelleConfigurate
							dc2 = Azienda_Check(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA)
							' All three table flags must be 1, otherwise nothing is sent and Esito
							' becomes False.
							If dc2.Festivita = 1 And dc2.Personale = 1 And dc2.Turni = 1 Then
								w = 0
								MenuPrincipale.ProgressBar_Value = w
								With timbrate(w)
									' Collapses the device direction code to the cloud's two
									' states: 4 and 5 become "1"; 1, 2 and any other value become
									' "0". For example, InOut 5 is formatted as "5" and sent as
									' "1".
									Select Case .InOut.ToString("0")
										Case "1"
											inOutCloud = "0"
										Case "2"
											inOutCloud = "0"
										Case "4"
											inOutCloud = "1"
										Case "5"
											inOutCloud = "1"
										Case Else
											inOutCloud = "0"
									End Select
									' Date and time travel as two separate values, .Data and .ora,
									' together with device, card, name and verification code.
									Azienda_PresenzaSingolaScrivi(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA, .Dispositivo, inOutCloud, .CardID, .Nome, .Data, .ora, .Verifica)
									rf.Esito = True
								End With
							Else
								rf.Esito = False
							End If
						End If
					End If
				Else
					rf.Esito = False
				End If
				logVisualizza("Invio terminato")
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'invio delle presenze.{vbCrLf}rif.ERRORE: {ex.Message}")
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
		End Try

		' This UI cleanup runs whatever happened above. If it fails, it overwrites any earlier
		' Messaggio with its own exception text.
		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = ""
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = False
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'aggiornamento del menu principale.{vbCrLf}rif.ERRORE: {ex.Message}")
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
		End Try

		Return rf
	End Function

	''' <summary>
	''' Sends a punch built only from the caller's arguments, with no date or time and without
	''' reading timbrate. Its company-read call uses different numeric and string arguments from the
	''' other two cloud routines.
	''' </summary>
	Private Function _presenze_exportCloudSingolaTimbrataSenzaDataOra(ByVal InOut As String, ByVal Dispositivo As String, ByVal CardID As String, ByVal Nome As String, ByVal Verifica As String) As RispostaFunzioni
		Dim rf As New RispostaFunzioni

		rf.Errore = False
		rf.Esito = True
		rf.Messaggio = ""

		Dim w As Integer

		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = "Invio Timbrata senza data e ora su Server in Cloud"
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = True
				MenuPrincipale.ProgressBar_Value = 0
				MenuPrincipale.ProgressBar_Min = 0
				MenuPrincipale.ProgressBar_Max = timbrate.Count
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'inizializzazione del menu principale.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		'Imporatzione dati
		Try
			logVisualizza("Invio timbrata presenze in cloud...")
			' As in the single-punch export, a disabled cloud flag or a blocked, suspended or
			' expired company leaves Esito True.
			If Programma.DatiCloud.Flag_Attivo = 1 Then
				'Verifica esistenza Azienda
				Dim dc As _Azienda
				dc = Azienda_Leggi2(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA, 4, "230878")
				If dc.Codice.Length > 0 Then
					'Verifica flag_bloccato flag_sospeso
					If dc.Flag_Bloccato = 0 And dc.Flag_Sospeso = 0 Then
						'Verifica scadenza
						If dc.Data_Scadenza > Now.Date Then
							'Verifica tabelle configurate su cloud
							Dim dc2 As _Azienda_CheckTabelleConfigurate
							dc2 = Azienda_Check(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA)
							If dc2.Festivita = 1 And dc2.Personale = 1 And dc2.Turni = 1 Then
								w = 0
								MenuPrincipale.ProgressBar_Value = w
								' InOut is forwarded unchanged, so the caller must already supply
								' the cloud's code rather than a device code.
								Azienda_PresenzaSingolaScriviSenzaDataOra(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA, Dispositivo, InOut, CardID, Nome, Verifica)
								rf.Esito = True
							Else
								rf.Esito = False
							End If
						End If
					End If
				Else
					rf.Esito = False
				End If
				logVisualizza("Invio terminato")
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'invio delle presenze.{vbCrLf}rif.ERRORE: {ex.Message}")
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
		End Try

		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = ""
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = False
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'aggiornamento del menu principale.{vbCrLf}rif.ERRORE: {ex.Message}")
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
		End Try

		Return rf
	End Function

	''' <summary>
	''' Returns the JSON text from Azienda_PresenzeDelGiorno for one card and date. It returns an
	''' empty string when the cloud flag is off, any company check fails, or an exception occurs.
	''' Errors are only logged, so callers cannot tell "no punches" from a failure.
	''' </summary>
	Private Function _presenze_InterrogaTimbrateDelGiorno(ByVal CardID As String, ByVal Data As String) As String
		Dim w As Integer

		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = "Interrogazione Timbrate del giorno su Server in Cloud"
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = True
				MenuPrincipale.ProgressBar_Value = 0
				MenuPrincipale.ProgressBar_Min = 0
				MenuPrincipale.ProgressBar_Max = timbrate.Count
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'inizializzazione del menu principale.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		'Imporatzione dati
		Dim StringaJson As String = ""
		Try
			logVisualizza("Interrogazione Timbrata del giorno in cloud...")
			If Programma.DatiCloud.Flag_Attivo = 1 Then
				'Verifica esistenza Azienda
				Dim dc As _Azienda
				dc = Azienda_Leggi2(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA, 60, "987654")
				If dc.Codice.Length > 0 Then
					'Verifica flag_bloccato flag_sospeso
					If dc.Flag_Bloccato = 0 And dc.Flag_Sospeso = 0 Then
						'Verifica scadenza
						If dc.Data_Scadenza > Now.Date Then
							'Verifica tabelle configurate su cloud
							Dim dc2 As _Azienda_CheckTabelleConfigurate
							dc2 = Azienda_Check(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA)
							If dc2.Festivita = 1 And dc2.Personale = 1 And dc2.Turni = 1 Then
								w = 0
								MenuPrincipale.ProgressBar_Value = w
								StringaJson = Azienda_PresenzeDelGiorno(Programma.DatiCloud.CodiceAzienda, Programma.DatiCloud.PIVA, CardID, Data)
							Else
								StringaJson = ""
							End If
						End If
					End If
				Else
					StringaJson = ""
				End If
				logVisualizza("Invio terminato")
			End If
		Catch ex As Exception
			' The exception is only logged; StringaJson keeps whatever value it had, which is ""
			' unless the cloud call returned first.
			logVisualizza($"Errore nell'invio delle presenze.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = ""
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = False
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'aggiornamento del menu principale.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		Return StringaJson

	End Function

	''' <summary>
	''' Writes one line per shown punch: device in 4 digits, cloud direction code, card in 10
	''' digits, date dd/MM/yyyy, time HH:mm and Verifica in 6 digits, separated by single spaces.
	''' For device 3, InOut 5, CardID 1234 and Verifica 1, the line reads "0003 1 0000001234
	''' &lt;date&gt; 08:30 000001".
	''' </summary>
	Private Function _presenze_exportTXT2(ByVal FileName As String) As RispostaFunzioni
		Dim rf As New RispostaFunzioni

		rf.Errore = False
		rf.Esito = True
		rf.Messaggio = ""

		Dim w As Integer
		Dim Fs As StreamWriter
		Dim Linea As String

		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = "Esportazione elenco presenze su file di testo"
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = True
				MenuPrincipale.ProgressBar_Value = 0
				MenuPrincipale.ProgressBar_Min = 0
				MenuPrincipale.ProgressBar_Max = timbrate.Count
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'inizializzazione del menu principale.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		'Inizializzazione file di lavoro
		Fs = New StreamWriter(FileName)
		Linea = ""

		'Elaborazione dati
		Try
			logVisualizza("Creazione file...")
			For w = 0 To timbrate.Count - 1
				If Not CommandLine Then MenuPrincipale.ProgressBar_Value = w
				' And binds tighter than Or, so in command-line mode every punch is written, while
				' in UI mode hidden punches (Nascosta) are skipped.
				If CommandLine Or Not CommandLine And Not timbrate(w).Nascosta Then
					' Punches with CardID 0 are left out of the file entirely.
					If timbrate(w).CardID <> 0 Then
						Linea = timbrate(w).Dispositivo.ToString("0000") & " "

						'InOut
						Select Case timbrate(w).InOut.ToString("0")
							Case "1" : Linea &= "0 "	' Entrata
							Case "2" : Linea &= "0 "	' Uscita
							Case "4" : Linea &= "1 "	' Entrata Straordinario
							Case "5" : Linea &= "1 "	' Uscita Straordinario
							Case Else : Linea &= "0 "
						End Select
						'Matricola
						Linea &= timbrate(w).CardID.ToString("0000000000") & " "

						Linea &= timbrate(w).Data.ToString("dd/MM/yyyy") & " "
						' The time comes from Data unless Data's time is midnight. In that case
						' ora's time is used if it is not midnight, and otherwise "00:00" is
						' written. For example, Data at 00:00 and ora at 08:15 give "08:15".
						If timbrate(w).Data.ToString("HH:mm") = "00:00" Then
							If timbrate(w).ora.ToString("HH:mm") <> "00:00" Then
								Linea &= timbrate(w).ora.ToString("HH:mm") & " "
							Else
								Linea &= timbrate(w).Data.ToString("HH:mm") & " "
							End If
						Else
							Linea &= timbrate(w).Data.ToString("HH:mm") & " "
						End If

						'Verifica
						Linea &= timbrate(w).Verifica.ToString("000000")

						'Righe da scrivere su file (qui si comanda il contenuto del file)
						Fs.WriteLine(Linea)
					End If
				End If
			Next w
			logVisualizza("Creazione file completata!")
		Catch ex As Exception
			logVisualizza($"Errore nella creazione del file.{vbCrLf}rif.ERRORE: {ex.Message}")
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
		End Try

		Try
			logVisualizza("Scrittura file...")
			' Closing flushes the buffered lines, so a disk error may surface only here rather
			' than in the loop.
			Fs.Close()
			' A failure during line building still ends with Esito False, even when the close
			' itself succeeds.
			rf.Esito = Not rf.Errore
			logVisualizza("Scrittura completata!")
		Catch ex As Exception
			logVisualizza($"Errore nella scrittura del file.{vbCrLf}rif.ERRORE: {ex.Message}")
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
		End Try

		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = ""
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = False
			End If
		Catch ex As Exception
			logVisualizza($"Errore nell'aggiornamento del menu principale.{vbCrLf}rif.ERRORE: {ex.Message}")
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
		End Try

		Return rf

	End Function

	''' <summary>
	''' Dumps every entry of timbrate, hidden or with CardID 0 included, keeping fields the text
	''' export drops: EnrollNumber, Nome, the raw InOut and seconds in the time. The progress bar is
	''' not set up here, only hidden at the end.
	''' </summary>
	Private Function _presenze_exportBuffer(ByVal FileName As String) As RispostaFunzioni
		Dim rf As New RispostaFunzioni

		rf.Errore = False
		rf.Esito = True
		rf.Messaggio = ""

		Dim Fs As StreamWriter
		Dim Linea As String = ""

		'Inizializzazione file di lavoro
		Fs = New StreamWriter(FileName)

		'Elaborazione dati
		Try
			' As in the text export, the writer above is created outside the Try, so an invalid
			' FileName throws to the caller.
			logVisualizza($"Creazione file buffer ({FileName})...")
			For Each riga As ipsTimbrate In timbrate
				' Fields are joined with "|". Device 7, enroll 42, card 1234, name "ROSSI", InOut
				' 1 and Verifica 0 give "0007|000042|0000001234|ROSSI|1|<date>|08:30:05|0".
				Linea = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7}",
										riga.Dispositivo.ToString("0000"),
										riga.EnrollNumber.ToString("000000"),
										riga.CardID.ToString("0000000000"),
										riga.Nome,
										riga.InOut,
										riga.Data.ToString("dd/MM/yyyy"),
										riga.ora.ToString("HH:mm:ss"),
										riga.Verifica.ToString
										)
				Fs.WriteLine(Linea)
			Next
			logVisualizza("Creazione file completata")
		Catch ex As Exception
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
			logVisualizza($"Errore nella creazione del buffer.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		Try
			logVisualizza("Scrittura file...")
			' Lines reach the file only once the writer is closed and flushed.
			Fs.Close()
			logVisualizza("Scrittura file completata")
		Catch ex As Exception
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
			logVisualizza($"Errore nella scrittura del buffer.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		' A failure hiding the UI marks the whole export as failed, even though the file was
		' written.
		Try
			If Not CommandLine Then
				MenuPrincipale.sbMessaggio.Caption = ""
				Application.DoEvents()
				MenuPrincipale.ProgressBar_Visible = False
			End If
		Catch ex As Exception
			rf.Errore = True
			rf.Esito = False
			rf.Messaggio = ex.Message
			logVisualizza($"Errore nell'aggiornamento del menu principale.{vbCrLf}rif.ERRORE: {ex.Message}")
		End Try

		Return rf
	End Function

#End Region

End Module
