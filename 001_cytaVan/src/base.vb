Imports System.Xml
Imports System.Runtime.InteropServices
Imports DevExpress.XtraBars

Module base

    '/Utente
    Public Structure ipsUtenti
        Implements IComparable(Of ipsUtenti)
        Public EnrollNumber As Integer
        Public UserName As String
        Public CardID As String
        Public Password As String
        Public Impronta As String
        Public Enabled As Integer
        Public MachinePrivilege As Integer
        Public parStringa As String
        Public CardID_Changed As Boolean
        Public Password_Changed As Boolean
        Public Stringa() As Byte
        ''' <summary>
        ''' Orders users by EnrollNumber alone, so sorting the utenti list puts them in ascending
        ''' enroll order. Two users with the same number compare as equal, and List.Sort does not
        ''' keep their original relative order.
        ''' </summary>
        Public Function CompareTo(other As ipsUtenti) As Integer Implements IComparable(Of ipsUtenti).CompareTo
            Return EnrollNumber.CompareTo(other.EnrollNumber)
        End Function
    End Structure
    ''' <summary>
    ''' One row of a per-person daily summary: a card, a day, and the list of times recorded for it.
    ''' Ordering ignores every field except CampoSort, so whoever fills the list must set CampoSort
    ''' to a string that sorts the way rows should appear.
    ''' </summary>
    Public Structure ipsOrari
        Implements IComparable(Of ipsOrari)
        Public CardID As Integer
        Public Data As Date
        Public Ora As List(Of Date)
        Public Nome As String
        Public CampoSort As String
        ''' <summary>
        ''' String.CompareTo is culture-sensitive and compares character by character, so "0010"
        ''' sorts before "009" because '1' is less than '9' at the third position. Numeric parts of
        ''' CampoSort need fixed-width padding to sort by value.
        ''' </summary>
        Public Function CompareTo(other As ipsOrari) As Integer Implements IComparable(Of ipsOrari).CompareTo
            Return CampoSort.CompareTo(other.CampoSort)
        End Function
    End Structure
    ''' <summary>
    ''' Holds the pieces _ExportFormato_Trova extracts from a layout pattern: time and date masks
    ''' joined with the layout's separators, and raw letter runs for the other fields. A field whose
    ''' letters are absent from the pattern stays Nothing rather than an empty string.
    ''' </summary>
    Public Structure strExport_Formato
        Public Ora As String
        Public Data As String
        Public Dispositivo As String
        Public OperatoreNome As String
        Public OperatoreID As String
        Public OperatoreBadge As String
        Public Verso As String
        Public Timbrata As String
    End Structure
    ''' <summary>
    ''' Separator strings of an export layout. _ExportFormato_Trova inserts Data between date
    ''' letters and Ora between hour, minute and second runs. TracciatoEsportazione_Inizializza
    ''' defaults them to space, "/", ":", "," and ".".
    ''' </summary>
    Public Structure strExport_Separatori
        Public Campo As String
        Public Data As String
        Public Ora As String
        Public Decimali As String
        Public Migliaia As String
    End Structure

    Public Structure strExport_Valori
        Public Timbrata As StrExport_ValoriTimbrata
        Public Verso As StrExport_ValoriVerso
    End Structure

    ''' <summary>
    ''' One export layout as read by ConfigurazioneExport_Carica. Codice is the key
    ''' TracciatoEsportazione_Trova matches, Tracciato is the letter pattern parsed by
    ''' _ExportFormato_Trova, Formato comes from the formato attribute, and Flag_LarghezzaFissa is
    ''' True for any nonzero larghezzafissa attribute.
    ''' </summary>
    Public Structure strExport
        Public Codice As String
        Public Nome As String
        Public Tracciato As String
        Public Formato As Integer
        Public Flag_LarghezzaFissa As Boolean
        Public Separatori As strExport_Separatori
        Public Valori As strExport_Valori
    End Structure

    ''' <summary>
    ''' Text codes written per punch kind, one per field, loaded from the badge, impronta and
    ''' password attributes of the timbrata element. TracciatoEsportazione_Inizializza supplies
    ''' defaults when a layout is built in code.
    ''' </summary>
    Public Structure StrExport_ValoriTimbrata
        Public Badge As String
        Public Impronta As String
        Public Password As String
    End Structure

    ''' <summary>
    ''' Two Ingresso and two Uscita codes, loaded from the verso element's attributes.
    ''' TracciatoEsportazione_Inizializza defaults them to "1", "2", "4" and "5".
    ''' </summary>
    Public Structure StrExport_ValoriVerso
        Public Ingresso_01 As String
        Public Ingresso_02 As String
        Public Uscita_01 As String
        Public Uscita_02 As String
    End Structure

    ''' <summary>
    ''' Values run from 0 to 4 in declaration order, so any stored or compared number depends on
    ''' this order staying unchanged.
    ''' </summary>
    Public Enum _TipoFile
        CSV = 0
        XML = 1
        XLS = 2
        TXT = 3
        TXTP = 4
    End Enum

    ''' <summary>
    ''' Result record returned by the loaders and writers in this module. Each starts with Errore
    ''' False and Esito True, and flips both and fills Messaggio on a failure. RispostaAnalizza
    ''' turns the record into a message for the user.
    ''' </summary>
    Public Structure RispostaFunzioni
        Public Esito As Boolean
        Public Errore As Boolean
        Public Messaggio As String
        Public ValoreT01 As String
        Public ValoreT02 As String
    End Structure


    ''' <summary>
    ''' Values start at 1, and each following member is one more, so gCard is 5 and gInOut is 8.
    ''' </summary>
    Public Enum GridPresenze
        gNum = 1
        gDevice
        gData
        gOra
        gCard
        gNome
        gTipo
        gInOut
    End Enum

    ''' <summary>
    ''' Members uEnroll to uAbilita take the values 1 to 6. uTipoUser is set explicitly to 9, so no
    ''' member has the value 7 or 8.
    ''' </summary>
    Public Enum GridUser
        uEnroll = 1
        uUser
        uCardId
        uPwd
        uFinger
        uAbilita
        uTipoUser = 9
    End Enum

    ''' <summary>
    ''' rData is 1 and the other members follow consecutively, ending with rMessaggio at 6.
    ''' </summary>
    Public Enum GridRiepilogo
        rData = 1
        rBadge
        rNome
        rOre100
        rOre60
        rMessaggio
    End Enum

    ''' <summary>
    ''' Each of the three arrays is marshaled by value as exactly MAX_BELLCOUNT_DAY bytes, inline in
    ''' the structure. Index i of mValid, mHour and mMinute together describes the same bell entry.
    ''' </summary>
    Public Structure BELLINFO
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=MAX_BELLCOUNT_DAY)>
        Public mValid() As Byte
        ''' <summary>
        ''' Specifies the hour (0 to 23 based) of the bell, i.e. timer.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=MAX_BELLCOUNT_DAY)>
        Public mHour() As Byte
        ''' <summary>
        ''' Specifies the minute (0 to 59 based) of the bell, i.e. timer.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=MAX_BELLCOUNT_DAY)>
        Public mMinute() As Byte
        ''' <summary>
        ''' A new BELLINFO has Nothing arrays. Calling this first gives each array indexes 0 to 23,
        ''' which is exactly the 24 elements the ByValArray SizeConst declares.
        ''' </summary>
        Public Sub Initialize()
            ReDim mValid(MAX_BELLCOUNT_DAY - 1)
            ReDim mHour(MAX_BELLCOUNT_DAY - 1)
            ReDim mMinute(MAX_BELLCOUNT_DAY - 1)
        End Sub
    End Structure

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)>
    Public Structure _Azienda_Registrazione

        Private _Account As ipsAccount
        ''' <summary>
        ''' Setting Account copies RagSoc, Progressivo, PIVA, Email, RifInt (into Azienda_CA), Nome
        ''' and Cognome into the flat fields that Registrazione_ScriviFile persists. It then stores
        ''' the account itself. The getter only returns that last stored value; it is never rebuilt
        ''' from the flat fields.
        ''' </summary>
        Public Property Account() As ipsAccount
            Get
                Return _Account
            End Get
            Set(ByVal value As ipsAccount)
                Try
                    Azienda = value.RagSoc
                    Azienda_Progressivo = value.Progressivo
                    Azienda_PIVA = value.PIVA
                    Azienda_Email = value.Email
                    Azienda_CA = value.RifInt
                    Utente_Nome = value.Nome
                    Utente_Cognome = value.Cognome
                    _Account = value
                Catch ex As Exception

                End Try
            End Set
        End Property

        Public Azienda As String
        Public SecurityCode As String

        Public Azienda_PIVA As String
        Public Azienda_Email As String
        Public Azienda_CA As String
        Public Azienda_Progressivo As Int32
        Public Utente_Nome As String
        Public Utente_Cognome As String

        Public Acquisto_Data As Date
        Public Acquisto_Tipo As Int32
        Public Acquisto_Rivenditore As String
        Public Acquisto_Documento As String

        Public Data_Attivazione As Date
        Public Data_ScadenzaGaranzia As Date
        Public Data_ScadenzaAssistenza As Date
        Public UltimoAccesso As Date
        Public MemorizzaPassword As Byte
        Public AccountCode As String

        ''' <summary>
        ''' Records are separated by "⌂" and fields inside a record by "~": Matricola, VersioneHW,
        ''' Acquisto_Data and Data_ScadenzaGaranzia, with dates as dd/MM/yyyy. _InizializzaProgramma
        ''' hashes the whole string against SecurityCode and then parses it into listaDispositivi.
        ''' </summary>
        Public Dispositivi_Stringa As String
        ''' <summary>
        ''' Accepted Matricola values are appended by _InizializzaProgramma, each followed by a tab
        ''' character.
        ''' </summary>
        Public Dispositivi_ComboBox As String
        Public listaDispositivi As List(Of ipsDevice)
        ''' <summary>
        ''' Both flags are persisted together in the Flags column as "x|y|". Registrazione_Carica
        ''' parses them with Val, so non-numeric text becomes 0.
        ''' </summary>
        Public Flag_Nascondi_GaranziaScaduta As Int32
        Public Flag_Nascondi_PromoCloud As Int32

    End Structure

    ''' <summary>
    ''' The same structure serves two lists. Registration devices use Matricola, VersioneHW and the
    ''' two dates. Configured devices use NumeroDispositivo, TipoConnessione, IndirizzoIP, Porta,
    ''' Ubicazione and taRead_OnlyNewRecords. Licenza is not among the columns
    ''' Configurazione_ScriviFile writes.
    ''' </summary>
    Public Structure ipsDevice
        Public Matricola As String
        Public TipoConnessione As Byte
        Public NumeroDispositivo As Integer
        Public Licenza As Int64
        Public TipoProtocolloLAN As Byte
        Public IndirizzoIP As String
        Public taRead_OnlyNewRecords As Boolean
        Public Ubicazione As String
        Public Porta As Integer
        Public VersioneHW As Integer
        Public Acquisto_Data As Date
        Public Data_ScadenzaGaranzia As Date
    End Structure

    Public Structure ipsAccount
        Public Progressivo As Integer
        Public CodiceAzienda As String
        Public CodiceCliente As Integer
        Public NomeUtente As String
        Public RagSoc As String
        Public RifInt As String
        Public Nome As String
        Public Cognome As String
        Public PIVA As String
        Public CFISC As String
        Public Email As String
        Public Telefono As String
        Public PasswordHash As String
        Public Indirizzo As String
        Public Comune As String
        Public Provincia As String
        Public Nazione As String
        Public DataCreazione As Date
        Public Note As String
        Public Flag_Attivo As Byte
    End Structure
    ''' <summary>
    ''' Cloud contract data saved in the Cloud table of the configuration file. Flag_Attivo is
    ''' recomputed by Configurazione_Carica rather than read back.
    ''' </summary>
    Public Structure ipsCloud
        Public CodiceCliente As Integer
        Public CodiceAzienda As String
        Public PIVA As String
        Public DataScadenza As Date
        ''' <summary>
        ''' Configurazione_Carica compares this value with HASHCODE_Create of DataScadenza formatted
        ''' by _Data_ToString. A mismatch triggers the same refresh as an expired date.
        ''' </summary>
        Public DataScadenzaHash As String
        Public Flag_Attivo As Byte
        Public Flag_Avviso As Byte
    End Structure
    ''' <summary>
    ''' Stored as columns Opz000 to Opz006 in the order Collaboratori_CaricaAvvio,
    ''' Collaboratori_SalvaUscita, Presenze_CaricaAvvio, Presenze_SalvaUscita,
    ''' MostraOperazioneCompletata, CSVChar, XMLFoglioOperatore. This differs from the declaration
    ''' order here.
    ''' </summary>
    Public Structure ipsOpzioni
        Public flag_Presenze_CaricaAvvio As Byte
        Public flag_Presenze_SalvaUscita As Byte
        Public flag_Collaboratori_CaricaAvvio As Byte
        Public flag_Collaboratori_SalvaUscita As Byte
        Public flag_MostraOperazioneCompletata As Byte
        Public opz_CSVChar As String
        Public opz_XMLFoglioOperatore As Byte
    End Structure
    ''' <summary>
    ''' Members declared with Dim inside a Structure are Public, so all five fields are accessible
    ''' from outside.
    ''' </summary>
    Public Structure ipsProgramma
        Dim Dispositivi As List(Of ipsDevice)
        Dim DatiCloud As ipsCloud
        Dim Opzioni As ipsOpzioni
        Dim ipsStat As ipsStatistiche
        Dim VersionePlus As Boolean
    End Structure

    Public Structure ipsStatistiche
        Public NumeroUtenti As Integer
        Public NumeroTimbrate As Integer
        Public NumeroGiorni As Integer
        Public NumeroGiorniErrori As Integer
    End Structure

    ''' <summary>
    ''' Used both in the MarshalAs SizeConst of BELLINFO and in its Initialize. Changing it changes
    ''' the marshaled size of the structure.
    ''' </summary>
    Public Const MAX_BELLCOUNT_DAY As Short = 24
    Public mBellCount As Integer
    Public mBellInfo As BELLINFO

    Public Const ipsCRLF As String = "£CRLF£"
    Public Structure ipsAbilitazione
        Public ID As Integer
        Public Tipo As String
        Public Valore As String
        Public Livello As Integer
        Public Abilitato As Integer
    End Structure

    'Registrazione/Autorizzazione
    Public RegistrazioneAzienda As _Azienda_Registrazione
    Public Structure ipsTimbrate
        Public EnrollNumber As Integer
        Public Data As Date
        Public ora As Date
        Public CardID As Integer
        Public Verifica As Integer
        Public InOut As Integer
        Public Dispositivo As Integer
        Public Nome As String
        Public Riga As RigaTimbrata
        Public Nascosta As Boolean
    End Structure

    Public Ubicazioni As String

    ''' <summary>
    ''' Shared in-memory attendance list. GaugePresenze_Aggiorna scales its Count against 100000.
    ''' utenti below is the list read by cmbUtenti_Carica, cmbUtenti_CaricaGriglia and
    ''' UtentiDisponibili_ScriviFile.
    ''' </summary>
    Public timbrate As New List(Of ipsTimbrate)
    Public utenti As New List(Of ipsUtenti)

    Public Structure ipsRiepilogo
        Public CardID As Integer
        Public Data As Date
        Public Nome As String
        Public Ore100 As Double
        Public Ore60 As Double
        Public Errore As Boolean
    End Structure
    Public Structure RigaTimbrata
        Public Nuova As Boolean
        Public Completa As Boolean
    End Structure
    Public Riepilogo As New List(Of ipsRiepilogo)
    Public RiepilogoOrari As New List(Of ipsOrari)

    ''' <summary>
    ''' Export layouts loaded by ConfigurazioneExport_Carica, which clears the list first, so a
    ''' reload replaces the layouts rather than appending. TracciatoEsportazione_Trova searches this
    ''' list.
    ''' </summary>
    Public TracciatiEsportazione As New List(Of strExport)

    ''' <summary>
    ''' In-memory log. logScrivi rewrites the whole file from this list, so the file mirrors the
    ''' list's current contents. LogIniziallizza replaces it with an empty list, and logAggiungi
    ''' creates it if it is still Nothing.
    ''' </summary>
    Public logList As List(Of String)
    ''' <summary>
    ''' Declared with upper bound 64, so it holds 65 bytes at indexes 0 to 64.
    ''' </summary>
    Public mbytEnrollData(64) As Byte

    Public DeviceAttivo As Boolean = False
    Public RegistrazioneAnnulla As Boolean = False
    Public SerialeValido As Boolean = False

    ''' <summary>
    ''' Main sets this True as soon as a recognised command-line command runs. While it is True,
    ''' msgVisualizza shows no message box, the gauges are not updated, and Main skips the main
    ''' window.
    ''' </summary>
    Public CommandLine As Boolean = False

    ''' <summary>
    ''' Device number chosen with /nlp. It stays -1 until such an argument is parsed. Main passes it
    ''' to IndiceDispositivo and presenze_LeggiTutteBat.
    ''' </summary>
    Public numLp As Integer = -1

    'Conset dati EXCEL
    Public _ConnectionEXCEL_32bit As String = "provider=Microsoft.Jet.OLEDB.4.0;"
    ''' <summary>
    ''' Jet 4.0 is only available to 32-bit processes, so each Jet prefix has an ACE 12.0
    ''' counterpart for 64-bit processes.
    ''' </summary>
    Public _ConnectionEXCEL_64bit As String = "Provider=Microsoft.ACE.OLEDB.12.0;"
    Public _ConnectionACCESS_32bit As String = "provider=Microsoft.Jet.OLEDB.4.0;"
    Public _ConnectionACCESS_64bit As String = "Provider=Microsoft.ACE.OLEDB.12.0;"
    ''' <summary>
    ''' HDR=yes tells the OLE DB provider that the first sheet row holds column names rather than
    ''' data.
    ''' </summary>
    Public _ConnectionEXCEL_Properties As String = "; Extended Properties='Excel 12.0;HDR=yes'"
    Public _ConnectionACCESS_Properties As String = ""
    Public _Record_Count As Long = 0
    Public ExcelConnection As System.Data.OleDb.OleDbConnection = Nothing

    Public OnlyNew As Boolean = False

    Public mPassEncryptKey As Long


    ''' <summary>
    ''' These paths are computed once, when the module's fields are initialised, relative to the
    ''' executable folder. PercorsoLogFile is later replaced by LogIniziallizza with a timestamped
    ''' file inside PercorsoLogFolder.
    ''' </summary>
    Public PercorsoBuffer As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "file_reg_ko.txt")
    Public PercorsoLogFolder As String = System.IO.Path.Combine(Application.StartupPath, "log")
    Public PercorsoLogFile As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "file_log.txt")
    ''' <summary>
    ''' Reentrancy guard. logScrivi sets it while writing, so the logAggiungi calls it makes do not
    ''' start a nested write of the same file.
    ''' </summary>
    Public ScritturaLogInCorso As Boolean = False
    Public loginRichiesto As Boolean = False

    Public addDevice As Boolean = False

    Private EnhancedRowHeaderRenderer1 As New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
    Private EnhancedColumnHeaderRenderer1 As New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
    Private EnhancedRowHeaderRenderer2 As New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer
    Private DefaultScrollBarRenderer1 As New FarPoint.Win.Spread.DefaultScrollBarRenderer
    Private NamedStyle1 As New FarPoint.Win.Spread.NamedStyle("Style8")
    Private NamedStyle2 As New FarPoint.Win.Spread.NamedStyle("Style1")
    Private NamedStyle3 As New FarPoint.Win.Spread.NamedStyle("Style4")
    Private NamedStyle4 As New FarPoint.Win.Spread.NamedStyle("CornerEnhanced")
    Private EnhancedCornerRenderer1 As New FarPoint.Win.Spread.CellType.EnhancedCornerRenderer
    Private NamedStyle5 As New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
    Private GeneralCellType1 As New FarPoint.Win.Spread.CellType.GeneralCellType
    Private SpreadSkin1 As New FarPoint.Win.Spread.SpreadSkin()
    Private EnhancedFocusIndicatorRenderer1 As New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer
    Private EnhancedInterfaceRenderer1 As New FarPoint.Win.Spread.EnhancedInterfaceRenderer
    Private DefaultScrollBarRenderer2 As New FarPoint.Win.Spread.DefaultScrollBarRenderer
    Private DefaultScrollBarRenderer3 As New FarPoint.Win.Spread.DefaultScrollBarRenderer
    ''' <summary>
    ''' Declared without As, so the grid is typed Object, and every member access on it, such as
    ''' GrigliaBase.name in Main, is bound at run time. CreaGrigliaBase builds it, Main passes it to
    ''' the command-line import and export routines, and GrigliaBase_Distruggi releases it.
    ''' </summary>
    Private GrigliaBase = New GARVAREN.milaBex
    Private SheetView1 = New FarPoint.Win.Spread.SheetView

    Public _DebugMode As Boolean = False
    Public _LocalMode As Boolean = False
    Public LogInRiuscito As Boolean = False

    ''' <summary>
    ''' Builds the module's grid in code. Renderers feed the named styles, the styles feed
    ''' SpreadSkin1, and the skin and SheetView1 are attached to GrigliaBase. Main calls this once
    ''' before processing command-line arguments, because the import and export commands receive
    ''' GrigliaBase as their grid.
    ''' </summary>
    Public Sub CreaGrigliaBase()
        'EnhancedRowHeaderRenderer1
        EnhancedRowHeaderRenderer1.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer1.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer1.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer1.Name = "EnhancedRowHeaderRenderer1"
        EnhancedRowHeaderRenderer1.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer1.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer1.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer1.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer1.TextRotationAngle = 0.0R
        'EnhancedColumnHeaderRenderer1
        EnhancedColumnHeaderRenderer1.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedColumnHeaderRenderer1.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedColumnHeaderRenderer1.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer1.LightColor = System.Drawing.Color.Empty
        EnhancedColumnHeaderRenderer1.Name = "EnhancedColumnHeaderRenderer1"
        EnhancedColumnHeaderRenderer1.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer1.SelectedGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer1.TextRotationAngle = 0.0R

        'EnhancedRowHeaderRenderer2
        EnhancedRowHeaderRenderer2.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer2.Name = "EnhancedRowHeaderRenderer2"
        EnhancedRowHeaderRenderer2.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer2.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedRowHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer2.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer2.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer2.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer2.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer2.UseVisualStyleBackColor = False

        'GrigliaBase
        GrigliaBase.AccessibleDescription = "Griglia"
        GrigliaBase.ActiveCol = 1
        GrigliaBase.ActiveRow = 1
        GrigliaBase.BlockMode = False
        GrigliaBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        GrigliaBase.Cell_BackColor = System.Drawing.Color.Empty
        GrigliaBase.Cell_ForeColor = System.Drawing.Color.Empty
        GrigliaBase.Cell_Type = GARVAREN.milaBex.CellTypeConstants.CellTypeEdit
        GrigliaBase.Col = 1
        GrigliaBase.Col2 = 1
        GrigliaBase.Column_AutoSaveWidth = False
        GrigliaBase.FontName = "Microsoft Sans Serif"
        GrigliaBase.Formula = ""
        GrigliaBase.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        GrigliaBase.HorizontalScrollBar.Name = ""
        GrigliaBase.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        GrigliaBase.HorizontalScrollBar.TabIndex = 0
        GrigliaBase.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        GrigliaBase.Location = New System.Drawing.Point(56, 47)
        GrigliaBase.MaxCols = 500
        GrigliaBase.MaxRows = 500
        GrigliaBase.Name = "GrigliaBase"
        NamedStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.Locked = False
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = EnhancedRowHeaderRenderer1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.Locked = False
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = EnhancedColumnHeaderRenderer1
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.Locked = False
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = EnhancedRowHeaderRenderer2
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(233, Byte), Integer))
        NamedStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = EnhancedCornerRenderer1
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle5.BackColor = System.Drawing.SystemColors.Window
        NamedStyle5.CellType = GeneralCellType1
        NamedStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = GeneralCellType1
        ' The sheet headers at the end refer to these styles by name ("Style8", "Style1",
        ' "Style4") through DefaultStyle.Parent. Renaming a NamedStyle therefore requires changing
        ' the matching Parent string as well.
        GrigliaBase.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5})
        GrigliaBase.Redraw = True
        GrigliaBase.Row = 1
        GrigliaBase.Row2 = 1
        GrigliaBase.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {SheetView1})
        GrigliaBase.Size = New System.Drawing.Size(200, 100)
        SpreadSkin1.ColumnFooterDefaultStyle = NamedStyle2
        SpreadSkin1.ColumnHeaderDefaultStyle = NamedStyle1
        SpreadSkin1.CornerDefaultStyle = NamedStyle4
        SpreadSkin1.DefaultStyle = NamedStyle5
        SpreadSkin1.FocusRenderer = EnhancedFocusIndicatorRenderer1
        EnhancedInterfaceRenderer1.GrayAreaColor = System.Drawing.Color.Transparent
        EnhancedInterfaceRenderer1.ScrollBoxBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabLowerActiveColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(244, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabLowerNormalColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(249, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabUpperActiveColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(244, Byte), Integer))
        EnhancedInterfaceRenderer1.SheetTabUpperNormalColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(249, Byte), Integer))
        EnhancedInterfaceRenderer1.TabShape = CType(0, FarPoint.Win.Spread.EnhancedInterfaceRenderer.SheetTabShape)
        EnhancedInterfaceRenderer1.TabStripBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        EnhancedInterfaceRenderer1.TabStripButtonFlatStyle = System.Windows.Forms.FlatStyle.Flat
        EnhancedInterfaceRenderer1.TabStripButtonStyle = CType(0, FarPoint.Win.Spread.EnhancedInterfaceRenderer.ButtonStyles)
        SpreadSkin1.InterfaceRenderer = EnhancedInterfaceRenderer1
        SpreadSkin1.Name = "BrabeRia2015"
        SpreadSkin1.RowHeaderDefaultStyle = NamedStyle3
        SpreadSkin1.ScrollBarRenderer = DefaultScrollBarRenderer2
        SpreadSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer
        ' The skin maps NamedStyle1 to column headers, NamedStyle2 to column footers, NamedStyle3
        ' to row headers, NamedStyle4 to the corner and NamedStyle5 to data cells. The Parent
        ' settings on SheetView1 below repeat the same header pairing.
        GrigliaBase.Skin = SpreadSkin1
        GrigliaBase.TabIndex = 0
        GrigliaBase.TextTip = Nothing
        GrigliaBase.TextTipDelay = 1000
        GrigliaBase.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Floating
        GrigliaBase.TypeCheckText = ""
        GrigliaBase.TypeComboBoxCurSel = -1
        GrigliaBase.TypeComboBoxList = "0"
        GrigliaBase.TypeCurrencyDecPlaces = 0
        GrigliaBase.TypeFloatDecimalPlaces = 0
        GrigliaBase.TypeHAlign = FarPoint.Win.Spread.CellHorizontalAlignment.General
        GrigliaBase.TypeMaxEditLen = 0
        GrigliaBase.TypeNumberDecimal = 0
        GrigliaBase.TypeNumberDecPlaces = 0
        GrigliaBase.TypeNumberSeparator = "0"
        GrigliaBase.TypeNumberSeparatorShow = False
        GrigliaBase.TypeVAlign = FarPoint.Win.Spread.CellVerticalAlignment.General
        GrigliaBase.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        GrigliaBase.VerticalScrollBar.Name = ""
        GrigliaBase.VerticalScrollBar.Renderer = DefaultScrollBarRenderer3
        GrigliaBase.VerticalScrollBar.TabIndex = 1
        GrigliaBase.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        ' Reset returns SheetView1 to its defaults before it is configured. It was already added
        ' to GrigliaBase.Sheets above, so the grid holds this same object and sees the settings
        ' that follow.
        SheetView1.Reset()
        SheetView1.SheetName = "Sheet1"
        SheetView1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        SheetView1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        SheetView1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        SheetView1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        SheetView1.ColumnFooter.DefaultStyle.Parent = "Style1"
        SheetView1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        SheetView1.ColumnHeader.DefaultStyle.Parent = "Style8"
        SheetView1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        SheetView1.RowHeader.DefaultStyle.Parent = "Style4"
        SheetView1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1

    End Sub

    ''' <summary>
    ''' Starts a fresh log for this run. The file name embeds the current time down to
    ''' ten-thousandths of a second, so successive runs get distinct files, and the folder is
    ''' created if it is missing. Main calls this after the configuration loads, so earlier entries
    ''' went to the previous PercorsoLogFile and are not in the new list.
    ''' </summary>
    Public Sub LogIniziallizza()
        Try
            PercorsoLogFile = System.IO.Path.Combine(PercorsoLogFolder, String.Format("file_log_{0}.txt", Date.Now.ToString("yyyyMMdd_HHmmssffff")))
            If Not System.IO.Directory.Exists(PercorsoLogFolder) Then
                System.IO.Directory.CreateDirectory(PercorsoLogFolder)
            End If
            logList = New List(Of String)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds one timestamped entry and, unless scrivi is False or a write is already running,
    ''' rewrites the log file at once. Line breaks become " - " and the text is trimmed, so "a"
    ''' &amp; vbCrLf &amp; "b" is stored as "a - b". Text that is blank after trimming adds no
    ''' entry, but the write still runs.
    ''' </summary>
    Public Sub logAggiungi(testo As String, Optional scrivi As Boolean = True)
        Try
            Dim testo_T As String = testo.Replace(vbCrLf, " - ").Trim
            If testo_T.Length > 0 Then
                If IsNothing(logList) Then logList = New List(Of String)
                logList.Add(String.Format("{0} - {1}", Date.Now.ToString("yyyy/MM/dd HH:mm:ss:ffff"), testo_T))
            End If
            ' ScritturaLogInCorso is True only inside logScrivi. This check stops logScrivi's own
            ' feedback entries from recursing back into it.
            If Not ScritturaLogInCorso Then
                If scrivi Then
                    logScrivi()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Always logs the text. It also shows a message box only when _DebugMode is set by /dbg;
    ''' otherwise these messages reach the log file alone.
    ''' </summary>
    Public Sub logVisualizza(testo As String, Optional buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional scrivi As Boolean = True)
        Try
            logAggiungi(testo, scrivi)
            If _DebugMode Then MsgBox(testo, buttons, Application.ProductName)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' User-facing message: a message box unless running from the command line, and a log entry
    ''' only when scriviLog is True. This is the reverse of logVisualizza, which always logs and
    ''' shows a box only in debug mode.
    ''' </summary>
    Public Sub msgVisualizza(testo As String, Optional buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional scriviLog As Boolean = False)
        If Not CommandLine Then MsgBox(testo, buttons, Application.ProductName)
        If scriviLog Then
            logAggiungi(testo)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites PercorsoLogFile with every entry of logList in order. Errors raised while writing
    ''' or closing are reported through the returned RispostaFunzioni rather than thrown.
    ''' ScritturaLogInCorso stays set for the whole write, so entries added meanwhile are only
    ''' listed, not written recursively.
    ''' </summary>
    Public Function logScrivi(Optional feedback As Boolean = False) As RispostaFunzioni
        Dim risposta As New RispostaFunzioni : risposta.Errore = False : risposta.Esito = True : risposta.Messaggio = ""
        ScritturaLogInCorso = True
        If IsNothing(logList) Then logList = New List(Of String)
        ' A StreamWriter opened on a path alone replaces any existing file, which is why the whole
        ' list is written every time rather than only the new lines.
        Dim filePercorso1 As New System.IO.StreamWriter(PercorsoLogFile)
        'scrivo riga per riga
        Try

            ' The start message is added before the loop, so it is written along with the rest of
            ' the list.
            If feedback Then logAggiungi(String.Format("Scrittura file log ({0})", PercorsoLogFile))
            For Each riga In logList
                filePercorso1.WriteLine(riga)
            Next
            ' The completion message is added after the loop has finished, so it is written here
            ' explicitly as the list's last element.
            If feedback Then
                logAggiungi("Creazione file log completata")
                filePercorso1.WriteLine(logList(logList.Count - 1))
            End If
        Catch ex As Exception
            risposta.Errore = True
            risposta.Esito = False
            risposta.Messaggio = ex.Message
        End Try
        'chiudo
        Try
            filePercorso1.Close()
        Catch ex As Exception
            risposta.Errore = True
            risposta.Esito = False
            risposta.Messaggio = ex.Message
        End Try
        ScritturaLogInCorso = False
        Return risposta
    End Function

    ''' <summary>
    ''' Entry point on an STA thread, as WinForms dialogs need. Main reads mode switches, picks the
    ''' web endpoints, validates the registration, builds the grid and loads configuration, export
    ''' layouts and the log. It then runs each command-line command in order, and if none ran it
    ''' shows the splash, the registration loop and the main window. Both paths end by saving
    ''' configuration and log.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Try
            Dim entraNelProgramma As Boolean = False

            RegistrazioneAzienda.listaDispositivi = New List(Of ipsDevice)

            numLp = -1
            Dim filtroPresenze As String = ""
            Dim _ricercaVersioneCloud As Boolean = False
            ' First pass: only the mode switches /dbg, /lcl and /ldb are examined here. The
            ' command pass below does not list them, so they never set CommandLine.
            If My.Application.CommandLineArgs.Count > 0 Then
                For Each Parametro As String In My.Application.CommandLineArgs
                    Dim swComando As Boolean = True
                    ' Select Case True idiom: the first Case whose Contains test is True runs. One
                    ' argument therefore sets at most one switch, and because Contains is used, a
                    ' switch is recognised anywhere inside an argument.
                    Select Case swComando
                        Case Parametro.ToLower.Contains("/dbg")
                            _DebugMode = True

                        Case Parametro.ToLower.Contains("/lcl")
                            _LocalMode = True
                        Case Parametro.ToLower.Contains("/ldb")
                            _ricercaVersioneCloud = True
                    End Select
                Next
            Else
                _LocalMode = False
                _DebugMode = False
            End If

            ' /ldb takes priority over /lcl, and with neither switch the third set of endpoints is
            ' used. _InizializzaProgramma compares _URICLOUD with the /ldb value to decide whether
            ' to show the cloud test export button, so the two literals must stay identical.
            If _ricercaVersioneCloud Then
                _URI = "http://localhost:50518/api/ak"
                _URICLOUD = "https://localhost:44399/api/ak"
                _URICLOUDWEB = "http://localhost:44399/api/ak"
            Else
                If _LocalMode Then
                    _URI = "http://cloud.attendance-test.example/api/ak"
                    _URICLOUD = "http://cloud.attendance-test.example/api/ak"
                    _URICLOUDWEB = "http://cloud.attendance-test.example/api/ak"
                Else
                    _URI = "http://services.activation-vendor.example/ActivationServices/api/ak"
                    _URICLOUD = "https://www.attendance-cloud.example/api/ak"
                    _URICLOUDWEB = "https://www.attendance-cloud.example/"
                End If
            End If
            ' Loads and validates the registration. The result decides whether the registration
            ' dialog loop below has to run at all.
            SerialeValido = _InizializzaProgramma()
            If SerialeValido = False Then
            End If
            'creazione griglia di base
            CreaGrigliaBase()
            ' Loads devices, cloud data and options. Registrazione_Carica, reached through
            ' _InizializzaProgramma above, has already created the Dispositivi list this routine
            ' clears.
            Configurazione_Carica()
            ConfigurazioneExport_Carica()
            LogIniziallizza()
            Dim parametriCommand As String
            ' Second pass: each argument may hold several comma-separated commands, and they run
            ' strictly left to right. A setting such as /nlp or /dat must therefore appear before
            ' the commands that depend on it.
            For Each parametriCommand In My.Application.CommandLineArgs
                Dim Campi() As String = Split(parametriCommand, ",", -1, CompareMethod.Binary)
                logAggiungi("Inizio lettura parametri linea di comando")
                For i = 0 To UBound(Campi)
                    ' Only the first four characters, lower-cased, select the command. PadRight(4)
                    ' keeps Substring from failing on shorter fields. For example, "/nlp3" selects
                    ' "/nlp", and the whole field "/nlp3" is passed on to numLettore.
                    Dim Comando As String = Campi(i).PadRight(4).Substring(0, 4).ToLower
                    Select Case Comando
                        ' numLp feeds IndiceDispositivo for /sdo, /usr and /usw, and is passed
                        ' directly for /pra and /prn. Without an earlier /nlp, those calls receive
                        ' -1.
                        Case "/nlp"
                            CommandLine = True
                            numLp = numLettore(Campi(i))
                        ' The filter is held in a local variable and is only used by /pra or /prn
                        ' commands that come after it.
                        Case "/dat"
                            CommandLine = True
                            filtroPresenze = Trova_Filtro_DataOra(Campi(i))
                        Case "/sdo"
                            CommandLine = True
                            ImpostaDataOra(Trova_DataOra(Campi(i)), IndiceDispositivo(numLp))
                        Case "/usr"
                            CommandLine = True
                            Utenti_Leggi(IndiceDispositivo(numLp))
                        Case "/usw"
                            CommandLine = True
                            Utenti_Scrivi(IndiceDispositivo(numLp))
                        Case "/uet"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            ' The shared grid is renamed before each import or export call:
                            ' "collaboratori" for user commands and "presenze" for attendance
                            ' commands.
                            GrigliaBase.name = "collaboratori"
                            utenti_exportTXT(GrigliaBase, NomeFile)
                        Case "/uee"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "collaboratori"
                            utenti_exportXLS(GrigliaBase, NomeFile)
                        Case "/uit"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "collaboratori"
                            utenti_importTXT(GrigliaBase, NomeFile)
                        Case "/uic" 'import utenti da web service
                            CommandLine = True
                            utenti_importCLOUD()
                        Case "/uec" 'export utenti verso web service
                            CommandLine = True
                            utenti_exportCloud()
                        ' /pra and /prn differ only in the OnlyNew value, which is both stored in
                        ' the module field and passed to presenze_LeggiTutteBat.
                        Case "/pra"
                            CommandLine = True
                            OnlyNew = False
                            presenze_LeggiTutteBat(numLp, filtroPresenze, OnlyNew)
                        Case "/prn"
                            CommandLine = True
                            OnlyNew = True
                            presenze_LeggiTutteBat(numLp, filtroPresenze, OnlyNew)
                        Case "/pet"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_exportTXT(GrigliaBase, NomeFile)
                        Case "/pei"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_exportTXT2(GrigliaBase, NomeFile)
                        Case "/peb"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_exportTXTBat(GrigliaBase, NomeFile)
                        Case "/pee"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_exportXLS(GrigliaBase, NomeFile)
                        Case "/pex"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_exportXMLBat(GrigliaBase, NomeFile)
                        Case "/pep"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_exportPersonalizzato(NomeFile)
                        Case "/pec"
                            CommandLine = True
                            presenze_exportCloud(False)
                        Case "/pit"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_importTXT(GrigliaBase, NomeFile)
                        Case "/pie"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_importXLS(GrigliaBase, NomeFile)
                        Case "/pix"
                            CommandLine = True
                            Dim NomeFile As String = Trova_NomeFile(Campi(i))
                            GrigliaBase.name = "presenze"
                            presenze_importXML(GrigliaBase, NomeFile)
                    End Select
                Next
            Next
            ' CommandLine is still False when no argument matched a command, including runs whose
            ' only arguments were mode switches. In that case the interactive program starts.
            If CommandLine = False Then
                entraNelProgramma = True
                ' Configurazione_Carica runs again inside this call, before the grids on the main
                ' form are configured, so devices and options are reloaded from the file.
                ConfigurazioneIniziale()
                Splash.Show() : Splash.Refresh()
                ' The splash progress bar is scaled from 0 to 15 and advanced by hand at each
                ' startup step below.
                Splash.PB.Properties.Minimum = 0 : Splash.PB.Properties.Maximum = 15 : Splash.PB.Position = 1 : Splash.PB.Refresh()
                Try
                    ' Nothing inside the loop changes SerialeValido or RegistrazioneAnnulla, so
                    ' the Registrazione dialog keeps reopening until its own code sets one of
                    ' them. Cancellation leaves entraNelProgramma False, and the program exits
                    ' below.
                    Do Until SerialeValido = True
                        Splash.Visible = False
                        Registrazione.ShowDialog()
                        Splash.PB.Position = 2 : Splash.PB.Refresh()
                        Splash.PB.Position = 3 : Splash.PB.Refresh()
                        If RegistrazioneAnnulla Then
                            entraNelProgramma = False
                            Exit Do
                        End If
                    Loop
                Catch ex As Exception
                    entraNelProgramma = False
                End Try
                'fine check serial
                MenuPrincipale.DebugStatus.Visibility = If(_DebugMode And CommandLine = False, BarItemVisibility.Always, BarItemVisibility.Never)
                MenuPrincipale.LocalStatus.Visibility = If(_LocalMode And CommandLine = False, BarItemVisibility.Always, BarItemVisibility.Never)
                MenuPrincipale.LocalDebugStatus.Visibility = If(_ricercaVersioneCloud And CommandLine = False, BarItemVisibility.Always, BarItemVisibility.Never)
                If entraNelProgramma Then
                    ' The title is the product name followed by the version's Major and Minor
                    ' parts padded to two digits; for example, 3 and 7 give "03.07".
                    MenuPrincipale.Text = Application.ProductName & " " & My.Application.Info.Version.Major.ToString("00") & "." & My.Application.Info.Version.Minor.ToString("00")
                    Splash.PB.Position += 1 : Splash.PB.Refresh()
                    ' Startup loading follows the options. Users load when
                    ' flag_Collaboratori_CaricaAvvio is 1, the default set by
                    ' Configurazione_Carica. Attendance is imported from the saved XML only when
                    ' flag_Presenze_CaricaAvvio is 1, whose default is 0.
                    If Dichiarazioni.Programma.Opzioni.flag_Collaboratori_CaricaAvvio = 1 Then
                        UtentiDisponibili_Carica()
                    End If
                    If Dichiarazioni.Programma.Opzioni.flag_Presenze_CaricaAvvio = 1 Then
                        _importXML(MenuPrincipale.Presenze, System.IO.Path.Combine(Application.StartupPath, "_cytaVan_Presenze.xml"))
                    End If
                    Splash.PB.Position += 1 : Splash.PB.Refresh()
                    Try
                        ' Any failure of the update check is swallowed, so it cannot stop startup.
                        CercaAggiornamentoProgramma("cytaVan")
                    Catch ex As Exception

                    End Try
                    Splash.PB.Position += 1 : Splash.PB.Refresh()
                    Splash.PB.Position += 1 : Splash.PB.Refresh()
                    ' The splash closes before the main window opens modally. The Finally repeats
                    ' the Close once the main window returns or fails.
                    Try
                        Splash.Close()
                        MenuPrincipale.ShowDialog()
                    Catch ex As Exception
                        logVisualizza(ex.Message)
                    Finally
                        Splash.Close()
                    End Try
                Else
                    Application.Exit()
                End If
            Else
                ' Command-line ending: releases the grid and the forms without showing the main
                ' window.
                Try
                    logVisualizza("Esecuzione completata")
                    GrigliaBase_Distruggi()
                    System.GC.Collect()
                    MenuPrincipale.Close()
                    Splash.Close()
                Catch ex As Exception
                    logVisualizza(ex.Message)
                End Try
            End If
            ' Runs on both paths, so every exit rewrites the configuration file from the current
            ' in-memory values and flushes the log. In debug mode, logScrivi also records its own
            ' start and completion messages.
            Try
                Configurazione_ScriviFile()
                logScrivi(_DebugMode)
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Drops the references to the grid, its skin, sheet and styles. Afterwards GrigliaBase is
    ''' Nothing, so this must run only when no further command will use the grid, as at the end of
    ''' Main's command-line path.
    ''' </summary>
    Public Sub GrigliaBase_Distruggi()
        Try
            EnhancedInterfaceRenderer1 = Nothing
            EnhancedRowHeaderRenderer1 = Nothing
            EnhancedColumnHeaderRenderer1 = Nothing
            EnhancedRowHeaderRenderer2 = Nothing
            NamedStyle1 = Nothing
            NamedStyle2 = Nothing
            NamedStyle3 = Nothing
            NamedStyle4 = Nothing
            NamedStyle5 = Nothing
            SpreadSkin1 = Nothing
            SheetView1 = Nothing
            GrigliaBase = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds TracciatiEsportazione from the export configuration XML next to the executable. The
    ''' root's children are layouts with codice and nome attributes. Each layout holds
    ''' configurazione (pattern text plus formato and larghezzafissa), separatori (campo, data, ora,
    ''' decimali, migliaia), and valori containing verso and timbrata. Names match
    ''' case-insensitively, and unknown ones are ignored.
    ''' </summary>
    Public Sub ConfigurazioneExport_Carica()
        Dim fileOgg As String = System.IO.Path.Combine(Application.StartupPath, "_cytaVan_Config.xml")
        ' The list is cleared before reading, so a missing file leaves it empty, and a parsing
        ' error keeps only the layouts completed before the error.
        TracciatiEsportazione.Clear()
        Try
            If System.IO.File.Exists(fileOgg) Then
                Dim xmlDoc As New XmlDocument
                xmlDoc.Load(fileOgg)
                ' Enumerating the XmlDocument visits its top-level nodes. An XML declaration has
                ' no child nodes, so only the root element yields layouts.
                For Each xmlDefinizioni As XmlNode In xmlDoc
                    For Each xmlTracciato As XmlNode In xmlDefinizioni
                        Dim Tracciato As strExport
                        For Each attrNome As XmlAttribute In xmlTracciato.Attributes
                            Select Case attrNome.Name.ToLower
                                Case "codice" : Tracciato.Codice = attrNome.Value
                                Case "nome" : Tracciato.Nome = attrNome.Value
                            End Select
                        Next
                        For Each Tacca As XmlNode In xmlTracciato
                            Select Case Tacca.Name.ToLower
                                Case "configurazione"
                                    Tracciato.Tracciato = Tacca.InnerText
                                    For Each attrConfigurazione As XmlAttribute In Tacca.Attributes
                                        Select Case attrConfigurazione.Name.ToLower
                                            ' Formato changes only when the attribute is numeric;
                                            ' the string is converted to Integer on assignment.
                                            Case "formato" : If IsNumeric(attrConfigurazione.Value) Then Tracciato.Formato = attrConfigurazione.Value
                                            ' Any numeric value other than 0 turns fixed width on,
                                            ' and "0" turns it off. A non-numeric value leaves the
                                            ' field as it was.
                                            Case "larghezzafissa" : If IsNumeric(attrConfigurazione.Value) Then Tracciato.Flag_LarghezzaFissa = If(CInt(attrConfigurazione.Value) = 0, False, True)
                                        End Select
                                    Next
                                Case "separatori"
                                    For Each attrSeparatore As XmlAttribute In Tacca.Attributes
                                        Select Case attrSeparatore.Name.ToLower
                                            Case "campo" : Tracciato.Separatori.Campo = attrSeparatore.Value
                                            Case "data" : Tracciato.Separatori.Data = attrSeparatore.Value
                                            Case "ora" : Tracciato.Separatori.Ora = attrSeparatore.Value
                                            Case "decimali" : Tracciato.Separatori.Decimali = attrSeparatore.Value
                                            Case "migliaia" : Tracciato.Separatori.Migliaia = attrSeparatore.Value
                                        End Select
                                    Next
                                Case "valori"
                                    For Each comandi As XmlNode In Tacca
                                        Select Case comandi.Name.ToLower
                                            Case "verso"
                                                For Each valoriVerso As XmlAttribute In comandi.Attributes
                                                    Select Case valoriVerso.Name.ToLower
                                                        Case "ingresso_01" : Tracciato.Valori.Verso.Ingresso_01 = valoriVerso.Value
                                                        Case "ingresso_02" : Tracciato.Valori.Verso.Ingresso_02 = valoriVerso.Value
                                                        Case "uscita_01" : Tracciato.Valori.Verso.Uscita_01 = valoriVerso.Value
                                                        Case "uscita_02" : Tracciato.Valori.Verso.Uscita_02 = valoriVerso.Value
                                                    End Select
                                                Next
                                            Case "timbrata"
                                                For Each valoriTimbrata As XmlAttribute In comandi.Attributes
                                                    Select Case valoriTimbrata.Name.ToLower
                                                        Case "badge" : Tracciato.Valori.Timbrata.Badge = valoriTimbrata.Value
                                                        Case "impronta" : Tracciato.Valori.Timbrata.Impronta = valoriTimbrata.Value
                                                        Case "password" : Tracciato.Valori.Timbrata.Password = valoriTimbrata.Value
                                                    End Select
                                                Next
                                        End Select
                                    Next
                            End Select
                        Next
                        ' Each layout is added once, after all its children have been read, so the
                        ' list keeps the file's order.
                        TracciatiEsportazione.Add(Tracciato)
                    Next
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub



    Public Sub Main_old()
    End Sub

    ''' <summary>
    ''' Returns whether the program may start without the registration dialog. The stored
    ''' SecurityCode must equal HASHCODE_Create over the devices string between two fixed literals.
    ''' Then, for a registered account, either the saved session is accepted or Accedi is tried.
    ''' Only after success is the devices string parsed. Exceptions are swallowed, leaving risposta
    ''' as it stood.
    ''' </summary>
    Private Function _InizializzaProgramma() As Boolean
        Dim risposta As Boolean = True
        ' Fills RegistrazioneAzienda from the registration file first, since every check below
        ' reads those fields.
        Registrazione_Carica()
        Try
            If IsNothing(RegistrazioneAzienda) Then risposta = False

            If risposta Then
                ' Changing Dispositivi_Stringa without a matching SecurityCode makes this test
                ' fail, and the method returns False.
                If HASHCODE_Create("2018-11" & RegistrazioneAzienda.Dispositivi_Stringa & "1512") <> RegistrazioneAzienda.SecurityCode Then
                    risposta = False
                Else
                    ' Without an account (Azienda_Progressivo 0 or an empty email), a matching
                    ' hash leaves risposta True. With an account, entry without a new login needs
                    ' four conditions. The stored AccountCode must equal CreateAccountCode(False),
                    ' and MemorizzaPassword must be 1. Now must be no later than UltimoAccesso
                    ' plus 30 days, and CheckServizioWeb must return False. UltimoAccesso is
                    ' parsed at midnight, so a last access read as the 1st is accepted until
                    ' midnight starting the 31st.
                    If RegistrazioneAzienda.Azienda_Progressivo > 0 And RegistrazioneAzienda.Azienda_Email.Length > 0 Then
                        'verifico la password
                        If RegistrazioneAzienda.AccountCode = CreateAccountCode(False) AndAlso RegistrazioneAzienda.MemorizzaPassword = 1 AndAlso DateTime.Compare(Date.Now, DateAdd(DateInterval.Day, 30, RegistrazioneAzienda.UltimoAccesso)) <= 0 AndAlso CheckServizioWeb() = False Then
                            risposta = True
                        Else
                            ' loginRichiesto records that a login was needed. Without a saved
                            ' password, risposta becomes False and Main's registration loop takes
                            ' over.
                            loginRichiesto = True
                            risposta = If(RegistrazioneAzienda.MemorizzaPassword = 1, Accedi(RegistrazioneAzienda.Azienda_Email, RegistrazioneAzienda.AccountCode, 1, 1), False)
                        End If
                    End If
                End If
            End If
            'inserisco dispositivi
            If risposta Then
                If RegistrazioneAzienda.Dispositivi_Stringa.Length > 0 Then
                    RegistrazioneAzienda.listaDispositivi.Clear()
                    ' Example: "1234~2~dd/MM/yyyy~dd/MM/yyyy⌂5678~3", with real dates in place of
                    ' the masks, yields two devices. The first is Matricola 1234 with VersioneHW 2
                    ' and both dates; the second is 5678 with VersioneHW 3 and default dates.
                    Dim schede As String() = RegistrazioneAzienda.Dispositivi_Stringa.Split("⌂")
                    For Each scheda In schede
                        Dim Campi() As String = scheda.Split("~")
                        Dim newDevice As New ipsDevice
                        If Campi.Length > 0 Then
                            ' Matricola is a String filled from Val, so it holds the numeric value
                            ' as text. "0012" becomes "12", and a field starting with a letter
                            ' becomes "0", which the next test rejects.
                            newDevice.Matricola = Val(Campi(0))
                        End If
                        ' Records whose Matricola is not positive are skipped entirely, including
                        ' the empty record produced by a trailing "⌂".
                        If newDevice.Matricola > 0 Then
                            If Campi.Length > 1 Then
                                ' Missing trailing fields keep the structure defaults: 0 for
                                ' VersioneHW and the default Date for both dates.
                                newDevice.VersioneHW = Val(Campi(1))
                            End If
                            If Campi.Length > 2 Then
                                ' Dates go through _Data_Converti, so an unreadable date becomes
                                ' the current moment instead of raising an error.
                                newDevice.Acquisto_Data = _Data_Converti(Campi(2))
                            End If
                            If Campi.Length > 3 Then
                                newDevice.Data_ScadenzaGaranzia = _Data_Converti(Campi(3))
                            End If
                            RegistrazioneAzienda.listaDispositivi.Add(newDevice)
                            ' Each accepted Matricola is appended followed by a tab, giving "1234"
                            ' & vbTab & "5678" & vbTab for the example above.
                            RegistrazioneAzienda.Dispositivi_ComboBox &= newDevice.Matricola & vbTab
                        End If
                    Next
                    'Ulteriore controllo in caso di versioni precedenti di cytaVan
                    If RegistrazioneAzienda.Dispositivi_Stringa.Count = 0 Then
                        risposta = False
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
        Try
            ' The test export button is shown only when _URICLOUD holds the value Main assigns for
            ' /ldb. This block runs even when validation failed or threw.
            If _URICLOUD = "https://localhost:44399/api/ak" Then
                MenuPrincipale.btnUser_EsportaCloudTest.Visibility = BarItemVisibility.Always
            Else
                MenuPrincipale.btnUser_EsportaCloudTest.Visibility = BarItemVisibility.Never
            End If
        Catch ex As Exception

        End Try
        Return risposta
    End Function

    ''' <summary>
    ''' Formats a date as day/month/four-digit year, the layout _Data_Converti parses. In a custom
    ''' format, "/" is the current culture's date separator, but _Data_Converti reads fixed
    ''' positions, so any single-character separator still round-trips. The "01/01/1900" default is
    ''' returned only if formatting throws.
    ''' </summary>
    Public Function _Data_ToString(Valore As Date) As String
        Dim Risultato As String = "01/01/1900"
        Try
            Risultato = Valore.ToString("dd/MM/yyyy")
        Catch ex As Exception

        End Try
        Return Risultato
    End Function

    ''' <summary>
    ''' Parses by fixed position: characters 0-1 are the day, 3-4 the month and 6-9 the year,
    ''' whatever characters sit at positions 2 and 5; "05/11/" plus a year gives day 5, month 11.
    ''' Text shorter than ten characters, non-numeric parts, or an impossible date such as day 31 of
    ''' month 02 all yield Now instead.
    ''' </summary>
    Public Function _Data_Converti(Valore As String) As Date
        Dim Risultato As Date = Now
        Try
            Dim Giorno As String = Valore.Substring(0, 2)
            Dim Mese As String = Valore.Substring(3, 2)
            Dim Anno As String = Valore.Substring(6, 4)
            If IsNumeric(Giorno) And IsNumeric(Mese) And IsNumeric(Anno) Then
                Risultato = New Date(Anno, Mese, Giorno)
            End If
        Catch ex As Exception

        End Try
        Return Risultato
    End Function

    ''' <summary>
    ''' Reads the registration XML into RegistrazioneAzienda by column position, in the order
    ''' Registrazione_ScriviFile writes. A missing or unreadable file leaves the fields as they were
    ''' and is only logged; the local risposta is not returned to the caller.
    ''' </summary>
    Public Sub Registrazione_Carica()

        Dim risposta As New RispostaFunzioni : risposta.Errore = False : risposta.Esito = True : risposta.Messaggio = ""
        Dim contaColonne As Integer = 0
        Dim fileOgg As String = System.IO.Path.Combine(Application.StartupPath, "_cytaVanR.xml")
        ' The Dispositivi list gets its fresh instance here. Configurazione_Carica later only
        ' clears it.
        Dichiarazioni.Programma.Dispositivi = New List(Of ipsDevice)
        Dichiarazioni.Programma.Dispositivi.Clear()
        Dim dispositivo As New ipsDevice : dispositivo = Nothing
        Dim reader1 As XmlReader = Nothing
        Dim Dati As New DataSet
        Try
            logVisualizza("Lettura registrazioni")
            If System.IO.File.Exists(fileOgg) Then
                Try
                    reader1 = XmlReader.Create(fileOgg, New XmlReaderSettings())
                    Dati.ReadXml(reader1)
                Catch ex As Exception
                    logVisualizza(String.Format("Errore lettura file ({0})", ex.Message))
                    risposta.Errore = True
                    risposta.Messaggio = ex.Message
                Finally
                    If reader1 IsNot Nothing Then reader1.Close()
                End Try
                If Not risposta.Errore Then
                    Try
                        ' Every row of every table is applied in turn, so with several rows the
                        ' last one wins. A row with fewer columns, such as one from an older file,
                        ' sets only its leading fields and leaves the rest untouched.
                        For Each Tabella In Dati.Tables
                            For Each Riga In Tabella.rows
                                dispositivo = Nothing
                                contaColonne = Riga.itemArray.Length
                                Tabella = Nothing

                                dispositivo.Licenza = 1263
                                ' Columns inferred by DataSet.ReadXml are strings, so numeric
                                ' fields such as Acquisto_Tipo, Azienda_Progressivo and
                                ' MemorizzaPassword are converted on assignment. A non-numeric
                                ' value throws, which abandons the remaining fields and is logged
                                ' below.
                                If contaColonne >= 1 Then RegistrazioneAzienda.Azienda = Riga.itemarray(0)
                                If contaColonne >= 2 Then RegistrazioneAzienda.Acquisto_Data = _Data_Converti(Riga.itemarray(1))
                                If contaColonne >= 3 Then RegistrazioneAzienda.Acquisto_Documento = Riga.itemarray(2)
                                If contaColonne >= 4 Then RegistrazioneAzienda.Acquisto_Rivenditore = Riga.itemarray(3)
                                If contaColonne >= 5 Then RegistrazioneAzienda.Acquisto_Tipo = Riga.itemarray(4)
                                If contaColonne >= 6 Then RegistrazioneAzienda.Azienda_PIVA = Riga.itemarray(5)
                                If contaColonne >= 7 Then RegistrazioneAzienda.Azienda_Email = Riga.itemarray(6)
                                If contaColonne >= 8 Then RegistrazioneAzienda.Azienda_CA = Riga.itemarray(7)
                                If contaColonne >= 9 Then RegistrazioneAzienda.SecurityCode = Riga.itemarray(8)
                                If contaColonne >= 10 Then RegistrazioneAzienda.Dispositivi_Stringa = Riga.itemarray(9)
                                If contaColonne >= 11 Then
                                    ' The Flags column holds "x|y|" as written by
                                    ' Registrazione_ScriviFile. For example, "1|0|" sets
                                    ' Flag_Nascondi_GaranziaScaduta to 1 and
                                    ' Flag_Nascondi_PromoCloud to 0.
                                    Dim flags() As String = Riga.itemarray(10).split("|")
                                    If flags.Length >= 1 Then RegistrazioneAzienda.Flag_Nascondi_GaranziaScaduta = Val(flags(0))
                                    If flags.Length >= 2 Then RegistrazioneAzienda.Flag_Nascondi_PromoCloud = Val(flags(1))
                                End If
                                If contaColonne >= 12 Then RegistrazioneAzienda.Azienda_Progressivo = Riga.itemarray(11)
                                If contaColonne >= 13 Then RegistrazioneAzienda.UltimoAccesso = _Data_Converti(Riga.itemarray(12))
                                If contaColonne >= 14 Then RegistrazioneAzienda.MemorizzaPassword = Riga.itemarray(13)
                                If contaColonne >= 15 Then RegistrazioneAzienda.AccountCode = Riga.itemarray(14)
                                If contaColonne >= 16 Then RegistrazioneAzienda.Utente_Nome = Riga.itemarray(15)
                                If contaColonne >= 17 Then RegistrazioneAzienda.Utente_Cognome = Riga.itemarray(16)
                            Next
                        Next

                    Catch ex As Exception
                        risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
                        logVisualizza(String.Format("Errore lettura tabelle ({0})", ex.Message))
                    End Try
                End If
            Else
                risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = "File XML non trovato"
                logVisualizza("File XML non trovato")
            End If
        Catch ex As Exception
            logVisualizza(String.Format("Errore lettura ({0})", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Writes RegistrazioneAzienda to the registration XML as a single-row table named
    ''' Registrazione, deleting the old file first. Column order is the contract with
    ''' Registrazione_Carica, which reads by position, so new columns belong at the end. Each stage
    ''' logs its own errors, and only a failed save marks the result as failed.
    ''' </summary>
    Public Function Registrazione_ScriviFile() As RispostaFunzioni
        Dim risposta As New RispostaFunzioni : risposta.Errore = False : risposta.Esito = True : risposta.Messaggio = ""
        Dim fileOgg As String = System.IO.Path.Combine(Application.StartupPath, "_cytaVanR.xml")
        Try
            ' Because the file is deleted first, a failed write leaves no registration file, and
            ' Registrazione_Carica then reports it as not found.
            logVisualizza("Cancellazione file precedente...")
            If System.IO.File.Exists(fileOgg) Then
                System.IO.File.Delete(fileOgg)
            End If
            logVisualizza("Cancellazione riuscita")
        Catch ex As Exception
            logVisualizza(String.Format("Errore cancellazione file precedente ({0})", ex.Message))
        End Try
        Dim Dati As New DataSet
        Dim Tabella As New DataTable
        Dim Riga As DataRow = Nothing
        Dim Colonna As New DataColumn
        Try
            Colonna = New DataColumn : Colonna.ColumnName = "Azienda" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Acquisto_Data" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Acquisto_Documento" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Acquisto_Rivenditore" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Acquisto_Tipo" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Azienda_PIVA" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Azienda_Email" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Azienda_CA" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "SecurityCode" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Seriali" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Flags" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Azienda_Progressivo" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "LastLogin" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "SavePassword" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "AccountCode" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Utente_Nome" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Utente_Cognome" : Tabella.Columns.Add(Colonna)
        Catch ex As Exception
            logVisualizza(String.Format("Errore creazione colonne ({0})", ex.Message))
        End Try
        Try
            Riga = Tabella.NewRow
            Riga("Azienda") = RegistrazioneAzienda.Azienda
            Riga("Acquisto_Data") = _Data_ToString(RegistrazioneAzienda.Acquisto_Data)
            Riga("Acquisto_Documento") = If(IsNothing(RegistrazioneAzienda.Acquisto_Documento), "", RegistrazioneAzienda.Acquisto_Documento)
            Riga("Acquisto_Rivenditore") = If(IsNothing(RegistrazioneAzienda.Acquisto_Rivenditore), "", RegistrazioneAzienda.Acquisto_Rivenditore)
            Riga("Acquisto_Tipo") = RegistrazioneAzienda.Acquisto_Tipo
            Riga("Azienda_PIVA") = If(IsNothing(RegistrazioneAzienda.Azienda_PIVA), "", RegistrazioneAzienda.Azienda_PIVA)
            Riga("Azienda_Email") = If(IsNothing(RegistrazioneAzienda.Azienda_Email), "", RegistrazioneAzienda.Azienda_Email)
            Riga("Azienda_CA") = If(IsNothing(RegistrazioneAzienda.Azienda_CA), "", RegistrazioneAzienda.Azienda_CA)
            Riga("SecurityCode") = If(IsNothing(RegistrazioneAzienda.SecurityCode), "", RegistrazioneAzienda.SecurityCode)
            Riga("Seriali") = If(IsNothing(RegistrazioneAzienda.Dispositivi_Stringa), "", RegistrazioneAzienda.Dispositivi_Stringa)
            ' Written as "x|y|" with a trailing separator, for example "1|0|". The reader splits
            ' on "|" and uses only the first two parts.
            Riga("Flags") = If(IsNothing(RegistrazioneAzienda.Flag_Nascondi_GaranziaScaduta), 0, RegistrazioneAzienda.Flag_Nascondi_GaranziaScaduta).ToString & "|" & If(IsNothing(RegistrazioneAzienda.Flag_Nascondi_PromoCloud), 0, RegistrazioneAzienda.Flag_Nascondi_PromoCloud).ToString & "|"
            Riga("Azienda_Progressivo") = If(IsNothing(RegistrazioneAzienda.Azienda_Progressivo), "", RegistrazioneAzienda.Azienda_Progressivo)
            ' DataRow lookup by name falls back to a case-insensitive match, so "LastLogIn"
            ' resolves to the LastLogin column created above.
            Riga("LastLogIn") = If(IsNothing(RegistrazioneAzienda.UltimoAccesso), "01/01/1900", _Data_ToString(RegistrazioneAzienda.UltimoAccesso))
            Riga("SavePassword") = If(Not IsNothing(RegistrazioneAzienda.MemorizzaPassword), RegistrazioneAzienda.MemorizzaPassword, 0)
            Riga("AccountCode") = If(IsNothing(RegistrazioneAzienda.AccountCode), "", RegistrazioneAzienda.AccountCode)
            Riga("Utente_Nome") = If(IsNothing(RegistrazioneAzienda.Utente_Nome), "", RegistrazioneAzienda.Utente_Nome)
            Riga("Utente_Cognome") = If(IsNothing(RegistrazioneAzienda.Utente_Cognome), "", RegistrazioneAzienda.Utente_Cognome)
            Tabella.Rows.Add(Riga)
        Catch ex As Exception
            logVisualizza(String.Format("Errore creazione righe ({0})", ex.Message))
        End Try

        Try
            logVisualizza("Salvataggio file...")
            ' The table name is written into the XML, but Registrazione_Carica ignores it and
            ' reads every table.
            Dati.Tables.Add(Tabella)
            Dati.Tables(0).TableName = "Registrazione"
            logVisualizza("Salvataggio completato")
            Dati.WriteXml(fileOgg)
        Catch ex As Exception
            risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
            logVisualizza(String.Format("Errore salvataggio file ({0})", ex.Message))
        End Try
        Return risposta
    End Function

    ''' <summary>
    ''' Shows the outcome of an operation. When Errore is set, Messaggio is shown. Otherwise, only
    ''' if flag_MostraOperazioneCompletata is 1, it shows "Operazione completata" for Esito True or
    ''' "Operazione annullata" for False. In command-line mode, msgVisualizza suppresses the box.
    ''' </summary>
    Public Sub RispostaAnalizza(risposta As RispostaFunzioni)
        If risposta.Errore Then
            msgVisualizza(risposta.Messaggio)
        Else
            If Dichiarazioni.Programma.Opzioni.flag_MostraOperazioneCompletata = 1 Then
                msgVisualizza(If(risposta.Esito, "Operazione completata", "Operazione annullata"))
            End If
        End If
    End Sub

    'Procedure Inizializzazione configurazioni

    Public Sub ConfigurazioneIniziale()
        ' Reloads the configuration before the three _ConfiguraGriglia calls set up the grids of
        ' the main form.
        Configurazione_Carica()
        _utenti_ConfiguraGriglia(MenuPrincipale.Collaboratori)
        _presenze_ConfiguraGriglia(MenuPrincipale.Presenze)
        _riepilogo_ConfiguraGriglia(MenuPrincipale.RiepilogoPresenze)
    End Sub

    'DispositiviConfigurati

    Public Sub Configurazione_Carica()
        ' Resets cloud data and options to defaults, then overlays them with the Dispositivi,
        ' Cloud and Opzioni tables of the configuration XML written by Configurazione_ScriviFile.
        ' Tables are matched by name, ignoring case; columns are matched by position. A missing or
        ' unreadable file leaves the defaults, and errors in one table are logged without stopping
        ' the others.
        Dim risposta As New RispostaFunzioni : risposta.Errore = False : risposta.Esito = True : risposta.Messaggio = ""
        Dim contaColonne As Integer = 0
        Dim fileOgg As String = System.IO.Path.Combine(Application.StartupPath, "_cytaVan.xml")
        ' Requires Dispositivi to already exist, since Registrazione_Carica creates it. This call
        ' sits outside any Try.
        Dichiarazioni.Programma.Dispositivi.Clear()
        Dim dispositivo As New ipsDevice : dispositivo = Nothing
        Dim dispositivoTaRead_OnlyNew As String = ""

        'Azienda cloud
        Dichiarazioni.Programma.DatiCloud.CodiceCliente = 0
        ' Together with CodiceCliente 0, these defaults describe no contract: the expiry is
        ' 01/01/1900 with its matching hash, and Flag_Attivo is 0.
        Dichiarazioni.Programma.DatiCloud.CodiceAzienda = ""
        Dichiarazioni.Programma.DatiCloud.PIVA = ""
        Dichiarazioni.Programma.DatiCloud.DataScadenza = CDate("01/01/1900")
        Dichiarazioni.Programma.DatiCloud.DataScadenzaHash = HASHCODE_Create("01/01/1900")
        Dichiarazioni.Programma.DatiCloud.Flag_Attivo = 0

        'opzioni
        Dichiarazioni.Programma.Opzioni.flag_Collaboratori_CaricaAvvio = 1
        ' Defaults used when the Opzioni table or some of its columns are absent: 1, 1, 0, 0, 1,
        ' "," and 0 for Opz000 to Opz006.
        Dichiarazioni.Programma.Opzioni.flag_Collaboratori_SalvaUscita = 1
        Dichiarazioni.Programma.Opzioni.flag_Presenze_CaricaAvvio = 0
        Dichiarazioni.Programma.Opzioni.flag_Presenze_SalvaUscita = 0
        Dichiarazioni.Programma.Opzioni.flag_MostraOperazioneCompletata = 1
        Dichiarazioni.Programma.Opzioni.opz_CSVChar = ","
        Dichiarazioni.Programma.Opzioni.opz_XMLFoglioOperatore = 0

        Dim reader1 As XmlReader = Nothing
        Dim Dati As New DataSet
        ' Without the file, every default above stays in place, and Main later writes a new file
        ' from them on exit.
        If System.IO.File.Exists(fileOgg) Then
            Try
                reader1 = XmlReader.Create(fileOgg, New XmlReaderSettings())
                Dati.ReadXml(reader1)
            Catch ex As Exception
                risposta.Errore = True
                risposta.Messaggio = ex.Message
            Finally
                If reader1 IsNot Nothing Then reader1.Close()
            End Try
            If Not risposta.Errore Then
                Try
                    For Each Tabella In Dati.Tables
                        Select Case Tabella.TableName.ToLower
                            Case "dispositivi"
                                Try
                                    logVisualizza("Lettura dispositivi")
                                    ' One device per row, with columns read by position. A row
                                    ' whose NumeroDispositivo is 0, or which lacks a second
                                    ' column, is dropped. A non-numeric number throws and ends
                                    ' this table, keeping the devices already added.
                                    For Each Riga In Tabella.rows
                                        ' Assigning Nothing to a structure variable resets all its
                                        ' fields to their defaults, so each row starts from an
                                        ' empty device.
                                        dispositivo = Nothing
                                        contaColonne = Riga.itemArray.Length
                                        Tabella = Nothing

                                        dispositivo.Licenza = 1263
                                        If contaColonne >= 1 Then dispositivo.Matricola = Riga.itemarray(0)
                                        If contaColonne >= 2 Then dispositivo.NumeroDispositivo = Riga.itemarray(1).ToString Else dispositivo.NumeroDispositivo = 0
                                        If contaColonne >= 3 Then dispositivo.TipoConnessione = Riga.itemarray(2).ToString Else dispositivo.TipoConnessione = 0
                                        If contaColonne >= 4 Then dispositivoTaRead_OnlyNew = Riga.itemarray(3).ToString
                                        ' Only the exact text "1" enables taRead_OnlyNewRecords,
                                        ' matching Configurazione_ScriviFile, which writes "1" or
                                        ' "0".
                                        If dispositivoTaRead_OnlyNew = "1" Then dispositivo.taRead_OnlyNewRecords = True Else dispositivo.taRead_OnlyNewRecords = False
                                        If contaColonne >= 5 Then dispositivo.IndirizzoIP = Riga.itemarray(4).ToString Else dispositivo.IndirizzoIP = ""
                                        ' The port defaults to 5005 when the column is missing.
                                        ' The text is converted to Integer on assignment.
                                        If contaColonne >= 6 Then dispositivo.Porta = Riga.itemarray(5).ToString Else dispositivo.Porta = "5005"
                                        If contaColonne >= 7 Then dispositivo.Ubicazione = Riga.itemarray(6).ToString Else dispositivo.Ubicazione = ""
                                        If dispositivo.NumeroDispositivo > 0 Then
                                            Dichiarazioni.Programma.Dispositivi.Add(dispositivo)
                                        End If
                                    Next
                                    logVisualizza(String.Format("Lettura completata ({0} {1})", Dichiarazioni.Programma.Dispositivi.Count, If(Dichiarazioni.Programma.Dispositivi.Count = 1, "dispositivo trovato", "dispositivi trovati")))

                                Catch ex As Exception
                                    logVisualizza(String.Format("Errore lettura ({0})", ex.Message))
                                End Try
                            Case "cloud"
                                Try
                                    logVisualizza("Lettura dati cytaVan.Cloud...")
                                    ' Only the first row is read. An empty table throws, is
                                    ' logged, and leaves the cloud defaults with Flag_Attivo 0.
                                    Dichiarazioni.Programma.DatiCloud.CodiceCliente = Tabella.rows(0).itemarray(0)
                                    Dichiarazioni.Programma.DatiCloud.CodiceAzienda = Tabella.rows(0).itemarray(1)
                                    Dichiarazioni.Programma.DatiCloud.PIVA = Tabella.rows(0).itemarray(2)
                                    Dichiarazioni.Programma.DatiCloud.DataScadenza = _Data_Converti(Tabella.rows(0).itemarray(3))
                                    Dichiarazioni.Programma.DatiCloud.DataScadenzaHash = Tabella.rows(0).itemarray(4)
                                    Dim outMessage As String = ""
                                    ' A contract needs CodiceCliente greater than 0 and non-empty
                                    ' CodiceAzienda and PIVA. Otherwise Flag_Attivo is 0 and
                                    ' "Nessun contratto trovato" is logged.
                                    If Dichiarazioni.Programma.DatiCloud.CodiceCliente > 0 AndAlso Dichiarazioni.Programma.DatiCloud.CodiceAzienda.ToString.Length > 0 AndAlso Dichiarazioni.Programma.DatiCloud.PIVA.ToString.Length > 0 Then
                                        ' A refresh is attempted when the expiry is before today
                                        ' or the stored hash no longer matches the formatted date.
                                        ' An expiry equal to today compares as 0 against Now.Date,
                                        ' so it counts as valid without a refresh.
                                        If DateTime.Compare(Dichiarazioni.Programma.DatiCloud.DataScadenza, Now.Date) < 0 Or HASHCODE_Create(_Data_ToString(Dichiarazioni.Programma.DatiCloud.DataScadenza)) <> Dichiarazioni.Programma.DatiCloud.DataScadenzaHash Then
                                            'provo ad aggiornare la data
                                            Dim _datiAzienda As _Azienda = Azienda_Leggi(Dichiarazioni.Programma.DatiCloud.CodiceAzienda, Dichiarazioni.Programma.DatiCloud.PIVA)
                                            ' Only a non-empty Codice from Azienda_Leggi changes
                                            ' anything. Otherwise Flag_Attivo keeps its reset
                                            ' value of 0, and the empty outMessage is not stored
                                            ' by logAggiungi.
                                            If _datiAzienda.Codice.Length > 0 Then
                                                Dichiarazioni.Programma.DatiCloud.DataScadenza = _datiAzienda.Data_Scadenza
                                                Dichiarazioni.Programma.DatiCloud.DataScadenzaHash = HASHCODE_Create(_Data_ToString(_datiAzienda.Data_Scadenza))
                                                ' A fresh hash is stored with the new date, so the
                                                ' next load passes the hash test as long as the date
                                                ' is unchanged.
                                                Dichiarazioni.Programma.DatiCloud.Flag_Attivo = If(DateTime.Compare(Dichiarazioni.Programma.DatiCloud.DataScadenza, Now) < 0, 0, 1)
                                            End If
                                        Else
                                            ' An unexpired date with a matching hash makes the
                                            ' contract active without calling Azienda_Leggi.
                                            Dichiarazioni.Programma.DatiCloud.Flag_Attivo = 1
                                        End If
                                        If Dichiarazioni.Programma.DatiCloud.Flag_Attivo = 1 Then
                                            outMessage = String.Format("Azienda attiva: {0} - P.IVA {1}", Dichiarazioni.Programma.DatiCloud.CodiceAzienda, Dichiarazioni.Programma.DatiCloud.PIVA)
                                        End If
                                    Else
                                        Dichiarazioni.Programma.DatiCloud.Flag_Attivo = 0
                                        outMessage = "Nessun contratto trovato"
                                    End If
                                    logVisualizza(outMessage)
                                Catch ex As Exception
                                    logVisualizza(String.Format("Errore lettura ({0})", ex.Message))
                                End Try
                            Case "opzioni"
                                Try
                                    logVisualizza("Lettura opzioni programma...")
                                    ' Each option column is applied only if present, so an older
                                    ' file with fewer columns keeps the defaults for the rest.
                                    If Tabella.rows(0).itemarray.Length > 0 Then
                                        Dichiarazioni.Programma.Opzioni.flag_Collaboratori_CaricaAvvio = Tabella.rows(0).itemarray(0)
                                    End If
                                    If Tabella.rows(0).itemarray.Length > 1 Then
                                        Dichiarazioni.Programma.Opzioni.flag_Collaboratori_SalvaUscita = Tabella.rows(0).itemarray(1)
                                    End If
                                    If Tabella.rows(0).itemarray.Length > 2 Then
                                        Dichiarazioni.Programma.Opzioni.flag_Presenze_CaricaAvvio = Tabella.rows(0).itemarray(2)
                                    End If
                                    If Tabella.rows(0).itemarray.Length > 3 Then
                                        Dichiarazioni.Programma.Opzioni.flag_Presenze_SalvaUscita = Tabella.rows(0).itemarray(3)
                                    End If
                                    If Tabella.rows(0).itemarray.Length > 4 Then
                                        Dichiarazioni.Programma.Opzioni.flag_MostraOperazioneCompletata = Tabella.rows(0).itemarray(4)
                                    End If
                                    If Tabella.rows(0).itemarray.Length > 5 Then
                                        Dichiarazioni.Programma.Opzioni.opz_CSVChar = Tabella.rows(0).itemarray(5)
                                    End If
                                    If Tabella.rows(0).itemarray.Length > 6 Then
                                        Dichiarazioni.Programma.Opzioni.opz_XMLFoglioOperatore = Tabella.rows(0).itemarray(6)
                                    End If
                                    logVisualizza("Lettura completata")
                                Catch ex As Exception
                                    logVisualizza(String.Format("Errore lettura ({0})", ex.Message))
                                End Try
                        End Select
                    Next

                Catch ex As Exception
                    risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
                End Try
            End If
        Else
            risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = "File XML non trovato"
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the configuration XML from in-memory values as three tables, Cloud, Dispositivi and
    ''' Opzioni, in that order. The old file is deleted first. Each stage logs its own code and
    ''' carries on, and only failures to add a table or to save mark the result as failed. Main
    ''' calls this on every exit.
    ''' </summary>
    Public Function Configurazione_ScriviFile() As RispostaFunzioni
        Dim risposta As New RispostaFunzioni : risposta.Errore = False : risposta.Esito = True : risposta.Messaggio = ""
        Dim fileOgg As String = System.IO.Path.Combine(Application.StartupPath, "_cytaVan.xml")
        logVisualizza(String.Format("Inizio scrittura file configurazioni ({0})", fileOgg))
        Try
            If System.IO.File.Exists(fileOgg) Then
                System.IO.File.Delete(fileOgg)
            End If
        Catch ex As Exception
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "CFZ001", ex.Message))
        End Try
        Dim Dati As New DataSet
        Dim Tabella As New DataTable
        Dim Riga As DataRow = Nothing
        Dim Colonna As New DataColumn
        Try
            ' Column order must match the positions Configurazione_Carica reads: CodiceCliente,
            ' CodiceAzienda, PIVA, DataScadenza, DataScadenzaHash. Flag_Attivo is written but not
            ' read back, because the loader recomputes it.
            Colonna = New DataColumn : Colonna.ColumnName = "CodiceCliente" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "CodiceAzienda" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "PIVA" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "DataScadenza" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "DataScadenzaHash" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Flag_Attivo" : Tabella.Columns.Add(Colonna)
        Catch ex As Exception
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "CLD001", ex.Message))
        End Try
        Try
            Riga = Tabella.NewRow
            Riga("CodiceCliente") = Dichiarazioni.Programma.DatiCloud.CodiceCliente
            Riga("CodiceAzienda") = Dichiarazioni.Programma.DatiCloud.CodiceAzienda
            Riga("PIVA") = Dichiarazioni.Programma.DatiCloud.PIVA
            Riga("DataScadenza") = _Data_ToString(Dichiarazioni.Programma.DatiCloud.DataScadenza)
            Riga("DataScadenzaHash") = Dichiarazioni.Programma.DatiCloud.DataScadenzaHash
            Riga("Flag_Attivo") = Dichiarazioni.Programma.DatiCloud.Flag_Attivo
            Tabella.Rows.Add(Riga)
        Catch ex As Exception
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "CLD002", ex.Message))
        End Try
        Try
            Dati.Tables.Add(Tabella)
            ' Tables are named by index, so Tables(1) and Tables(2) below rely on every earlier
            ' Add having succeeded. The reader finds them by these names.
            Dati.Tables(0).TableName = "Cloud"
        Catch ex As Exception
            risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "CLD003", ex.Message))
        End Try
        Tabella = New DataTable
        Try
            ' Same column order as the positions Configurazione_Carica reads for each device row.
            Colonna = New DataColumn : Colonna.ColumnName = "Matricola" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "NumeroDispositivo" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "TipoConnessione" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "taRead_OnlyNewRecords" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "IndirizzoIP" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Porta" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Ubicazione" : Tabella.Columns.Add(Colonna)
        Catch ex As Exception
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "DSP001", ex.Message))
        End Try
        Try
            For Each device In Dichiarazioni.Programma.Dispositivi
                Try
                    Riga = Tabella.NewRow
                    Riga("Matricola") = device.Matricola
                    Riga("NumeroDispositivo") = device.NumeroDispositivo.ToString
                    Riga("TipoConnessione") = device.TipoConnessione.ToString
                    If device.taRead_OnlyNewRecords Then Riga("taRead_OnlyNewRecords") = "1" Else Riga("taRead_OnlyNewRecords") = "0"
                    Riga("IndirizzoIP") = device.IndirizzoIP
                    Riga("Porta") = device.Porta
                    Riga("Ubicazione") = device.Ubicazione
                    Tabella.Rows.Add(Riga)
                Catch ex As Exception
                    logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "DSP002", ex.Message))
                End Try
            Next
        Catch ex As Exception
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "DSP003", ex.Message))
        End Try
        Try
            Dati.Tables.Add(Tabella)
            Dati.Tables(1).TableName = "Dispositivi"
        Catch ex As Exception
            risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "DSP004", ex.Message))
        End Try
        'File delle configurazioni salvate
        Tabella = New DataTable
        Try
            ' Opz000 to Opz006 carry the seven Opzioni values in the same positions
            ' Configurazione_Carica reads.
            Colonna = New DataColumn : Colonna.ColumnName = "Opz000" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Opz001" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Opz002" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Opz003" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Opz004" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Opz005" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Opz006" : Tabella.Columns.Add(Colonna)
        Catch ex As Exception
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "OPZ001", ex.Message))
        End Try
        Try
            Riga = Tabella.NewRow
            Riga("Opz000") = Dichiarazioni.Programma.Opzioni.flag_Collaboratori_CaricaAvvio
            Riga("Opz001") = Dichiarazioni.Programma.Opzioni.flag_Collaboratori_SalvaUscita
            Riga("Opz002") = Dichiarazioni.Programma.Opzioni.flag_Presenze_CaricaAvvio
            Riga("Opz003") = Dichiarazioni.Programma.Opzioni.flag_Presenze_SalvaUscita
            Riga("Opz004") = Dichiarazioni.Programma.Opzioni.flag_MostraOperazioneCompletata
            Riga("Opz005") = Dichiarazioni.Programma.Opzioni.opz_CSVChar
            Riga("Opz006") = Dichiarazioni.Programma.Opzioni.opz_XMLFoglioOperatore
            Tabella.Rows.Add(Riga)
        Catch ex As Exception
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "OPZ001", ex.Message))
        End Try
        Try
            Dati.Tables.Add(Tabella)
            Dati.Tables(2).TableName = "Opzioni"
        Catch ex As Exception
            risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "OPZ003", ex.Message))
        End Try
        Try
            ' DataSet.WriteXml writes all three tables into one file under the DataSet's root
            ' element.
            Dati.WriteXml(fileOgg)
            logVisualizza("Scrittura file completata")
        Catch ex As Exception
            risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
            logVisualizza(String.Format("Errore scrittura configurazioni {0} ({1})", "CFZ002", ex.Message))
        End Try
        Return risposta
    End Function

    'Caricamento combo' programma
    Public Sub cmbDispositivi_Carica(Oggetto As Object)
        ' Fills a device selector whose kind is decided at run time by its full type name: a
        ' WinForms ComboBox, a DevExpress ComboBoxEdit, or any other object with late-bound edit
        ' and editvalue members. In every branch, item 0 is the all-devices entry, so device n of
        ' Dispositivi appears at index n.
        Dim _TipoControllo As String = Oggetto.GetType.ToString
        Dim contatore_Controllo As Integer = 0
        ' The match is on the exact type name, so a subclass of ComboBox falls into Case Else.
        Select Case _TipoControllo
            Case "System.Windows.Forms.ComboBox"
                Oggetto.Items.Clear()
                Oggetto.Items.Add("TUTTI DISPOSITIVI")
                For Each riga In Dichiarazioni.Programma.Dispositivi
                    contatore_Controllo += 1
                    ' riga is a copy of the structure in the list, so a placeholder such as
                    ' "Dispositivo 003" for the third device is only displayed and not stored back
                    ' into Dispositivi.
                    If riga.Ubicazione.ToString = "" Then
                        riga.Ubicazione = "Dispositivo " & contatore_Controllo.ToString("000")
                    End If
                    Oggetto.Items.Add(riga.Ubicazione)
                Next
                Oggetto.selectedindex = 0
            Case "DevExpress.XtraEditors.ComboBoxEdit"
                Oggetto.Properties.Items.Clear()
                Oggetto.Properties.Items.Add("TUTTI DISPOSITIVI")
                For Each riga In Dichiarazioni.Programma.Dispositivi
                    contatore_Controllo += 1
                    If riga.Ubicazione.ToString = "" Then
                        riga.Ubicazione = "Dispositivo " & contatore_Controllo.ToString("000")
                    End If
                    Oggetto.Properties.Items.Add(riga.Ubicazione)
                Next
                Oggetto.selectedindex = 0
            Case Else
                Oggetto.edit.Items.Clear()
                Oggetto.edit.Items.Add("000 - TUTTI DISPOSITIVI")
                For Each riga In Dichiarazioni.Programma.Dispositivi
                    contatore_Controllo += 1
                    If riga.Ubicazione.ToString = "" Then
                        riga.Ubicazione = "Dispositivo " & contatore_Controllo.ToString("000")
                    End If
                    ' In this branch, items carry a three-digit position prefix, for example "002
                    ' - " followed by the location.
                    Oggetto.edit.Items.Add(contatore_Controllo.ToString("000") & " - " & riga.Ubicazione)
                Next
                Oggetto.editvalue = "000 - TUTTI DISPOSITIVI"
        End Select

    End Sub

    ''' <summary>
    ''' Fills a user selector from utenti with "TUTTI" first. Each item is the four-digit
    ''' EnrollNumber, " - ", and the name; enroll 7 gives "0007 - ". A plain ComboBox shows the full
    ''' name, while any other control gets only the first 10 characters. Errors are swallowed.
    ''' </summary>
    Public Sub cmbUtenti_Carica(Oggetto As Object)
        Dim _TipoControllo As String = Oggetto.GetType.ToString
        Dim contatore_Controllo As Integer = 0
        Try

            Select Case _TipoControllo
                Case "System.Windows.Forms.ComboBox"
                    Oggetto.Items.Clear()
                    Oggetto.Items.Add("TUTTI")
                    For Each riga In utenti
                        contatore_Controllo += 1
                        ' The placeholder is numbered by list position, not by EnrollNumber. It
                        ' changes only the loop's copy and the item text, not the utenti list.
                        If riga.UserName = "" Then
                            riga.UserName = "Utente " & contatore_Controllo.ToString("0000")
                        End If
                        Oggetto.Items.Add(riga.EnrollNumber.ToString("0000") & " - " & riga.UserName)
                    Next
                    Oggetto.selectedindex = 0
                Case Else
                    Oggetto.edit.Items.Clear()
                    Oggetto.edit.Items.Add("TUTTI")
                    For Each riga In utenti
                        contatore_Controllo += 1
                        If riga.UserName = "" Then
                            riga.UserName = "Utente " & contatore_Controllo.ToString("0000")
                        End If
                        Oggetto.edit.Items.Add(riga.EnrollNumber.ToString("0000") & " - " & riga.UserName.Substring(0, If(riga.UserName.Length < 10, riga.UserName.Length, 10)))
                    Next
                    Oggetto.editvalue = "TUTTI"
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Public Sub cmbUtenti_CaricaGriglia(Oggetto As Object, Col As Integer)
        Try
            Dim stringaUtenti As String = ""
            For i As Integer = 0 To utenti.Count - 1
                ' Builds one tab-separated list of names in utenti order, with no leading tab. A
                ' user named "A" followed by an unnamed user 12 gives "A" & vbTab & "Utente 0012".
                ' Unlike cmbUtenti_Carica, the placeholder here uses EnrollNumber.
                stringaUtenti &= String.Format("{0}{1}", If(i > 0, vbTab, ""), If(utenti(i).UserName.Length <= 0, String.Format("Utente {0}", utenti(i).EnrollNumber.ToString("0000")), utenti(i).UserName))
            Next
            Oggetto.TypeComboBoxList(Col, -1, 0, False) = stringaUtenti
        Catch ex As Exception
            logVisualizza(String.Format("Errore caricamento utenti in griglia presenze ({0})", ex.Message))
        End Try
    End Sub


    Public Sub GaugePresenze_Aggiorna()
        Try
            If CommandLine = False Then
                ' 100000 punches count as 100 percent, so 25000 gives 25, and counts above 100000
                ' give more than 100. CInt rounds the result to a whole number.
                Dim Percento As Integer = CInt((timbrate.Count / 100000) * 100)
                MenuPrincipale.PresenzeValue_Set(Percento)
                MenuPrincipale.Lista_CaricaInfo()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub GaugeUtenti_Aggiorna()
        Try
            If CommandLine = False Then
                ' Same scaling, with 1000 grid rows as 100 percent: 250 rows give 25. The count
                ' comes from the grid's DataRowCnt, not from utenti.
                Dim Percento As Integer = CInt((MenuPrincipale.Collaboratori.DataRowCnt() / 1000) * 100)
                MenuPrincipale.UtentiValue_Set(Percento)
                MenuPrincipale.Lista_CaricaInfo()
            End If
        Catch ex As Exception

        End Try
    End Sub

    'Utenti

    Public Sub UtentiDisponibili_Carica()
        ' Rebuilds the user list from the users XML written by UtentiDisponibili_ScriviFile.
        ' Columns are located by caption, so their order does not matter, and a missing column
        ' gets a default: empty text, Enabled 1, MachinePrivilege 0. Any error stops reading and
        ' keeps the users already added; nothing is reported to the caller.
        Dim risposta As New RispostaFunzioni : risposta.Errore = False : risposta.Esito = True : risposta.Messaggio = ""
        Dim contaColonne As Integer = 0
        Dim fileOgg As String = System.IO.Path.Combine(Application.StartupPath, "_cytaVan_Utenti.xml")
        Dim utente As New ipsUtenti : utente = Nothing
        _User_ClearList()
        Try
            Dim reader1 As XmlReader = Nothing
            Dim Dati As New DataSet
            If System.IO.File.Exists(fileOgg) Then
                Try : reader1 = XmlReader.Create(fileOgg, New XmlReaderSettings()) : Dati.ReadXml(reader1) : Catch ex As Exception : risposta.Errore = True : risposta.Messaggio = ex.Message : Finally : reader1?.Close() : End Try
                ' eColonne(0) to eColonne(6) hold, for each known field, the column index found by
                ' caption, or -1 when that caption is absent.
                Const numColonne As Integer = 6
                Dim eColonne(numColonne) As Integer
                For lx As Integer = 0 To numColonne
                    eColonne(lx) = -1
                Next
                ' Captions are taken from the first table only, but the same indexes are then
                ' applied to the rows of every table.
                For lx As Integer = 0 To Dati.Tables(0).Columns.Count - 1
                    Select Case Dati.Tables(0).Columns(lx).Caption.ToString
                        Case "EnrollNumber" : eColonne(0) = lx     '0
                        Case "UserName" : eColonne(1) = lx     '1
                        Case "CardID" : eColonne(2) = lx     '2
                        Case "Password" : eColonne(3) = lx     '3
                        Case "Impronta" : eColonne(4) = lx     '4
                        Case "Disabled" : eColonne(5) = lx     '5
                        Case "MachinePrivilege" : eColonne(6) = lx     '6
                    End Select
                Next
                ' A failed read jumps to Fine, the label at the end of the outer Try, skipping all
                ' rows.
                If risposta.Errore Then GoTo Fine
                Try
                    For Each Tabella In Dati.Tables
                        For Each Riga In Tabella.rows
                            contaColonne = Riga.itemArray.Length
                            Tabella = Nothing
                            ' Resetting the structure to Nothing clears every field, so no value
                            ' carries over from the previous row.
                            utente = Nothing
                            ' EnrollNumber has no fallback, so with no EnrollNumber column every
                            ' user keeps 0.
                            If eColonne(0) >= 0 Then utente.EnrollNumber = Riga.itemarray(eColonne(0)).ToString
                            If eColonne(1) >= 0 Then utente.UserName = Riga.itemarray(eColonne(1)).ToString Else utente.UserName = ""
                            If eColonne(2) >= 0 Then utente.CardID = Riga.itemarray(eColonne(2)).ToString Else utente.CardID = ""
                            If eColonne(3) >= 0 Then utente.Password = Riga.itemarray(eColonne(3)).ToString Else utente.Password = ""
                            If eColonne(4) >= 0 Then utente.Impronta = Riga.itemarray(eColonne(4)).ToString Else utente.Impronta = ""
                            ' The Disabled column holds Enabled's value as
                            ' UtentiDisponibili_ScriviFile writes it, 1 or 0, so it is read
                            ' straight back into Enabled. A non-numeric value throws and ends the
                            ' read.
                            If eColonne(5) >= 0 Then utente.Enabled = Convert.ToInt16(Riga.itemarray(eColonne(5)).ToString) Else utente.Enabled = 1
                            If eColonne(6) >= 0 Then utente.MachinePrivilege = Convert.ToInt16(Riga.itemarray(eColonne(6)).ToString) Else utente.MachinePrivilege = 0
                            _utenti_Add(utente, False)
                        Next
                    Next
                Catch ex As Exception
                    risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
                End Try
            Else
                risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = "File XML non trovato"
            End If
Fine:
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes utenti to the users XML as a table named Utenti, using the seven captions
    ''' UtentiDisponibili_Carica looks for. The old file is deleted first. A user whose row cannot
    ''' be built is skipped without notice, and only a failed save is reported.
    ''' </summary>
    Public Function UtentiDisponibili_ScriviFile() As RispostaFunzioni
        Dim risposta As New RispostaFunzioni : risposta.Errore = False : risposta.Esito = True : risposta.Messaggio = ""
        Dim fileOgg As String = System.IO.Path.Combine(Application.StartupPath, "_cytaVan_Utenti.xml")
        Try : If System.IO.File.Exists(fileOgg) Then : System.IO.File.Delete(fileOgg) : End If : Catch ex As Exception : End Try
        Dim Dati As New DataSet
        Dim Tabella As New DataTable
        Dim Riga As DataRow = Nothing
        Dim Colonna As New DataColumn
        Try
            Colonna = New DataColumn : Colonna.ColumnName = "EnrollNumber" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "UserName" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "CardID" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Password" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Impronta" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "Disabled" : Tabella.Columns.Add(Colonna)
            Colonna = New DataColumn : Colonna.ColumnName = "MachinePrivilege" : Tabella.Columns.Add(Colonna)
        Catch ex As Exception
        End Try
        For Each utente In utenti
            Try
                Riga = Tabella.NewRow
                Riga("EnrollNumber") = utente.EnrollNumber
                Riga("UserName") = utente.UserName
                Riga("CardID") = utente.CardID
                Riga("Password") = utente.Password
                Riga("Impronta") = utente.Impronta
                ' Enabled 1 is written as 1 and every other value as 0, so 2 is stored as 0.
                Riga("Disabled") = If(utente.Enabled = 1, 1, 0)
                Riga("MachinePrivilege") = utente.MachinePrivilege
                Tabella.Rows.Add(Riga)
            Catch ex As Exception
            End Try
        Next
        Try
            Dati.Tables.Add(Tabella)
            Dati.Tables(0).TableName = "Utenti"
            Dati.WriteXml(fileOgg)
        Catch ex As Exception
            risposta.Errore = True : risposta.Esito = False : risposta.Messaggio = ex.Message
        End Try
        Return risposta
    End Function

    ''' <summary>
    ''' Returns a new layout with the given code and name, an empty pattern, Formato 0 and variable
    ''' width. It uses separators space, "/", ":", "," and ".", plus the default punch-kind and
    ''' Verso codes below. These are the same fields ConfigurazioneExport_Carica fills from the
    ''' file.
    ''' </summary>
    Public Function TracciatoEsportazione_Inizializza(Optional _Codice As String = "", Optional _Nome As String = "") As strExport
        Dim tracciato As New strExport
        tracciato.Codice = _Codice : tracciato.Nome = _Nome : tracciato.Tracciato = "" : tracciato.Formato = 0 : tracciato.Flag_LarghezzaFissa = False
        tracciato.Separatori = New strExport_Separatori With {.Campo = " ", .Data = "/", .Ora = ":", .Decimali = ",", .Migliaia = "."}
        Dim valTimbrate As New StrExport_ValoriTimbrata With {.Badge = "35", .Impronta = "33", .Password = "34"}
        Dim valVerso As New StrExport_ValoriVerso With {.Ingresso_01 = "1", .Ingresso_02 = "2", .Uscita_01 = "4", .Uscita_02 = "5"}
        tracciato.Valori = New strExport_Valori With {.Timbrata = valTimbrate, .Verso = valVerso}
        Return tracciato
    End Function

    ''' <summary>
    ''' Linear search of TracciatiEsportazione that returns the first layout whose Codice matches
    ''' exactly, case-sensitively. With no match, the result is a default strExport whose strings
    ''' are Nothing, so callers should check Codice.
    ''' </summary>
    Public Function TracciatoEsportazione_Trova(_Codice As String) As strExport
        Dim risultato As strExport
        Try
            For Each elem In TracciatiEsportazione
                If elem.Codice = _Codice Then
                    risultato = elem
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
        Return risultato
    End Function

    ''' <summary>
    ''' Display label "Codice - Nome", for example "01 - Standard".
    ''' </summary>
    Public Function TracciatoEsportazione_CreaStringaNome(_tracciato As strExport) As String
        Dim risultato As String = ""
        Try
            risultato = _tracciato.Codice & " - " & _tracciato.Nome
        Catch ex As Exception
        End Try
        Return risultato
    End Function

    ''' <summary>
    ''' Splits a layout pattern into per-field masks by scanning one character at a time. Runs of H,
    ''' m and s are joined with Separatori.Ora, so "HHmmss" with ":" gives "HH:mm:ss". Each y, M or
    ''' d is appended singly, preceded by Separatori.Data once Data is non-empty. Upper- and
    ''' lower-case r, n, i, b, v and t fill Dispositivo, OperatoreNome, OperatoreID, OperatoreBadge,
    ''' Verso and Timbrata as-is; other characters are skipped. The function name serves as the
    ''' return variable.
    ''' </summary>
    Public Function _ExportFormato_Trova(_Tracciato As strExport) As strExport_Formato
        ' OrElse in the loop condition stops before Length is read when the pattern is empty or
        ' Nothing, so every returned field is then Nothing.
        Dim fineStringa As Boolean = String.IsNullOrEmpty(_Tracciato.Tracciato)
        Dim lx As Integer = 0

        Do Until fineStringa OrElse lx >= _Tracciato.Tracciato.Length
            Dim car As String = _Tracciato.Tracciato.Substring(lx, 1)
            Select Case car
                ' _ExportFormato_LeggiTracciato advances lx ByRef to the last letter of the run,
                ' so the lx += 1 below moves past the whole run; "HH" is consumed in one pass.
                Case "H"
                    If String.IsNullOrEmpty(_ExportFormato_Trova.Ora) = False Then _ExportFormato_Trova.Ora &= _Tracciato.Separatori.Ora
                    _ExportFormato_Trova.Ora &= _ExportFormato_LeggiTracciato(_Tracciato, lx)

                Case "m"
                    If String.IsNullOrEmpty(_ExportFormato_Trova.Ora) = False Then _ExportFormato_Trova.Ora &= _Tracciato.Separatori.Ora
                    _ExportFormato_Trova.Ora &= _ExportFormato_LeggiTracciato(_Tracciato, lx)

                Case "s"
                    If String.IsNullOrEmpty(_ExportFormato_Trova.Ora) = False Then _ExportFormato_Trova.Ora &= _Tracciato.Separatori.Ora
                    _ExportFormato_Trova.Ora &= _ExportFormato_LeggiTracciato(_Tracciato, lx)

                ' Unlike time letters, each date letter is handled in its own pass of the loop.
                Case "y"
                    If String.IsNullOrEmpty(_ExportFormato_Trova.Data) = False Then _ExportFormato_Trova.Data &= _Tracciato.Separatori.Data
                    _ExportFormato_Trova.Data &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "M"
                    If String.IsNullOrEmpty(_ExportFormato_Trova.Data) = False Then _ExportFormato_Trova.Data &= _Tracciato.Separatori.Data
                    _ExportFormato_Trova.Data &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "d"
                    If String.IsNullOrEmpty(_ExportFormato_Trova.Data) = False Then _ExportFormato_Trova.Data &= _Tracciato.Separatori.Data
                    _ExportFormato_Trova.Data &= _Tracciato.Tracciato.Substring(lx, 1)

                ' These letters are collected without separators, so each run keeps its length;
                ' "NNNN" leaves OperatoreNome as "NNNN".
                Case "r"
                    _ExportFormato_Trova.Dispositivo &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "R"
                    _ExportFormato_Trova.Dispositivo &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "n"
                    _ExportFormato_Trova.OperatoreNome &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "N"
                    _ExportFormato_Trova.OperatoreNome &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "i"
                    _ExportFormato_Trova.OperatoreID &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "I"
                    _ExportFormato_Trova.OperatoreID &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "b"
                    _ExportFormato_Trova.OperatoreBadge &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "B"
                    _ExportFormato_Trova.OperatoreBadge &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "v"
                    _ExportFormato_Trova.Verso &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "V"
                    _ExportFormato_Trova.Verso &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "t"
                    _ExportFormato_Trova.Timbrata &= _Tracciato.Tracciato.Substring(lx, 1)

                Case "T"
                    _ExportFormato_Trova.Timbrata &= _Tracciato.Tracciato.Substring(lx, 1)

            End Select
            ' Every branch leaves lx on the last character it consumed, so this single increment
            ' is the only advance.
            lx += 1
        Loop
    End Function
    ''' <summary>
    ''' Returns the run of identical characters starting at _Index and leaves _Index on the run's
    ''' last character; "HHmm" from index 0 returns "HH" with _Index at 1. The parameters are
    ''' Object, so Tracciato and Substring resolve at run time. A lone letter returns itself and
    ''' leaves _Index unchanged.
    ''' </summary>
    Public Function _ExportFormato_LeggiTracciato(_Tracciato As Object, ByRef _Index As Object) As String
        Dim calcoloStringa As String = _Tracciato.Tracciato.Substring(_Index, 1)
        Dim outStringa As String = calcoloStringa
        Dim fineStringa As Boolean = False
        Do Until fineStringa
            ' Steps ahead to test the next character. The Length check before Substring handles
            ' reaching the end of the pattern.
            _Index += 1
            If _Index < _Tracciato.Tracciato.Length AndAlso calcoloStringa = _Tracciato.Tracciato.Substring(_Index, 1) Then
                outStringa &= _Tracciato.Tracciato.Substring(_Index, 1)
            Else
                fineStringa = True
            End If
            ' Undoes the look-ahead step that found a different character or the end, so the
            ' caller's own increment lands on the first character after the run.
            If fineStringa Then _Index -= 1
        Loop
        Return outStringa
    End Function

End Module
