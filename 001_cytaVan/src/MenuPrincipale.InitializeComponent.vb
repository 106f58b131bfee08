Partial Class MenuPrincipale
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.WorkspaceManager1 = New DevExpress.Utils.WorkspaceManager(Me.components)
        Me.RibbonMenu = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.btnRecPresenze_ImportaDispositivo = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRecPresenze_Esporta = New DevExpress.XtraBars.BarSubItem()
        Me.btnPresenze_SaveTXT = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPresenze_SaveTXT2 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPresenze_SaveXML = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPresenze_SaveXLS = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPresenze_SavePersonalizzato = New DevExpress.XtraBars.BarSubItem()
        Me.checkNuovi = New DevExpress.XtraBars.BarCheckItem()
        Me.checkRicalcolaTotali = New DevExpress.XtraBars.BarCheckItem()
        Me.btnRecPresenze_ImportaFile = New DevExpress.XtraBars.BarSubItem()
        Me.btnPresenze_OpenTXT = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPresenze_OpenTXT2 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPresenze_OpenXML = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPresenze_OpenXLS = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRecPresenze_Registra = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRecPresenze_EsportaCloud = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_Importa = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_SendToDevice = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_Register = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem()
        Me.btnUser_OpenTXT = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_OpenXML = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_OpenXLS = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem()
        Me.btnUser_SaveTXT = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_SaveXML = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_SaveXLS = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_ImportaCloud = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_EsportaCloud = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUser_EsportaCloudTest = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRiepilogo_Aggiona = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRiepilogo_Exporta = New DevExpress.XtraBars.BarSubItem()
        Me.btnRiepilogo_SalveXLS = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRiepilogo_SaveXML = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRiepilogo_SaveCSV = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRiepilogo_Esporta = New DevExpress.XtraBars.BarButtonItem()
        Me.btnCloud_Servizio = New DevExpress.XtraBars.BarButtonItem()
        Me.cmbDispositivi = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.cmbUtenti = New DevExpress.XtraBars.BarEditItem()
        Me._cmblistaUtenti = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.checkData = New DevExpress.XtraBars.BarCheckItem()
        Me.daData = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.aData = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.btnGuidaInLinea = New DevExpress.XtraBars.BarButtonItem()
        Me.btnTicket = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNotifiche = New DevExpress.XtraBars.BarButtonItem()
        Me.sbMessaggio = New DevExpress.XtraBars.BarStaticItem()
        Me.RibbonProgressbar = New DevExpress.XtraBars.BarEditItem()
        Me.Progressbar = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.Ribbon_Progressbar = New DevExpress.XtraBars.BarEditItem()
        Me.SB_User = New DevExpress.XtraBars.BarStaticItem()
        Me.SB_Versione = New DevExpress.XtraBars.BarStaticItem()
        Me.SB_Terminale = New DevExpress.XtraBars.BarStaticItem()
        Me.SB_Azienda = New DevExpress.XtraBars.BarStaticItem()
        Me.DebugStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.LocalStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.LocalDebugStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.mdiCerca = New DevExpress.XtraBars.BarEditItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarWorkspaceMenuItem1 = New DevExpress.XtraBars.BarWorkspaceMenuItem()
        Me.BarMdiChildrenListItem1 = New DevExpress.XtraBars.BarMdiChildrenListItem()
        Me.BarButtonGroup1 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup2 = New DevExpress.XtraBars.BarButtonGroup()
        Me.RibbonPagePresenze = New DevExpress.XtraBars.Ribbon.RibbonPageCategory()
        Me.RibbonPageUtenti = New DevExpress.XtraBars.Ribbon.RibbonPageCategory()
        Me.pagePresenze = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.Comandi = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpCloud_Timbrate = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PageUtenti = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup9 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpCloud_Utenti = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.pageRiepilogo = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpFiltri2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.grpCloud_Presenze = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.PopupMenu2 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.tabScreen = New DevExpress.XtraTab.XtraTabControl()
        Me.tabRecordPresenze = New DevExpress.XtraTab.XtraTabPage()
        Me.Presenze = New GARVAREN.milaBex()
        Me.SheetView1 = New FarPoint.Win.Spread.SheetView()
        Me.OblaVex1 = New oblaVex.oblaVex()
        Me.tabUtenti = New DevExpress.XtraTab.XtraTabPage()
        Me.Collaboratori = New GARVAREN.milaBex()
        Me.SheetView3 = New FarPoint.Win.Spread.SheetView()
        Me.GalleVel = New oblaVex.oblaVex()
        Me.tabPresenze = New DevExpress.XtraTab.XtraTabPage()
        Me.RiepilogoPresenze = New GARVAREN.milaBex()
        Me.Griglia_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.OblaVex2 = New oblaVex.oblaVex()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.gaugeUtenti = New DevExpress.XtraGauges.Win.GaugeControl()
        Me.CircularGauge1 = New DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge()
        Me.ArcScaleBackgroundLayerComponent2 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
        Me.UtentiValue = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent()
        Me.ArcScaleNeedleComponent2 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent()
        Me.gausePresenze = New DevExpress.XtraGauges.Win.GaugeControl()
        Me.CircularGauge2 = New DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge()
        Me.ArcScaleBackgroundLayerComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
        Me.PresenzeValue = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent()
        Me.ArcScaleNeedleComponent1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent()
        Me.Lista = New DevExpress.XtraEditors.ListBoxControl()
        Me.panelGaranzia = New DevExpress.XtraEditors.PanelControl()
        Me.lblGaranzia_Titolo = New System.Windows.Forms.Label()
        Me.Scaduti = New GARVAREN.milaBex()
        Me.SheetView4 = New FarPoint.Win.Spread.SheetView()
        Me.Griglia_Toolbar = New oblaVex.oblaVex()
        Me.btnGaranzia_Estendi = New DevExpress.XtraEditors.SimpleButton()
        Me.btnGaranzia_Nascondi = New DevExpress.XtraEditors.SimpleButton()
        Me.btnGaranzia_Chiudi = New DevExpress.XtraEditors.SimpleButton()
        Me.panelPromo = New DevExpress.XtraEditors.PanelControl()
        Me.promoSlider = New DevExpress.XtraEditors.Controls.ImageSlider()
        Me.btnPromo_Nascondi = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPromo_Chiudi = New DevExpress.XtraEditors.SimpleButton()
        Me.tabScreen.SuspendLayout()
        Me.tabRecordPresenze.SuspendLayout()
        Me.tabUtenti.SuspendLayout()
        Me.tabPresenze.SuspendLayout()
        Me.PanelControl1.SuspendLayout()
        Me.panelGaranzia.SuspendLayout()
        Me.panelPromo.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonMenu
        '
        Me.RibbonMenu.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnRecPresenze_ImportaDispositivo, Me.btnRecPresenze_Esporta, Me.btnPresenze_SaveTXT, Me.btnPresenze_SaveTXT2, Me.btnPresenze_SaveXML, Me.btnPresenze_SaveXLS, Me.btnPresenze_SavePersonalizzato, Me.checkNuovi, Me.checkRicalcolaTotali, Me.btnRecPresenze_ImportaFile, Me.btnPresenze_OpenTXT, Me.btnPresenze_OpenTXT2, Me.btnPresenze_OpenXML, Me.btnPresenze_OpenXLS, Me.btnRecPresenze_Registra, Me.btnRecPresenze_EsportaCloud, Me.btnUser_Importa, Me.btnUser_SendToDevice, Me.btnUser_Register, Me.BarSubItem3, Me.btnUser_OpenTXT, Me.btnUser_OpenXML, Me.btnUser_OpenXLS, Me.BarSubItem4, Me.btnUser_SaveTXT, Me.btnUser_SaveXML, Me.btnUser_SaveXLS, Me.btnUser_ImportaCloud, Me.btnUser_EsportaCloud, Me.btnUser_EsportaCloudTest, Me.btnRiepilogo_Aggiona, Me.btnRiepilogo_Exporta, Me.btnRiepilogo_SalveXLS, Me.btnRiepilogo_SaveXML, Me.btnRiepilogo_SaveCSV, Me.btnRiepilogo_Esporta, Me.btnCloud_Servizio, Me.cmbDispositivi, Me.cmbUtenti, Me.checkData, Me.daData, Me.aData, Me.btnGuidaInLinea, Me.btnTicket, Me.btnNotifiche, Me.sbMessaggio, Me.RibbonProgressbar, Me.Ribbon_Progressbar, Me.SB_User, Me.SB_Versione, Me.SB_Terminale, Me.SB_Azienda, Me.DebugStatus, Me.LocalStatus, Me.LocalDebugStatus, Me.mdiCerca, Me.BarButtonItem1, Me.BarButtonItem2, Me.BarWorkspaceMenuItem1, Me.BarMdiChildrenListItem1, Me.BarButtonGroup1, Me.BarButtonGroup2})
        Me.RibbonMenu.Location = New System.Drawing.Point(0, 0)
        Me.RibbonMenu.Name = "RibbonMenu"
        Me.RibbonMenu.PageCategories.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageCategory() {Me.RibbonPagePresenze, Me.RibbonPageUtenti})
        Me.RibbonMenu.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.PageUtenti, Me.pagePresenze, Me.pageRiepilogo})
        Me.RibbonMenu.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemComboBox2, Me._cmblistaUtenti, Me.RepositoryItemDateEdit1, Me.RepositoryItemDateEdit2, Me.Progressbar})
        Me.RibbonMenu.Size = New System.Drawing.Size(1184, 143)
        Me.RibbonMenu.StatusBar = Me.RibbonStatusBar1
        '
        'btnRecPresenze_ImportaDispositivo
        '
        Me.btnRecPresenze_ImportaDispositivo.Caption = "Leggi timbrate"
        Me.btnRecPresenze_ImportaDispositivo.Name = "btnRecPresenze_ImportaDispositivo"
        '
        'btnRecPresenze_Esporta
        '
        Me.btnRecPresenze_Esporta.Caption = "Esporta su file"
        Me.btnRecPresenze_Esporta.ItemLinks.Add(Me.btnPresenze_SaveTXT)
        Me.btnRecPresenze_Esporta.ItemLinks.Add(Me.btnPresenze_SaveTXT2)
        Me.btnRecPresenze_Esporta.ItemLinks.Add(Me.btnPresenze_SaveXML)
        Me.btnRecPresenze_Esporta.ItemLinks.Add(Me.btnPresenze_SaveXLS)
        Me.btnRecPresenze_Esporta.ItemLinks.Add(Me.btnPresenze_SavePersonalizzato)
        Me.btnRecPresenze_Esporta.Name = "btnRecPresenze_Esporta"
        '
        'btnPresenze_SaveTXT
        '
        Me.btnPresenze_SaveTXT.Caption = "File di testo (CSV)"
        Me.btnPresenze_SaveTXT.Name = "btnPresenze_SaveTXT"
        '
        'btnPresenze_SaveTXT2
        '
        Me.btnPresenze_SaveTXT2.Caption = "File di testo (TXT)"
        Me.btnPresenze_SaveTXT2.Name = "btnPresenze_SaveTXT2"
        '
        'btnPresenze_SaveXML
        '
        Me.btnPresenze_SaveXML.Caption = "File XML"
        Me.btnPresenze_SaveXML.Name = "btnPresenze_SaveXML"
        '
        'btnPresenze_SaveXLS
        '
        Me.btnPresenze_SaveXLS.Caption = "File di Excel (XLS)"
        Me.btnPresenze_SaveXLS.Name = "btnPresenze_SaveXLS"
        '
        'btnPresenze_SavePersonalizzato
        '
        Me.btnPresenze_SavePersonalizzato.Caption = "Tracciato personalizzato"
        Me.btnPresenze_SavePersonalizzato.Name = "btnPresenze_SavePersonalizzato"
        '
        'checkNuovi
        '
        Me.checkNuovi.Caption = "Solo nuove"
        Me.checkNuovi.Name = "checkNuovi"
        '
        'checkRicalcolaTotali
        '
        Me.checkRicalcolaTotali.Caption = "Ricalcola totali"
        Me.checkRicalcolaTotali.Name = "checkRicalcolaTotali"
        '
        'btnRecPresenze_ImportaFile
        '
        Me.btnRecPresenze_ImportaFile.Caption = "Importa da file"
        Me.btnRecPresenze_ImportaFile.ItemLinks.Add(Me.btnPresenze_OpenTXT)
        Me.btnRecPresenze_ImportaFile.ItemLinks.Add(Me.btnPresenze_OpenTXT2)
        Me.btnRecPresenze_ImportaFile.ItemLinks.Add(Me.btnPresenze_OpenXML)
        Me.btnRecPresenze_ImportaFile.ItemLinks.Add(Me.btnPresenze_OpenXLS)
        Me.btnRecPresenze_ImportaFile.Name = "btnRecPresenze_ImportaFile"
        '
        'btnPresenze_OpenTXT
        '
        Me.btnPresenze_OpenTXT.Caption = "File di testo (CSV)"
        Me.btnPresenze_OpenTXT.Name = "btnPresenze_OpenTXT"
        '
        'btnPresenze_OpenTXT2
        '
        Me.btnPresenze_OpenTXT2.Caption = "File di testo (TXT)"
        Me.btnPresenze_OpenTXT2.Name = "btnPresenze_OpenTXT2"
        '
        'btnPresenze_OpenXML
        '
        Me.btnPresenze_OpenXML.Caption = "File XML"
        Me.btnPresenze_OpenXML.Name = "btnPresenze_OpenXML"
        '
        'btnPresenze_OpenXLS
        '
        Me.btnPresenze_OpenXLS.Caption = "File di Excel (XLS)"
        Me.btnPresenze_OpenXLS.Name = "btnPresenze_OpenXLS"
        '
        'btnRecPresenze_Registra
        '
        Me.btnRecPresenze_Registra.Caption = "Registra"
        Me.btnRecPresenze_Registra.Name = "btnRecPresenze_Registra"
        '
        'btnRecPresenze_EsportaCloud
        '
        Me.btnRecPresenze_EsportaCloud.Caption = "Invia al Cloud"
        Me.btnRecPresenze_EsportaCloud.Name = "btnRecPresenze_EsportaCloud"
        '
        'btnUser_Importa
        '
        Me.btnUser_Importa.Caption = "Leggi utenti"
        Me.btnUser_Importa.Name = "btnUser_Importa"
        '
        'btnUser_SendToDevice
        '
        Me.btnUser_SendToDevice.Caption = "Invia utenti"
        Me.btnUser_SendToDevice.Name = "btnUser_SendToDevice"
        '
        'btnUser_Register
        '
        Me.btnUser_Register.Caption = "Salva elenco"
        Me.btnUser_Register.Name = "btnUser_Register"
        '
        'BarSubItem3
        '
        Me.BarSubItem3.Caption = "Importa da file"
        Me.BarSubItem3.ItemLinks.Add(Me.btnUser_OpenTXT)
        Me.BarSubItem3.ItemLinks.Add(Me.btnUser_OpenXML)
        Me.BarSubItem3.ItemLinks.Add(Me.btnUser_OpenXLS)
        Me.BarSubItem3.Name = "BarSubItem3"
        '
        'btnUser_OpenTXT
        '
        Me.btnUser_OpenTXT.Caption = "File di testo (CSV)"
        Me.btnUser_OpenTXT.Name = "btnUser_OpenTXT"
        '
        'btnUser_OpenXML
        '
        Me.btnUser_OpenXML.Caption = "File XML"
        Me.btnUser_OpenXML.Name = "btnUser_OpenXML"
        '
        'btnUser_OpenXLS
        '
        Me.btnUser_OpenXLS.Caption = "File di Excel (XLS)"
        Me.btnUser_OpenXLS.Name = "btnUser_OpenXLS"
        '
        'BarSubItem4
        '
        Me.BarSubItem4.Caption = "Esporta su file"
        Me.BarSubItem4.ItemLinks.Add(Me.btnUser_SaveTXT)
        Me.BarSubItem4.ItemLinks.Add(Me.btnUser_SaveXML)
        Me.BarSubItem4.ItemLinks.Add(Me.btnUser_SaveXLS)
        Me.BarSubItem4.Name = "BarSubItem4"
        '
        'btnUser_SaveTXT
        '
        Me.btnUser_SaveTXT.Caption = "File di testo (CSV)"
        Me.btnUser_SaveTXT.Name = "btnUser_SaveTXT"
        '
        'btnUser_SaveXML
        '
        Me.btnUser_SaveXML.Caption = "File XML"
        Me.btnUser_SaveXML.Name = "btnUser_SaveXML"
        '
        'btnUser_SaveXLS
        '
        Me.btnUser_SaveXLS.Caption = "File di Excel (XLS)"
        Me.btnUser_SaveXLS.Name = "btnUser_SaveXLS"
        '
        'btnUser_ImportaCloud
        '
        Me.btnUser_ImportaCloud.Caption = "Importa dal Cloud"
        Me.btnUser_ImportaCloud.Name = "btnUser_ImportaCloud"
        '
        'btnUser_EsportaCloud
        '
        Me.btnUser_EsportaCloud.Caption = "Invia al Cloud"
        Me.btnUser_EsportaCloud.Name = "btnUser_EsportaCloud"
        '
        'btnUser_EsportaCloudTest
        '
        Me.btnUser_EsportaCloudTest.Caption = "Test lettura presenze dal Cloud"
        Me.btnUser_EsportaCloudTest.Name = "btnUser_EsportaCloudTest"
        Me.btnUser_EsportaCloudTest.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'btnRiepilogo_Aggiona
        '
        Me.btnRiepilogo_Aggiona.Caption = "Ricalcola riepilogo"
        Me.btnRiepilogo_Aggiona.Name = "btnRiepilogo_Aggiona"
        '
        'btnRiepilogo_Exporta
        '
        Me.btnRiepilogo_Exporta.Caption = "Esporta su file"
        Me.btnRiepilogo_Exporta.ItemLinks.Add(Me.btnRiepilogo_SaveCSV)
        Me.btnRiepilogo_Exporta.ItemLinks.Add(Me.btnRiepilogo_SaveXML)
        Me.btnRiepilogo_Exporta.ItemLinks.Add(Me.btnRiepilogo_SalveXLS)
        Me.btnRiepilogo_Exporta.Name = "btnRiepilogo_Exporta"
        '
        'btnRiepilogo_SalveXLS
        '
        Me.btnRiepilogo_SalveXLS.Caption = "File di Excel (XLS)"
        Me.btnRiepilogo_SalveXLS.Name = "btnRiepilogo_SalveXLS"
        '
        'btnRiepilogo_SaveXML
        '
        Me.btnRiepilogo_SaveXML.Caption = "File XML"
        Me.btnRiepilogo_SaveXML.Name = "btnRiepilogo_SaveXML"
        '
        'btnRiepilogo_SaveCSV
        '
        Me.btnRiepilogo_SaveCSV.Caption = "File di testo (CSV)"
        Me.btnRiepilogo_SaveCSV.Name = "btnRiepilogo_SaveCSV"
        '
        'btnRiepilogo_Esporta
        '
        Me.btnRiepilogo_Esporta.Caption = "Esporta"
        Me.btnRiepilogo_Esporta.Name = "btnRiepilogo_Esporta"
        '
        'btnCloud_Servizio
        '
        Me.btnCloud_Servizio.Caption = "Apri il servizio Cloud"
        Me.btnCloud_Servizio.Name = "btnCloud_Servizio"
        '
        'cmbDispositivi
        '
        Me.cmbDispositivi.Caption = "Dispositivo"
        Me.cmbDispositivi.Edit = Me.RepositoryItemComboBox2
        Me.cmbDispositivi.EditWidth = 220
        Me.cmbDispositivi.Name = "cmbDispositivi"
        '
        'RepositoryItemComboBox2
        '
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        '
        'cmbUtenti
        '
        Me.cmbUtenti.Caption = "Utente"
        Me.cmbUtenti.Edit = Me._cmblistaUtenti
        Me.cmbUtenti.EditWidth = 180
        Me.cmbUtenti.Name = "cmbUtenti"
        '
        '_cmblistaUtenti
        '
        Me._cmblistaUtenti.Name = "_cmblistaUtenti"
        '
        'checkData
        '
        Me.checkData.Caption = "Filtra per periodo"
        Me.checkData.Name = "checkData"
        '
        'daData
        '
        Me.daData.Caption = "Dal"
        Me.daData.Edit = Me.RepositoryItemDateEdit1
        Me.daData.EditWidth = 110
        Me.daData.Name = "daData"
        Me.daData.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'aData
        '
        Me.aData.Caption = "Al"
        Me.aData.Edit = Me.RepositoryItemDateEdit2
        Me.aData.EditWidth = 110
        Me.aData.Name = "aData"
        Me.aData.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'RepositoryItemDateEdit2
        '
        Me.RepositoryItemDateEdit2.Name = "RepositoryItemDateEdit2"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'btnGuidaInLinea
        '
        Me.btnGuidaInLinea.Caption = "Guida in linea"
        Me.btnGuidaInLinea.Name = "btnGuidaInLinea"
        '
        'btnTicket
        '
        Me.btnTicket.Caption = "Richiedi assistenza"
        Me.btnTicket.Name = "btnTicket"
        '
        'btnNotifiche
        '
        Me.btnNotifiche.Caption = "Mostra avvisi"
        Me.btnNotifiche.Name = "btnNotifiche"
        '
        'sbMessaggio
        '
        Me.sbMessaggio.Caption = ""
        Me.sbMessaggio.Name = "sbMessaggio"
        '
        'RibbonProgressbar
        '
        Me.RibbonProgressbar.Caption = ""
        Me.RibbonProgressbar.Edit = Me.Progressbar
        Me.RibbonProgressbar.EditWidth = 200
        Me.RibbonProgressbar.Name = "RibbonProgressbar"
        Me.RibbonProgressbar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'Progressbar
        '
        Me.Progressbar.Name = "Progressbar"
        '
        'Ribbon_Progressbar
        '
        Me.Ribbon_Progressbar.Caption = ""
        Me.Ribbon_Progressbar.Edit = Me.Progressbar
        Me.Ribbon_Progressbar.EditWidth = 200
        Me.Ribbon_Progressbar.Name = "Ribbon_Progressbar"
        '
        'SB_User
        '
        Me.SB_User.Caption = ""
        Me.SB_User.Name = "SB_User"
        '
        'SB_Versione
        '
        Me.SB_Versione.Caption = ""
        Me.SB_Versione.Name = "SB_Versione"
        '
        'SB_Terminale
        '
        Me.SB_Terminale.Caption = ""
        Me.SB_Terminale.Name = "SB_Terminale"
        '
        'SB_Azienda
        '
        Me.SB_Azienda.Caption = ""
        Me.SB_Azienda.Name = "SB_Azienda"
        '
        'DebugStatus
        '
        Me.DebugStatus.Caption = "Modalità debug"
        Me.DebugStatus.Name = "DebugStatus"
        Me.DebugStatus.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'LocalStatus
        '
        Me.LocalStatus.Caption = "Servizi di test"
        Me.LocalStatus.Name = "LocalStatus"
        Me.LocalStatus.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'LocalDebugStatus
        '
        Me.LocalDebugStatus.Caption = "Servizi locali"
        Me.LocalDebugStatus.Name = "LocalDebugStatus"
        Me.LocalDebugStatus.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'mdiCerca
        '
        Me.mdiCerca.Caption = "Cerca"
        Me.mdiCerca.Edit = Me.RepositoryItemComboBox1
        Me.mdiCerca.Name = "mdiCerca"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "BarButtonItem2"
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarWorkspaceMenuItem1
        '
        Me.BarWorkspaceMenuItem1.Caption = "BarWorkspaceMenuItem1"
        Me.BarWorkspaceMenuItem1.Name = "BarWorkspaceMenuItem1"
        Me.BarWorkspaceMenuItem1.WorkspaceManager = Me.WorkspaceManager1
        '
        'BarMdiChildrenListItem1
        '
        Me.BarMdiChildrenListItem1.Caption = "BarMdiChildrenListItem1"
        Me.BarMdiChildrenListItem1.Name = "BarMdiChildrenListItem1"
        '
        'BarButtonGroup1
        '
        Me.BarButtonGroup1.Caption = "BarButtonGroup1"
        Me.BarButtonGroup1.Name = "BarButtonGroup1"
        '
        'BarButtonGroup2
        '
        Me.BarButtonGroup2.Caption = "BarButtonGroup2"
        Me.BarButtonGroup2.Name = "BarButtonGroup2"
        '
        'RibbonPagePresenze
        '
        Me.RibbonPagePresenze.Name = "RibbonPagePresenze"
        Me.RibbonPagePresenze.Text = "Presenze"
        '
        'RibbonPageUtenti
        '
        Me.RibbonPageUtenti.Name = "RibbonPageUtenti"
        Me.RibbonPageUtenti.Text = "Utenti"
        '
        'pagePresenze
        '
        Me.pagePresenze.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.Comandi, Me.RibbonPageGroup3, Me.RibbonPageGroup5, Me.RibbonPageGroup1, Me.grpCloud_Timbrate, Me.RibbonPageGroup6})
        Me.pagePresenze.Name = "pagePresenze"
        Me.pagePresenze.Text = "Timbrate"
        '
        'Comandi
        '
        Me.Comandi.ItemLinks.Add(Me.cmbDispositivi)
        Me.Comandi.ItemLinks.Add(Me.btnRecPresenze_ImportaDispositivo)
        Me.Comandi.ItemLinks.Add(Me.checkNuovi)
        Me.Comandi.ItemLinks.Add(Me.checkRicalcolaTotali)
        Me.Comandi.Name = "Comandi"
        Me.Comandi.Text = "Dispositivo"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.checkData)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.daData)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.aData)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "Periodo"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.ItemLinks.Add(Me.cmbUtenti)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        Me.RibbonPageGroup5.Text = "Filtro utente"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnRecPresenze_ImportaFile)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnRecPresenze_Esporta)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "File"
        '
        'grpCloud_Timbrate
        '
        Me.grpCloud_Timbrate.ItemLinks.Add(Me.btnRecPresenze_EsportaCloud)
        Me.grpCloud_Timbrate.Name = "grpCloud_Timbrate"
        Me.grpCloud_Timbrate.Text = "Cloud"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnGuidaInLinea)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnTicket)
        Me.RibbonPageGroup6.ItemLinks.Add(Me.btnNotifiche)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.Text = "Assistenza"
        '
        'PageUtenti
        '
        Me.PageUtenti.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup2, Me.RibbonPageGroup9, Me.grpCloud_Utenti, Me.RibbonPageGroup7})
        Me.PageUtenti.Name = "PageUtenti"
        Me.PageUtenti.Text = "Utenti"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.cmbDispositivi)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnUser_Importa)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.btnUser_SendToDevice)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "Dispositivo"
        '
        'RibbonPageGroup9
        '
        Me.RibbonPageGroup9.ItemLinks.Add(Me.btnUser_Register)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BarSubItem3)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BarSubItem4)
        Me.RibbonPageGroup9.Name = "RibbonPageGroup9"
        Me.RibbonPageGroup9.Text = "Elenco utenti"
        '
        'grpCloud_Utenti
        '
        Me.grpCloud_Utenti.ItemLinks.Add(Me.btnUser_ImportaCloud)
        Me.grpCloud_Utenti.ItemLinks.Add(Me.btnUser_EsportaCloud)
        Me.grpCloud_Utenti.ItemLinks.Add(Me.btnUser_EsportaCloudTest)
        Me.grpCloud_Utenti.Name = "grpCloud_Utenti"
        Me.grpCloud_Utenti.Text = "Cloud"
        '
        'RibbonPageGroup7
        '
        Me.RibbonPageGroup7.ItemLinks.Add(Me.btnGuidaInLinea)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.btnTicket)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.btnNotifiche)
        Me.RibbonPageGroup7.Name = "RibbonPageGroup7"
        Me.RibbonPageGroup7.Text = "Assistenza"
        '
        'pageRiepilogo
        '
        Me.pageRiepilogo.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup4, Me.grpFiltri2, Me.grpCloud_Presenze, Me.RibbonPageGroup8})
        Me.pageRiepilogo.Name = "pageRiepilogo"
        Me.pageRiepilogo.Text = "Riepilogo presenze"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.btnRiepilogo_Aggiona)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.btnRiepilogo_Exporta)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.Text = "Riepilogo"
        '
        'grpFiltri2
        '
        Me.grpFiltri2.ItemLinks.Add(Me.checkData)
        Me.grpFiltri2.ItemLinks.Add(Me.daData)
        Me.grpFiltri2.ItemLinks.Add(Me.aData)
        Me.grpFiltri2.ItemLinks.Add(Me.cmbUtenti)
        Me.grpFiltri2.Name = "grpFiltri2"
        Me.grpFiltri2.Text = "Filtri"
        '
        'grpCloud_Presenze
        '
        Me.grpCloud_Presenze.ItemLinks.Add(Me.btnCloud_Servizio)
        Me.grpCloud_Presenze.Name = "grpCloud_Presenze"
        Me.grpCloud_Presenze.Text = "Cloud"
        '
        'RibbonPageGroup8
        '
        Me.RibbonPageGroup8.ItemLinks.Add(Me.btnGuidaInLinea)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.btnTicket)
        Me.RibbonPageGroup8.ItemLinks.Add(Me.btnNotifiche)
        Me.RibbonPageGroup8.Name = "RibbonPageGroup8"
        Me.RibbonPageGroup8.Text = "Assistenza"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.sbMessaggio)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.RibbonProgressbar)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.SB_User)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.SB_Azienda)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.SB_Terminale)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.SB_Versione)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.DebugStatus)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.LocalStatus)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.LocalDebugStatus)
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 737)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonMenu
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1184, 24)
        '
        'PopupMenu1
        '
        Me.PopupMenu1.Name = "PopupMenu1"
        Me.PopupMenu1.Ribbon = Me.RibbonMenu
        '
        'PopupMenu2
        '
        Me.PopupMenu2.ItemLinks.Add(Me.BarButtonItem2)
        Me.PopupMenu2.Name = "PopupMenu2"
        Me.PopupMenu2.Ribbon = Me.RibbonMenu
        '
        'tabScreen
        '
        Me.tabScreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabScreen.Location = New System.Drawing.Point(0, 143)
        Me.tabScreen.Name = "tabScreen"
        Me.tabScreen.SelectedTabPage = Me.tabUtenti
        Me.tabScreen.Size = New System.Drawing.Size(944, 594)
        Me.tabScreen.TabIndex = 0
        Me.tabScreen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabRecordPresenze, Me.tabUtenti, Me.tabPresenze})
        '
        'tabRecordPresenze
        '
        Me.tabRecordPresenze.Controls.Add(Me.Presenze)
        Me.tabRecordPresenze.Controls.Add(Me.OblaVex1)
        Me.tabRecordPresenze.Name = "tabRecordPresenze"
        Me.tabRecordPresenze.Size = New System.Drawing.Size(938, 566)
        Me.tabRecordPresenze.Text = "Timbrate"
        '
        'Presenze
        '
        Me.Presenze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Presenze.Location = New System.Drawing.Point(32, 0)
        Me.Presenze.Name = "Presenze"
        Me.Presenze.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView1})
        Me.Presenze.Size = New System.Drawing.Size(906, 566)
        Me.Presenze.TabIndex = 1
        '
        'SheetView1
        '
        Me.SheetView1.SheetName = "Sheet1"
        '
        'OblaVex1
        '
        Me.OblaVex1.Dock = System.Windows.Forms.DockStyle.Left
        Me.OblaVex1.Griglia_Base = Me.Presenze
        Me.OblaVex1.Location = New System.Drawing.Point(0, 0)
        Me.OblaVex1.Name = "OblaVex1"
        Me.OblaVex1.Size = New System.Drawing.Size(32, 566)
        Me.OblaVex1.TabIndex = 0
        '
        'tabUtenti
        '
        Me.tabUtenti.Controls.Add(Me.Collaboratori)
        Me.tabUtenti.Controls.Add(Me.GalleVel)
        Me.tabUtenti.Name = "tabUtenti"
        Me.tabUtenti.Size = New System.Drawing.Size(938, 566)
        Me.tabUtenti.Text = "Utenti"
        '
        'Collaboratori
        '
        Me.Collaboratori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Collaboratori.Location = New System.Drawing.Point(32, 0)
        Me.Collaboratori.Name = "Collaboratori"
        Me.Collaboratori.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView3})
        Me.Collaboratori.Size = New System.Drawing.Size(906, 566)
        Me.Collaboratori.TabIndex = 1
        '
        'SheetView3
        '
        Me.SheetView3.SheetName = "Sheet1"
        '
        'GalleVel
        '
        Me.GalleVel.Dock = System.Windows.Forms.DockStyle.Left
        Me.GalleVel.Griglia_Base = Me.Collaboratori
        Me.GalleVel.Location = New System.Drawing.Point(0, 0)
        Me.GalleVel.Name = "GalleVel"
        Me.GalleVel.Size = New System.Drawing.Size(32, 566)
        Me.GalleVel.TabIndex = 0
        '
        'tabPresenze
        '
        Me.tabPresenze.Controls.Add(Me.RiepilogoPresenze)
        Me.tabPresenze.Controls.Add(Me.OblaVex2)
        Me.tabPresenze.Name = "tabPresenze"
        Me.tabPresenze.Size = New System.Drawing.Size(938, 566)
        Me.tabPresenze.Text = "Riepilogo presenze"
        '
        'RiepilogoPresenze
        '
        Me.RiepilogoPresenze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RiepilogoPresenze.Location = New System.Drawing.Point(32, 0)
        Me.RiepilogoPresenze.Name = "RiepilogoPresenze"
        Me.RiepilogoPresenze.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.Griglia_Sheet1})
        Me.RiepilogoPresenze.Size = New System.Drawing.Size(906, 566)
        Me.RiepilogoPresenze.TabIndex = 1
        '
        'Griglia_Sheet1
        '
        Me.Griglia_Sheet1.SheetName = "Sheet1"
        '
        'OblaVex2
        '
        Me.OblaVex2.Dock = System.Windows.Forms.DockStyle.Left
        Me.OblaVex2.Griglia_Base = Me.RiepilogoPresenze
        Me.OblaVex2.Location = New System.Drawing.Point(0, 0)
        Me.OblaVex2.Name = "OblaVex2"
        Me.OblaVex2.Size = New System.Drawing.Size(32, 566)
        Me.OblaVex2.TabIndex = 0
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.Lista)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Controls.Add(Me.gausePresenze)
        Me.PanelControl1.Controls.Add(Me.gaugeUtenti)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelControl1.Location = New System.Drawing.Point(944, 143)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(240, 594)
        Me.PanelControl1.TabIndex = 3
        '
        'gaugeUtenti
        '
        Me.gaugeUtenti.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.CircularGauge1})
        Me.gaugeUtenti.Location = New System.Drawing.Point(5, 5)
        Me.gaugeUtenti.Name = "gaugeUtenti"
        Me.gaugeUtenti.Size = New System.Drawing.Size(110, 110)
        Me.gaugeUtenti.TabIndex = 0
        '
        'CircularGauge1
        '
        Me.CircularGauge1.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent() {Me.ArcScaleBackgroundLayerComponent2})
        Me.CircularGauge1.Name = "CircularGauge1"
        Me.CircularGauge1.Needles.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent() {Me.ArcScaleNeedleComponent2})
        Me.CircularGauge1.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent() {Me.UtentiValue})
        '
        'ArcScaleBackgroundLayerComponent2
        '
        Me.ArcScaleBackgroundLayerComponent2.ArcScale = Me.UtentiValue
        Me.ArcScaleBackgroundLayerComponent2.Name = "ArcScaleBackgroundLayerComponent2"
        '
        'UtentiValue
        '
        Me.UtentiValue.MaxValue = 100.0!
        Me.UtentiValue.MinValue = 0!
        Me.UtentiValue.Name = "UtentiValue"
        Me.UtentiValue.Value = 0!
        '
        'ArcScaleNeedleComponent2
        '
        Me.ArcScaleNeedleComponent2.ArcScale = Me.UtentiValue
        Me.ArcScaleNeedleComponent2.Name = "ArcScaleNeedleComponent2"
        '
        'gausePresenze
        '
        Me.gausePresenze.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.CircularGauge2})
        Me.gausePresenze.Location = New System.Drawing.Point(122, 5)
        Me.gausePresenze.Name = "gausePresenze"
        Me.gausePresenze.Size = New System.Drawing.Size(110, 110)
        Me.gausePresenze.TabIndex = 1
        '
        'CircularGauge2
        '
        Me.CircularGauge2.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent() {Me.ArcScaleBackgroundLayerComponent1})
        Me.CircularGauge2.Name = "CircularGauge2"
        Me.CircularGauge2.Needles.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent() {Me.ArcScaleNeedleComponent1})
        Me.CircularGauge2.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent() {Me.PresenzeValue})
        '
        'ArcScaleBackgroundLayerComponent1
        '
        Me.ArcScaleBackgroundLayerComponent1.ArcScale = Me.PresenzeValue
        Me.ArcScaleBackgroundLayerComponent1.Name = "ArcScaleBackgroundLayerComponent1"
        '
        'PresenzeValue
        '
        Me.PresenzeValue.MaxValue = 100.0!
        Me.PresenzeValue.MinValue = 0!
        Me.PresenzeValue.Name = "PresenzeValue"
        Me.PresenzeValue.Value = 0!
        '
        'ArcScaleNeedleComponent1
        '
        Me.ArcScaleNeedleComponent1.ArcScale = Me.PresenzeValue
        Me.ArcScaleNeedleComponent1.Name = "ArcScaleNeedleComponent1"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(8, 122)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(224, 16)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Utilizzo (%): matricole - timbrate"
        '
        'Lista
        '
        Me.Lista.Location = New System.Drawing.Point(5, 144)
        Me.Lista.Name = "Lista"
        Me.Lista.Size = New System.Drawing.Size(230, 444)
        Me.Lista.TabIndex = 3
        '
        'panelGaranzia
        '
        Me.panelGaranzia.Controls.Add(Me.Scaduti)
        Me.panelGaranzia.Controls.Add(Me.Griglia_Toolbar)
        Me.panelGaranzia.Controls.Add(Me.btnGaranzia_Chiudi)
        Me.panelGaranzia.Controls.Add(Me.btnGaranzia_Nascondi)
        Me.panelGaranzia.Controls.Add(Me.btnGaranzia_Estendi)
        Me.panelGaranzia.Controls.Add(Me.lblGaranzia_Titolo)
        Me.panelGaranzia.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelGaranzia.Location = New System.Drawing.Point(0, 143)
        Me.panelGaranzia.Name = "panelGaranzia"
        Me.panelGaranzia.Size = New System.Drawing.Size(944, 150)
        Me.panelGaranzia.TabIndex = 1
        Me.panelGaranzia.Visible = False
        '
        'lblGaranzia_Titolo
        '
        Me.lblGaranzia_Titolo.Location = New System.Drawing.Point(8, 6)
        Me.lblGaranzia_Titolo.Name = "lblGaranzia_Titolo"
        Me.lblGaranzia_Titolo.Size = New System.Drawing.Size(600, 20)
        Me.lblGaranzia_Titolo.TabIndex = 0
        Me.lblGaranzia_Titolo.Text = "Attenzione: la garanzia dei seguenti dispositivi è scaduta."
        '
        'Griglia_Toolbar
        '
        Me.Griglia_Toolbar.Griglia_Base = Me.Scaduti
        Me.Griglia_Toolbar.Location = New System.Drawing.Point(8, 30)
        Me.Griglia_Toolbar.Name = "Griglia_Toolbar"
        Me.Griglia_Toolbar.Size = New System.Drawing.Size(32, 112)
        Me.Griglia_Toolbar.TabIndex = 1
        '
        'Scaduti
        '
        Me.Scaduti.Location = New System.Drawing.Point(40, 30)
        Me.Scaduti.Name = "Scaduti"
        Me.Scaduti.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView4})
        Me.Scaduti.Size = New System.Drawing.Size(568, 112)
        Me.Scaduti.TabIndex = 2
        '
        'SheetView4
        '
        Me.SheetView4.ColumnCount = 4
        Me.SheetView4.RowCount = 0
        Me.SheetView4.ColumnHeader.Cells.Get(0, 0).Value = "Numero di serie"
        Me.SheetView4.ColumnHeader.Cells.Get(0, 1).Value = "Versione HW"
        Me.SheetView4.ColumnHeader.Cells.Get(0, 2).Value = "Data acquisto"
        Me.SheetView4.ColumnHeader.Cells.Get(0, 3).Value = "Scadenza garanzia"
        Me.SheetView4.Columns.Get(0).Width = 140.0!
        Me.SheetView4.Columns.Get(1).Width = 90.0!
        Me.SheetView4.Columns.Get(2).Width = 140.0!
        Me.SheetView4.Columns.Get(3).Width = 140.0!
        Me.SheetView4.SheetName = "Sheet1"
        '
        'btnGaranzia_Estendi
        '
        Me.btnGaranzia_Estendi.Location = New System.Drawing.Point(620, 30)
        Me.btnGaranzia_Estendi.Name = "btnGaranzia_Estendi"
        Me.btnGaranzia_Estendi.Size = New System.Drawing.Size(180, 30)
        Me.btnGaranzia_Estendi.TabIndex = 3
        Me.btnGaranzia_Estendi.Text = "Estendi la garanzia"
        '
        'btnGaranzia_Nascondi
        '
        Me.btnGaranzia_Nascondi.Location = New System.Drawing.Point(620, 66)
        Me.btnGaranzia_Nascondi.Name = "btnGaranzia_Nascondi"
        Me.btnGaranzia_Nascondi.Size = New System.Drawing.Size(180, 30)
        Me.btnGaranzia_Nascondi.TabIndex = 4
        Me.btnGaranzia_Nascondi.Text = "Non mostrare più"
        '
        'btnGaranzia_Chiudi
        '
        Me.btnGaranzia_Chiudi.Location = New System.Drawing.Point(620, 102)
        Me.btnGaranzia_Chiudi.Name = "btnGaranzia_Chiudi"
        Me.btnGaranzia_Chiudi.Size = New System.Drawing.Size(180, 30)
        Me.btnGaranzia_Chiudi.TabIndex = 5
        Me.btnGaranzia_Chiudi.Text = "Chiudi"
        '
        'panelPromo
        '
        Me.panelPromo.Controls.Add(Me.promoSlider)
        Me.panelPromo.Controls.Add(Me.btnPromo_Chiudi)
        Me.panelPromo.Controls.Add(Me.btnPromo_Nascondi)
        Me.panelPromo.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelPromo.Location = New System.Drawing.Point(0, 293)
        Me.panelPromo.Name = "panelPromo"
        Me.panelPromo.Size = New System.Drawing.Size(944, 110)
        Me.panelPromo.TabIndex = 2
        Me.panelPromo.Visible = False
        '
        'promoSlider
        '
        Me.promoSlider.Cursor = System.Windows.Forms.Cursors.Hand
        Me.promoSlider.Location = New System.Drawing.Point(8, 6)
        Me.promoSlider.Name = "promoSlider"
        Me.promoSlider.Size = New System.Drawing.Size(600, 96)
        Me.promoSlider.TabIndex = 0
        '
        'btnPromo_Nascondi
        '
        Me.btnPromo_Nascondi.Location = New System.Drawing.Point(620, 30)
        Me.btnPromo_Nascondi.Name = "btnPromo_Nascondi"
        Me.btnPromo_Nascondi.Size = New System.Drawing.Size(180, 30)
        Me.btnPromo_Nascondi.TabIndex = 1
        Me.btnPromo_Nascondi.Text = "Non mostrare più"
        '
        'btnPromo_Chiudi
        '
        Me.btnPromo_Chiudi.Location = New System.Drawing.Point(620, 66)
        Me.btnPromo_Chiudi.Name = "btnPromo_Chiudi"
        Me.btnPromo_Chiudi.Size = New System.Drawing.Size(180, 30)
        Me.btnPromo_Chiudi.TabIndex = 2
        Me.btnPromo_Chiudi.Text = "Chiudi"
        '
        'MenuPrincipale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.tabScreen)
        Me.Controls.Add(Me.panelPromo)
        Me.Controls.Add(Me.panelGaranzia)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonMenu)
        Me.Name = "MenuPrincipale"
        Me.Ribbon = Me.RibbonMenu
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.StatusBar = Me.RibbonStatusBar1
        Me.Text = "cytaVan"
        Me.tabScreen.ResumeLayout(False)
        Me.tabRecordPresenze.ResumeLayout(False)
        Me.tabUtenti.ResumeLayout(False)
        Me.tabPresenze.ResumeLayout(False)
        Me.PanelControl1.ResumeLayout(False)
        Me.panelGaranzia.ResumeLayout(False)
        Me.panelPromo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
