''' <summary>
''' Walks the user through a DevExpress wizard that turns a choice of archive (users or attendance),
''' a data origin and a data destination into a .cmd or .bat file that runs this same program with
''' command-line switches. Each forward page change refills the combo of the page being entered from
''' the choices made on earlier pages. The SelectedIndexChanged handlers then show the panel and
''' fill the option combos for the current choice. Just before the final page a text summary is
''' built, and Finish asks for a file name and hands off to CreaFileBatch, which maps the selected
''' indexes to switches and writes them under the summary as REM lines. There is no separate model:
''' the combo indexes are the shared state, and cmbArchivio's index decides what every later index
''' means, so the pages must be filled in order.
''' </summary>
Public Class CreaBatch

    Private Sub OK_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs)
        ' Records the cancel in the shared RegistrazioneAnnulla flag before closing, so the state
        ' is set when the form goes away.
        RegistrazioneAnnulla = True

        Me.Close()
    End Sub

    Private Sub CreaBatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub WizardPage1_Click(sender As Object, e As EventArgs) Handles pageTipoOperazione.Click

    End Sub

    ''' <summary>
    ''' Forward moves match page names here but do nothing; all page filling is done in
    ''' SelectedPageChanging, before the new page is shown.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraWizard.WizardPageChangedEventArgs) Handles WizardControl1.SelectedPageChanged
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            Select Case e.Page.Name
                Case "pageIniziale"
                Case "pageTipoOperazione"
                Case "pageArchivio"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Works only on forward moves, with e.Page being the page about to be entered, so each combo
    ''' is cleared and refilled from the earlier choices on every forward pass. Going back and forth
    ''' therefore resets each later page to its first item. Setting SelectedIndex afterwards is what
    ''' makes the per-combo change handlers lay out the page.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(sender As Object, e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            Select Case e.Page.Name
                Case "pageIniziale"
                Case "pageTipoOperazione"
                    ' Only one operation type is offered, so the index read below and in
                    ' cmbTipoOperazione_SelectedIndexChanged is 0 once this runs.
                    cmbTipoOperazione.Properties.Items.Clear()
                    cmbTipoOperazione.Properties.Items.Add("Importazione/Esportazione dati")
                    cmbTipoOperazione.SelectedIndex = 0
                Case "pageArchivio"
                    Select Case cmbTipoOperazione.SelectedIndex
                        Case 0 ' Importazione/Esportazione dati
                            cmbArchivio.Properties.Items.Clear()

                            ' Index 0 is Utenti and index 1 is Presenze; every Select Case on
                            ' cmbArchivio.SelectedIndex in this class relies on this order.
                            cmbArchivio.Properties.Items.Add("Utenti")
                            cmbArchivio.Properties.Items.Add("Presenze")

                            cmbArchivio.SelectedIndex = 0
                    End Select
                Case "pageOrigine"
                    ' Users get three origins (device, file, cloud) and attendance gets two, so
                    ' origin index 2 means cloud only for the users archive.
                    Select Case cmbArchivio.SelectedIndex
                        Case 0
                            cmbOrigine.Properties.Items.Clear()
                            cmbOrigine.Properties.Items.Add("Dispositivi di rilevazione presenze")
                            cmbOrigine.Properties.Items.Add("File")
                            cmbOrigine.Properties.Items.Add("cytaVan Cloud")
                        Case 1
                            cmbOrigine.Properties.Items.Clear()
                            cmbOrigine.Properties.Items.Add("Dispositivi di rilevazione presenze")
                            cmbOrigine.Properties.Items.Add("File")
                    End Select
                    ' Selecting the first entry lets cmbOrigine_SelectedIndexChanged show the
                    ' matching panel straight away.
                    cmbOrigine.SelectedIndex = 0
                Case "pageDestinazione"
                    ' Attendance has no device destination, so for Presenze index 0 means File and
                    ' index 1 means cloud, a shift of one against Utenti. Every destination branch
                    ' below and in CreaFileBatch follows this.
                    Select Case cmbArchivio.SelectedIndex
                        Case 0
                            cmbDestinazione.Properties.Items.Clear()
                            cmbDestinazione.Properties.Items.Add("Dispositivi di rilevazione presenze")
                            cmbDestinazione.Properties.Items.Add("File")
                            cmbDestinazione.Properties.Items.Add("cytaVan Cloud")
                        Case 1
                            cmbDestinazione.Properties.Items.Clear()
                            cmbDestinazione.Properties.Items.Add("File")
                            cmbDestinazione.Properties.Items.Add("cytaVan Cloud")
                    End Select
                    cmbDestinazione.SelectedIndex = 0
                Case "pageFinale"
                    ' The summary is built here rather than on Finish because CreaFileBatch later
                    ' copies lstRiepilogo's lines into the batch file, so the list must already
                    ' hold the final choices.
                    Call ScriviRiepilogoFinale()
            End Select
        End If
    End Sub

    Private Sub cmbTipoOperazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoOperazione.SelectedIndexChanged
        ' Index 1 would hide the archive page, but with the single item loaded above this branch
        ' keeps the page visible.
        If cmbTipoOperazione.SelectedIndex = 1 Then
            Me.pageArchivio.Visible = False
        Else
            Me.pageArchivio.Visible = True
        End If
    End Sub

    Private Sub cmbOrigine_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOrigine.SelectedIndexChanged
        ' A Flag_Attivo of 0 only puts a warning in the cloud label; the cloud origin can still be
        ' chosen and its switch is still written.
        If Programma.DatiCloud.Flag_Attivo = 0 Then
            lblO_Cloud.Text = "Per poter utilizzare questa funzione è necessario aver registrato ed attivato l'account per l'accesso al portale cytaVan.Cloud."
        Else
            lblO_Cloud.Text = ""
        End If

        ' All three panels are hidden first so that exactly the one for the current origin ends up
        ' visible.
        panelO_Dispositivo.Visible = False
        panelO_File.Visible = False
        panelO_Cloud.Visible = False

        Select Case cmbArchivio.SelectedIndex
            Case 0 ' Utenti
                Select Case cmbOrigine.SelectedIndex
                    Case 0
                        ' Dispositivo
                        panelO_Dispositivo.Visible = True
                        cmbDispositivi_Carica(cmbO_Dispositivo)
                        ' Reading users from a device has no reading mode, so its label and combo
                        ' are hidden; CreaFileBatch ignores them for Utenti.
                        lblO_TipoLettura.Visible = False
                        cmbO_TipoLettura.Visible = False

                    Case 1
                        ' File
                        panelO_File.Visible = True

                        ' Users can be imported only from CSV, so the file type index is 0 here.
                        ' For attendance, 0 CSV, 1 XLS and 2 XML map to /PIT, /PIE and /PIX.
                        cmbO_TipoFile.Properties.Items.Clear()
                        cmbO_TipoFile.Properties.Items.Add("File CSV")

                        cmbO_TipoFile.SelectedIndex = 0
                    Case 2
                        panelO_Cloud.Visible = True
                End Select
            Case 1 ' Presenze
                Select Case cmbOrigine.SelectedIndex
                    Case 0
                        ' Dispositivo
                        panelO_Dispositivo.Visible = True
                        cmbDispositivi_Carica(cmbO_Dispositivo)
                        lblO_TipoLettura.Visible = True
                        cmbO_TipoLettura.Visible = True

                        ' Index 0 (all records) becomes /PRA in CreaFileBatch and index 1 (only
                        ' new records) becomes /PRN.
                        cmbO_TipoLettura.Properties.Items.Clear()
                        cmbO_TipoLettura.Properties.Items.Add("Tutte le presenze")
                        cmbO_TipoLettura.Properties.Items.Add("Solo le presenze nuove")
                        cmbO_TipoLettura.SelectedIndex = 0

                    Case 1
                        ' File
                        panelO_File.Visible = True

                        cmbO_TipoFile.Properties.Items.Clear()
                        cmbO_TipoFile.Properties.Items.Add("File CSV")
                        cmbO_TipoFile.Properties.Items.Add("File XLS")
                        cmbO_TipoFile.Properties.Items.Add("File XML")
                        cmbO_TipoFile.SelectedIndex = 0
                    Case 2
                        panelO_Cloud.Visible = True
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Mirrors cmbOrigine_SelectedIndexChanged for the destination page, with the same cloud
    ''' warning and the same hide-then-show pattern on the D panels.
    ''' </summary>
    Private Sub cmbDestinazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDestinazione.SelectedIndexChanged
        If Programma.DatiCloud.Flag_Attivo = 0 Then
            lblD_Cloud.Text = "Per poter utilizzare questa funzione è necessario aver registrato ed attivato l'account per l'accesso al portale cytaVan.Cloud."
        Else
            lblD_Cloud.Text = ""
        End If

        panelD_Dispositivo.Visible = False
        panelD_File.Visible = False
        panelD_Cloud.Visible = False

        Select Case cmbArchivio.SelectedIndex
            Case 0 ' Utenti
                Select Case cmbDestinazione.SelectedIndex
                    ' A device destination for users shows no panel: no device is picked, the
                    ' summary reports all devices and CreaFileBatch writes /USW.
                    Case 0
                        ' Dispositivo
                    Case 1
                        ' File
                        panelD_File.Visible = True

                        ' For users, destination type 0 (CSV) becomes /UET and 1 (XLS) becomes
                        ' /UEE.
                        cmbD_TipoFile.Properties.Items.Clear()
                        cmbD_TipoFile.Properties.Items.Add("File CSV")
                        cmbD_TipoFile.Properties.Items.Add("File XLS")

                        cmbD_TipoFile.SelectedIndex = 0
                    Case 2
                        panelD_Cloud.Visible = True
                End Select
            Case 1 ' Presenze
                Select Case cmbDestinazione.SelectedIndex
                    Case 0
                        ' File
                        panelD_File.Visible = True

                        ' Attendance exports have four types, 0 TXT, 1 CSV, 2 XLS and 3 XML. Only
                        ' TXT gets the overwrite or append choice handled in
                        ' cmbD_TipoFile_SelectedIndexChanged.
                        cmbD_TipoFile.Properties.Items.Clear()
                        cmbD_TipoFile.Properties.Items.Add("File TXT")
                        cmbD_TipoFile.Properties.Items.Add("File CSV")
                        cmbD_TipoFile.Properties.Items.Add("File di Excel 97-2003 (XLS)")
                        cmbD_TipoFile.Properties.Items.Add("File XML")
                        cmbD_TipoFile.SelectedIndex = 0
                    Case 1
                        panelD_Cloud.Visible = True
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Picks the dialog filter from the archive and the origin file type, so the indexes must match
    ''' those loaded in cmbOrigine_SelectedIndexChanged. The text box that raised the event seeds
    ''' the dialog and then gets the dialog's file name back, read and written late-bound through
    ''' sender.
    ''' </summary>
    Private Sub txtO_File_ButtonClick(sender As Object, e As EventArgs) Handles txtO_File.ButtonClick
        Dim TmpFileDialog As New OpenFileDialog

        Select Case cmbArchivio.SelectedIndex
            Case 0 ' Utenti
                ' File
                Select Case cmbO_TipoFile.SelectedIndex
                    Case 0 ' CSV
                        TmpFileDialog.Filter = "File CSV (*.csv)|*.csv"
                End Select

            Case 1 ' Presenze
                ' File
                Select Case cmbO_TipoFile.SelectedIndex
                    Case 0 ' CSV
                        TmpFileDialog.Filter = "File CSV (*.csv)|*.csv"
                    Case 1 ' XLS
                        TmpFileDialog.Filter = "File di Excel 97-2003 (*.xls)|*.xls"
                    Case 2 ' XML
                        TmpFileDialog.Filter = "File XML (*.xml)|*.xml"
                End Select
        End Select

        TmpFileDialog.FilterIndex = 0
        TmpFileDialog.FileName = sender.text
        TmpFileDialog.Title = "Specificare il file da importare"

        TmpFileDialog.ShowDialog()
        sender.text = TmpFileDialog.FileName
    End Sub

    ''' <summary>
    ''' The save-side twin of txtO_File_ButtonClick. The filter is keyed on cmbD_TipoFile with the
    ''' per-archive index meanings set in cmbDestinazione_SelectedIndexChanged, and the chosen name
    ''' goes back into txtD_File.
    ''' </summary>
    Private Sub txtD_File_ButtonClick(sender As Object, e As EventArgs) Handles txtD_File.ButtonClick
        Dim TmpFileDialog As New SaveFileDialog

        Select Case cmbArchivio.SelectedIndex
            Case 0 ' Utenti
                Select Case cmbD_TipoFile.SelectedIndex
                    Case 0 ' CSV
                        TmpFileDialog.Filter = "File CSV (*.csv)|*.csv"
                    Case 1 ' XLS
                        TmpFileDialog.Filter = "File di Excel 97-2003 (*.xls)|*.xls"
                End Select

            Case 1 ' Presenze
                ' File
                Select Case cmbD_TipoFile.SelectedIndex
                    Case 0 ' txt
                        TmpFileDialog.Filter = "File di testo (*.txt)|*.txt"
                    Case 1 ' CSV
                        TmpFileDialog.Filter = "File CSV (*.csv)|*.csv"
                    Case 2 ' XLS
                        TmpFileDialog.Filter = "File di Excel 97-2003 (*.xls)|*.xls"
                    Case 3 ' XML
                        TmpFileDialog.Filter = "File XML (*.xml)|*.xml"
                End Select
        End Select

        TmpFileDialog.FilterIndex = 0
        TmpFileDialog.FileName = sender.text
        TmpFileDialog.Title = "Specificare il file da salvare"

        TmpFileDialog.ShowDialog()
        sender.text = TmpFileDialog.FileName
    End Sub

    ''' <summary>
    ''' The append option exists only for attendance TXT output, where index 0 overwrites (/PEI) and
    ''' index 1 appends (/PEB). Both controls are hidden first so that any other type leaves them
    ''' hidden.
    ''' </summary>
    Private Sub cmbD_TipoFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbD_TipoFile.SelectedIndexChanged
        lblD_AccodaFile.Visible = False
        cmbD_AccodaFile.Visible = False

        Select Case cmbArchivio.SelectedIndex
            Case 0 ' Utenti
                lblD_AccodaFile.Visible = False
                cmbD_AccodaFile.Visible = False
            Case 1 ' Presenze
                If cmbD_TipoFile.SelectedIndex = 0 Then
                    lblD_AccodaFile.Visible = True
                    cmbD_AccodaFile.Visible = True

                    cmbD_AccodaFile.Properties.Items.Clear()
                    cmbD_AccodaFile.Properties.Items.Add("Sovrascrivi il file ad ogni scrittura")
                    cmbD_AccodaFile.Properties.Items.Add("Accoda i nuovi dati al file esistente (se esistente)")
                    cmbD_AccodaFile.SelectedIndex = 0
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds the lines shown on the final page from each combo's displayed Text and the file text
    ''' boxes. Origin and destination get detail lines only for device and file choices;
    ''' CreaFileBatch writes every line here as a REM comment.
    ''' </summary>
    Private Sub ScriviRiepilogoFinale()
        lstRiepilogo.Items.Clear()
        lstRiepilogo.Items.Add("Questo è il riepilogo delle operazioni selezionare:")
        lstRiepilogo.Items.Add("")
        lstRiepilogo.Items.Add("Tipo di operazione: " & cmbTipoOperazione.Text)
        lstRiepilogo.Items.Add("Archivio scelto: " & cmbArchivio.Text)
        lstRiepilogo.Items.Add("")
        lstRiepilogo.Items.Add("Origine dati: " & cmbOrigine.Text)

        Select Case cmbArchivio.SelectedIndex
            Case 0 ' Utenti
                Select Case cmbOrigine.SelectedIndex
                    ' A cloud origin adds no detail lines beyond the "Origine dati" line above.
                    Case 2 ' Cloud
                    Case 0 ' Dispositivo
                        lstRiepilogo.Items.Add("Dispositivo scelto: " & cmbO_Dispositivo.Text)
                    Case 1 ' File
                        lstRiepilogo.Items.Add("Tipo di File: " & cmbO_TipoFile.Text)
                        lstRiepilogo.Items.Add("File: " & txtO_File.Text)
                End Select
            Case 1 ' Presenze
                Select Case cmbOrigine.SelectedIndex
                    Case 2 ' Cloud
                    Case 0 ' Dispositivo
                        lstRiepilogo.Items.Add("Dispositivo scelto: " & cmbO_Dispositivo.Text)
                        lstRiepilogo.Items.Add("Tipo di lettura: " & cmbO_TipoLettura.Text)
                    Case 1 ' File
                        lstRiepilogo.Items.Add("Tipo di File: " & cmbO_TipoFile.Text)
                        lstRiepilogo.Items.Add("File: " & txtO_File.Text)
                End Select
        End Select

        lstRiepilogo.Items.Add("")
        lstRiepilogo.Items.Add("Destinazione dati: " & cmbDestinazione.Text)

        Select Case cmbArchivio.SelectedIndex
            Case 0 ' Utenti
                Select Case cmbDestinazione.SelectedIndex
                    Case 2 ' Cloud
                    Case 0 ' Dispositivo
                        ' The destination device is not chosen anywhere, so a fixed all-devices
                        ' text is shown; the matching switch is /USW.
                        lstRiepilogo.Items.Add("Dispositivo scelto: Tutti i dispositivi")
                    Case 1 ' File
                        lstRiepilogo.Items.Add("Tipo di File: " & cmbD_TipoFile.Text)
                        lstRiepilogo.Items.Add("File: " & txtD_File.Text)
                End Select
            Case 1 ' Presenze
                Select Case cmbDestinazione.SelectedIndex
                    ' Index order follows the attendance destination list: 1 is cloud and 0 is
                    ' file.
                    Case 1 ' Cloud
                    Case 0 ' File
                        lstRiepilogo.Items.Add("Tipo di File: " & cmbD_TipoFile.Text)
                        lstRiepilogo.Items.Add("File: " & txtD_File.Text)

                        If cmbD_TipoFile.SelectedIndex = 0 Then
                            lstRiepilogo.Items.Add("Accodamento: " & cmbD_AccodaFile.Text)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' First collects the switches for the current choices into ElencoComandi, then writes a
    ''' header, the summary and one command line to Nomefile. For example, attendance from the first
    ''' device entry with "only new" reading, to TXT file C:\out.txt with append, gives the quoted
    ''' executable path followed by /NLP /PRN /PEB="C:\out.txt" and a trailing space.
    ''' </summary>
    Private Sub CreaFileBatch(Nomefile As String)
        Dim MyStringWrite As IO.StreamWriter
        ' Width of the dashed separator lines: each is "REM " followed by 68 dashes.
        Dim riga As Integer = 68

        ' The path of the running executable is quoted at the start of the command line, so the
        ' batch file starts this same program.
        Dim percorso As String = Application.ExecutablePath
        Dim ElencoComandi As New List(Of String)

        Select Case cmbArchivio.SelectedIndex
            Case 0 ' Utenti
                ' The /NLP switch is written first for both archives, whatever origin was chosen.
                ' Index 0 (or none) gives the bare switch; entry n gives /NLP= the number of the
                ' n-th configured device, the number the program's /NLP looks for.
                If cmbO_Dispositivo.SelectedIndex <= 0 Then
                    ElencoComandi.Add("/NLP")
                Else
                    ElencoComandi.Add("/NLP=" & Programma.Dispositivi(cmbO_Dispositivo.SelectedIndex - 1).NumeroDispositivo.ToString)
                End If

                Select Case cmbOrigine.SelectedIndex
                    Case 0 ' Dispositivo
                        ElencoComandi.Add("/USR")
                    Case 1 ' File
                        ' An empty box gives the bare switch; otherwise the trimmed path follows
                        ' "=" in double quotes. A box holding only spaces passes the length test,
                        ' so the switch gets an empty quoted value.
                        If txtO_File.Text.Length = 0 Then
                            ElencoComandi.Add("/UIT")
                        Else
                            ElencoComandi.Add("/UIT=" & ChrW(34) & txtO_File.Text.Trim & ChrW(34))
                        End If
                    Case 2 ' Cloud
                        ElencoComandi.Add("/UIC")
                End Select

                Select Case cmbDestinazione.SelectedIndex
                    Case 0 ' Dispositivo
                        ElencoComandi.Add("/USW")
                    Case 1 ' File
                        ' Only CSV (0) and XLS (1) are loaded for users, so no other index adds a
                        ' switch here.
                        Select Case cmbD_TipoFile.SelectedIndex
                            Case 0 ' CSV
                                If txtD_File.Text.Length = 0 Then
                                    ElencoComandi.Add("/UET")
                                Else
                                    ElencoComandi.Add("/UET=" & ChrW(34) & txtD_File.Text.Trim & ChrW(34))
                                End If
                            Case 1 ' XLS
                                If txtD_File.Text.Length = 0 Then
                                    ElencoComandi.Add("/UEE")
                                Else
                                    ElencoComandi.Add("/UEE=" & ChrW(34) & txtD_File.Text.Trim & ChrW(34))
                                End If
                        End Select
                    Case 2 ' Cloud
                        ElencoComandi.Add("/UEC")
                End Select
            Case 1 ' Presenze
                If cmbO_Dispositivo.SelectedIndex <= 0 Then
                    ElencoComandi.Add("/NLP")
                Else
                    ElencoComandi.Add("/NLP=" & Programma.Dispositivi(cmbO_Dispositivo.SelectedIndex - 1).NumeroDispositivo.ToString)
                End If

                Select Case cmbOrigine.SelectedIndex
                    Case 0 ' Dispositivo
                        ' Index 0 gives /PRA; any other index, including no selection (-1), gives
                        ' /PRN.
                        If cmbO_TipoLettura.SelectedIndex = 0 Then
                            ElencoComandi.Add("/PRA")
                        Else
                            ElencoComandi.Add("/PRN")
                        End If
                    Case 1 ' File
                        ' Indexes follow the attendance origin list: 0 CSV, 1 XLS, 2 XML, each
                        ' with the same empty-or-quoted-path rule.
                        Select Case cmbO_TipoFile.SelectedIndex
                            Case 0 ' CSV
                                If txtO_File.Text.Length = 0 Then
                                    ElencoComandi.Add("/PIT")
                                Else
                                    ElencoComandi.Add("/PIT=" & ChrW(34) & txtO_File.Text.Trim & ChrW(34))
                                End If
                            Case 1 ' XLS
                                If txtO_File.Text.Length = 0 Then
                                    ElencoComandi.Add("/PIE")
                                Else
                                    ElencoComandi.Add("/PIE=" & ChrW(34) & txtO_File.Text.Trim & ChrW(34))
                                End If
                            Case 2 ' XML
                                If txtO_File.Text.Length = 0 Then
                                    ElencoComandi.Add("/PIX")
                                Else
                                    ElencoComandi.Add("/PIX=" & ChrW(34) & txtO_File.Text.Trim & ChrW(34))
                                End If
                        End Select
                End Select

                Select Case cmbDestinazione.SelectedIndex
                    Case 0 ' File
                        Select Case cmbD_TipoFile.SelectedIndex
                            Case 0 ' TXT
                                If txtD_File.Text.Length = 0 Then
                                    ' The overwrite/append choice decides between /PEI and /PEB,
                                    ' both with and without a path; any index but 0 counts as
                                    ' append.
                                    If cmbD_AccodaFile.SelectedIndex = 0 Then
                                        ElencoComandi.Add("/PEI")
                                    Else
                                        ElencoComandi.Add("/PEB")
                                    End If
                                Else
                                    If cmbD_AccodaFile.SelectedIndex = 0 Then
                                        ElencoComandi.Add("/PEI=" & ChrW(34) & txtD_File.Text.Trim & ChrW(34))
                                    Else
                                        ElencoComandi.Add("/PEB=" & ChrW(34) & txtD_File.Text.Trim & ChrW(34))
                                    End If
                                End If
                            Case 1 ' CSV
                                If txtD_File.Text.Length = 0 Then
                                    ElencoComandi.Add("/PET")
                                Else
                                    ElencoComandi.Add("/PET=" & ChrW(34) & txtD_File.Text.Trim & ChrW(34))
                                End If
                            Case 2 ' XLS
                                If txtD_File.Text.Length = 0 Then
                                    ElencoComandi.Add("/PEE")
                                Else
                                    ElencoComandi.Add("/PEE=" & ChrW(34) & txtD_File.Text.Trim & ChrW(34))
                                End If
                            Case 3 ' XML
                                If txtD_File.Text.Length = 0 Then
                                    ElencoComandi.Add("/PEX")
                                Else
                                    ElencoComandi.Add("/PEX=" & ChrW(34) & txtD_File.Text.Trim & ChrW(34))
                                End If
                        End Select
                    Case 1 ' Cloud
                        ElencoComandi.Add("/PEC")

                End Select
        End Select

        ' Only opening and writing the file are guarded; any failure is reported with its message
        ' and the success box is skipped.
        Try
            ' This StreamWriter constructor creates the file or replaces an existing one.
            MyStringWrite = New IO.StreamWriter(Nomefile) 'opens the file to write
            Dim comandolinea As String = ChrW(34) & percorso & ChrW(34) & " "

            MyStringWrite.WriteLine("REM " & StrDup(riga, "-"))
            MyStringWrite.WriteLine("REM FILE GENERATO AUTOMATICAMENTE DA IPSATTENDAND FILE BATCH CREATOR")
            ' The date comes from Now.Date in the current culture's short date format.
            MyStringWrite.WriteLine("REM DATA CREAZIONE: " & Now.Date.ToShortDateString)
            MyStringWrite.WriteLine("REM " & StrDup(riga, "-"))

            MyStringWrite.WriteLine("REM PARAMETRI SCELTI")

            ' Each summary line is prefixed with REM so the shell skips it; blank summary lines
            ' become a bare "REM ".
            For Each Elemento In lstRiepilogo.Items
                MyStringWrite.WriteLine("REM " & Elemento)
            Next

            MyStringWrite.WriteLine("REM " & StrDup(riga, "-"))

            ' Each switch is appended with a following space, so the command line always ends in a
            ' space after the last switch.
            For Each Elemento In ElencoComandi
                comandolinea &= Elemento & " "
            Next

            MyStringWrite.WriteLine(comandolinea)

            ' Closing the writer flushes the buffered lines to disk before success is reported.
            MyStringWrite.Close()

            MsgBox("Il file [" & Nomefile & "] è stato creato correttamente.")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for the batch file name, offering .cmd and .bat, and calls CreaFileBatch only when a
    ''' non-empty name comes back, so an empty name writes nothing.
    ''' </summary>
    Private Sub Conferma()
        Dim NomeFileBatch As String = ""
        Dim TmpFileDialog As New SaveFileDialog

        TmpFileDialog.Filter = "File Command (*.cmd)|*.cmd|File Batch (*.bat)|*.bat"
        TmpFileDialog.FilterIndex = 0
        TmpFileDialog.Title = "Specificare il nome del file batch Date salvare"

        TmpFileDialog.ShowDialog()
        NomeFileBatch = TmpFileDialog.FileName

        If NomeFileBatch.Length > 0 Then
            Call CreaFileBatch(NomeFileBatch)
        End If
    End Sub

    ''' <summary>
    ''' Creates the file only after a Yes. Another Yes returns to the first page, and setting
    ''' e.Cancel keeps the wizard open instead of finishing. Answering No to either box lets Finish
    ''' go ahead, and the first No writes nothing.
    ''' </summary>
    Private Sub WizardControl1_FinishClick(sender As Object, e As ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        If MsgBox("Confermi la creazione del file batch con i parametri specificati ?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Call Conferma()

            If MsgBox("Desideri creare un'altro file batch ?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' This move is backward, so the pages are refilled, and their selections reset,
                ' only as the user steps forward again.
                Me.WizardControl1.SelectedPageIndex = 0
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the online help page for this wizard in the browser through BrowserInternet_Apri.
    ''' </summary>
    Private Sub WizardControl1_HelpClick(sender As Object, e As DevExpress.XtraWizard.WizardButtonClickEventArgs) Handles WizardControl1.HelpClick
        Call BrowserInternet_Apri("https://www.helpdesk.example/knowledge-base/creazione-automatica-file-batch/")
    End Sub
End Class
