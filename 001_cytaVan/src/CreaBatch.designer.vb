<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CreaBatch
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreaBatch))
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.pageIniziale = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.lbl1 = New DevExpress.XtraEditors.LabelControl()
        Me.pageTipoOperazione = New DevExpress.XtraWizard.WizardPage()
        Me.lbl2 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbTipoOperazione = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblTipoOperazione = New Label()
        Me.pageFinale = New DevExpress.XtraWizard.CompletionWizardPage()
        Me.lstRiepilogo = New DevExpress.XtraEditors.ListBoxControl()
        Me.pageArchivio = New DevExpress.XtraWizard.WizardPage()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbArchivio = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblArchivio = New Label()
        Me.pageOrigine = New DevExpress.XtraWizard.WizardPage()
        Me.panelO_Cloud = New DevExpress.XtraEditors.PanelControl()
        Me.lblO_Cloud = New DevExpress.XtraEditors.LabelControl()
        Me.panelO_File = New DevExpress.XtraEditors.PanelControl()
        Me.lblO_File = New Label()
        Me.txtO_File = New GARVAREN.draleZo()
        Me.cmbO_TipoFile = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label2 = New Label()
        Me.panelO_Dispositivo = New DevExpress.XtraEditors.PanelControl()
        Me.cmbO_TipoLettura = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblO_TipoLettura = New Label()
        Me.cmbO_Dispositivo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblO_Dispositivo = New Label()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.cmbOrigine = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblcmbOrigine = New Label()
        Me.lbl3 = New DevExpress.XtraEditors.LabelControl()
        Me.pageDestinazione = New DevExpress.XtraWizard.WizardPage()
        Me.panelD_Cloud = New DevExpress.XtraEditors.PanelControl()
        Me.lblD_Cloud = New DevExpress.XtraEditors.LabelControl()
        Me.panelD_File = New DevExpress.XtraEditors.PanelControl()
        Me.cmbD_AccodaFile = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblD_AccodaFile = New Label()
        Me.Label1 = New Label()
        Me.txtD_File = New GARVAREN.draleZo()
        Me.cmbD_TipoFile = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label3 = New Label()
        Me.panelD_Dispositivo = New DevExpress.XtraEditors.PanelControl()
        Me.cmbD_Dispositivo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label5 = New Label()
        Me.PanelControl5 = New DevExpress.XtraEditors.PanelControl()
        Me.cmbDestinazione = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblDestinazione = New Label()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.WizardControl1, ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.pageIniziale.SuspendLayout()
        Me.pageTipoOperazione.SuspendLayout()
        CType(Me.cmbTipoOperazione.Properties, ComponentModel.ISupportInitialize).BeginInit()
        Me.pageFinale.SuspendLayout()
        CType(Me.lstRiepilogo, ComponentModel.ISupportInitialize).BeginInit()
        Me.pageArchivio.SuspendLayout()
        CType(Me.cmbArchivio.Properties, ComponentModel.ISupportInitialize).BeginInit()
        Me.pageOrigine.SuspendLayout()
        CType(Me.panelO_Cloud, ComponentModel.ISupportInitialize).BeginInit()
        Me.panelO_Cloud.SuspendLayout()
        CType(Me.panelO_File, ComponentModel.ISupportInitialize).BeginInit()
        Me.panelO_File.SuspendLayout()
        CType(Me.cmbO_TipoFile.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelO_Dispositivo, ComponentModel.ISupportInitialize).BeginInit()
        Me.panelO_Dispositivo.SuspendLayout()
        CType(Me.cmbO_TipoLettura.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbO_Dispositivo.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.cmbOrigine.Properties, ComponentModel.ISupportInitialize).BeginInit()
        Me.pageDestinazione.SuspendLayout()
        CType(Me.panelD_Cloud, ComponentModel.ISupportInitialize).BeginInit()
        Me.panelD_Cloud.SuspendLayout()
        CType(Me.panelD_File, ComponentModel.ISupportInitialize).BeginInit()
        Me.panelD_File.SuspendLayout()
        CType(Me.cmbD_AccodaFile.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbD_TipoFile.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelD_Dispositivo, ComponentModel.ISupportInitialize).BeginInit()
        Me.panelD_Dispositivo.SuspendLayout()
        CType(Me.cmbD_Dispositivo.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl5, ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl5.SuspendLayout()
        CType(Me.cmbDestinazione.Properties, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.AllowHtmlText = True
        Me.WizardControl1.Appearance.AeroWizardTitle.BackColor = Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.WizardControl1.Appearance.AeroWizardTitle.BackColor2 = Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.WizardControl1.Appearance.AeroWizardTitle.ForeColor = Color.Black
        Me.WizardControl1.Appearance.AeroWizardTitle.Options.UseBackColor = True
        Me.WizardControl1.Appearance.AeroWizardTitle.Options.UseForeColor = True
        Me.WizardControl1.Appearance.PageTitle.BackColor = Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.WizardControl1.Appearance.PageTitle.BackColor2 = Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.WizardControl1.Appearance.PageTitle.Options.UseBackColor = True
        Me.WizardControl1.CancelText = "Annulla"
        Me.WizardControl1.Controls.Add(Me.pageIniziale)
        Me.WizardControl1.Controls.Add(Me.pageTipoOperazione)
        Me.WizardControl1.Controls.Add(Me.pageFinale)
        Me.WizardControl1.Controls.Add(Me.pageArchivio)
        Me.WizardControl1.Controls.Add(Me.pageOrigine)
        Me.WizardControl1.Controls.Add(Me.pageDestinazione)
        Me.WizardControl1.Dock = DockStyle.Fill
        Me.WizardControl1.FinishText = "&Fine"
        Me.WizardControl1.HelpText = "&Guida"
        Me.WizardControl1.HelpVisible = True
        Me.WizardControl1.Image = My.Resources.Resources.cytaVan
        Me.WizardControl1.ImageLayout = ImageLayout.Zoom
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.NextText = "&Avanti >"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.pageIniziale, Me.pageTipoOperazione, Me.pageArchivio, Me.pageOrigine, Me.pageDestinazione, Me.pageFinale})
        Me.WizardControl1.PreviousText = "< &Indietro"
        Me.WizardControl1.ShowHeaderImage = True
        Me.WizardControl1.Size = New Size(565, 456)
        Me.WizardControl1.Text = "Creazione File Batch per schedulazione operazioni"
        Me.WizardControl1.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'pageIniziale
        '
        Me.pageIniziale.Controls.Add(Me.lbl1)
        Me.pageIniziale.Name = "pageIniziale"
        Me.pageIniziale.Size = New Size(505, 289)
        Me.pageIniziale.Text = "Benvenuti nello strumento di creazione dei file batch"
        '
        'lbl1
        '
        Me.lbl1.Appearance.Options.UseTextOptions = True
        Me.lbl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lbl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl1.Dock = DockStyle.Fill
        Me.lbl1.Location = New Point(0, 0)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New Size(505, 289)
        Me.lbl1.TabIndex = 58
        Me.lbl1.Text = resources.GetString("lbl1.Text")
        '
        'pageTipoOperazione
        '
        Me.pageTipoOperazione.Controls.Add(Me.lbl2)
        Me.pageTipoOperazione.Controls.Add(Me.cmbTipoOperazione)
        Me.pageTipoOperazione.Controls.Add(Me.lblTipoOperazione)
        Me.pageTipoOperazione.DescriptionText = "Specificare il tipo di operazione che si desidera schedulare"
        Me.pageTipoOperazione.Name = "pageTipoOperazione"
        Me.pageTipoOperazione.Size = New Size(505, 289)
        Me.pageTipoOperazione.Text = "Tipo di operazione"
        '
        'lbl2
        '
        Me.lbl2.Appearance.Options.UseTextOptions = True
        Me.lbl2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lbl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl2.Dock = DockStyle.Top
        Me.lbl2.Location = New Point(0, 0)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New Size(505, 73)
        Me.lbl2.TabIndex = 59
        Me.lbl2.Text = "Selezionare il tipo di operazione richiesta tra le scelte possibili."
        '
        'cmbTipoOperazione
        '
        Me.cmbTipoOperazione.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbTipoOperazione.Location = New Point(141, 77)
        Me.cmbTipoOperazione.Name = "cmbTipoOperazione"
        Me.cmbTipoOperazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTipoOperazione.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbTipoOperazione.Size = New Size(361, 20)
        Me.cmbTipoOperazione.TabIndex = 55
        '
        'lblTipoOperazione
        '
        Me.lblTipoOperazione.BackColor = Color.Transparent
        Me.lblTipoOperazione.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoOperazione.Location = New Point(7, 76)
        Me.lblTipoOperazione.Name = "lblTipoOperazione"
        Me.lblTipoOperazione.Size = New Size(128, 21)
        Me.lblTipoOperazione.TabIndex = 54
        Me.lblTipoOperazione.Text = "Tipo di operazione:"
        Me.lblTipoOperazione.TextAlign = ContentAlignment.MiddleLeft
        '
        'pageFinale
        '
        Me.pageFinale.Controls.Add(Me.lstRiepilogo)
        Me.pageFinale.Name = "pageFinale"
        Me.pageFinale.Size = New Size(505, 289)
        Me.pageFinale.Text = "Riepilogo dati"
        '
        'lstRiepilogo
        '
        Me.lstRiepilogo.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lstRiepilogo.Dock = DockStyle.Fill
        Me.lstRiepilogo.Location = New Point(0, 0)
        Me.lstRiepilogo.Name = "lstRiepilogo"
        Me.lstRiepilogo.Size = New Size(505, 289)
        Me.lstRiepilogo.TabIndex = 0
        '
        'pageArchivio
        '
        Me.pageArchivio.Controls.Add(Me.LabelControl1)
        Me.pageArchivio.Controls.Add(Me.cmbArchivio)
        Me.pageArchivio.Controls.Add(Me.lblArchivio)
        Me.pageArchivio.Name = "pageArchivio"
        Me.pageArchivio.Size = New Size(505, 289)
        Me.pageArchivio.Text = "Scelta archivio"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Dock = DockStyle.Top
        Me.LabelControl1.Location = New Point(0, 0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New Size(505, 73)
        Me.LabelControl1.TabIndex = 62
        Me.LabelControl1.Text = "Selezionare l'archivio su cui si intende operare"
        '
        'cmbArchivio
        '
        Me.cmbArchivio.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbArchivio.Location = New Point(141, 79)
        Me.cmbArchivio.Name = "cmbArchivio"
        Me.cmbArchivio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbArchivio.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbArchivio.Size = New Size(361, 20)
        Me.cmbArchivio.TabIndex = 61
        '
        'lblArchivio
        '
        Me.lblArchivio.BackColor = Color.Transparent
        Me.lblArchivio.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchivio.Location = New Point(7, 78)
        Me.lblArchivio.Name = "lblArchivio"
        Me.lblArchivio.Size = New Size(128, 21)
        Me.lblArchivio.TabIndex = 60
        Me.lblArchivio.Text = "Archivio:"
        Me.lblArchivio.TextAlign = ContentAlignment.MiddleLeft
        '
        'pageOrigine
        '
        Me.pageOrigine.Controls.Add(Me.panelO_Cloud)
        Me.pageOrigine.Controls.Add(Me.panelO_File)
        Me.pageOrigine.Controls.Add(Me.panelO_Dispositivo)
        Me.pageOrigine.Controls.Add(Me.PanelControl1)
        Me.pageOrigine.Controls.Add(Me.lbl3)
        Me.pageOrigine.Name = "pageOrigine"
        Me.pageOrigine.Size = New Size(505, 289)
        Me.pageOrigine.Text = "Origine dei dati"
        '
        'panelO_Cloud
        '
        Me.panelO_Cloud.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelO_Cloud.Controls.Add(Me.lblO_Cloud)
        Me.panelO_Cloud.Dock = DockStyle.Top
        Me.panelO_Cloud.Location = New Point(0, 232)
        Me.panelO_Cloud.Name = "panelO_Cloud"
        Me.panelO_Cloud.Size = New Size(505, 60)
        Me.panelO_Cloud.TabIndex = 73
        '
        'lblO_Cloud
        '
        Me.lblO_Cloud.Appearance.ForeColor = Color.Red
        Me.lblO_Cloud.Appearance.Options.UseForeColor = True
        Me.lblO_Cloud.Appearance.Options.UseTextOptions = True
        Me.lblO_Cloud.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblO_Cloud.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblO_Cloud.Dock = DockStyle.Top
        Me.lblO_Cloud.Location = New Point(0, 0)
        Me.lblO_Cloud.Name = "lblO_Cloud"
        Me.lblO_Cloud.Size = New Size(505, 49)
        Me.lblO_Cloud.TabIndex = 66
        Me.lblO_Cloud.Text = "Specificare da quale fonte dati si intende receupereare le informazioni"
        '
        'panelO_File
        '
        Me.panelO_File.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelO_File.Controls.Add(Me.lblO_File)
        Me.panelO_File.Controls.Add(Me.txtO_File)
        Me.panelO_File.Controls.Add(Me.cmbO_TipoFile)
        Me.panelO_File.Controls.Add(Me.Label2)
        Me.panelO_File.Dock = DockStyle.Top
        Me.panelO_File.Location = New Point(0, 172)
        Me.panelO_File.Name = "panelO_File"
        Me.panelO_File.Size = New Size(505, 60)
        Me.panelO_File.TabIndex = 72
        '
        'lblO_File
        '
        Me.lblO_File.BackColor = Color.Transparent
        Me.lblO_File.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblO_File.Location = New Point(8, 29)
        Me.lblO_File.Name = "lblO_File"
        Me.lblO_File.Size = New Size(128, 21)
        Me.lblO_File.TabIndex = 66
        Me.lblO_File.Text = "File:"
        Me.lblO_File.TextAlign = ContentAlignment.MiddleLeft
        '
        'txtO_File
        '
        Me.txtO_File.Alignment = GARVAREN.opz_Alignment.a_Left
        Me.txtO_File.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.txtO_File.AutoSelection = True
        Me.txtO_File.BackColor = Color.White
        Me.txtO_File.BorderColor = SystemColors.ControlDark
        Me.txtO_File.BorderColor_Active = Color.DeepSkyBlue
        Me.txtO_File.BorderColor_Error = Color.Red
        Me.txtO_File.ButtonCaption = ""
        Me.txtO_File.ButtonKeyCode = GARVAREN.opz_TastiFunzione.tf_F04
        Me.txtO_File.ButtonManager = GARVAREN.opz_TastiFunzione.tf_F07
        Me.txtO_File.ButtonPicture = CType(Nothing, Image)
        Me.txtO_File.Check_Value = False
        Me.txtO_File.CheckBox = False
        Me.txtO_File.CheckKeyCode = GARVAREN.opz_TastiFunzione.tf_F12
        Me.txtO_File.ClasseDati = Nothing
        Me.txtO_File.ClasseDati_Automatismi = False
        Me.txtO_File.ClasseDati_ErroreCampo = False
        Me.txtO_File.classeDati_RisultatoCampo = "Codice"
        Me.txtO_File.classeDati_RisultatoLabel = "Descrizione"
        Me.txtO_File.ColorScheme = GARVAREN.opz_ColorScheme.cs_UseRegistrySettings
        Me.txtO_File.Date_Day = 0
        Me.txtO_File.Date_Month = "0"
        Me.txtO_File.Date_Year = "0"
        Me.txtO_File.DefaultValue = GARVAREN.opz_DefaultValue.dv_None
        Me.txtO_File.ExecuteButton = GARVAREN.opz_TastiFunzione.tf_F11
        Me.txtO_File.ExecuteCommand = ""
        Me.txtO_File.ExecuteDescription = ""
        Me.txtO_File.fieldDecimal = CType(0, Byte)
        Me.txtO_File.FieldFormat = ""
        Me.txtO_File.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.txtO_File.FormattedText = ""
        Me.txtO_File.FreeText01 = Nothing
        Me.txtO_File.FreeText02 = Nothing
        Me.txtO_File.FreeText03 = Nothing
        Me.txtO_File.FreeText04 = Nothing
        Me.txtO_File.FreeText05 = Nothing
        Me.txtO_File.FunctionKey03_Description = Nothing
        Me.txtO_File.FunctionKey04_Description = Nothing
        Me.txtO_File.FunctionKey05_Description = Nothing
        Me.txtO_File.FunctionKey06_Description = Nothing
        Me.txtO_File.FunctionKey07_Description = Nothing
        Me.txtO_File.FunctionKey08_Description = Nothing
        Me.txtO_File.FunctionKey09_Description = Nothing
        Me.txtO_File.FunctionKey10_Description = Nothing
        Me.txtO_File.FunctionKey11_Description = Nothing
        Me.txtO_File.FunctionKey12_Description = Nothing
        Me.txtO_File.HasChanged = False
        Me.txtO_File.HasChanged_Control = GARVAREN.opz_ChangedValue.cv_Change
        Me.txtO_File.HideButton = False
        Me.txtO_File.Label_FormattazioneAutomatica = True
        Me.txtO_File.Label_Oggetto = Nothing
        Me.txtO_File.Label_StileFormattazione = GARVAREN.opz_StileFormattazione.ofStyle_Flat
        Me.txtO_File.Label_Text = ""
        Me.txtO_File.Location = New Point(141, 29)
        Me.txtO_File.Margin = New Padding(2, 0, 0, 0)
        Me.txtO_File.MaxLength = 100
        Me.txtO_File.MaxValue = ""
        Me.txtO_File.MinValue = ""
        Me.txtO_File.MultiLine = False
        Me.txtO_File.Name = "txtO_File"
        Me.txtO_File.Padding = New Padding(2)
        Me.txtO_File.PasswordChar = ""
        Me.txtO_File.ReadOnlyMode = False
        Me.txtO_File.RequiredField = True
        Me.txtO_File.RequiredField_ColorKO = Color.Red
        Me.txtO_File.RequiredField_ColorOK = Color.LimeGreen
        Me.txtO_File.ResultFont = Nothing
        Me.txtO_File.SaveContent = False
        Me.txtO_File.Scrollbars = ScrollBars.None
        Me.txtO_File.Selection_BackColor = Color.LightCyan
        Me.txtO_File.Selection_ForeColor = Color.Black
        Me.txtO_File.ShowButton = True
        Me.txtO_File.ShowCalendarButton = False
        Me.txtO_File.ShowSpinButton = False
        Me.txtO_File.Size = New Size(361, 23)
        Me.txtO_File.SQLFilter = False
        Me.txtO_File.TabIndex = 65
        Me.txtO_File.TextAlign = GARVAREN.opz_Alignment.a_Left
        Me.txtO_File.Time_Hours = 0
        Me.txtO_File.Time_Minute = 0
        Me.txtO_File.Time_Seconds = 0
        Me.txtO_File.Tooltip = Nothing
        Me.txtO_File.Value = ""
        '
        'cmbO_TipoFile
        '
        Me.cmbO_TipoFile.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbO_TipoFile.Location = New Point(141, 6)
        Me.cmbO_TipoFile.Name = "cmbO_TipoFile"
        Me.cmbO_TipoFile.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbO_TipoFile.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbO_TipoFile.Size = New Size(361, 20)
        Me.cmbO_TipoFile.TabIndex = 64
        '
        'Label2
        '
        Me.Label2.BackColor = Color.Transparent
        Me.Label2.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New Point(7, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(128, 21)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Tipo File:"
        Me.Label2.TextAlign = ContentAlignment.MiddleLeft
        '
        'panelO_Dispositivo
        '
        Me.panelO_Dispositivo.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelO_Dispositivo.Controls.Add(Me.cmbO_TipoLettura)
        Me.panelO_Dispositivo.Controls.Add(Me.lblO_TipoLettura)
        Me.panelO_Dispositivo.Controls.Add(Me.cmbO_Dispositivo)
        Me.panelO_Dispositivo.Controls.Add(Me.lblO_Dispositivo)
        Me.panelO_Dispositivo.Dock = DockStyle.Top
        Me.panelO_Dispositivo.Location = New Point(0, 113)
        Me.panelO_Dispositivo.Name = "panelO_Dispositivo"
        Me.panelO_Dispositivo.Size = New Size(505, 59)
        Me.panelO_Dispositivo.TabIndex = 71
        '
        'cmbO_TipoLettura
        '
        Me.cmbO_TipoLettura.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbO_TipoLettura.Location = New Point(141, 32)
        Me.cmbO_TipoLettura.Name = "cmbO_TipoLettura"
        Me.cmbO_TipoLettura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbO_TipoLettura.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbO_TipoLettura.Size = New Size(361, 20)
        Me.cmbO_TipoLettura.TabIndex = 66
        '
        'lblO_TipoLettura
        '
        Me.lblO_TipoLettura.BackColor = Color.Transparent
        Me.lblO_TipoLettura.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblO_TipoLettura.Location = New Point(7, 31)
        Me.lblO_TipoLettura.Name = "lblO_TipoLettura"
        Me.lblO_TipoLettura.Size = New Size(128, 21)
        Me.lblO_TipoLettura.TabIndex = 65
        Me.lblO_TipoLettura.Text = "Tipo Lettura:"
        Me.lblO_TipoLettura.TextAlign = ContentAlignment.MiddleLeft
        '
        'cmbO_Dispositivo
        '
        Me.cmbO_Dispositivo.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbO_Dispositivo.Location = New Point(141, 6)
        Me.cmbO_Dispositivo.Name = "cmbO_Dispositivo"
        Me.cmbO_Dispositivo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbO_Dispositivo.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbO_Dispositivo.Size = New Size(361, 20)
        Me.cmbO_Dispositivo.TabIndex = 64
        '
        'lblO_Dispositivo
        '
        Me.lblO_Dispositivo.BackColor = Color.Transparent
        Me.lblO_Dispositivo.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblO_Dispositivo.Location = New Point(7, 5)
        Me.lblO_Dispositivo.Name = "lblO_Dispositivo"
        Me.lblO_Dispositivo.Size = New Size(128, 21)
        Me.lblO_Dispositivo.TabIndex = 63
        Me.lblO_Dispositivo.Text = "Scelta dispositivo:"
        Me.lblO_Dispositivo.TextAlign = ContentAlignment.MiddleLeft
        '
        'PanelControl1
        '
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.cmbOrigine)
        Me.PanelControl1.Controls.Add(Me.lblcmbOrigine)
        Me.PanelControl1.Dock = DockStyle.Top
        Me.PanelControl1.Location = New Point(0, 73)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New Size(505, 40)
        Me.PanelControl1.TabIndex = 70
        '
        'cmbOrigine
        '
        Me.cmbOrigine.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbOrigine.Location = New Point(141, 6)
        Me.cmbOrigine.Name = "cmbOrigine"
        Me.cmbOrigine.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOrigine.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbOrigine.Size = New Size(361, 20)
        Me.cmbOrigine.TabIndex = 64
        '
        'lblcmbOrigine
        '
        Me.lblcmbOrigine.BackColor = Color.Transparent
        Me.lblcmbOrigine.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblcmbOrigine.Location = New Point(7, 5)
        Me.lblcmbOrigine.Name = "lblcmbOrigine"
        Me.lblcmbOrigine.Size = New Size(128, 21)
        Me.lblcmbOrigine.TabIndex = 63
        Me.lblcmbOrigine.Text = "Origine:"
        Me.lblcmbOrigine.TextAlign = ContentAlignment.MiddleLeft
        '
        'lbl3
        '
        Me.lbl3.Appearance.Options.UseTextOptions = True
        Me.lbl3.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lbl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl3.Dock = DockStyle.Top
        Me.lbl3.Location = New Point(0, 0)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New Size(505, 73)
        Me.lbl3.TabIndex = 65
        Me.lbl3.Text = "Specificare da quale fonte dati si intende receupereare le informazioni"
        '
        'pageDestinazione
        '
        Me.pageDestinazione.Controls.Add(Me.panelD_Cloud)
        Me.pageDestinazione.Controls.Add(Me.panelD_File)
        Me.pageDestinazione.Controls.Add(Me.panelD_Dispositivo)
        Me.pageDestinazione.Controls.Add(Me.PanelControl5)
        Me.pageDestinazione.Controls.Add(Me.LabelControl3)
        Me.pageDestinazione.Name = "pageDestinazione"
        Me.pageDestinazione.Size = New Size(505, 289)
        Me.pageDestinazione.Text = "Destinazione dei dati"
        '
        'panelD_Cloud
        '
        Me.panelD_Cloud.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelD_Cloud.Controls.Add(Me.lblD_Cloud)
        Me.panelD_Cloud.Dock = DockStyle.Top
        Me.panelD_Cloud.Location = New Point(0, 226)
        Me.panelD_Cloud.Name = "panelD_Cloud"
        Me.panelD_Cloud.Size = New Size(505, 60)
        Me.panelD_Cloud.TabIndex = 78
        '
        'lblD_Cloud
        '
        Me.lblD_Cloud.Appearance.ForeColor = Color.Red
        Me.lblD_Cloud.Appearance.Options.UseForeColor = True
        Me.lblD_Cloud.Appearance.Options.UseTextOptions = True
        Me.lblD_Cloud.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblD_Cloud.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblD_Cloud.Dock = DockStyle.Top
        Me.lblD_Cloud.Location = New Point(0, 0)
        Me.lblD_Cloud.Name = "lblD_Cloud"
        Me.lblD_Cloud.Size = New Size(505, 49)
        Me.lblD_Cloud.TabIndex = 66
        Me.lblD_Cloud.Text = "Specificare da quale fonte dati si intende receupereare le informazioni"
        '
        'panelD_File
        '
        Me.panelD_File.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelD_File.Controls.Add(Me.cmbD_AccodaFile)
        Me.panelD_File.Controls.Add(Me.lblD_AccodaFile)
        Me.panelD_File.Controls.Add(Me.Label1)
        Me.panelD_File.Controls.Add(Me.txtD_File)
        Me.panelD_File.Controls.Add(Me.cmbD_TipoFile)
        Me.panelD_File.Controls.Add(Me.Label3)
        Me.panelD_File.Dock = DockStyle.Top
        Me.panelD_File.Location = New Point(0, 145)
        Me.panelD_File.Name = "panelD_File"
        Me.panelD_File.Size = New Size(505, 81)
        Me.panelD_File.TabIndex = 77
        '
        'cmbD_AccodaFile
        '
        Me.cmbD_AccodaFile.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbD_AccodaFile.Location = New Point(141, 55)
        Me.cmbD_AccodaFile.Name = "cmbD_AccodaFile"
        Me.cmbD_AccodaFile.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbD_AccodaFile.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbD_AccodaFile.Size = New Size(361, 20)
        Me.cmbD_AccodaFile.TabIndex = 68
        '
        'lblD_AccodaFile
        '
        Me.lblD_AccodaFile.BackColor = Color.Transparent
        Me.lblD_AccodaFile.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblD_AccodaFile.Location = New Point(7, 54)
        Me.lblD_AccodaFile.Name = "lblD_AccodaFile"
        Me.lblD_AccodaFile.Size = New Size(128, 21)
        Me.lblD_AccodaFile.TabIndex = 67
        Me.lblD_AccodaFile.Text = "Accoda:"
        Me.lblD_AccodaFile.TextAlign = ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = Color.Transparent
        Me.Label1.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New Point(8, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(128, 21)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "File:"
        Me.Label1.TextAlign = ContentAlignment.MiddleLeft
        '
        'txtD_File
        '
        Me.txtD_File.Alignment = GARVAREN.opz_Alignment.a_Left
        Me.txtD_File.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.txtD_File.AutoSelection = True
        Me.txtD_File.BackColor = Color.White
        Me.txtD_File.BorderColor = SystemColors.ControlDark
        Me.txtD_File.BorderColor_Active = Color.DeepSkyBlue
        Me.txtD_File.BorderColor_Error = Color.Red
        Me.txtD_File.ButtonCaption = ""
        Me.txtD_File.ButtonKeyCode = GARVAREN.opz_TastiFunzione.tf_F04
        Me.txtD_File.ButtonManager = GARVAREN.opz_TastiFunzione.tf_F07
        Me.txtD_File.ButtonPicture = CType(Nothing, Image)
        Me.txtD_File.Check_Value = False
        Me.txtD_File.CheckBox = False
        Me.txtD_File.CheckKeyCode = GARVAREN.opz_TastiFunzione.tf_F12
        Me.txtD_File.ClasseDati = Nothing
        Me.txtD_File.ClasseDati_Automatismi = False
        Me.txtD_File.ClasseDati_ErroreCampo = False
        Me.txtD_File.classeDati_RisultatoCampo = "Codice"
        Me.txtD_File.classeDati_RisultatoLabel = "Descrizione"
        Me.txtD_File.ColorScheme = GARVAREN.opz_ColorScheme.cs_UseRegistrySettings
        Me.txtD_File.Date_Day = 0
        Me.txtD_File.Date_Month = "0"
        Me.txtD_File.Date_Year = "0"
        Me.txtD_File.DefaultValue = GARVAREN.opz_DefaultValue.dv_None
        Me.txtD_File.ExecuteButton = GARVAREN.opz_TastiFunzione.tf_F11
        Me.txtD_File.ExecuteCommand = ""
        Me.txtD_File.ExecuteDescription = ""
        Me.txtD_File.fieldDecimal = CType(0, Byte)
        Me.txtD_File.FieldFormat = ""
        Me.txtD_File.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.txtD_File.FormattedText = ""
        Me.txtD_File.FreeText01 = Nothing
        Me.txtD_File.FreeText02 = Nothing
        Me.txtD_File.FreeText03 = Nothing
        Me.txtD_File.FreeText04 = Nothing
        Me.txtD_File.FreeText05 = Nothing
        Me.txtD_File.FunctionKey03_Description = Nothing
        Me.txtD_File.FunctionKey04_Description = Nothing
        Me.txtD_File.FunctionKey05_Description = Nothing
        Me.txtD_File.FunctionKey06_Description = Nothing
        Me.txtD_File.FunctionKey07_Description = Nothing
        Me.txtD_File.FunctionKey08_Description = Nothing
        Me.txtD_File.FunctionKey09_Description = Nothing
        Me.txtD_File.FunctionKey10_Description = Nothing
        Me.txtD_File.FunctionKey11_Description = Nothing
        Me.txtD_File.FunctionKey12_Description = Nothing
        Me.txtD_File.HasChanged = False
        Me.txtD_File.HasChanged_Control = GARVAREN.opz_ChangedValue.cv_Change
        Me.txtD_File.HideButton = False
        Me.txtD_File.Label_FormattazioneAutomatica = True
        Me.txtD_File.Label_Oggetto = Nothing
        Me.txtD_File.Label_StileFormattazione = GARVAREN.opz_StileFormattazione.ofStyle_Flat
        Me.txtD_File.Label_Text = ""
        Me.txtD_File.Location = New Point(141, 29)
        Me.txtD_File.Margin = New Padding(2, 0, 0, 0)
        Me.txtD_File.MaxLength = 100
        Me.txtD_File.MaxValue = ""
        Me.txtD_File.MinValue = ""
        Me.txtD_File.MultiLine = False
        Me.txtD_File.Name = "txtD_File"
        Me.txtD_File.Padding = New Padding(2)
        Me.txtD_File.PasswordChar = ""
        Me.txtD_File.ReadOnlyMode = False
        Me.txtD_File.RequiredField = True
        Me.txtD_File.RequiredField_ColorKO = Color.Red
        Me.txtD_File.RequiredField_ColorOK = Color.LimeGreen
        Me.txtD_File.ResultFont = Nothing
        Me.txtD_File.SaveContent = False
        Me.txtD_File.Scrollbars = ScrollBars.None
        Me.txtD_File.Selection_BackColor = Color.LightCyan
        Me.txtD_File.Selection_ForeColor = Color.Black
        Me.txtD_File.ShowButton = True
        Me.txtD_File.ShowCalendarButton = False
        Me.txtD_File.ShowSpinButton = False
        Me.txtD_File.Size = New Size(361, 23)
        Me.txtD_File.SQLFilter = False
        Me.txtD_File.TabIndex = 65
        Me.txtD_File.TextAlign = GARVAREN.opz_Alignment.a_Left
        Me.txtD_File.Time_Hours = 0
        Me.txtD_File.Time_Minute = 0
        Me.txtD_File.Time_Seconds = 0
        Me.txtD_File.Tooltip = Nothing
        Me.txtD_File.Value = ""
        '
        'cmbD_TipoFile
        '
        Me.cmbD_TipoFile.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbD_TipoFile.Location = New Point(141, 6)
        Me.cmbD_TipoFile.Name = "cmbD_TipoFile"
        Me.cmbD_TipoFile.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbD_TipoFile.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbD_TipoFile.Size = New Size(361, 20)
        Me.cmbD_TipoFile.TabIndex = 64
        '
        'Label3
        '
        Me.Label3.BackColor = Color.Transparent
        Me.Label3.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New Point(7, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Size(128, 21)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Tipo File:"
        Me.Label3.TextAlign = ContentAlignment.MiddleLeft
        '
        'panelD_Dispositivo
        '
        Me.panelD_Dispositivo.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.panelD_Dispositivo.Controls.Add(Me.cmbD_Dispositivo)
        Me.panelD_Dispositivo.Controls.Add(Me.Label5)
        Me.panelD_Dispositivo.Dock = DockStyle.Top
        Me.panelD_Dispositivo.Location = New Point(0, 113)
        Me.panelD_Dispositivo.Name = "panelD_Dispositivo"
        Me.panelD_Dispositivo.Size = New Size(505, 32)
        Me.panelD_Dispositivo.TabIndex = 76
        '
        'cmbD_Dispositivo
        '
        Me.cmbD_Dispositivo.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbD_Dispositivo.Location = New Point(141, 6)
        Me.cmbD_Dispositivo.Name = "cmbD_Dispositivo"
        Me.cmbD_Dispositivo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbD_Dispositivo.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbD_Dispositivo.Size = New Size(361, 20)
        Me.cmbD_Dispositivo.TabIndex = 64
        '
        'Label5
        '
        Me.Label5.BackColor = Color.Transparent
        Me.Label5.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New Point(7, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New Size(128, 21)
        Me.Label5.TabIndex = 63
        Me.Label5.Text = "Scelta dispositivo:"
        Me.Label5.TextAlign = ContentAlignment.MiddleLeft
        '
        'PanelControl5
        '
        Me.PanelControl5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl5.Controls.Add(Me.cmbDestinazione)
        Me.PanelControl5.Controls.Add(Me.lblDestinazione)
        Me.PanelControl5.Dock = DockStyle.Top
        Me.PanelControl5.Location = New Point(0, 73)
        Me.PanelControl5.Name = "PanelControl5"
        Me.PanelControl5.Size = New Size(505, 40)
        Me.PanelControl5.TabIndex = 75
        '
        'cmbDestinazione
        '
        Me.cmbDestinazione.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
        Me.cmbDestinazione.Location = New Point(141, 6)
        Me.cmbDestinazione.Name = "cmbDestinazione"
        Me.cmbDestinazione.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbDestinazione.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbDestinazione.Size = New Size(361, 20)
        Me.cmbDestinazione.TabIndex = 64
        '
        'lblDestinazione
        '
        Me.lblDestinazione.BackColor = Color.Transparent
        Me.lblDestinazione.Font = New Font("Arial", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestinazione.Location = New Point(7, 5)
        Me.lblDestinazione.Name = "lblDestinazione"
        Me.lblDestinazione.Size = New Size(128, 21)
        Me.lblDestinazione.TabIndex = 63
        Me.lblDestinazione.Text = "Destinazione:"
        Me.lblDestinazione.TextAlign = ContentAlignment.MiddleLeft
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Options.UseTextOptions = True
        Me.LabelControl3.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Dock = DockStyle.Top
        Me.LabelControl3.Location = New Point(0, 0)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New Size(505, 73)
        Me.LabelControl3.TabIndex = 73
        Me.LabelControl3.Text = "Specificare la destinazione dei dati letti"
        '
        'CreaBatch
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(565, 456)
        Me.Controls.Add(Me.WizardControl1)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Name = "CreaBatch"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Creazione comandi batch per schedulazione"
        CType(Me.WizardControl1, ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.pageIniziale.ResumeLayout(False)
        Me.pageTipoOperazione.ResumeLayout(False)
        CType(Me.cmbTipoOperazione.Properties, ComponentModel.ISupportInitialize).EndInit()
        Me.pageFinale.ResumeLayout(False)
        CType(Me.lstRiepilogo, ComponentModel.ISupportInitialize).EndInit()
        Me.pageArchivio.ResumeLayout(False)
        CType(Me.cmbArchivio.Properties, ComponentModel.ISupportInitialize).EndInit()
        Me.pageOrigine.ResumeLayout(False)
        CType(Me.panelO_Cloud, ComponentModel.ISupportInitialize).EndInit()
        Me.panelO_Cloud.ResumeLayout(False)
        CType(Me.panelO_File, ComponentModel.ISupportInitialize).EndInit()
        Me.panelO_File.ResumeLayout(False)
        CType(Me.cmbO_TipoFile.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelO_Dispositivo, ComponentModel.ISupportInitialize).EndInit()
        Me.panelO_Dispositivo.ResumeLayout(False)
        CType(Me.cmbO_TipoLettura.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbO_Dispositivo.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.cmbOrigine.Properties, ComponentModel.ISupportInitialize).EndInit()
        Me.pageDestinazione.ResumeLayout(False)
        CType(Me.panelD_Cloud, ComponentModel.ISupportInitialize).EndInit()
        Me.panelD_Cloud.ResumeLayout(False)
        CType(Me.panelD_File, ComponentModel.ISupportInitialize).EndInit()
        Me.panelD_File.ResumeLayout(False)
        CType(Me.cmbD_AccodaFile.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbD_TipoFile.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelD_Dispositivo, ComponentModel.ISupportInitialize).EndInit()
        Me.panelD_Dispositivo.ResumeLayout(False)
        CType(Me.cmbD_Dispositivo.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl5, ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl5.ResumeLayout(False)
        CType(Me.cmbDestinazione.Properties, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents pageIniziale As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents lbl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pageTipoOperazione As DevExpress.XtraWizard.WizardPage
    Friend WithEvents cmbTipoOperazione As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblTipoOperazione As Label
    Friend WithEvents pageFinale As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents pageArchivio As DevExpress.XtraWizard.WizardPage
    Friend WithEvents lbl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbArchivio As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblArchivio As Label
    Friend WithEvents pageOrigine As DevExpress.XtraWizard.WizardPage
    Friend WithEvents lbl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbOrigine As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblcmbOrigine As Label
    Friend WithEvents pageDestinazione As DevExpress.XtraWizard.WizardPage
    Friend WithEvents panelO_Cloud As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblO_Cloud As DevExpress.XtraEditors.LabelControl
    Friend WithEvents panelO_File As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblO_File As Label
    Friend WithEvents txtO_File As GARVAREN.draleZo
    Friend WithEvents cmbO_TipoFile As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents panelO_Dispositivo As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmbO_Dispositivo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblO_Dispositivo As Label
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmbO_TipoLettura As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblO_TipoLettura As Label
    Friend WithEvents panelD_File As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Label1 As Label
    Friend WithEvents txtD_File As GARVAREN.draleZo
    Friend WithEvents cmbD_TipoFile As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label3 As Label
    Friend WithEvents panelD_Dispositivo As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmbD_Dispositivo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label5 As Label
    Friend WithEvents PanelControl5 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmbDestinazione As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblDestinazione As Label
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents panelD_Cloud As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblD_Cloud As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbD_AccodaFile As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblD_AccodaFile As Label
    Friend WithEvents lstRiepilogo As DevExpress.XtraEditors.ListBoxControl
End Class
