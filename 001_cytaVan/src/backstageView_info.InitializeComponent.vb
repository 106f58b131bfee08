Partial Class backstageView_info
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ComboBoxCellType1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Me.BackStageControl = New DevExpress.XtraBars.Ribbon.BackstageViewControl()
        Me.bsvInfo = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.lstSeriale = New System.Windows.Forms.ListBox()
        Me.PanelControl4 = New DevExpress.XtraEditors.PanelControl()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.HyperLinkEdit1 = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.HyperLinkEdit2 = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HyperLinkEdit3 = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblNomeProdotto = New System.Windows.Forms.Label()
        Me.lblVersione = New System.Windows.Forms.Label()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.lblInfo3 = New System.Windows.Forms.Label()
        Me.lblInfo4 = New System.Windows.Forms.Label()
        Me.lblInfo5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblAzienda = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblDispositivi = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDispositiviConfigurati = New System.Windows.Forms.Label()
        Me.labelLstSeriale = New System.Windows.Forms.Label()
        Me.bvtInfo = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.BackstageViewItemSeparator1 = New DevExpress.XtraBars.Ribbon.BackstageViewItemSeparator()
        Me.BackstageViewClientControl1 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.Griglia = New GARVAREN.milaBex()
        Me.Griglia_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Griglia_Toolbar = New oblaVex.oblaVex()
        Me.PanelControl5 = New DevExpress.XtraEditors.PanelControl()
        Me.btnSaveConfig = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAggiungiDispositivi = New DevExpress.XtraEditors.SimpleButton()
        Me.btnGuidaInLinea1 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.bvtConfig = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.BackstageViewClientControl4 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.PanelControl11 = New DevExpress.XtraEditors.PanelControl()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.SetDATA = New GARVAREN.draleZo()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.setORA = New GARVAREN.draleZo()
        Me.SetDataOra_Invio = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.bvtData = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.BackstageViewClientControl2 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.GrigliaA = New GARVAREN.milaBex()
        Me.SheetView2 = New FarPoint.Win.Spread.SheetView()
        Me.OblaVex1 = New oblaVex.oblaVex()
        Me.PanelControl10 = New DevExpress.XtraEditors.PanelControl()
        Me.btnLeggiAllarmi = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRegistraAllarmi = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl23 = New DevExpress.XtraEditors.PanelControl()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.TextBOX_Squilli = New GARVAREN.draleZo()
        Me.PanelControl6 = New DevExpress.XtraEditors.PanelControl()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.bvtCampanelle = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.BackstageViewClientControl5 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.PanelControl8 = New DevExpress.XtraEditors.PanelControl()
        Me.listaCloud = New DevExpress.XtraEditors.ListBoxControl()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.PanelControl14 = New DevExpress.XtraEditors.PanelControl()
        Me.PanelControl7 = New DevExpress.XtraEditors.PanelControl()
        Me.btnCloud_Registra = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.btnCloud_Test = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCloud_CancellaRegistrazione = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl15 = New DevExpress.XtraEditors.PanelControl()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Cloud_CodiceAzienda = New GARVAREN.draleZo()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Cloud_CodiceCliente = New GARVAREN.draleZo()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Cloud_PIVA = New GARVAREN.draleZo()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PanelControl13 = New DevExpress.XtraEditors.PanelControl()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.bvtCloud = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.bsvExport = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.splitExport = New DevExpress.XtraEditors.SplitContainerControl()
        Me.grpExport_Configurazione = New DevExpress.XtraEditors.PanelControl()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblCodiceTracciato = New System.Windows.Forms.Label()
        Me.CodiceTracciato = New GARVAREN.draleZo()
        Me.lblNomeTracciato = New System.Windows.Forms.Label()
        Me.NomeTraccitato = New GARVAREN.draleZo()
        Me.lblTracciato = New System.Windows.Forms.Label()
        Me.Tracciato = New GARVAREN.draleZo()
        Me.lblDestinazione = New System.Windows.Forms.Label()
        Me.cmbDestinazione = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkLarghezzaFissa = New DevExpress.XtraEditors.CheckEdit()
        Me.chkInserisciSeparatori = New DevExpress.XtraEditors.CheckEdit()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.splitExport_Configurazione = New DevExpress.XtraEditors.SplitContainerControl()
        Me.grpCampi = New DevExpress.XtraEditors.PanelControl()
        Me.GrigliaCampi = New GARVAREN.milaBex()
        Me.SheetView4 = New FarPoint.Win.Spread.SheetView()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.splitExport_ConfigurazioneValori = New DevExpress.XtraEditors.SplitContainerControl()
        Me.grpSeparatori = New DevExpress.XtraEditors.PanelControl()
        Me.GrigliaSeparatori = New GARVAREN.milaBex()
        Me.SheetView5 = New FarPoint.Win.Spread.SheetView()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.grpValori = New DevExpress.XtraEditors.PanelControl()
        Me.GrigliaValori = New GARVAREN.milaBex()
        Me.SheetView3 = New FarPoint.Win.Spread.SheetView()
        Me.GrigliaValori_Sheet2 = New FarPoint.Win.Spread.SheetView()
        Me.GalleVel = New oblaVex.oblaVex()
        Me.cmbGrigliaValori_Seleziona = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.PanelControl16 = New DevExpress.XtraEditors.PanelControl()
        Me.btnRegistraTracciati = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPulisciTracciato = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl17 = New DevExpress.XtraEditors.PanelControl()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblSelezionaTracciato = New System.Windows.Forms.Label()
        Me.cmbTracciati = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btnAggiungiTracciato = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRimuoviTracciato = New DevExpress.XtraEditors.SimpleButton()
        Me.bvtExport = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.BackstageViewClientControl6 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.PanelControl18 = New DevExpress.XtraEditors.PanelControl()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.flag_Collaboratori_CaricaAvvio = New DevExpress.XtraEditors.ToggleSwitch()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.flag_Presenze_CaricaAvvio = New DevExpress.XtraEditors.ToggleSwitch()
        Me.PanelControl19 = New DevExpress.XtraEditors.PanelControl()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.flag_Collaboratori_SalvaUscita = New DevExpress.XtraEditors.ToggleSwitch()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.flag_Presenze_SalvaUscita = New DevExpress.XtraEditors.ToggleSwitch()
        Me.PanelControl21 = New DevExpress.XtraEditors.PanelControl()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.flag_MostraOperazioneCompletata = New DevExpress.XtraEditors.ToggleSwitch()
        Me.PanelControl22 = New DevExpress.XtraEditors.PanelControl()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.GroupIE_CSV = New DevExpress.XtraEditors.GroupControl()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.opz_CSVChar = New GARVAREN.draleZo()
        Me.groupIE_XLS = New DevExpress.XtraEditors.GroupControl()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.opz_XMLFoglioOperatore = New DevExpress.XtraEditors.ToggleSwitch()
        Me.PanelControl20 = New DevExpress.XtraEditors.PanelControl()
        Me.btnOpzioni_Registra = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        Me.bvtOpzioni = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.BackstageViewItemSeparator2 = New DevExpress.XtraBars.Ribbon.BackstageViewItemSeparator()
        Me.btnCreaBatch = New DevExpress.XtraBars.Ribbon.BackstageViewButtonItem()
        Me.BackstageViewClientControl3 = New DevExpress.XtraBars.Ribbon.BackstageViewClientControl()
        Me.rtfGuida = New DevExpress.XtraRichEdit.RichEditControl()
        Me.PanelControl12 = New DevExpress.XtraEditors.PanelControl()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl9 = New DevExpress.XtraEditors.PanelControl()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.bvtGuida = New DevExpress.XtraBars.Ribbon.BackstageViewTabItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackStageControl.SuspendLayout()
        Me.bsvInfo.SuspendLayout()
        Me.PanelControl4.SuspendLayout()
        Me.PanelControl1.SuspendLayout()
        Me.BackstageViewClientControl1.SuspendLayout()
        Me.PanelControl5.SuspendLayout()
        Me.PanelControl2.SuspendLayout()
        Me.BackstageViewClientControl4.SuspendLayout()
        Me.PanelControl11.SuspendLayout()
        Me.BackstageViewClientControl2.SuspendLayout()
        Me.PanelControl10.SuspendLayout()
        Me.PanelControl23.SuspendLayout()
        Me.PanelControl6.SuspendLayout()
        Me.BackstageViewClientControl5.SuspendLayout()
        Me.PanelControl8.SuspendLayout()
        Me.PanelControl14.SuspendLayout()
        Me.PanelControl7.SuspendLayout()
        Me.PanelControl3.SuspendLayout()
        Me.PanelControl15.SuspendLayout()
        Me.PanelControl13.SuspendLayout()
        Me.bsvExport.SuspendLayout()
        Me.grpExport_Configurazione.SuspendLayout()
        Me.grpCampi.SuspendLayout()
        Me.grpSeparatori.SuspendLayout()
        Me.grpValori.SuspendLayout()
        Me.PanelControl16.SuspendLayout()
        Me.PanelControl17.SuspendLayout()
        Me.BackstageViewClientControl6.SuspendLayout()
        Me.PanelControl18.SuspendLayout()
        Me.PanelControl19.SuspendLayout()
        Me.PanelControl21.SuspendLayout()
        Me.PanelControl22.SuspendLayout()
        Me.GroupIE_CSV.SuspendLayout()
        Me.groupIE_XLS.SuspendLayout()
        Me.PanelControl20.SuspendLayout()
        Me.BackstageViewClientControl3.SuspendLayout()
        Me.PanelControl12.SuspendLayout()
        Me.PanelControl9.SuspendLayout()
        Me.splitExport.Panel1.SuspendLayout()
        Me.splitExport.Panel2.SuspendLayout()
        Me.splitExport_Configurazione.Panel1.SuspendLayout()
        Me.splitExport_Configurazione.Panel2.SuspendLayout()
        Me.splitExport_ConfigurazioneValori.Panel1.SuspendLayout()
        Me.splitExport_ConfigurazioneValori.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBoxCellType1
        '
        ComboBoxCellType1.Items = New String() {"USB", "Seriale", "LAN"}
        '
        'BackStageControl
        '
        Me.BackStageControl.Controls.Add(Me.bsvInfo)
        Me.BackStageControl.Controls.Add(Me.BackstageViewClientControl1)
        Me.BackStageControl.Controls.Add(Me.BackstageViewClientControl4)
        Me.BackStageControl.Controls.Add(Me.BackstageViewClientControl2)
        Me.BackStageControl.Controls.Add(Me.BackstageViewClientControl5)
        Me.BackStageControl.Controls.Add(Me.bsvExport)
        Me.BackStageControl.Controls.Add(Me.BackstageViewClientControl6)
        Me.BackStageControl.Controls.Add(Me.BackstageViewClientControl3)
        Me.BackStageControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackStageControl.Items.Add(Me.bvtInfo)
        Me.BackStageControl.Items.Add(Me.BackstageViewItemSeparator1)
        Me.BackStageControl.Items.Add(Me.bvtConfig)
        Me.BackStageControl.Items.Add(Me.bvtData)
        Me.BackStageControl.Items.Add(Me.bvtCampanelle)
        Me.BackStageControl.Items.Add(Me.bvtCloud)
        Me.BackStageControl.Items.Add(Me.bvtExport)
        Me.BackStageControl.Items.Add(Me.bvtOpzioni)
        Me.BackStageControl.Items.Add(Me.BackstageViewItemSeparator2)
        Me.BackStageControl.Items.Add(Me.btnCreaBatch)
        Me.BackStageControl.Items.Add(Me.bvtGuida)
        Me.BackStageControl.Location = New System.Drawing.Point(0, 0)
        Me.BackStageControl.Name = "BackStageControl"
        Me.BackStageControl.Size = New System.Drawing.Size(1000, 560)
        Me.BackStageControl.TabIndex = 0
        '
        'bsvInfo
        '
        Me.bsvInfo.Controls.Add(Me.lstSeriale)
        Me.bsvInfo.Controls.Add(Me.PanelControl4)
        Me.bsvInfo.Controls.Add(Me.PanelControl1)
        Me.bsvInfo.Controls.Add(Me.lblNomeProdotto)
        Me.bsvInfo.Controls.Add(Me.lblVersione)
        Me.bsvInfo.Controls.Add(Me.lblInfo1)
        Me.bsvInfo.Controls.Add(Me.lblInfo2)
        Me.bsvInfo.Controls.Add(Me.lblInfo3)
        Me.bsvInfo.Controls.Add(Me.lblInfo4)
        Me.bsvInfo.Controls.Add(Me.lblInfo5)
        Me.bsvInfo.Controls.Add(Me.Label10)
        Me.bsvInfo.Controls.Add(Me.Label6)
        Me.bsvInfo.Controls.Add(Me.lblAzienda)
        Me.bsvInfo.Controls.Add(Me.Label4)
        Me.bsvInfo.Controls.Add(Me.lblDispositivi)
        Me.bsvInfo.Controls.Add(Me.Label5)
        Me.bsvInfo.Controls.Add(Me.lblDispositiviConfigurati)
        Me.bsvInfo.Controls.Add(Me.labelLstSeriale)
        Me.bsvInfo.Location = New System.Drawing.Point(200, 0)
        Me.bsvInfo.Name = "bsvInfo"
        Me.bsvInfo.Size = New System.Drawing.Size(800, 560)
        Me.bsvInfo.TabIndex = 0
        '
        'lstSeriale
        '
        Me.lstSeriale.Location = New System.Drawing.Point(20, 378)
        Me.lstSeriale.Name = "lstSeriale"
        Me.lstSeriale.Size = New System.Drawing.Size(250, 96)
        Me.lstSeriale.TabIndex = 0
        '
        'PanelControl4
        '
        Me.PanelControl4.Controls.Add(Me.Label11)
        Me.PanelControl4.Controls.Add(Me.Label7)
        Me.PanelControl4.Controls.Add(Me.HyperLinkEdit1)
        Me.PanelControl4.Controls.Add(Me.Label8)
        Me.PanelControl4.Controls.Add(Me.HyperLinkEdit2)
        Me.PanelControl4.Controls.Add(Me.Label9)
        Me.PanelControl4.Controls.Add(Me.HyperLinkEdit3)
        Me.PanelControl4.Controls.Add(Me.PictureBox2)
        Me.PanelControl4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl4.Location = New System.Drawing.Point(0, 480)
        Me.PanelControl4.Name = "PanelControl4"
        Me.PanelControl4.Size = New System.Drawing.Size(800, 80)
        Me.PanelControl4.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(12, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Collegamenti"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Sito internet:"
        '
        'HyperLinkEdit1
        '
        Me.HyperLinkEdit1.EditValue = "https://www.presenze-info.example"
        Me.HyperLinkEdit1.Location = New System.Drawing.Point(120, 30)
        Me.HyperLinkEdit1.Name = "HyperLinkEdit1"
        Me.HyperLinkEdit1.Size = New System.Drawing.Size(240, 20)
        Me.HyperLinkEdit1.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Assistenza:"
        '
        'HyperLinkEdit2
        '
        Me.HyperLinkEdit2.EditValue = "https://www.presenze-info.example/tickets/"
        Me.HyperLinkEdit2.Location = New System.Drawing.Point(120, 54)
        Me.HyperLinkEdit2.Name = "HyperLinkEdit2"
        Me.HyperLinkEdit2.Size = New System.Drawing.Size(240, 20)
        Me.HyperLinkEdit2.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(380, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Portale Cloud:"
        '
        'HyperLinkEdit3
        '
        Me.HyperLinkEdit3.EditValue = "https://www.presenze-portale.example"
        Me.HyperLinkEdit3.Location = New System.Drawing.Point(480, 30)
        Me.HyperLinkEdit3.Name = "HyperLinkEdit3"
        Me.HyperLinkEdit3.Size = New System.Drawing.Size(240, 20)
        Me.HyperLinkEdit3.TabIndex = 6
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(730, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.Label2)
        Me.PanelControl1.Controls.Add(Me.PictureBox1)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(800, 56)
        Me.PanelControl1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(12, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Informazioni"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(740, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'lblNomeProdotto
        '
        Me.lblNomeProdotto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblNomeProdotto.Location = New System.Drawing.Point(20, 66)
        Me.lblNomeProdotto.Name = "lblNomeProdotto"
        Me.lblNomeProdotto.Size = New System.Drawing.Size(700, 24)
        Me.lblNomeProdotto.TabIndex = 3
        Me.lblNomeProdotto.Text = ""
        '
        'lblVersione
        '
        Me.lblVersione.Location = New System.Drawing.Point(20, 92)
        Me.lblVersione.Name = "lblVersione"
        Me.lblVersione.Size = New System.Drawing.Size(700, 20)
        Me.lblVersione.TabIndex = 4
        Me.lblVersione.Text = ""
        '
        'lblInfo1
        '
        Me.lblInfo1.Location = New System.Drawing.Point(20, 114)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(700, 20)
        Me.lblInfo1.TabIndex = 5
        Me.lblInfo1.Text = ""
        '
        'lblInfo2
        '
        Me.lblInfo2.Location = New System.Drawing.Point(20, 136)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(700, 20)
        Me.lblInfo2.TabIndex = 6
        Me.lblInfo2.Text = ""
        '
        'lblInfo3
        '
        Me.lblInfo3.Location = New System.Drawing.Point(20, 158)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.Size = New System.Drawing.Size(700, 20)
        Me.lblInfo3.TabIndex = 7
        Me.lblInfo3.Text = ""
        '
        'lblInfo4
        '
        Me.lblInfo4.Location = New System.Drawing.Point(20, 180)
        Me.lblInfo4.Name = "lblInfo4"
        Me.lblInfo4.Size = New System.Drawing.Size(700, 20)
        Me.lblInfo4.TabIndex = 8
        Me.lblInfo4.Text = ""
        '
        'lblInfo5
        '
        Me.lblInfo5.Location = New System.Drawing.Point(20, 202)
        Me.lblInfo5.Name = "lblInfo5"
        Me.lblInfo5.Size = New System.Drawing.Size(700, 20)
        Me.lblInfo5.TabIndex = 9
        Me.lblInfo5.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.Location = New System.Drawing.Point(20, 236)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Registrazione"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 262)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Produttore:"
        '
        'lblAzienda
        '
        Me.lblAzienda.Location = New System.Drawing.Point(200, 262)
        Me.lblAzienda.Name = "lblAzienda"
        Me.lblAzienda.Size = New System.Drawing.Size(500, 20)
        Me.lblAzienda.TabIndex = 12
        Me.lblAzienda.Text = "Fornitore Esempio s.r.l."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 286)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Dispositivi registrati:"
        '
        'lblDispositivi
        '
        Me.lblDispositivi.Location = New System.Drawing.Point(200, 286)
        Me.lblDispositivi.Name = "lblDispositivi"
        Me.lblDispositivi.Size = New System.Drawing.Size(100, 20)
        Me.lblDispositivi.TabIndex = 14
        Me.lblDispositivi.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 310)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Dispositivi configurati:"
        '
        'lblDispositiviConfigurati
        '
        Me.lblDispositiviConfigurati.Location = New System.Drawing.Point(200, 310)
        Me.lblDispositiviConfigurati.Name = "lblDispositiviConfigurati"
        Me.lblDispositiviConfigurati.Size = New System.Drawing.Size(100, 20)
        Me.lblDispositiviConfigurati.TabIndex = 16
        Me.lblDispositiviConfigurati.Text = ""
        '
        'labelLstSeriale
        '
        Me.labelLstSeriale.Location = New System.Drawing.Point(20, 356)
        Me.labelLstSeriale.Name = "labelLstSeriale"
        Me.labelLstSeriale.Size = New System.Drawing.Size(250, 20)
        Me.labelLstSeriale.TabIndex = 17
        Me.labelLstSeriale.Text = "Numeri di serie"
        '
        'bvtInfo
        '
        Me.bvtInfo.Caption = "Informazioni"
        Me.bvtInfo.ContentControl = Me.bsvInfo
        Me.bvtInfo.Name = "bvtInfo"
        '
        'BackstageViewItemSeparator1
        '
        Me.BackstageViewItemSeparator1.Name = "BackstageViewItemSeparator1"
        '
        'BackstageViewClientControl1
        '
        Me.BackstageViewClientControl1.Controls.Add(Me.Griglia)
        Me.BackstageViewClientControl1.Controls.Add(Me.Griglia_Toolbar)
        Me.BackstageViewClientControl1.Controls.Add(Me.PanelControl5)
        Me.BackstageViewClientControl1.Controls.Add(Me.PanelControl2)
        Me.BackstageViewClientControl1.Location = New System.Drawing.Point(200, 0)
        Me.BackstageViewClientControl1.Name = "BackstageViewClientControl1"
        Me.BackstageViewClientControl1.Size = New System.Drawing.Size(800, 560)
        Me.BackstageViewClientControl1.TabIndex = 1
        '
        'Griglia
        '
        Me.Griglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Griglia.Location = New System.Drawing.Point(32, 0)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.Griglia_Sheet1})
        Me.Griglia.Size = New System.Drawing.Size(700, 400)
        Me.Griglia.TabIndex = 0
        '
        'Griglia_Sheet1
        '
        Me.Griglia_Sheet1.ColumnCount = 6
        Me.Griglia_Sheet1.RowCount = 0
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Matricola"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Numero"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Ubicazione"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Collegamento"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "Porta"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "Indirizzo IP"
        Me.Griglia_Sheet1.Columns.Get(3).CellType = ComboBoxCellType1
        Me.Griglia_Sheet1.Columns.Get(0).Width = 120.0!
        Me.Griglia_Sheet1.Columns.Get(1).Width = 70.0!
        Me.Griglia_Sheet1.Columns.Get(2).Width = 200.0!
        Me.Griglia_Sheet1.Columns.Get(3).Width = 100.0!
        Me.Griglia_Sheet1.Columns.Get(4).Width = 70.0!
        Me.Griglia_Sheet1.Columns.Get(5).Width = 130.0!
        Me.Griglia_Sheet1.SheetName = "Sheet1"
        '
        'Griglia_Toolbar
        '
        Me.Griglia_Toolbar.Dock = System.Windows.Forms.DockStyle.Left
        Me.Griglia_Toolbar.Griglia_Base = Me.Griglia
        Me.Griglia_Toolbar.Location = New System.Drawing.Point(0, 0)
        Me.Griglia_Toolbar.Name = "Griglia_Toolbar"
        Me.Griglia_Toolbar.Size = New System.Drawing.Size(32, 400)
        Me.Griglia_Toolbar.TabIndex = 1
        '
        'PanelControl5
        '
        Me.PanelControl5.Controls.Add(Me.btnSaveConfig)
        Me.PanelControl5.Controls.Add(Me.btnAggiungiDispositivi)
        Me.PanelControl5.Controls.Add(Me.btnGuidaInLinea1)
        Me.PanelControl5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl5.Location = New System.Drawing.Point(0, 516)
        Me.PanelControl5.Name = "PanelControl5"
        Me.PanelControl5.Size = New System.Drawing.Size(800, 44)
        Me.PanelControl5.TabIndex = 2
        '
        'btnSaveConfig
        '
        Me.btnSaveConfig.Location = New System.Drawing.Point(8, 8)
        Me.btnSaveConfig.Name = "btnSaveConfig"
        Me.btnSaveConfig.Size = New System.Drawing.Size(160, 28)
        Me.btnSaveConfig.TabIndex = 0
        Me.btnSaveConfig.Text = "Registra configurazione"
        '
        'btnAggiungiDispositivi
        '
        Me.btnAggiungiDispositivi.Location = New System.Drawing.Point(176, 8)
        Me.btnAggiungiDispositivi.Name = "btnAggiungiDispositivi"
        Me.btnAggiungiDispositivi.Size = New System.Drawing.Size(160, 28)
        Me.btnAggiungiDispositivi.TabIndex = 1
        Me.btnAggiungiDispositivi.Text = "Aggiungi dispositivi"
        '
        'btnGuidaInLinea1
        '
        Me.btnGuidaInLinea1.Location = New System.Drawing.Point(344, 8)
        Me.btnGuidaInLinea1.Name = "btnGuidaInLinea1"
        Me.btnGuidaInLinea1.Size = New System.Drawing.Size(160, 28)
        Me.btnGuidaInLinea1.TabIndex = 2
        Me.btnGuidaInLinea1.Text = "Guida in linea"
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.Label1)
        Me.PanelControl2.Controls.Add(Me.Label19)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(800, 56)
        Me.PanelControl2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Configurazione dispositivi"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 34)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Per ogni dispositivo indicare numero, ubicazione e collegamento (USB, Seriale, LAN); per la LAN anche porta e indirizzo IP."
        '
        'bvtConfig
        '
        Me.bvtConfig.Caption = "Dispositivi"
        Me.bvtConfig.ContentControl = Me.BackstageViewClientControl1
        Me.bvtConfig.Name = "bvtConfig"
        '
        'BackstageViewClientControl4
        '
        Me.BackstageViewClientControl4.Controls.Add(Me.PanelControl11)
        Me.BackstageViewClientControl4.Controls.Add(Me.Label17)
        Me.BackstageViewClientControl4.Controls.Add(Me.ComboBox1)
        Me.BackstageViewClientControl4.Controls.Add(Me.Label14)
        Me.BackstageViewClientControl4.Controls.Add(Me.SetDATA)
        Me.BackstageViewClientControl4.Controls.Add(Me.Label15)
        Me.BackstageViewClientControl4.Controls.Add(Me.setORA)
        Me.BackstageViewClientControl4.Controls.Add(Me.SetDataOra_Invio)
        Me.BackstageViewClientControl4.Controls.Add(Me.SimpleButton1)
        Me.BackstageViewClientControl4.Controls.Add(Me.PictureBox3)
        Me.BackstageViewClientControl4.Location = New System.Drawing.Point(200, 0)
        Me.BackstageViewClientControl4.Name = "BackstageViewClientControl4"
        Me.BackstageViewClientControl4.Size = New System.Drawing.Size(800, 560)
        Me.BackstageViewClientControl4.TabIndex = 2
        '
        'PanelControl11
        '
        Me.PanelControl11.Controls.Add(Me.Label13)
        Me.PanelControl11.Controls.Add(Me.Label27)
        Me.PanelControl11.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl11.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl11.Name = "PanelControl11"
        Me.PanelControl11.Size = New System.Drawing.Size(800, 56)
        Me.PanelControl11.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(12, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Data e ora dei dispositivi"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(12, 34)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Imposta la data e l'ora sul dispositivo scelto o su tutti i dispositivi."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(20, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Dispositivo"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(120, 76)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(260, 21)
        Me.ComboBox1.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Data"
        '
        'SetDATA
        '
        Me.SetDATA.FieldType = GARVAREN.opz_TipoCampo.t_Date
        Me.SetDATA.Location = New System.Drawing.Point(120, 110)
        Me.SetDATA.Name = "SetDATA"
        Me.SetDATA.Size = New System.Drawing.Size(120, 22)
        Me.SetDATA.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(20, 148)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Ora"
        '
        'setORA
        '
        Me.setORA.FieldType = GARVAREN.opz_TipoCampo.t_Time
        Me.setORA.Location = New System.Drawing.Point(120, 144)
        Me.setORA.Name = "setORA"
        Me.setORA.Size = New System.Drawing.Size(120, 22)
        Me.setORA.TabIndex = 6
        '
        'SetDataOra_Invio
        '
        Me.SetDataOra_Invio.Location = New System.Drawing.Point(120, 186)
        Me.SetDataOra_Invio.Name = "SetDataOra_Invio"
        Me.SetDataOra_Invio.Size = New System.Drawing.Size(160, 28)
        Me.SetDataOra_Invio.TabIndex = 7
        Me.SetDataOra_Invio.Text = "Invia al dispositivo"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(288, 186)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(160, 28)
        Me.SimpleButton1.TabIndex = 8
        Me.SimpleButton1.Text = "Guida in linea"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(420, 76)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(96, 96)
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'bvtData
        '
        Me.bvtData.Caption = "Data e ora"
        Me.bvtData.ContentControl = Me.BackstageViewClientControl4
        Me.bvtData.Name = "bvtData"
        '
        'BackstageViewClientControl2
        '
        Me.BackstageViewClientControl2.Controls.Add(Me.GrigliaA)
        Me.BackstageViewClientControl2.Controls.Add(Me.OblaVex1)
        Me.BackstageViewClientControl2.Controls.Add(Me.PanelControl10)
        Me.BackstageViewClientControl2.Controls.Add(Me.PanelControl23)
        Me.BackstageViewClientControl2.Controls.Add(Me.PanelControl6)
        Me.BackstageViewClientControl2.Location = New System.Drawing.Point(200, 0)
        Me.BackstageViewClientControl2.Name = "BackstageViewClientControl2"
        Me.BackstageViewClientControl2.Size = New System.Drawing.Size(800, 560)
        Me.BackstageViewClientControl2.TabIndex = 3
        '
        'GrigliaA
        '
        Me.GrigliaA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrigliaA.Location = New System.Drawing.Point(32, 0)
        Me.GrigliaA.Name = "GrigliaA"
        Me.GrigliaA.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView2})
        Me.GrigliaA.Size = New System.Drawing.Size(700, 400)
        Me.GrigliaA.TabIndex = 0
        '
        'SheetView2
        '
        Me.SheetView2.ColumnCount = 2
        Me.SheetView2.RowCount = 24
        Me.SheetView2.ColumnHeader.Cells.Get(0, 0).Value = "Orario (HH:MM)"
        Me.SheetView2.ColumnHeader.Cells.Get(0, 1).Value = "Attivo"
        Me.SheetView2.Columns.Get(0).Width = 120.0!
        Me.SheetView2.Columns.Get(1).Width = 70.0!
        Me.SheetView2.SheetName = "Sheet1"
        '
        'OblaVex1
        '
        Me.OblaVex1.Dock = System.Windows.Forms.DockStyle.Left
        Me.OblaVex1.Griglia_Base = Me.GrigliaA
        Me.OblaVex1.Location = New System.Drawing.Point(0, 0)
        Me.OblaVex1.Name = "OblaVex1"
        Me.OblaVex1.Size = New System.Drawing.Size(32, 400)
        Me.OblaVex1.TabIndex = 1
        '
        'PanelControl10
        '
        Me.PanelControl10.Controls.Add(Me.btnLeggiAllarmi)
        Me.PanelControl10.Controls.Add(Me.btnRegistraAllarmi)
        Me.PanelControl10.Controls.Add(Me.SimpleButton2)
        Me.PanelControl10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl10.Location = New System.Drawing.Point(0, 516)
        Me.PanelControl10.Name = "PanelControl10"
        Me.PanelControl10.Size = New System.Drawing.Size(800, 44)
        Me.PanelControl10.TabIndex = 2
        '
        'btnLeggiAllarmi
        '
        Me.btnLeggiAllarmi.Location = New System.Drawing.Point(8, 8)
        Me.btnLeggiAllarmi.Name = "btnLeggiAllarmi"
        Me.btnLeggiAllarmi.Size = New System.Drawing.Size(160, 28)
        Me.btnLeggiAllarmi.TabIndex = 0
        Me.btnLeggiAllarmi.Text = "Leggi dal dispositivo"
        '
        'btnRegistraAllarmi
        '
        Me.btnRegistraAllarmi.Location = New System.Drawing.Point(176, 8)
        Me.btnRegistraAllarmi.Name = "btnRegistraAllarmi"
        Me.btnRegistraAllarmi.Size = New System.Drawing.Size(160, 28)
        Me.btnRegistraAllarmi.TabIndex = 1
        Me.btnRegistraAllarmi.Text = "Invia al dispositivo"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(344, 8)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(160, 28)
        Me.SimpleButton2.TabIndex = 2
        Me.SimpleButton2.Text = "Guida in linea"
        '
        'PanelControl23
        '
        Me.PanelControl23.Controls.Add(Me.Label23)
        Me.PanelControl23.Controls.Add(Me.ComboBox2)
        Me.PanelControl23.Controls.Add(Me.LabelControl1)
        Me.PanelControl23.Controls.Add(Me.TextBOX_Squilli)
        Me.PanelControl23.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl23.Location = New System.Drawing.Point(0, 56)
        Me.PanelControl23.Name = "PanelControl23"
        Me.PanelControl23.Size = New System.Drawing.Size(800, 40)
        Me.PanelControl23.TabIndex = 3
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Dispositivo"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Location = New System.Drawing.Point(90, 8)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(260, 21)
        Me.ComboBox2.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(370, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(100, 16)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Numero di squilli"
        '
        'TextBOX_Squilli
        '
        Me.TextBOX_Squilli.FieldType = GARVAREN.opz_TipoCampo.t_Integer
        Me.TextBOX_Squilli.Location = New System.Drawing.Point(476, 8)
        Me.TextBOX_Squilli.Name = "TextBOX_Squilli"
        Me.TextBOX_Squilli.Size = New System.Drawing.Size(60, 22)
        Me.TextBOX_Squilli.TabIndex = 3
        '
        'PanelControl6
        '
        Me.PanelControl6.Controls.Add(Me.Label3)
        Me.PanelControl6.Controls.Add(Me.Label26)
        Me.PanelControl6.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl6.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl6.Name = "PanelControl6"
        Me.PanelControl6.Size = New System.Drawing.Size(800, 56)
        Me.PanelControl6.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(12, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Campanelle e allarmi"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 34)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "Fino a 24 orari nel formato HH:MM; nella colonna Attivo 1 abilita l'orario, 0 lo esclude."
        '
        'bvtCampanelle
        '
        Me.bvtCampanelle.Caption = "Campanelle"
        Me.bvtCampanelle.ContentControl = Me.BackstageViewClientControl2
        Me.bvtCampanelle.Name = "bvtCampanelle"
        '
        'BackstageViewClientControl5
        '
        Me.BackstageViewClientControl5.Controls.Add(Me.PanelControl8)
        Me.BackstageViewClientControl5.Controls.Add(Me.PanelControl14)
        Me.BackstageViewClientControl5.Controls.Add(Me.PanelControl15)
        Me.BackstageViewClientControl5.Controls.Add(Me.PanelControl13)
        Me.BackstageViewClientControl5.Location = New System.Drawing.Point(200, 0)
        Me.BackstageViewClientControl5.Name = "BackstageViewClientControl5"
        Me.BackstageViewClientControl5.Size = New System.Drawing.Size(800, 560)
        Me.BackstageViewClientControl5.TabIndex = 4
        '
        'PanelControl8
        '
        Me.PanelControl8.Controls.Add(Me.listaCloud)
        Me.PanelControl8.Controls.Add(Me.Label25)
        Me.PanelControl8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl8.Location = New System.Drawing.Point(0, 220)
        Me.PanelControl8.Name = "PanelControl8"
        Me.PanelControl8.Size = New System.Drawing.Size(800, 340)
        Me.PanelControl8.TabIndex = 0
        '
        'listaCloud
        '
        Me.listaCloud.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listaCloud.Location = New System.Drawing.Point(2, 22)
        Me.listaCloud.Name = "listaCloud"
        Me.listaCloud.Size = New System.Drawing.Size(796, 316)
        Me.listaCloud.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.Location = New System.Drawing.Point(2, 2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(796, 20)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Dati del contratto"
        '
        'PanelControl14
        '
        Me.PanelControl14.Controls.Add(Me.PanelControl7)
        Me.PanelControl14.Controls.Add(Me.PanelControl3)
        Me.PanelControl14.Controls.Add(Me.btnCloud_CancellaRegistrazione)
        Me.PanelControl14.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl14.Location = New System.Drawing.Point(0, 176)
        Me.PanelControl14.Name = "PanelControl14"
        Me.PanelControl14.Size = New System.Drawing.Size(800, 44)
        Me.PanelControl14.TabIndex = 1
        '
        'PanelControl7
        '
        Me.PanelControl7.Controls.Add(Me.btnCloud_Registra)
        Me.PanelControl7.Location = New System.Drawing.Point(4, 4)
        Me.PanelControl7.Name = "PanelControl7"
        Me.PanelControl7.Size = New System.Drawing.Size(168, 36)
        Me.PanelControl7.TabIndex = 0
        '
        'btnCloud_Registra
        '
        Me.btnCloud_Registra.Location = New System.Drawing.Point(4, 4)
        Me.btnCloud_Registra.Name = "btnCloud_Registra"
        Me.btnCloud_Registra.Size = New System.Drawing.Size(160, 28)
        Me.btnCloud_Registra.TabIndex = 0
        Me.btnCloud_Registra.Text = "Registra parametri"
        '
        'PanelControl3
        '
        Me.PanelControl3.Controls.Add(Me.btnCloud_Test)
        Me.PanelControl3.Location = New System.Drawing.Point(176, 4)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(168, 36)
        Me.PanelControl3.TabIndex = 1
        '
        'btnCloud_Test
        '
        Me.btnCloud_Test.Location = New System.Drawing.Point(4, 4)
        Me.btnCloud_Test.Name = "btnCloud_Test"
        Me.btnCloud_Test.Size = New System.Drawing.Size(160, 28)
        Me.btnCloud_Test.TabIndex = 0
        Me.btnCloud_Test.Text = "Verifica contratto"
        '
        'btnCloud_CancellaRegistrazione
        '
        Me.btnCloud_CancellaRegistrazione.Location = New System.Drawing.Point(352, 8)
        Me.btnCloud_CancellaRegistrazione.Name = "btnCloud_CancellaRegistrazione"
        Me.btnCloud_CancellaRegistrazione.Size = New System.Drawing.Size(160, 28)
        Me.btnCloud_CancellaRegistrazione.TabIndex = 2
        Me.btnCloud_CancellaRegistrazione.Text = "Cancella parametri"
        '
        'PanelControl15
        '
        Me.PanelControl15.Controls.Add(Me.Label21)
        Me.PanelControl15.Controls.Add(Me.Cloud_CodiceAzienda)
        Me.PanelControl15.Controls.Add(Me.Label20)
        Me.PanelControl15.Controls.Add(Me.Cloud_CodiceCliente)
        Me.PanelControl15.Controls.Add(Me.Label22)
        Me.PanelControl15.Controls.Add(Me.Cloud_PIVA)
        Me.PanelControl15.Controls.Add(Me.Label24)
        Me.PanelControl15.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl15.Location = New System.Drawing.Point(0, 56)
        Me.PanelControl15.Name = "PanelControl15"
        Me.PanelControl15.Size = New System.Drawing.Size(800, 120)
        Me.PanelControl15.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Codice azienda"
        '
        'Cloud_CodiceAzienda
        '
        Me.Cloud_CodiceAzienda.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.Cloud_CodiceAzienda.Location = New System.Drawing.Point(140, 8)
        Me.Cloud_CodiceAzienda.RequiredField = True
        Me.Cloud_CodiceAzienda.Name = "Cloud_CodiceAzienda"
        Me.Cloud_CodiceAzienda.Size = New System.Drawing.Size(200, 22)
        Me.Cloud_CodiceAzienda.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 42)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Codice cliente"
        '
        'Cloud_CodiceCliente
        '
        Me.Cloud_CodiceCliente.FieldType = GARVAREN.opz_TipoCampo.t_Integer
        Me.Cloud_CodiceCliente.Location = New System.Drawing.Point(140, 38)
        Me.Cloud_CodiceCliente.RequiredField = True
        Me.Cloud_CodiceCliente.Name = "Cloud_CodiceCliente"
        Me.Cloud_CodiceCliente.Size = New System.Drawing.Size(120, 22)
        Me.Cloud_CodiceCliente.TabIndex = 3
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 72)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Partita IVA"
        '
        'Cloud_PIVA
        '
        Me.Cloud_PIVA.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.Cloud_PIVA.Location = New System.Drawing.Point(140, 68)
        Me.Cloud_PIVA.MaxLength = 11
        Me.Cloud_PIVA.RequiredField = True
        Me.Cloud_PIVA.Name = "Cloud_PIVA"
        Me.Cloud_PIVA.Size = New System.Drawing.Size(140, 22)
        Me.Cloud_PIVA.TabIndex = 5
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 98)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "Tutti i campi sono obbligatori."
        '
        'PanelControl13
        '
        Me.PanelControl13.Controls.Add(Me.Label18)
        Me.PanelControl13.Controls.Add(Me.Label28)
        Me.PanelControl13.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl13.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl13.Name = "PanelControl13"
        Me.PanelControl13.Size = New System.Drawing.Size(800, 56)
        Me.PanelControl13.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label18.Location = New System.Drawing.Point(12, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Servizi Cloud"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 34)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "Parametri di collegamento al servizio cytaVan Cloud."
        '
        'bvtCloud
        '
        Me.bvtCloud.Caption = "Cloud"
        Me.bvtCloud.ContentControl = Me.BackstageViewClientControl5
        Me.bvtCloud.Name = "bvtCloud"
        '
        'bsvExport
        '
        Me.bsvExport.Controls.Add(Me.splitExport)
        Me.bsvExport.Controls.Add(Me.PanelControl16)
        Me.bsvExport.Controls.Add(Me.PanelControl17)
        Me.bsvExport.Location = New System.Drawing.Point(200, 0)
        Me.bsvExport.Name = "bsvExport"
        Me.bsvExport.Size = New System.Drawing.Size(800, 560)
        Me.bsvExport.TabIndex = 5
        '
        'splitExport
        '
        Me.splitExport.Panel1.Controls.Add(Me.grpExport_Configurazione)
        Me.splitExport.Panel2.Controls.Add(Me.splitExport_Configurazione)
        Me.splitExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitExport.Horizontal = False
        Me.splitExport.Location = New System.Drawing.Point(0, 64)
        Me.splitExport.Name = "splitExport"
        Me.splitExport.Size = New System.Drawing.Size(800, 452)
        Me.splitExport.SplitterPosition = 150
        Me.splitExport.TabIndex = 0
        '
        'grpExport_Configurazione
        '
        Me.grpExport_Configurazione.Controls.Add(Me.Label30)
        Me.grpExport_Configurazione.Controls.Add(Me.lblCodiceTracciato)
        Me.grpExport_Configurazione.Controls.Add(Me.CodiceTracciato)
        Me.grpExport_Configurazione.Controls.Add(Me.lblNomeTracciato)
        Me.grpExport_Configurazione.Controls.Add(Me.NomeTraccitato)
        Me.grpExport_Configurazione.Controls.Add(Me.lblTracciato)
        Me.grpExport_Configurazione.Controls.Add(Me.Tracciato)
        Me.grpExport_Configurazione.Controls.Add(Me.lblDestinazione)
        Me.grpExport_Configurazione.Controls.Add(Me.cmbDestinazione)
        Me.grpExport_Configurazione.Controls.Add(Me.chkLarghezzaFissa)
        Me.grpExport_Configurazione.Controls.Add(Me.chkInserisciSeparatori)
        Me.grpExport_Configurazione.Controls.Add(Me.Label16)
        Me.grpExport_Configurazione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpExport_Configurazione.Location = New System.Drawing.Point(0, 0)
        Me.grpExport_Configurazione.Name = "grpExport_Configurazione"
        Me.grpExport_Configurazione.Size = New System.Drawing.Size(800, 150)
        Me.grpExport_Configurazione.TabIndex = 0
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label30.Location = New System.Drawing.Point(8, 6)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Configurazione"
        '
        'lblCodiceTracciato
        '
        Me.lblCodiceTracciato.AutoSize = True
        Me.lblCodiceTracciato.Location = New System.Drawing.Point(8, 32)
        Me.lblCodiceTracciato.Name = "lblCodiceTracciato"
        Me.lblCodiceTracciato.TabIndex = 1
        Me.lblCodiceTracciato.Text = "Codice"
        '
        'CodiceTracciato
        '
        Me.CodiceTracciato.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.CodiceTracciato.Location = New System.Drawing.Point(110, 28)
        Me.CodiceTracciato.Name = "CodiceTracciato"
        Me.CodiceTracciato.Size = New System.Drawing.Size(100, 22)
        Me.CodiceTracciato.TabIndex = 2
        '
        'lblNomeTracciato
        '
        Me.lblNomeTracciato.AutoSize = True
        Me.lblNomeTracciato.Location = New System.Drawing.Point(230, 32)
        Me.lblNomeTracciato.Name = "lblNomeTracciato"
        Me.lblNomeTracciato.TabIndex = 3
        Me.lblNomeTracciato.Text = "Nome"
        '
        'NomeTraccitato
        '
        Me.NomeTraccitato.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.NomeTraccitato.Location = New System.Drawing.Point(290, 28)
        Me.NomeTraccitato.Name = "NomeTraccitato"
        Me.NomeTraccitato.Size = New System.Drawing.Size(300, 22)
        Me.NomeTraccitato.TabIndex = 4
        '
        'lblTracciato
        '
        Me.lblTracciato.AutoSize = True
        Me.lblTracciato.Location = New System.Drawing.Point(8, 62)
        Me.lblTracciato.Name = "lblTracciato"
        Me.lblTracciato.TabIndex = 5
        Me.lblTracciato.Text = "Tracciato"
        '
        'Tracciato
        '
        Me.Tracciato.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.Tracciato.Location = New System.Drawing.Point(110, 58)
        Me.Tracciato.Name = "Tracciato"
        Me.Tracciato.Size = New System.Drawing.Size(480, 22)
        Me.Tracciato.TabIndex = 6
        '
        'lblDestinazione
        '
        Me.lblDestinazione.AutoSize = True
        Me.lblDestinazione.Location = New System.Drawing.Point(8, 92)
        Me.lblDestinazione.Name = "lblDestinazione"
        Me.lblDestinazione.TabIndex = 7
        Me.lblDestinazione.Text = "Destinazione"
        '
        'cmbDestinazione
        '
        Me.cmbDestinazione.Location = New System.Drawing.Point(110, 88)
        Me.cmbDestinazione.Name = "cmbDestinazione"
        Me.cmbDestinazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbDestinazione.Properties.Items.AddRange(New Object() {"File di testo"})
        Me.cmbDestinazione.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbDestinazione.Size = New System.Drawing.Size(200, 20)
        Me.cmbDestinazione.TabIndex = 8
        '
        'chkLarghezzaFissa
        '
        Me.chkLarghezzaFissa.Location = New System.Drawing.Point(330, 88)
        Me.chkLarghezzaFissa.Name = "chkLarghezzaFissa"
        Me.chkLarghezzaFissa.Properties.Caption = "Larghezza fissa"
        Me.chkLarghezzaFissa.Size = New System.Drawing.Size(140, 20)
        Me.chkLarghezzaFissa.TabIndex = 9
        '
        'chkInserisciSeparatori
        '
        Me.chkInserisciSeparatori.Location = New System.Drawing.Point(480, 88)
        Me.chkInserisciSeparatori.Name = "chkInserisciSeparatori"
        Me.chkInserisciSeparatori.Properties.Caption = "Inserisci separatori"
        Me.chkInserisciSeparatori.Size = New System.Drawing.Size(160, 20)
        Me.chkInserisciSeparatori.TabIndex = 10
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 120)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Premere + per aggiungere al tracciato un campo o un separatore."
        '
        'splitExport_Configurazione
        '
        Me.splitExport_Configurazione.Panel1.Controls.Add(Me.grpCampi)
        Me.splitExport_Configurazione.Panel2.Controls.Add(Me.splitExport_ConfigurazioneValori)
        Me.splitExport_Configurazione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitExport_Configurazione.Horizontal = False
        Me.splitExport_Configurazione.Location = New System.Drawing.Point(0, 0)
        Me.splitExport_Configurazione.Name = "splitExport_Configurazione"
        Me.splitExport_Configurazione.Size = New System.Drawing.Size(800, 297)
        Me.splitExport_Configurazione.SplitterPosition = 140
        Me.splitExport_Configurazione.TabIndex = 0
        '
        'grpCampi
        '
        Me.grpCampi.Controls.Add(Me.GrigliaCampi)
        Me.grpCampi.Controls.Add(Me.Label33)
        Me.grpCampi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCampi.Location = New System.Drawing.Point(0, 0)
        Me.grpCampi.Name = "grpCampi"
        Me.grpCampi.Size = New System.Drawing.Size(800, 140)
        Me.grpCampi.TabIndex = 0
        '
        'GrigliaCampi
        '
        Me.GrigliaCampi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrigliaCampi.Location = New System.Drawing.Point(32, 0)
        Me.GrigliaCampi.Name = "GrigliaCampi"
        Me.GrigliaCampi.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView4})
        Me.GrigliaCampi.Size = New System.Drawing.Size(700, 400)
        Me.GrigliaCampi.TabIndex = 0
        '
        'SheetView4
        '
        Me.SheetView4.ColumnCount = 7
        Me.SheetView4.RowCount = 14
        Me.SheetView4.SheetName = "Sheet1"
        '
        'Label33
        '
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label33.Location = New System.Drawing.Point(2, 2)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(796, 20)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "Campi"
        '
        'splitExport_ConfigurazioneValori
        '
        Me.splitExport_ConfigurazioneValori.Panel1.Controls.Add(Me.grpSeparatori)
        Me.splitExport_ConfigurazioneValori.Panel2.Controls.Add(Me.grpValori)
        Me.splitExport_ConfigurazioneValori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitExport_ConfigurazioneValori.Location = New System.Drawing.Point(0, 0)
        Me.splitExport_ConfigurazioneValori.Name = "splitExport_ConfigurazioneValori"
        Me.splitExport_ConfigurazioneValori.Size = New System.Drawing.Size(800, 150)
        Me.splitExport_ConfigurazioneValori.SplitterPosition = 400
        Me.splitExport_ConfigurazioneValori.TabIndex = 0
        '
        'grpSeparatori
        '
        Me.grpSeparatori.Controls.Add(Me.GrigliaSeparatori)
        Me.grpSeparatori.Controls.Add(Me.Label31)
        Me.grpSeparatori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSeparatori.Location = New System.Drawing.Point(0, 0)
        Me.grpSeparatori.Name = "grpSeparatori"
        Me.grpSeparatori.Size = New System.Drawing.Size(400, 150)
        Me.grpSeparatori.TabIndex = 0
        '
        'GrigliaSeparatori
        '
        Me.GrigliaSeparatori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrigliaSeparatori.Location = New System.Drawing.Point(32, 0)
        Me.GrigliaSeparatori.Name = "GrigliaSeparatori"
        Me.GrigliaSeparatori.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView5})
        Me.GrigliaSeparatori.Size = New System.Drawing.Size(700, 400)
        Me.GrigliaSeparatori.TabIndex = 0
        '
        'SheetView5
        '
        Me.SheetView5.ColumnCount = 3
        Me.SheetView5.RowCount = 5
        Me.SheetView5.SheetName = "Sheet1"
        '
        'Label31
        '
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label31.Location = New System.Drawing.Point(2, 2)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(396, 20)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Separatori"
        '
        'grpValori
        '
        Me.grpValori.Controls.Add(Me.GrigliaValori)
        Me.grpValori.Controls.Add(Me.GalleVel)
        Me.grpValori.Controls.Add(Me.cmbGrigliaValori_Seleziona)
        Me.grpValori.Controls.Add(Me.Label32)
        Me.grpValori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpValori.Location = New System.Drawing.Point(0, 0)
        Me.grpValori.Name = "grpValori"
        Me.grpValori.Size = New System.Drawing.Size(400, 150)
        Me.grpValori.TabIndex = 0
        '
        'GrigliaValori
        '
        Me.GrigliaValori.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrigliaValori.Location = New System.Drawing.Point(32, 0)
        Me.GrigliaValori.Name = "GrigliaValori"
        Me.GrigliaValori.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView3, Me.GrigliaValori_Sheet2})
        Me.GrigliaValori.Size = New System.Drawing.Size(700, 400)
        Me.GrigliaValori.TabIndex = 0
        '
        'SheetView3
        '
        Me.SheetView3.ColumnCount = 2
        Me.SheetView3.RowCount = 4
        Me.SheetView3.SheetName = "Verso"
        '
        'GrigliaValori_Sheet2
        '
        Me.GrigliaValori_Sheet2.ColumnCount = 2
        Me.GrigliaValori_Sheet2.RowCount = 3
        Me.GrigliaValori_Sheet2.SheetName = "Timbrata"
        '
        'GalleVel
        '
        Me.GalleVel.Dock = System.Windows.Forms.DockStyle.Left
        Me.GalleVel.Griglia_Base = Me.GrigliaValori
        Me.GalleVel.Location = New System.Drawing.Point(0, 0)
        Me.GalleVel.Name = "GalleVel"
        Me.GalleVel.Size = New System.Drawing.Size(32, 400)
        Me.GalleVel.TabIndex = 1
        '
        'cmbGrigliaValori_Seleziona
        '
        Me.cmbGrigliaValori_Seleziona.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmbGrigliaValori_Seleziona.Location = New System.Drawing.Point(2, 22)
        Me.cmbGrigliaValori_Seleziona.Name = "cmbGrigliaValori_Seleziona"
        Me.cmbGrigliaValori_Seleziona.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGrigliaValori_Seleziona.Properties.Items.AddRange(New Object() {"Valori del verso", "Valori del tipo di timbrata"})
        Me.cmbGrigliaValori_Seleziona.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbGrigliaValori_Seleziona.Size = New System.Drawing.Size(396, 20)
        Me.cmbGrigliaValori_Seleziona.TabIndex = 2
        '
        'Label32
        '
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label32.Location = New System.Drawing.Point(2, 2)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(396, 20)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Valori"
        '
        'PanelControl16
        '
        Me.PanelControl16.Controls.Add(Me.btnRegistraTracciati)
        Me.PanelControl16.Controls.Add(Me.btnPulisciTracciato)
        Me.PanelControl16.Controls.Add(Me.SimpleButton6)
        Me.PanelControl16.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl16.Location = New System.Drawing.Point(0, 516)
        Me.PanelControl16.Name = "PanelControl16"
        Me.PanelControl16.Size = New System.Drawing.Size(800, 44)
        Me.PanelControl16.TabIndex = 1
        '
        'btnRegistraTracciati
        '
        Me.btnRegistraTracciati.Location = New System.Drawing.Point(8, 8)
        Me.btnRegistraTracciati.Name = "btnRegistraTracciati"
        Me.btnRegistraTracciati.Size = New System.Drawing.Size(160, 28)
        Me.btnRegistraTracciati.TabIndex = 0
        Me.btnRegistraTracciati.Text = "Registra tracciato"
        '
        'btnPulisciTracciato
        '
        Me.btnPulisciTracciato.Location = New System.Drawing.Point(176, 8)
        Me.btnPulisciTracciato.Name = "btnPulisciTracciato"
        Me.btnPulisciTracciato.Size = New System.Drawing.Size(160, 28)
        Me.btnPulisciTracciato.TabIndex = 1
        Me.btnPulisciTracciato.Text = "Pulisci tracciato"
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Location = New System.Drawing.Point(344, 8)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(160, 28)
        Me.SimpleButton6.TabIndex = 2
        Me.SimpleButton6.Text = "Guida in linea"
        '
        'PanelControl17
        '
        Me.PanelControl17.Controls.Add(Me.Label29)
        Me.PanelControl17.Controls.Add(Me.lblSelezionaTracciato)
        Me.PanelControl17.Controls.Add(Me.cmbTracciati)
        Me.PanelControl17.Controls.Add(Me.btnAggiungiTracciato)
        Me.PanelControl17.Controls.Add(Me.btnRimuoviTracciato)
        Me.PanelControl17.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl17.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl17.Name = "PanelControl17"
        Me.PanelControl17.Size = New System.Drawing.Size(800, 64)
        Me.PanelControl17.TabIndex = 2
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label29.Location = New System.Drawing.Point(8, 6)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Tracciati di esportazione"
        '
        'lblSelezionaTracciato
        '
        Me.lblSelezionaTracciato.AutoSize = True
        Me.lblSelezionaTracciato.Location = New System.Drawing.Point(8, 38)
        Me.lblSelezionaTracciato.Name = "lblSelezionaTracciato"
        Me.lblSelezionaTracciato.TabIndex = 1
        Me.lblSelezionaTracciato.Text = "Tracciato"
        '
        'cmbTracciati
        '
        Me.cmbTracciati.Location = New System.Drawing.Point(90, 34)
        Me.cmbTracciati.Name = "cmbTracciati"
        Me.cmbTracciati.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTracciati.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbTracciati.Size = New System.Drawing.Size(300, 20)
        Me.cmbTracciati.TabIndex = 2
        '
        'btnAggiungiTracciato
        '
        Me.btnAggiungiTracciato.Location = New System.Drawing.Point(400, 30)
        Me.btnAggiungiTracciato.Name = "btnAggiungiTracciato"
        Me.btnAggiungiTracciato.Size = New System.Drawing.Size(130, 28)
        Me.btnAggiungiTracciato.TabIndex = 3
        Me.btnAggiungiTracciato.Text = "Nuovo tracciato"
        '
        'btnRimuoviTracciato
        '
        Me.btnRimuoviTracciato.Location = New System.Drawing.Point(536, 30)
        Me.btnRimuoviTracciato.Name = "btnRimuoviTracciato"
        Me.btnRimuoviTracciato.Size = New System.Drawing.Size(130, 28)
        Me.btnRimuoviTracciato.TabIndex = 4
        Me.btnRimuoviTracciato.Text = "Elimina tracciato"
        '
        'bvtExport
        '
        Me.bvtExport.Caption = "Tracciati di esportazione"
        Me.bvtExport.ContentControl = Me.bsvExport
        Me.bvtExport.Name = "bvtExport"
        '
        'BackstageViewClientControl6
        '
        Me.BackstageViewClientControl6.Controls.Add(Me.Label36)
        Me.BackstageViewClientControl6.Controls.Add(Me.PanelControl18)
        Me.BackstageViewClientControl6.Controls.Add(Me.PanelControl19)
        Me.BackstageViewClientControl6.Controls.Add(Me.PanelControl21)
        Me.BackstageViewClientControl6.Controls.Add(Me.PanelControl22)
        Me.BackstageViewClientControl6.Controls.Add(Me.PanelControl20)
        Me.BackstageViewClientControl6.Location = New System.Drawing.Point(200, 0)
        Me.BackstageViewClientControl6.Name = "BackstageViewClientControl6"
        Me.BackstageViewClientControl6.Size = New System.Drawing.Size(800, 560)
        Me.BackstageViewClientControl6.TabIndex = 6
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label36.Location = New System.Drawing.Point(12, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Opzioni"
        '
        'PanelControl18
        '
        Me.PanelControl18.Controls.Add(Me.Label34)
        Me.PanelControl18.Controls.Add(Me.Label37)
        Me.PanelControl18.Controls.Add(Me.flag_Collaboratori_CaricaAvvio)
        Me.PanelControl18.Controls.Add(Me.Label38)
        Me.PanelControl18.Controls.Add(Me.flag_Presenze_CaricaAvvio)
        Me.PanelControl18.Location = New System.Drawing.Point(12, 44)
        Me.PanelControl18.Name = "PanelControl18"
        Me.PanelControl18.Size = New System.Drawing.Size(380, 100)
        Me.PanelControl18.TabIndex = 1
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label34.Location = New System.Drawing.Point(8, 6)
        Me.Label34.Name = "Label34"
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "All'avvio del programma"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(8, 36)
        Me.Label37.Name = "Label37"
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "Carica l'elenco degli utenti"
        '
        'flag_Collaboratori_CaricaAvvio
        '
        Me.flag_Collaboratori_CaricaAvvio.Location = New System.Drawing.Point(260, 32)
        Me.flag_Collaboratori_CaricaAvvio.Name = "flag_Collaboratori_CaricaAvvio"
        Me.flag_Collaboratori_CaricaAvvio.Properties.OffText = "No"
        Me.flag_Collaboratori_CaricaAvvio.Properties.OnText = "Sì"
        Me.flag_Collaboratori_CaricaAvvio.Size = New System.Drawing.Size(110, 24)
        Me.flag_Collaboratori_CaricaAvvio.TabIndex = 2
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(8, 66)
        Me.Label38.Name = "Label38"
        Me.Label38.TabIndex = 3
        Me.Label38.Text = "Carica le timbrate salvate"
        '
        'flag_Presenze_CaricaAvvio
        '
        Me.flag_Presenze_CaricaAvvio.Location = New System.Drawing.Point(260, 62)
        Me.flag_Presenze_CaricaAvvio.Name = "flag_Presenze_CaricaAvvio"
        Me.flag_Presenze_CaricaAvvio.Properties.OffText = "No"
        Me.flag_Presenze_CaricaAvvio.Properties.OnText = "Sì"
        Me.flag_Presenze_CaricaAvvio.Size = New System.Drawing.Size(110, 24)
        Me.flag_Presenze_CaricaAvvio.TabIndex = 4
        '
        'PanelControl19
        '
        Me.PanelControl19.Controls.Add(Me.Label35)
        Me.PanelControl19.Controls.Add(Me.Label39)
        Me.PanelControl19.Controls.Add(Me.flag_Collaboratori_SalvaUscita)
        Me.PanelControl19.Controls.Add(Me.Label40)
        Me.PanelControl19.Controls.Add(Me.flag_Presenze_SalvaUscita)
        Me.PanelControl19.Location = New System.Drawing.Point(400, 44)
        Me.PanelControl19.Name = "PanelControl19"
        Me.PanelControl19.Size = New System.Drawing.Size(380, 100)
        Me.PanelControl19.TabIndex = 2
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label35.Location = New System.Drawing.Point(8, 6)
        Me.Label35.Name = "Label35"
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "All'uscita dal programma"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(8, 36)
        Me.Label39.Name = "Label39"
        Me.Label39.TabIndex = 1
        Me.Label39.Text = "Salva l'elenco degli utenti"
        '
        'flag_Collaboratori_SalvaUscita
        '
        Me.flag_Collaboratori_SalvaUscita.Location = New System.Drawing.Point(260, 32)
        Me.flag_Collaboratori_SalvaUscita.Name = "flag_Collaboratori_SalvaUscita"
        Me.flag_Collaboratori_SalvaUscita.Properties.OffText = "No"
        Me.flag_Collaboratori_SalvaUscita.Properties.OnText = "Sì"
        Me.flag_Collaboratori_SalvaUscita.Size = New System.Drawing.Size(110, 24)
        Me.flag_Collaboratori_SalvaUscita.TabIndex = 2
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(8, 66)
        Me.Label40.Name = "Label40"
        Me.Label40.TabIndex = 3
        Me.Label40.Text = "Salva le timbrate"
        '
        'flag_Presenze_SalvaUscita
        '
        Me.flag_Presenze_SalvaUscita.Location = New System.Drawing.Point(260, 62)
        Me.flag_Presenze_SalvaUscita.Name = "flag_Presenze_SalvaUscita"
        Me.flag_Presenze_SalvaUscita.Properties.OffText = "No"
        Me.flag_Presenze_SalvaUscita.Properties.OnText = "Sì"
        Me.flag_Presenze_SalvaUscita.Size = New System.Drawing.Size(110, 24)
        Me.flag_Presenze_SalvaUscita.TabIndex = 4
        '
        'PanelControl21
        '
        Me.PanelControl21.Controls.Add(Me.Label41)
        Me.PanelControl21.Controls.Add(Me.Label42)
        Me.PanelControl21.Controls.Add(Me.flag_MostraOperazioneCompletata)
        Me.PanelControl21.Location = New System.Drawing.Point(12, 152)
        Me.PanelControl21.Name = "PanelControl21"
        Me.PanelControl21.Size = New System.Drawing.Size(380, 70)
        Me.PanelControl21.TabIndex = 3
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label41.Location = New System.Drawing.Point(8, 6)
        Me.Label41.Name = "Label41"
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Messaggi"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(8, 36)
        Me.Label42.Name = "Label42"
        Me.Label42.TabIndex = 1
        Me.Label42.Text = "Mostra ""Operazione completata"""
        '
        'flag_MostraOperazioneCompletata
        '
        Me.flag_MostraOperazioneCompletata.Location = New System.Drawing.Point(260, 32)
        Me.flag_MostraOperazioneCompletata.Name = "flag_MostraOperazioneCompletata"
        Me.flag_MostraOperazioneCompletata.Properties.OffText = "No"
        Me.flag_MostraOperazioneCompletata.Properties.OnText = "Sì"
        Me.flag_MostraOperazioneCompletata.Size = New System.Drawing.Size(110, 24)
        Me.flag_MostraOperazioneCompletata.TabIndex = 2
        '
        'PanelControl22
        '
        Me.PanelControl22.Controls.Add(Me.Label44)
        Me.PanelControl22.Controls.Add(Me.GroupIE_CSV)
        Me.PanelControl22.Controls.Add(Me.groupIE_XLS)
        Me.PanelControl22.Location = New System.Drawing.Point(400, 152)
        Me.PanelControl22.Name = "PanelControl22"
        Me.PanelControl22.Size = New System.Drawing.Size(380, 130)
        Me.PanelControl22.TabIndex = 4
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label44.Location = New System.Drawing.Point(8, 6)
        Me.Label44.Name = "Label44"
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Importazione ed esportazione"
        '
        'GroupIE_CSV
        '
        Me.GroupIE_CSV.Controls.Add(Me.Label45)
        Me.GroupIE_CSV.Controls.Add(Me.opz_CSVChar)
        Me.GroupIE_CSV.Location = New System.Drawing.Point(8, 30)
        Me.GroupIE_CSV.Name = "GroupIE_CSV"
        Me.GroupIE_CSV.Size = New System.Drawing.Size(176, 90)
        Me.GroupIE_CSV.TabIndex = 1
        Me.GroupIE_CSV.Text = "File CSV"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(8, 34)
        Me.Label45.Name = "Label45"
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Separatore"
        '
        'opz_CSVChar
        '
        Me.opz_CSVChar.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.opz_CSVChar.Location = New System.Drawing.Point(90, 30)
        Me.opz_CSVChar.MaxLength = 1
        Me.opz_CSVChar.Name = "opz_CSVChar"
        Me.opz_CSVChar.Size = New System.Drawing.Size(40, 22)
        Me.opz_CSVChar.TabIndex = 1
        '
        'groupIE_XLS
        '
        Me.groupIE_XLS.Controls.Add(Me.Label43)
        Me.groupIE_XLS.Controls.Add(Me.opz_XMLFoglioOperatore)
        Me.groupIE_XLS.Location = New System.Drawing.Point(192, 30)
        Me.groupIE_XLS.Name = "groupIE_XLS"
        Me.groupIE_XLS.Size = New System.Drawing.Size(180, 90)
        Me.groupIE_XLS.TabIndex = 2
        Me.groupIE_XLS.Text = "File Excel"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(8, 30)
        Me.Label43.Name = "Label43"
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Un foglio per operatore"
        '
        'opz_XMLFoglioOperatore
        '
        Me.opz_XMLFoglioOperatore.Location = New System.Drawing.Point(8, 54)
        Me.opz_XMLFoglioOperatore.Name = "opz_XMLFoglioOperatore"
        Me.opz_XMLFoglioOperatore.Properties.OffText = "No"
        Me.opz_XMLFoglioOperatore.Properties.OnText = "Sì"
        Me.opz_XMLFoglioOperatore.Size = New System.Drawing.Size(110, 24)
        Me.opz_XMLFoglioOperatore.TabIndex = 1
        '
        'PanelControl20
        '
        Me.PanelControl20.Controls.Add(Me.btnOpzioni_Registra)
        Me.PanelControl20.Controls.Add(Me.SimpleButton5)
        Me.PanelControl20.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl20.Location = New System.Drawing.Point(0, 516)
        Me.PanelControl20.Name = "PanelControl20"
        Me.PanelControl20.Size = New System.Drawing.Size(800, 44)
        Me.PanelControl20.TabIndex = 5
        '
        'btnOpzioni_Registra
        '
        Me.btnOpzioni_Registra.Location = New System.Drawing.Point(8, 8)
        Me.btnOpzioni_Registra.Name = "btnOpzioni_Registra"
        Me.btnOpzioni_Registra.Size = New System.Drawing.Size(160, 28)
        Me.btnOpzioni_Registra.TabIndex = 0
        Me.btnOpzioni_Registra.Text = "Registra opzioni"
        '
        'SimpleButton5
        '
        Me.SimpleButton5.Location = New System.Drawing.Point(176, 8)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(160, 28)
        Me.SimpleButton5.TabIndex = 1
        Me.SimpleButton5.Text = "Guida in linea"
        '
        'bvtOpzioni
        '
        Me.bvtOpzioni.Caption = "Opzioni"
        Me.bvtOpzioni.ContentControl = Me.BackstageViewClientControl6
        Me.bvtOpzioni.Name = "bvtOpzioni"
        '
        'BackstageViewItemSeparator2
        '
        Me.BackstageViewItemSeparator2.Name = "BackstageViewItemSeparator2"
        '
        'btnCreaBatch
        '
        Me.btnCreaBatch.Caption = "Crea file batch"
        Me.btnCreaBatch.Name = "btnCreaBatch"
        '
        'BackstageViewClientControl3
        '
        Me.BackstageViewClientControl3.Controls.Add(Me.rtfGuida)
        Me.BackstageViewClientControl3.Controls.Add(Me.PanelControl12)
        Me.BackstageViewClientControl3.Controls.Add(Me.PanelControl9)
        Me.BackstageViewClientControl3.Location = New System.Drawing.Point(200, 0)
        Me.BackstageViewClientControl3.Name = "BackstageViewClientControl3"
        Me.BackstageViewClientControl3.Size = New System.Drawing.Size(800, 560)
        Me.BackstageViewClientControl3.TabIndex = 7
        '
        'rtfGuida
        '
        Me.rtfGuida.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfGuida.Location = New System.Drawing.Point(0, 56)
        Me.rtfGuida.Name = "rtfGuida"
        Me.rtfGuida.Size = New System.Drawing.Size(800, 460)
        Me.rtfGuida.TabIndex = 0
        '
        'PanelControl12
        '
        Me.PanelControl12.Controls.Add(Me.SimpleButton3)
        Me.PanelControl12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl12.Location = New System.Drawing.Point(0, 516)
        Me.PanelControl12.Name = "PanelControl12"
        Me.PanelControl12.Size = New System.Drawing.Size(800, 44)
        Me.PanelControl12.TabIndex = 1
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Location = New System.Drawing.Point(8, 8)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(160, 28)
        Me.SimpleButton3.TabIndex = 0
        Me.SimpleButton3.Text = "Guida in linea"
        '
        'PanelControl9
        '
        Me.PanelControl9.Controls.Add(Me.Label12)
        Me.PanelControl9.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl9.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl9.Name = "PanelControl9"
        Me.PanelControl9.Size = New System.Drawing.Size(800, 56)
        Me.PanelControl9.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(12, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Parametri da linea di comando"
        '
        'bvtGuida
        '
        Me.bvtGuida.Caption = "Parametri da linea di comando"
        Me.bvtGuida.ContentControl = Me.BackstageViewClientControl3
        Me.bvtGuida.Name = "bvtGuida"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'BackgroundWorker1
        '
        '
        'backstageView_info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.BackStageControl)
        Me.Name = "backstageView_info"
        Me.Text = "backstageView_info"
        Me.splitExport_ConfigurazioneValori.Panel2.ResumeLayout(False)
        Me.splitExport_ConfigurazioneValori.Panel1.ResumeLayout(False)
        Me.splitExport_Configurazione.Panel2.ResumeLayout(False)
        Me.splitExport_Configurazione.Panel1.ResumeLayout(False)
        Me.splitExport.Panel2.ResumeLayout(False)
        Me.splitExport.Panel1.ResumeLayout(False)
        Me.BackStageControl.ResumeLayout(False)
        Me.bsvInfo.ResumeLayout(False)
        Me.PanelControl4.ResumeLayout(False)
        Me.PanelControl1.ResumeLayout(False)
        Me.BackstageViewClientControl1.ResumeLayout(False)
        Me.PanelControl5.ResumeLayout(False)
        Me.PanelControl2.ResumeLayout(False)
        Me.BackstageViewClientControl4.ResumeLayout(False)
        Me.PanelControl11.ResumeLayout(False)
        Me.BackstageViewClientControl2.ResumeLayout(False)
        Me.PanelControl10.ResumeLayout(False)
        Me.PanelControl23.ResumeLayout(False)
        Me.PanelControl6.ResumeLayout(False)
        Me.BackstageViewClientControl5.ResumeLayout(False)
        Me.PanelControl8.ResumeLayout(False)
        Me.PanelControl14.ResumeLayout(False)
        Me.PanelControl7.ResumeLayout(False)
        Me.PanelControl3.ResumeLayout(False)
        Me.PanelControl15.ResumeLayout(False)
        Me.PanelControl13.ResumeLayout(False)
        Me.bsvExport.ResumeLayout(False)
        Me.grpExport_Configurazione.ResumeLayout(False)
        Me.grpCampi.ResumeLayout(False)
        Me.grpSeparatori.ResumeLayout(False)
        Me.grpValori.ResumeLayout(False)
        Me.PanelControl16.ResumeLayout(False)
        Me.PanelControl17.ResumeLayout(False)
        Me.BackstageViewClientControl6.ResumeLayout(False)
        Me.PanelControl18.ResumeLayout(False)
        Me.PanelControl19.ResumeLayout(False)
        Me.PanelControl21.ResumeLayout(False)
        Me.PanelControl22.ResumeLayout(False)
        Me.GroupIE_CSV.ResumeLayout(False)
        Me.groupIE_XLS.ResumeLayout(False)
        Me.PanelControl20.ResumeLayout(False)
        Me.BackstageViewClientControl3.ResumeLayout(False)
        Me.PanelControl12.ResumeLayout(False)
        Me.PanelControl9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
