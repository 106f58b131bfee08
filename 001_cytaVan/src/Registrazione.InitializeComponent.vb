Partial Class Registrazione
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim EnhancedRowHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer1 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer3 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer2 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer4 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer3 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer5 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer6 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer7 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer4 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer8 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer5 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer9 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer10 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer11 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer6 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer12 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedColumnHeaderRenderer7 As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
        Dim EnhancedRowHeaderRenderer13 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim EnhancedRowHeaderRenderer14 As FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedRowHeaderRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("Style8")
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("Style1")
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("Style4")
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CornerEnhanced")
        Dim EnhancedCornerRenderer1 As FarPoint.Win.Spread.CellType.EnhancedCornerRenderer = New FarPoint.Win.Spread.CellType.EnhancedCornerRenderer()
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim SpreadSkin1 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin()
        Dim EnhancedFocusIndicatorRenderer1 As FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer()
        Dim EnhancedInterfaceRenderer1 As FarPoint.Win.Spread.EnhancedInterfaceRenderer = New FarPoint.Win.Spread.EnhancedInterfaceRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DateTimeCellType1 As FarPoint.Win.Spread.CellType.DateTimeCellType = New FarPoint.Win.Spread.CellType.DateTimeCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Registrazione))
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.lblVersione = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Azienda = New GARVAREN.draleZo()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnGuidaInLinea = New System.Windows.Forms.Button()
        Me.btnAttiva = New System.Windows.Forms.Button()
        Me.Azienda_PIVA = New GARVAREN.draleZo()
        Me.Utente_Nome = New GARVAREN.draleZo()
        Me.Azienda_Email = New GARVAREN.draleZo()
        Me.HyperLinkEdit2 = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.HyperLinkEdit1 = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.LogInForm = New DevExpress.XtraTab.XtraTabControl()
        Me.TabRegister = New DevExpress.XtraTab.XtraTabPage()
        Me.panelCreaPassword = New System.Windows.Forms.Panel()
        Me.chkPrivacy = New DevExpress.XtraEditors.CheckEdit()
        Me.panelSUP_OpzioniPwd = New System.Windows.Forms.Panel()
        Me.chkSUP_MostraPwd = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSUP_SalvaPwd = New DevExpress.XtraEditors.CheckEdit()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Azienda_PasswordConferma = New GARVAREN.draleZo()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Azienda_Password = New GARVAREN.draleZo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PanelEmail = New System.Windows.Forms.Panel()
        Me.chkCreaAccount = New DevExpress.XtraEditors.CheckEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PanelCA = New System.Windows.Forms.Panel()
        Me.Utente_Cognome = New GARVAREN.draleZo()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PanelPIVA = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PanelRagSoc = New System.Windows.Forms.Panel()
        Me.TabSignIn = New DevExpress.XtraTab.XtraTabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblCambioPwd = New System.Windows.Forms.Label()
        Me.btnPasswordReset = New System.Windows.Forms.Button()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnEsci = New System.Windows.Forms.Button()
        Me.btnAccedi = New System.Windows.Forms.Button()
        Me.checkAddDevice = New DevExpress.XtraEditors.CheckEdit()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.chkLIN_MostraPwd = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLIN_SalvaPwd = New DevExpress.XtraEditors.CheckEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.textPassword = New GARVAREN.draleZo()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.textNomeUtente = New GARVAREN.draleZo()
        Me.textUsername = New System.Windows.Forms.Label()
        Me.panelNumSeriali = New System.Windows.Forms.Panel()
        Me.Griglia = New GARVAREN.milaBex()
        Me.Griglia_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.btnRefreshDispositivi = New System.Windows.Forms.Button()
        Me.LabelNumSeriali = New System.Windows.Forms.Label()
        Me.panelNuovoDispositivo = New System.Windows.Forms.Panel()
        Me.PanelAttivaProdotto = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelNomeRivenditore = New System.Windows.Forms.Panel()
        Me.Acquisto_Rivenditore = New GARVAREN.draleZo()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PanelAcquistoTipo = New System.Windows.Forms.Panel()
        Me.Acquisto_Tipo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelDocAcquisto = New System.Windows.Forms.Panel()
        Me.Acquisto_Documento = New GARVAREN.draleZo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.IpsTextBOX4 = New GARVAREN.draleZo()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Acquisto_Data = New GARVAREN.draleZo()
        Me.PanelNumSerie = New System.Windows.Forms.Panel()
        Me.deviceMatricola = New GARVAREN.draleZo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panelAccesso = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.HyperLinkEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HyperLinkEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogInForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LogInForm.SuspendLayout()
        Me.TabRegister.SuspendLayout()
        Me.panelCreaPassword.SuspendLayout()
        CType(Me.chkPrivacy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSUP_OpzioniPwd.SuspendLayout()
        CType(Me.chkSUP_MostraPwd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSUP_SalvaPwd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.PanelEmail.SuspendLayout()
        CType(Me.chkCreaAccount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCA.SuspendLayout()
        Me.PanelPIVA.SuspendLayout()
        Me.PanelRagSoc.SuspendLayout()
        Me.TabSignIn.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel15.SuspendLayout()
        CType(Me.checkAddDevice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel13.SuspendLayout()
        CType(Me.chkLIN_MostraPwd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLIN_SalvaPwd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.panelNumSeriali.SuspendLayout()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Griglia_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel16.SuspendLayout()
        Me.panelNuovoDispositivo.SuspendLayout()
        Me.PanelAttivaProdotto.SuspendLayout()
        Me.panelNomeRivenditore.SuspendLayout()
        Me.PanelAcquistoTipo.SuspendLayout()
        CType(Me.Acquisto_Tipo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDocAcquisto.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelNumSerie.SuspendLayout()
        Me.panelAccesso.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnhancedRowHeaderRenderer1
        '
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
        '
        'EnhancedColumnHeaderRenderer1
        '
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
        '
        'EnhancedRowHeaderRenderer2
        '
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
        '
        'EnhancedRowHeaderRenderer3
        '
        EnhancedRowHeaderRenderer3.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer3.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer3.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer3.Name = "EnhancedRowHeaderRenderer3"
        EnhancedRowHeaderRenderer3.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer3.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer3.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer3.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer3.TextRotationAngle = 0.0R
        '
        'EnhancedColumnHeaderRenderer2
        '
        EnhancedColumnHeaderRenderer2.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedColumnHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedColumnHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer2.LightColor = System.Drawing.Color.Empty
        EnhancedColumnHeaderRenderer2.Name = "EnhancedColumnHeaderRenderer2"
        EnhancedColumnHeaderRenderer2.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer2.SelectedGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer2.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer4
        '
        EnhancedRowHeaderRenderer4.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer4.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer4.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer4.Name = "EnhancedRowHeaderRenderer4"
        EnhancedRowHeaderRenderer4.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer4.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedRowHeaderRenderer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer4.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer4.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer4.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer4.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer4.UseVisualStyleBackColor = False
        '
        'EnhancedColumnHeaderRenderer3
        '
        EnhancedColumnHeaderRenderer3.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedColumnHeaderRenderer3.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedColumnHeaderRenderer3.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer3.LightColor = System.Drawing.Color.Empty
        EnhancedColumnHeaderRenderer3.Name = "EnhancedColumnHeaderRenderer3"
        EnhancedColumnHeaderRenderer3.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer3.SelectedGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer3.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer5
        '
        EnhancedRowHeaderRenderer5.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer5.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer5.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer5.Name = "EnhancedRowHeaderRenderer5"
        EnhancedRowHeaderRenderer5.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer5.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer5.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer5.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer5.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer5.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer6
        '
        EnhancedRowHeaderRenderer6.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer6.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer6.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer6.Name = "EnhancedRowHeaderRenderer6"
        EnhancedRowHeaderRenderer6.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer6.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedRowHeaderRenderer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer6.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer6.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer6.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer6.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer6.UseVisualStyleBackColor = False
        '
        'EnhancedRowHeaderRenderer7
        '
        EnhancedRowHeaderRenderer7.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer7.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer7.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer7.Name = "EnhancedRowHeaderRenderer7"
        EnhancedRowHeaderRenderer7.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer7.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer7.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer7.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer7.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer7.TextRotationAngle = 0.0R
        '
        'EnhancedColumnHeaderRenderer4
        '
        EnhancedColumnHeaderRenderer4.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedColumnHeaderRenderer4.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedColumnHeaderRenderer4.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer4.LightColor = System.Drawing.Color.Empty
        EnhancedColumnHeaderRenderer4.Name = "EnhancedColumnHeaderRenderer4"
        EnhancedColumnHeaderRenderer4.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer4.SelectedGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer4.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer8
        '
        EnhancedRowHeaderRenderer8.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer8.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer8.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer8.Name = "EnhancedRowHeaderRenderer8"
        EnhancedRowHeaderRenderer8.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer8.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedRowHeaderRenderer8.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer8.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer8.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer8.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer8.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer8.UseVisualStyleBackColor = False
        '
        'EnhancedColumnHeaderRenderer5
        '
        EnhancedColumnHeaderRenderer5.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedColumnHeaderRenderer5.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedColumnHeaderRenderer5.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer5.LightColor = System.Drawing.Color.Empty
        EnhancedColumnHeaderRenderer5.Name = "EnhancedColumnHeaderRenderer5"
        EnhancedColumnHeaderRenderer5.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer5.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer5.SelectedGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer5.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer9
        '
        EnhancedRowHeaderRenderer9.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer9.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer9.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer9.Name = "EnhancedRowHeaderRenderer9"
        EnhancedRowHeaderRenderer9.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer9.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer9.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer9.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer9.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer9.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer10
        '
        EnhancedRowHeaderRenderer10.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer10.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer10.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer10.Name = "EnhancedRowHeaderRenderer10"
        EnhancedRowHeaderRenderer10.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer10.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedRowHeaderRenderer10.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer10.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer10.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer10.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer10.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer10.UseVisualStyleBackColor = False
        '
        'EnhancedRowHeaderRenderer11
        '
        EnhancedRowHeaderRenderer11.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer11.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer11.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer11.Name = "EnhancedRowHeaderRenderer11"
        EnhancedRowHeaderRenderer11.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer11.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer11.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer11.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer11.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer11.TextRotationAngle = 0.0R
        '
        'EnhancedColumnHeaderRenderer6
        '
        EnhancedColumnHeaderRenderer6.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedColumnHeaderRenderer6.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedColumnHeaderRenderer6.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer6.LightColor = System.Drawing.Color.Empty
        EnhancedColumnHeaderRenderer6.Name = "EnhancedColumnHeaderRenderer6"
        EnhancedColumnHeaderRenderer6.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer6.SelectedGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer6.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer12
        '
        EnhancedRowHeaderRenderer12.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer12.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer12.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer12.Name = "EnhancedRowHeaderRenderer12"
        EnhancedRowHeaderRenderer12.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer12.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedRowHeaderRenderer12.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer12.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer12.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer12.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer12.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer12.UseVisualStyleBackColor = False
        '
        'EnhancedColumnHeaderRenderer7
        '
        EnhancedColumnHeaderRenderer7.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedColumnHeaderRenderer7.BackColor = System.Drawing.SystemColors.Control
        EnhancedColumnHeaderRenderer7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedColumnHeaderRenderer7.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedColumnHeaderRenderer7.LightColor = System.Drawing.Color.Empty
        EnhancedColumnHeaderRenderer7.Name = "EnhancedColumnHeaderRenderer7"
        EnhancedColumnHeaderRenderer7.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer7.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedColumnHeaderRenderer7.SelectedGridLineColor = System.Drawing.Color.Silver
        EnhancedColumnHeaderRenderer7.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer13
        '
        EnhancedRowHeaderRenderer13.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer13.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer13.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer13.Name = "EnhancedRowHeaderRenderer13"
        EnhancedRowHeaderRenderer13.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer13.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer13.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer13.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer13.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer13.TextRotationAngle = 0.0R
        '
        'EnhancedRowHeaderRenderer14
        '
        EnhancedRowHeaderRenderer14.ActiveBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer14.BackColor = System.Drawing.SystemColors.Control
        EnhancedRowHeaderRenderer14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EnhancedRowHeaderRenderer14.ForeColor = System.Drawing.SystemColors.ControlText
        EnhancedRowHeaderRenderer14.Name = "EnhancedRowHeaderRenderer14"
        EnhancedRowHeaderRenderer14.NormalBackgroundColor = System.Drawing.Color.White
        EnhancedRowHeaderRenderer14.NormalGridLineColor = System.Drawing.Color.Silver
        EnhancedRowHeaderRenderer14.RightToLeft = System.Windows.Forms.RightToLeft.No
        EnhancedRowHeaderRenderer14.SelectedActiveBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(206, Byte), Integer))
        EnhancedRowHeaderRenderer14.SelectedBackgroundColor = System.Drawing.Color.LightSkyBlue
        EnhancedRowHeaderRenderer14.SelectedGridLineColor = System.Drawing.Color.Empty
        EnhancedRowHeaderRenderer14.TextRotationAngle = 0.0R
        EnhancedRowHeaderRenderer14.UseVisualStyleBackColor = False
        '
        'lblVersione
        '
        Me.lblVersione.BackColor = System.Drawing.Color.Transparent
        Me.lblVersione.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblVersione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVersione.Location = New System.Drawing.Point(0, 0)
        Me.lblVersione.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVersione.Name = "lblVersione"
        Me.lblVersione.Size = New System.Drawing.Size(198, 21)
        Me.lblVersione.TabIndex = 23
        Me.lblVersione.Text = "Ragione sociale"
        Me.lblVersione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.cytaVan
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(224, 219)
        Me.PictureBox2.TabIndex = 21
        Me.PictureBox2.TabStop = False
        '
        'Azienda
        '
        Me.Azienda.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda.AutoSelection = True
        Me.Azienda.BackColor = System.Drawing.Color.White
        Me.Azienda.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Azienda.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Azienda.BorderColor_Error = System.Drawing.Color.Red
        Me.Azienda.ButtonCaption = ""
        Me.Azienda.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Azienda.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Azienda.ButtonPicture = Nothing
        Me.Azienda.Check_Value = False
        Me.Azienda.CheckBox = False
        Me.Azienda.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Azienda.ClasseDati = Nothing
        Me.Azienda.ClasseDati_Automatismi = False
        Me.Azienda.ClasseDati_ErroreCampo = False
        Me.Azienda.classeDati_RisultatoCampo = "Codice"
        Me.Azienda.classeDati_RisultatoLabel = "Descrizione"
        Me.Azienda.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Azienda.Date_Day = 0
        Me.Azienda.Date_Month = "0"
        Me.Azienda.Date_Year = "0"
        Me.Azienda.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Azienda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Azienda.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Azienda.ExecuteCommand = ""
        Me.Azienda.ExecuteDescription = ""
        Me.Azienda.fieldDecimal = CType(0, Byte)
        Me.Azienda.FieldFormat = ""
        Me.Azienda.FieldRemoveBlank = False
        Me.Azienda.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Azienda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Azienda.FormattedText = ""
        Me.Azienda.FreeText01 = Nothing
        Me.Azienda.FreeText02 = Nothing
        Me.Azienda.FreeText03 = Nothing
        Me.Azienda.FreeText04 = Nothing
        Me.Azienda.FreeText05 = Nothing
        Me.Azienda.FunctionKey03_Description = Nothing
        Me.Azienda.FunctionKey04_Description = Nothing
        Me.Azienda.FunctionKey05_Description = Nothing
        Me.Azienda.FunctionKey06_Description = Nothing
        Me.Azienda.FunctionKey07_Description = Nothing
        Me.Azienda.FunctionKey08_Description = Nothing
        Me.Azienda.FunctionKey09_Description = Nothing
        Me.Azienda.FunctionKey10_Description = Nothing
        Me.Azienda.FunctionKey11_Description = Nothing
        Me.Azienda.FunctionKey12_Description = Nothing
        Me.Azienda.HasChanged = False
        Me.Azienda.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Azienda.HideButton = False
        Me.Azienda.Label_FormattazioneAutomatica = True
        Me.Azienda.Label_Oggetto = Nothing
        Me.Azienda.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Azienda.Label_Text = ""
        Me.Azienda.Location = New System.Drawing.Point(198, 0)
        Me.Azienda.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Azienda.MaxLength = 100
        Me.Azienda.MaxValue = ""
        Me.Azienda.MinValue = ""
        Me.Azienda.MultiLine = False
        Me.Azienda.Name = "Azienda"
        Me.Azienda.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Azienda.PasswordChar = ""
        Me.Azienda.ReadOnlyMode = False
        Me.Azienda.RequiredField = True
        Me.Azienda.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Azienda.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Azienda.ResultFont = Nothing
        Me.Azienda.SaveContent = False
        Me.Azienda.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Azienda.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Azienda.Selection_ForeColor = System.Drawing.Color.Black
        Me.Azienda.ShowButton = False
        Me.Azienda.ShowCalendarButton = False
        Me.Azienda.ShowSpinButton = False
        Me.Azienda.Size = New System.Drawing.Size(559, 21)
        Me.Azienda.SQLFilter = False
        Me.Azienda.TabIndex = 1
        Me.Azienda.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda.Time_Hours = 0
        Me.Azienda.Time_Minute = 0
        Me.Azienda.Time_Seconds = 0
        Me.Azienda.Tooltip = Nothing
        Me.Azienda.Value = ""
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(897, 19)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(125, 44)
        Me.Cancel.TabIndex = 11
        Me.Cancel.Text = "&Esci"
        '
        'OK
        '
        Me.OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK.Enabled = False
        Me.OK.Location = New System.Drawing.Point(760, 19)
        Me.OK.Margin = New System.Windows.Forms.Padding(4)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(125, 44)
        Me.OK.TabIndex = 10
        Me.OK.Text = "&OK"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Controls.Add(Me.btnGuidaInLinea)
        Me.Panel1.Controls.Add(Me.Cancel)
        Me.Panel1.Controls.Add(Me.OK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 665)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1045, 79)
        Me.Panel1.TabIndex = 29
        '
        'btnGuidaInLinea
        '
        Me.btnGuidaInLinea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGuidaInLinea.Location = New System.Drawing.Point(545, 19)
        Me.btnGuidaInLinea.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGuidaInLinea.Name = "btnGuidaInLinea"
        Me.btnGuidaInLinea.Size = New System.Drawing.Size(207, 44)
        Me.btnGuidaInLinea.TabIndex = 12
        Me.btnGuidaInLinea.Text = "Guida In Linea"
        '
        'btnAttiva
        '
        Me.btnAttiva.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAttiva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAttiva.Location = New System.Drawing.Point(565, 0)
        Me.btnAttiva.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAttiva.Name = "btnAttiva"
        Me.btnAttiva.Size = New System.Drawing.Size(192, 41)
        Me.btnAttiva.TabIndex = 26
        Me.btnAttiva.Text = "Attiva prodotto"
        '
        'Azienda_PIVA
        '
        Me.Azienda_PIVA.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda_PIVA.AutoSelection = True
        Me.Azienda_PIVA.BackColor = System.Drawing.Color.White
        Me.Azienda_PIVA.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Azienda_PIVA.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Azienda_PIVA.BorderColor_Error = System.Drawing.Color.Red
        Me.Azienda_PIVA.ButtonCaption = ""
        Me.Azienda_PIVA.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Azienda_PIVA.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Azienda_PIVA.ButtonPicture = Nothing
        Me.Azienda_PIVA.Check_Value = False
        Me.Azienda_PIVA.CheckBox = False
        Me.Azienda_PIVA.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Azienda_PIVA.ClasseDati = Nothing
        Me.Azienda_PIVA.ClasseDati_Automatismi = False
        Me.Azienda_PIVA.ClasseDati_ErroreCampo = False
        Me.Azienda_PIVA.classeDati_RisultatoCampo = "Codice"
        Me.Azienda_PIVA.classeDati_RisultatoLabel = "Descrizione"
        Me.Azienda_PIVA.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Azienda_PIVA.Date_Day = 0
        Me.Azienda_PIVA.Date_Month = "0"
        Me.Azienda_PIVA.Date_Year = "0"
        Me.Azienda_PIVA.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Azienda_PIVA.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Azienda_PIVA.ExecuteCommand = ""
        Me.Azienda_PIVA.ExecuteDescription = ""
        Me.Azienda_PIVA.fieldDecimal = CType(0, Byte)
        Me.Azienda_PIVA.FieldFormat = ""
        Me.Azienda_PIVA.FieldRemoveBlank = False
        Me.Azienda_PIVA.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Azienda_PIVA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Azienda_PIVA.FormattedText = ""
        Me.Azienda_PIVA.FreeText01 = Nothing
        Me.Azienda_PIVA.FreeText02 = Nothing
        Me.Azienda_PIVA.FreeText03 = Nothing
        Me.Azienda_PIVA.FreeText04 = Nothing
        Me.Azienda_PIVA.FreeText05 = Nothing
        Me.Azienda_PIVA.FunctionKey03_Description = Nothing
        Me.Azienda_PIVA.FunctionKey04_Description = Nothing
        Me.Azienda_PIVA.FunctionKey05_Description = Nothing
        Me.Azienda_PIVA.FunctionKey06_Description = Nothing
        Me.Azienda_PIVA.FunctionKey07_Description = Nothing
        Me.Azienda_PIVA.FunctionKey08_Description = Nothing
        Me.Azienda_PIVA.FunctionKey09_Description = Nothing
        Me.Azienda_PIVA.FunctionKey10_Description = Nothing
        Me.Azienda_PIVA.FunctionKey11_Description = Nothing
        Me.Azienda_PIVA.FunctionKey12_Description = Nothing
        Me.Azienda_PIVA.HasChanged = False
        Me.Azienda_PIVA.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Azienda_PIVA.HideButton = False
        Me.Azienda_PIVA.Label_FormattazioneAutomatica = True
        Me.Azienda_PIVA.Label_Oggetto = Nothing
        Me.Azienda_PIVA.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Azienda_PIVA.Label_Text = ""
        Me.Azienda_PIVA.Location = New System.Drawing.Point(198, 0)
        Me.Azienda_PIVA.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Azienda_PIVA.MaxLength = 16
        Me.Azienda_PIVA.MaxValue = ""
        Me.Azienda_PIVA.MinValue = ""
        Me.Azienda_PIVA.MultiLine = False
        Me.Azienda_PIVA.Name = "Azienda_PIVA"
        Me.Azienda_PIVA.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Azienda_PIVA.PasswordChar = ""
        Me.Azienda_PIVA.ReadOnlyMode = False
        Me.Azienda_PIVA.RequiredField = True
        Me.Azienda_PIVA.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Azienda_PIVA.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Azienda_PIVA.ResultFont = Nothing
        Me.Azienda_PIVA.SaveContent = False
        Me.Azienda_PIVA.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Azienda_PIVA.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Azienda_PIVA.Selection_ForeColor = System.Drawing.Color.Black
        Me.Azienda_PIVA.ShowButton = False
        Me.Azienda_PIVA.ShowCalendarButton = False
        Me.Azienda_PIVA.ShowSpinButton = False
        Me.Azienda_PIVA.Size = New System.Drawing.Size(209, 22)
        Me.Azienda_PIVA.SQLFilter = False
        Me.Azienda_PIVA.TabIndex = 2
        Me.Azienda_PIVA.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda_PIVA.Time_Hours = 0
        Me.Azienda_PIVA.Time_Minute = 0
        Me.Azienda_PIVA.Time_Seconds = 0
        Me.Azienda_PIVA.Tooltip = Nothing
        Me.Azienda_PIVA.Value = ""
        '
        'Utente_Nome
        '
        Me.Utente_Nome.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Utente_Nome.AutoSelection = True
        Me.Utente_Nome.BackColor = System.Drawing.Color.White
        Me.Utente_Nome.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Utente_Nome.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Utente_Nome.BorderColor_Error = System.Drawing.Color.Red
        Me.Utente_Nome.ButtonCaption = ""
        Me.Utente_Nome.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Utente_Nome.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Utente_Nome.ButtonPicture = Nothing
        Me.Utente_Nome.Check_Value = False
        Me.Utente_Nome.CheckBox = False
        Me.Utente_Nome.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Utente_Nome.ClasseDati = Nothing
        Me.Utente_Nome.ClasseDati_Automatismi = False
        Me.Utente_Nome.ClasseDati_ErroreCampo = False
        Me.Utente_Nome.classeDati_RisultatoCampo = "Codice"
        Me.Utente_Nome.classeDati_RisultatoLabel = "Descrizione"
        Me.Utente_Nome.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Utente_Nome.Date_Day = 0
        Me.Utente_Nome.Date_Month = "0"
        Me.Utente_Nome.Date_Year = "0"
        Me.Utente_Nome.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Utente_Nome.Dock = System.Windows.Forms.DockStyle.Left
        Me.Utente_Nome.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Utente_Nome.ExecuteCommand = ""
        Me.Utente_Nome.ExecuteDescription = ""
        Me.Utente_Nome.fieldDecimal = CType(0, Byte)
        Me.Utente_Nome.FieldFormat = ""
        Me.Utente_Nome.FieldRemoveBlank = False
        Me.Utente_Nome.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Utente_Nome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Utente_Nome.FormattedText = ""
        Me.Utente_Nome.FreeText01 = Nothing
        Me.Utente_Nome.FreeText02 = Nothing
        Me.Utente_Nome.FreeText03 = Nothing
        Me.Utente_Nome.FreeText04 = Nothing
        Me.Utente_Nome.FreeText05 = Nothing
        Me.Utente_Nome.FunctionKey03_Description = Nothing
        Me.Utente_Nome.FunctionKey04_Description = Nothing
        Me.Utente_Nome.FunctionKey05_Description = Nothing
        Me.Utente_Nome.FunctionKey06_Description = Nothing
        Me.Utente_Nome.FunctionKey07_Description = Nothing
        Me.Utente_Nome.FunctionKey08_Description = Nothing
        Me.Utente_Nome.FunctionKey09_Description = Nothing
        Me.Utente_Nome.FunctionKey10_Description = Nothing
        Me.Utente_Nome.FunctionKey11_Description = Nothing
        Me.Utente_Nome.FunctionKey12_Description = Nothing
        Me.Utente_Nome.HasChanged = False
        Me.Utente_Nome.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Utente_Nome.HideButton = False
        Me.Utente_Nome.Label_FormattazioneAutomatica = True
        Me.Utente_Nome.Label_Oggetto = Nothing
        Me.Utente_Nome.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Utente_Nome.Label_Text = ""
        Me.Utente_Nome.Location = New System.Drawing.Point(198, 0)
        Me.Utente_Nome.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Utente_Nome.MaxLength = 16
        Me.Utente_Nome.MaxValue = ""
        Me.Utente_Nome.MinValue = ""
        Me.Utente_Nome.MultiLine = False
        Me.Utente_Nome.Name = "Utente_Nome"
        Me.Utente_Nome.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Utente_Nome.PasswordChar = ""
        Me.Utente_Nome.ReadOnlyMode = False
        Me.Utente_Nome.RequiredField = True
        Me.Utente_Nome.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Utente_Nome.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Utente_Nome.ResultFont = Nothing
        Me.Utente_Nome.SaveContent = False
        Me.Utente_Nome.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Utente_Nome.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Utente_Nome.Selection_ForeColor = System.Drawing.Color.Black
        Me.Utente_Nome.ShowButton = False
        Me.Utente_Nome.ShowCalendarButton = False
        Me.Utente_Nome.ShowSpinButton = False
        Me.Utente_Nome.Size = New System.Drawing.Size(209, 21)
        Me.Utente_Nome.SQLFilter = False
        Me.Utente_Nome.TabIndex = 3
        Me.Utente_Nome.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Utente_Nome.Time_Hours = 0
        Me.Utente_Nome.Time_Minute = 0
        Me.Utente_Nome.Time_Seconds = 0
        Me.Utente_Nome.Tooltip = Nothing
        Me.Utente_Nome.Value = ""
        '
        'Azienda_Email
        '
        Me.Azienda_Email.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda_Email.AutoSelection = True
        Me.Azienda_Email.BackColor = System.Drawing.Color.White
        Me.Azienda_Email.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Azienda_Email.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Azienda_Email.BorderColor_Error = System.Drawing.Color.Red
        Me.Azienda_Email.ButtonCaption = ""
        Me.Azienda_Email.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Azienda_Email.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Azienda_Email.ButtonPicture = Nothing
        Me.Azienda_Email.Check_Value = False
        Me.Azienda_Email.CheckBox = False
        Me.Azienda_Email.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Azienda_Email.ClasseDati = Nothing
        Me.Azienda_Email.ClasseDati_Automatismi = False
        Me.Azienda_Email.ClasseDati_ErroreCampo = False
        Me.Azienda_Email.classeDati_RisultatoCampo = "Codice"
        Me.Azienda_Email.classeDati_RisultatoLabel = "Descrizione"
        Me.Azienda_Email.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Azienda_Email.Date_Day = 0
        Me.Azienda_Email.Date_Month = "0"
        Me.Azienda_Email.Date_Year = "0"
        Me.Azienda_Email.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Azienda_Email.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Azienda_Email.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Azienda_Email.ExecuteCommand = ""
        Me.Azienda_Email.ExecuteDescription = ""
        Me.Azienda_Email.fieldDecimal = CType(0, Byte)
        Me.Azienda_Email.FieldFormat = ""
        Me.Azienda_Email.FieldRemoveBlank = False
        Me.Azienda_Email.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Azienda_Email.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Azienda_Email.FormattedText = ""
        Me.Azienda_Email.FreeText01 = Nothing
        Me.Azienda_Email.FreeText02 = Nothing
        Me.Azienda_Email.FreeText03 = Nothing
        Me.Azienda_Email.FreeText04 = Nothing
        Me.Azienda_Email.FreeText05 = Nothing
        Me.Azienda_Email.FunctionKey03_Description = Nothing
        Me.Azienda_Email.FunctionKey04_Description = Nothing
        Me.Azienda_Email.FunctionKey05_Description = Nothing
        Me.Azienda_Email.FunctionKey06_Description = Nothing
        Me.Azienda_Email.FunctionKey07_Description = Nothing
        Me.Azienda_Email.FunctionKey08_Description = Nothing
        Me.Azienda_Email.FunctionKey09_Description = Nothing
        Me.Azienda_Email.FunctionKey10_Description = Nothing
        Me.Azienda_Email.FunctionKey11_Description = Nothing
        Me.Azienda_Email.FunctionKey12_Description = Nothing
        Me.Azienda_Email.HasChanged = False
        Me.Azienda_Email.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Azienda_Email.HideButton = False
        Me.Azienda_Email.Label_FormattazioneAutomatica = True
        Me.Azienda_Email.Label_Oggetto = Nothing
        Me.Azienda_Email.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Azienda_Email.Label_Text = ""
        Me.Azienda_Email.Location = New System.Drawing.Point(198, 0)
        Me.Azienda_Email.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Azienda_Email.MaxLength = 50
        Me.Azienda_Email.MaxValue = ""
        Me.Azienda_Email.MinValue = ""
        Me.Azienda_Email.MultiLine = False
        Me.Azienda_Email.Name = "Azienda_Email"
        Me.Azienda_Email.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Azienda_Email.PasswordChar = ""
        Me.Azienda_Email.ReadOnlyMode = False
        Me.Azienda_Email.RequiredField = True
        Me.Azienda_Email.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Azienda_Email.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Azienda_Email.ResultFont = Nothing
        Me.Azienda_Email.SaveContent = False
        Me.Azienda_Email.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Azienda_Email.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Azienda_Email.Selection_ForeColor = System.Drawing.Color.Black
        Me.Azienda_Email.ShowButton = False
        Me.Azienda_Email.ShowCalendarButton = False
        Me.Azienda_Email.ShowSpinButton = False
        Me.Azienda_Email.Size = New System.Drawing.Size(367, 21)
        Me.Azienda_Email.SQLFilter = False
        Me.Azienda_Email.TabIndex = 5
        Me.Azienda_Email.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda_Email.Time_Hours = 0
        Me.Azienda_Email.Time_Minute = 0
        Me.Azienda_Email.Time_Seconds = 0
        Me.Azienda_Email.Tooltip = Nothing
        Me.Azienda_Email.Value = ""
        '
        'HyperLinkEdit2
        '
        Me.HyperLinkEdit2.EditValue = "http://www.vendor.example"
        Me.HyperLinkEdit2.Location = New System.Drawing.Point(16, 271)
        Me.HyperLinkEdit2.Margin = New System.Windows.Forms.Padding(4)
        Me.HyperLinkEdit2.Name = "HyperLinkEdit2"
        Me.HyperLinkEdit2.Size = New System.Drawing.Size(224, 20)
        Me.HyperLinkEdit2.TabIndex = 47
        '
        'HyperLinkEdit1
        '
        Me.HyperLinkEdit1.EditValue = "https://www.product.example"
        Me.HyperLinkEdit1.Location = New System.Drawing.Point(16, 242)
        Me.HyperLinkEdit1.Margin = New System.Windows.Forms.Padding(4)
        Me.HyperLinkEdit1.Name = "HyperLinkEdit1"
        Me.HyperLinkEdit1.Size = New System.Drawing.Size(224, 20)
        Me.HyperLinkEdit1.TabIndex = 46
        '
        'LogInForm
        '
        Me.LogInForm.Dock = System.Windows.Forms.DockStyle.Top
        Me.LogInForm.Location = New System.Drawing.Point(0, 0)
        Me.LogInForm.Name = "LogInForm"
        Me.LogInForm.SelectedTabPage = Me.TabRegister
        Me.LogInForm.Size = New System.Drawing.Size(769, 231)
        Me.LogInForm.TabIndex = 48
        Me.LogInForm.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TabRegister, Me.TabSignIn})
        '
        'TabRegister
        '
        Me.TabRegister.Controls.Add(Me.panelCreaPassword)
        Me.TabRegister.Controls.Add(Me.Label17)
        Me.TabRegister.Controls.Add(Me.PanelEmail)
        Me.TabRegister.Controls.Add(Me.PanelCA)
        Me.TabRegister.Controls.Add(Me.PanelPIVA)
        Me.TabRegister.Controls.Add(Me.PanelRagSoc)
        Me.TabRegister.Name = "TabRegister"
        Me.TabRegister.Padding = New System.Windows.Forms.Padding(5)
        Me.TabRegister.Size = New System.Drawing.Size(767, 208)
        Me.TabRegister.Text = "Nuova registrazione"
        '
        'panelCreaPassword
        '
        Me.panelCreaPassword.Controls.Add(Me.chkPrivacy)
        Me.panelCreaPassword.Controls.Add(Me.panelSUP_OpzioniPwd)
        Me.panelCreaPassword.Controls.Add(Me.Panel4)
        Me.panelCreaPassword.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelCreaPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.panelCreaPassword.Location = New System.Drawing.Point(5, 89)
        Me.panelCreaPassword.Name = "panelCreaPassword"
        Me.panelCreaPassword.Size = New System.Drawing.Size(757, 67)
        Me.panelCreaPassword.TabIndex = 6
        '
        'chkPrivacy
        '
        Me.chkPrivacy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkPrivacy.EditValue = True
        Me.chkPrivacy.Location = New System.Drawing.Point(0, 42)
        Me.chkPrivacy.Name = "chkPrivacy"
        Me.chkPrivacy.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkPrivacy.Properties.Appearance.Options.UseFont = True
        Me.chkPrivacy.Properties.Caption = "Registrando l'account dò il consenso a Fornitore Esempio per memorizzare i dati " &
    "forniti, il nome del client e la data di accesso"
        Me.chkPrivacy.Size = New System.Drawing.Size(757, 25)
        Me.chkPrivacy.TabIndex = 28
        '
        'panelSUP_OpzioniPwd
        '
        Me.panelSUP_OpzioniPwd.Controls.Add(Me.chkSUP_MostraPwd)
        Me.panelSUP_OpzioniPwd.Controls.Add(Me.chkSUP_SalvaPwd)
        Me.panelSUP_OpzioniPwd.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelSUP_OpzioniPwd.Location = New System.Drawing.Point(0, 21)
        Me.panelSUP_OpzioniPwd.Name = "panelSUP_OpzioniPwd"
        Me.panelSUP_OpzioniPwd.Size = New System.Drawing.Size(757, 21)
        Me.panelSUP_OpzioniPwd.TabIndex = 27
        '
        'chkSUP_MostraPwd
        '
        Me.chkSUP_MostraPwd.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkSUP_MostraPwd.Location = New System.Drawing.Point(373, 0)
        Me.chkSUP_MostraPwd.Name = "chkSUP_MostraPwd"
        Me.chkSUP_MostraPwd.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSUP_MostraPwd.Properties.Appearance.Options.UseFont = True
        Me.chkSUP_MostraPwd.Properties.Caption = "Mostra password"
        Me.chkSUP_MostraPwd.Properties.Name = "chkSUP_MostraPwd"
        Me.chkSUP_MostraPwd.Size = New System.Drawing.Size(192, 21)
        Me.chkSUP_MostraPwd.TabIndex = 9
        '
        'chkSUP_SalvaPwd
        '
        Me.chkSUP_SalvaPwd.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkSUP_SalvaPwd.EditValue = True
        Me.chkSUP_SalvaPwd.Location = New System.Drawing.Point(565, 0)
        Me.chkSUP_SalvaPwd.Name = "chkSUP_SalvaPwd"
        Me.chkSUP_SalvaPwd.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSUP_SalvaPwd.Properties.Appearance.Options.UseFont = True
        Me.chkSUP_SalvaPwd.Properties.Caption = "Memorizza password*"
        Me.chkSUP_SalvaPwd.Size = New System.Drawing.Size(192, 21)
        Me.chkSUP_SalvaPwd.TabIndex = 10
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Azienda_PasswordConferma)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Azienda_Password)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(757, 21)
        Me.Panel4.TabIndex = 26
        '
        'Azienda_PasswordConferma
        '
        Me.Azienda_PasswordConferma.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda_PasswordConferma.AutoSelection = True
        Me.Azienda_PasswordConferma.BackColor = System.Drawing.Color.White
        Me.Azienda_PasswordConferma.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Azienda_PasswordConferma.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Azienda_PasswordConferma.BorderColor_Error = System.Drawing.Color.Red
        Me.Azienda_PasswordConferma.ButtonCaption = ""
        Me.Azienda_PasswordConferma.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Azienda_PasswordConferma.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Azienda_PasswordConferma.ButtonPicture = Nothing
        Me.Azienda_PasswordConferma.Check_Value = False
        Me.Azienda_PasswordConferma.CheckBox = False
        Me.Azienda_PasswordConferma.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Azienda_PasswordConferma.ClasseDati = Nothing
        Me.Azienda_PasswordConferma.ClasseDati_Automatismi = False
        Me.Azienda_PasswordConferma.ClasseDati_ErroreCampo = False
        Me.Azienda_PasswordConferma.classeDati_RisultatoCampo = "Codice"
        Me.Azienda_PasswordConferma.classeDati_RisultatoLabel = "Descrizione"
        Me.Azienda_PasswordConferma.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Azienda_PasswordConferma.Date_Day = 0
        Me.Azienda_PasswordConferma.Date_Month = "0"
        Me.Azienda_PasswordConferma.Date_Year = "0"
        Me.Azienda_PasswordConferma.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Azienda_PasswordConferma.Dock = System.Windows.Forms.DockStyle.Left
        Me.Azienda_PasswordConferma.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Azienda_PasswordConferma.ExecuteCommand = ""
        Me.Azienda_PasswordConferma.ExecuteDescription = ""
        Me.Azienda_PasswordConferma.fieldDecimal = CType(0, Byte)
        Me.Azienda_PasswordConferma.FieldFormat = ""
        Me.Azienda_PasswordConferma.FieldRemoveBlank = False
        Me.Azienda_PasswordConferma.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Azienda_PasswordConferma.FormattedText = ""
        Me.Azienda_PasswordConferma.FreeText01 = Nothing
        Me.Azienda_PasswordConferma.FreeText02 = Nothing
        Me.Azienda_PasswordConferma.FreeText03 = Nothing
        Me.Azienda_PasswordConferma.FreeText04 = Nothing
        Me.Azienda_PasswordConferma.FreeText05 = Nothing
        Me.Azienda_PasswordConferma.FunctionKey03_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey04_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey05_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey06_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey07_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey08_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey09_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey10_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey11_Description = Nothing
        Me.Azienda_PasswordConferma.FunctionKey12_Description = Nothing
        Me.Azienda_PasswordConferma.HasChanged = False
        Me.Azienda_PasswordConferma.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Azienda_PasswordConferma.HideButton = False
        Me.Azienda_PasswordConferma.Label_FormattazioneAutomatica = True
        Me.Azienda_PasswordConferma.Label_Oggetto = Nothing
        Me.Azienda_PasswordConferma.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Azienda_PasswordConferma.Label_Text = ""
        Me.Azienda_PasswordConferma.Location = New System.Drawing.Point(542, 0)
        Me.Azienda_PasswordConferma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Azienda_PasswordConferma.MaxLength = 16
        Me.Azienda_PasswordConferma.MaxValue = ""
        Me.Azienda_PasswordConferma.MinValue = ""
        Me.Azienda_PasswordConferma.MultiLine = False
        Me.Azienda_PasswordConferma.Name = "Azienda_PasswordConferma"
        Me.Azienda_PasswordConferma.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Azienda_PasswordConferma.PasswordChar = "*"
        Me.Azienda_PasswordConferma.ReadOnlyMode = False
        Me.Azienda_PasswordConferma.RequiredField = True
        Me.Azienda_PasswordConferma.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Azienda_PasswordConferma.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Azienda_PasswordConferma.ResultFont = Nothing
        Me.Azienda_PasswordConferma.SaveContent = False
        Me.Azienda_PasswordConferma.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Azienda_PasswordConferma.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Azienda_PasswordConferma.Selection_ForeColor = System.Drawing.Color.Black
        Me.Azienda_PasswordConferma.ShowButton = False
        Me.Azienda_PasswordConferma.ShowCalendarButton = False
        Me.Azienda_PasswordConferma.ShowSpinButton = False
        Me.Azienda_PasswordConferma.Size = New System.Drawing.Size(214, 21)
        Me.Azienda_PasswordConferma.SQLFilter = False
        Me.Azienda_PasswordConferma.TabIndex = 8
        Me.Azienda_PasswordConferma.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda_PasswordConferma.Time_Hours = 0
        Me.Azienda_PasswordConferma.Time_Minute = 0
        Me.Azienda_PasswordConferma.Time_Seconds = 0
        Me.Azienda_PasswordConferma.Tooltip = Nothing
        Me.Azienda_PasswordConferma.Value = ""
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(407, 0)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label15.Size = New System.Drawing.Size(135, 21)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Conferma"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Azienda_Password
        '
        Me.Azienda_Password.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda_Password.AutoSelection = True
        Me.Azienda_Password.BackColor = System.Drawing.Color.White
        Me.Azienda_Password.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Azienda_Password.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Azienda_Password.BorderColor_Error = System.Drawing.Color.Red
        Me.Azienda_Password.ButtonCaption = ""
        Me.Azienda_Password.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Azienda_Password.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Azienda_Password.ButtonPicture = Nothing
        Me.Azienda_Password.Check_Value = False
        Me.Azienda_Password.CheckBox = False
        Me.Azienda_Password.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Azienda_Password.ClasseDati = Nothing
        Me.Azienda_Password.ClasseDati_Automatismi = False
        Me.Azienda_Password.ClasseDati_ErroreCampo = False
        Me.Azienda_Password.classeDati_RisultatoCampo = "Codice"
        Me.Azienda_Password.classeDati_RisultatoLabel = "Descrizione"
        Me.Azienda_Password.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Azienda_Password.Date_Day = 0
        Me.Azienda_Password.Date_Month = "0"
        Me.Azienda_Password.Date_Year = "0"
        Me.Azienda_Password.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Azienda_Password.Dock = System.Windows.Forms.DockStyle.Left
        Me.Azienda_Password.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Azienda_Password.ExecuteCommand = ""
        Me.Azienda_Password.ExecuteDescription = ""
        Me.Azienda_Password.fieldDecimal = CType(0, Byte)
        Me.Azienda_Password.FieldFormat = ""
        Me.Azienda_Password.FieldRemoveBlank = False
        Me.Azienda_Password.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Azienda_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Azienda_Password.FormattedText = ""
        Me.Azienda_Password.FreeText01 = Nothing
        Me.Azienda_Password.FreeText02 = Nothing
        Me.Azienda_Password.FreeText03 = Nothing
        Me.Azienda_Password.FreeText04 = Nothing
        Me.Azienda_Password.FreeText05 = Nothing
        Me.Azienda_Password.FunctionKey03_Description = Nothing
        Me.Azienda_Password.FunctionKey04_Description = Nothing
        Me.Azienda_Password.FunctionKey05_Description = Nothing
        Me.Azienda_Password.FunctionKey06_Description = Nothing
        Me.Azienda_Password.FunctionKey07_Description = Nothing
        Me.Azienda_Password.FunctionKey08_Description = Nothing
        Me.Azienda_Password.FunctionKey09_Description = Nothing
        Me.Azienda_Password.FunctionKey10_Description = Nothing
        Me.Azienda_Password.FunctionKey11_Description = Nothing
        Me.Azienda_Password.FunctionKey12_Description = Nothing
        Me.Azienda_Password.HasChanged = False
        Me.Azienda_Password.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Azienda_Password.HideButton = False
        Me.Azienda_Password.Label_FormattazioneAutomatica = True
        Me.Azienda_Password.Label_Oggetto = Nothing
        Me.Azienda_Password.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Azienda_Password.Label_Text = ""
        Me.Azienda_Password.Location = New System.Drawing.Point(198, 0)
        Me.Azienda_Password.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Azienda_Password.MaxLength = 16
        Me.Azienda_Password.MaxValue = ""
        Me.Azienda_Password.MinValue = ""
        Me.Azienda_Password.MultiLine = False
        Me.Azienda_Password.Name = "Azienda_Password"
        Me.Azienda_Password.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Azienda_Password.PasswordChar = "*"
        Me.Azienda_Password.ReadOnlyMode = False
        Me.Azienda_Password.RequiredField = True
        Me.Azienda_Password.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Azienda_Password.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Azienda_Password.ResultFont = Nothing
        Me.Azienda_Password.SaveContent = False
        Me.Azienda_Password.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Azienda_Password.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Azienda_Password.Selection_ForeColor = System.Drawing.Color.Black
        Me.Azienda_Password.ShowButton = False
        Me.Azienda_Password.ShowCalendarButton = False
        Me.Azienda_Password.ShowSpinButton = False
        Me.Azienda_Password.Size = New System.Drawing.Size(209, 21)
        Me.Azienda_Password.SQLFilter = False
        Me.Azienda_Password.TabIndex = 7
        Me.Azienda_Password.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Azienda_Password.Time_Hours = 0
        Me.Azienda_Password.Time_Minute = 0
        Me.Azienda_Password.Time_Seconds = 0
        Me.Azienda_Password.Tooltip = Nothing
        Me.Azienda_Password.Value = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(198, 21)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Password"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(5, 161)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label17.Size = New System.Drawing.Size(757, 42)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "Se si dispone già di un account spostarsi sul tab [Accedi] per effettuare l'acces" &
    "so" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "L'account deve essere stato creato con la versione 03.50 o successiva"
        '
        'PanelEmail
        '
        Me.PanelEmail.Controls.Add(Me.Azienda_Email)
        Me.PanelEmail.Controls.Add(Me.chkCreaAccount)
        Me.PanelEmail.Controls.Add(Me.Label12)
        Me.PanelEmail.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEmail.Location = New System.Drawing.Point(5, 68)
        Me.PanelEmail.Name = "PanelEmail"
        Me.PanelEmail.Size = New System.Drawing.Size(757, 21)
        Me.PanelEmail.TabIndex = 4
        '
        'chkCreaAccount
        '
        Me.chkCreaAccount.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkCreaAccount.EditValue = True
        Me.chkCreaAccount.Location = New System.Drawing.Point(565, 0)
        Me.chkCreaAccount.Name = "chkCreaAccount"
        Me.chkCreaAccount.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCreaAccount.Properties.Appearance.Options.UseFont = True
        Me.chkCreaAccount.Properties.Caption = "Registra account"
        Me.chkCreaAccount.Size = New System.Drawing.Size(192, 21)
        Me.chkCreaAccount.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(198, 21)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Email"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelCA
        '
        Me.PanelCA.Controls.Add(Me.Utente_Cognome)
        Me.PanelCA.Controls.Add(Me.Label16)
        Me.PanelCA.Controls.Add(Me.Utente_Nome)
        Me.PanelCA.Controls.Add(Me.Label11)
        Me.PanelCA.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCA.Location = New System.Drawing.Point(5, 47)
        Me.PanelCA.Name = "PanelCA"
        Me.PanelCA.Size = New System.Drawing.Size(757, 21)
        Me.PanelCA.TabIndex = 3
        '
        'Utente_Cognome
        '
        Me.Utente_Cognome.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Utente_Cognome.AutoSelection = True
        Me.Utente_Cognome.BackColor = System.Drawing.Color.White
        Me.Utente_Cognome.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Utente_Cognome.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Utente_Cognome.BorderColor_Error = System.Drawing.Color.Red
        Me.Utente_Cognome.ButtonCaption = ""
        Me.Utente_Cognome.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Utente_Cognome.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Utente_Cognome.ButtonPicture = Nothing
        Me.Utente_Cognome.Check_Value = False
        Me.Utente_Cognome.CheckBox = False
        Me.Utente_Cognome.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Utente_Cognome.ClasseDati = Nothing
        Me.Utente_Cognome.ClasseDati_Automatismi = False
        Me.Utente_Cognome.ClasseDati_ErroreCampo = False
        Me.Utente_Cognome.classeDati_RisultatoCampo = "Codice"
        Me.Utente_Cognome.classeDati_RisultatoLabel = "Descrizione"
        Me.Utente_Cognome.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Utente_Cognome.Date_Day = 0
        Me.Utente_Cognome.Date_Month = "0"
        Me.Utente_Cognome.Date_Year = "0"
        Me.Utente_Cognome.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Utente_Cognome.Dock = System.Windows.Forms.DockStyle.Left
        Me.Utente_Cognome.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Utente_Cognome.ExecuteCommand = ""
        Me.Utente_Cognome.ExecuteDescription = ""
        Me.Utente_Cognome.fieldDecimal = CType(0, Byte)
        Me.Utente_Cognome.FieldFormat = ""
        Me.Utente_Cognome.FieldRemoveBlank = False
        Me.Utente_Cognome.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Utente_Cognome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Utente_Cognome.FormattedText = ""
        Me.Utente_Cognome.FreeText01 = Nothing
        Me.Utente_Cognome.FreeText02 = Nothing
        Me.Utente_Cognome.FreeText03 = Nothing
        Me.Utente_Cognome.FreeText04 = Nothing
        Me.Utente_Cognome.FreeText05 = Nothing
        Me.Utente_Cognome.FunctionKey03_Description = Nothing
        Me.Utente_Cognome.FunctionKey04_Description = Nothing
        Me.Utente_Cognome.FunctionKey05_Description = Nothing
        Me.Utente_Cognome.FunctionKey06_Description = Nothing
        Me.Utente_Cognome.FunctionKey07_Description = Nothing
        Me.Utente_Cognome.FunctionKey08_Description = Nothing
        Me.Utente_Cognome.FunctionKey09_Description = Nothing
        Me.Utente_Cognome.FunctionKey10_Description = Nothing
        Me.Utente_Cognome.FunctionKey11_Description = Nothing
        Me.Utente_Cognome.FunctionKey12_Description = Nothing
        Me.Utente_Cognome.HasChanged = False
        Me.Utente_Cognome.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Utente_Cognome.HideButton = False
        Me.Utente_Cognome.Label_FormattazioneAutomatica = True
        Me.Utente_Cognome.Label_Oggetto = Nothing
        Me.Utente_Cognome.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Utente_Cognome.Label_Text = ""
        Me.Utente_Cognome.Location = New System.Drawing.Point(542, 0)
        Me.Utente_Cognome.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Utente_Cognome.MaxLength = 16
        Me.Utente_Cognome.MaxValue = ""
        Me.Utente_Cognome.MinValue = ""
        Me.Utente_Cognome.MultiLine = False
        Me.Utente_Cognome.Name = "Utente_Cognome"
        Me.Utente_Cognome.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Utente_Cognome.PasswordChar = ""
        Me.Utente_Cognome.ReadOnlyMode = False
        Me.Utente_Cognome.RequiredField = True
        Me.Utente_Cognome.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Utente_Cognome.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Utente_Cognome.ResultFont = Nothing
        Me.Utente_Cognome.SaveContent = False
        Me.Utente_Cognome.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Utente_Cognome.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Utente_Cognome.Selection_ForeColor = System.Drawing.Color.Black
        Me.Utente_Cognome.ShowButton = False
        Me.Utente_Cognome.ShowCalendarButton = False
        Me.Utente_Cognome.ShowSpinButton = False
        Me.Utente_Cognome.Size = New System.Drawing.Size(214, 21)
        Me.Utente_Cognome.SQLFilter = False
        Me.Utente_Cognome.TabIndex = 4
        Me.Utente_Cognome.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Utente_Cognome.Time_Hours = 0
        Me.Utente_Cognome.Time_Minute = 0
        Me.Utente_Cognome.Time_Seconds = 0
        Me.Utente_Cognome.Tooltip = Nothing
        Me.Utente_Cognome.Value = ""
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label16.Location = New System.Drawing.Point(407, 0)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(135, 21)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Cognome"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(198, 21)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Nome"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelPIVA
        '
        Me.PanelPIVA.Controls.Add(Me.Label10)
        Me.PanelPIVA.Controls.Add(Me.Azienda_PIVA)
        Me.PanelPIVA.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPIVA.Location = New System.Drawing.Point(5, 26)
        Me.PanelPIVA.Name = "PanelPIVA"
        Me.PanelPIVA.Size = New System.Drawing.Size(757, 21)
        Me.PanelPIVA.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(198, 21)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Partita IVA/Codice Fiscale"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelRagSoc
        '
        Me.PanelRagSoc.Controls.Add(Me.Azienda)
        Me.PanelRagSoc.Controls.Add(Me.lblVersione)
        Me.PanelRagSoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRagSoc.Location = New System.Drawing.Point(5, 5)
        Me.PanelRagSoc.Name = "PanelRagSoc"
        Me.PanelRagSoc.Size = New System.Drawing.Size(757, 21)
        Me.PanelRagSoc.TabIndex = 1
        '
        'TabSignIn
        '
        Me.TabSignIn.Controls.Add(Me.Label18)
        Me.TabSignIn.Controls.Add(Me.Panel2)
        Me.TabSignIn.Controls.Add(Me.Panel15)
        Me.TabSignIn.Controls.Add(Me.checkAddDevice)
        Me.TabSignIn.Controls.Add(Me.Panel13)
        Me.TabSignIn.Controls.Add(Me.Panel12)
        Me.TabSignIn.Name = "TabSignIn"
        Me.TabSignIn.Padding = New System.Windows.Forms.Padding(5)
        Me.TabSignIn.Size = New System.Drawing.Size(767, 206)
        Me.TabSignIn.Text = "Accedi"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(5, 71)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label18.Size = New System.Drawing.Size(757, 38)
        Me.Label18.TabIndex = 54
        Me.Label18.Text = "Se non si dispone di un account è possibile crearne uno nuovo nel tab [Nuova regi" &
    "strazione]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "L'account deve essere stato creato con la versione 03.50 o successiva"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblCambioPwd)
        Me.Panel2.Controls.Add(Me.btnPasswordReset)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(5, 47)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(757, 21)
        Me.Panel2.TabIndex = 56
        '
        'lblCambioPwd
        '
        Me.lblCambioPwd.BackColor = System.Drawing.Color.Transparent
        Me.lblCambioPwd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCambioPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCambioPwd.ForeColor = System.Drawing.Color.Black
        Me.lblCambioPwd.Location = New System.Drawing.Point(0, 0)
        Me.lblCambioPwd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCambioPwd.Name = "lblCambioPwd"
        Me.lblCambioPwd.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.lblCambioPwd.Size = New System.Drawing.Size(565, 21)
        Me.lblCambioPwd.TabIndex = 53
        Me.lblCambioPwd.Text = "È stata inviata una mail all'indirizzo specificato con la procedura di cambio pass" &
    "word"
        Me.lblCambioPwd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCambioPwd.Visible = False
        '
        'btnPasswordReset
        '
        Me.btnPasswordReset.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPasswordReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPasswordReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnPasswordReset.Location = New System.Drawing.Point(565, 0)
        Me.btnPasswordReset.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPasswordReset.Name = "btnPasswordReset"
        Me.btnPasswordReset.Size = New System.Drawing.Size(192, 21)
        Me.btnPasswordReset.TabIndex = 15
        Me.btnPasswordReset.Text = "Password dimenticata?"
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.Label14)
        Me.Panel15.Controls.Add(Me.btnEsci)
        Me.Panel15.Controls.Add(Me.btnAccedi)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel15.Location = New System.Drawing.Point(5, 160)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(757, 41)
        Me.Panel15.TabIndex = 55
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label14.Size = New System.Drawing.Size(373, 41)
        Me.Label14.TabIndex = 52
        Me.Label14.Text = "Compilare i dati richiesti e premere il pulsante [Accedi] prima di continuare"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEsci
        '
        Me.btnEsci.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEsci.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEsci.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnEsci.Location = New System.Drawing.Point(373, 0)
        Me.btnEsci.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(192, 41)
        Me.btnEsci.TabIndex = 53
        Me.btnEsci.Text = "Esci"
        '
        'btnAccedi
        '
        Me.btnAccedi.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAccedi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccedi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnAccedi.Location = New System.Drawing.Point(565, 0)
        Me.btnAccedi.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAccedi.Name = "btnAccedi"
        Me.btnAccedi.Size = New System.Drawing.Size(192, 41)
        Me.btnAccedi.TabIndex = 14
        Me.btnAccedi.Text = "Accedi"
        '
        'checkAddDevice
        '
        Me.checkAddDevice.Location = New System.Drawing.Point(8, 137)
        Me.checkAddDevice.Name = "checkAddDevice"
        Me.checkAddDevice.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.checkAddDevice.Properties.Appearance.Options.UseFont = True
        Me.checkAddDevice.Properties.Caption = "Aggiungi dispositivi"
        Me.checkAddDevice.Size = New System.Drawing.Size(351, 18)
        Me.checkAddDevice.TabIndex = 13
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.chkLIN_MostraPwd)
        Me.Panel13.Controls.Add(Me.chkLIN_SalvaPwd)
        Me.Panel13.Controls.Add(Me.Label6)
        Me.Panel13.Controls.Add(Me.textPassword)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(5, 26)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(757, 21)
        Me.Panel13.TabIndex = 2
        '
        'chkLIN_MostraPwd
        '
        Me.chkLIN_MostraPwd.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkLIN_MostraPwd.Location = New System.Drawing.Point(410, 0)
        Me.chkLIN_MostraPwd.Name = "chkLIN_MostraPwd"
        Me.chkLIN_MostraPwd.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLIN_MostraPwd.Properties.Appearance.Options.UseFont = True
        Me.chkLIN_MostraPwd.Properties.Caption = "Mostra password"
        Me.chkLIN_MostraPwd.Size = New System.Drawing.Size(155, 21)
        Me.chkLIN_MostraPwd.TabIndex = 24
        '
        'chkLIN_SalvaPwd
        '
        Me.chkLIN_SalvaPwd.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkLIN_SalvaPwd.EditValue = True
        Me.chkLIN_SalvaPwd.Location = New System.Drawing.Point(565, 0)
        Me.chkLIN_SalvaPwd.Name = "chkLIN_SalvaPwd"
        Me.chkLIN_SalvaPwd.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLIN_SalvaPwd.Properties.Appearance.Options.UseFont = True
        Me.chkLIN_SalvaPwd.Properties.Caption = "Memorizza password*"
        Me.chkLIN_SalvaPwd.Size = New System.Drawing.Size(192, 21)
        Me.chkLIN_SalvaPwd.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 21)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Password"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'textPassword
        '
        Me.textPassword.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.textPassword.AutoSelection = True
        Me.textPassword.BackColor = System.Drawing.Color.White
        Me.textPassword.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.textPassword.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.textPassword.BorderColor_Error = System.Drawing.Color.Red
        Me.textPassword.ButtonCaption = ""
        Me.textPassword.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.textPassword.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.textPassword.ButtonPicture = Nothing
        Me.textPassword.Check_Value = False
        Me.textPassword.CheckBox = False
        Me.textPassword.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.textPassword.ClasseDati = Nothing
        Me.textPassword.ClasseDati_Automatismi = False
        Me.textPassword.ClasseDati_ErroreCampo = False
        Me.textPassword.classeDati_RisultatoCampo = "Codice"
        Me.textPassword.classeDati_RisultatoLabel = "Descrizione"
        Me.textPassword.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.textPassword.Date_Day = 0
        Me.textPassword.Date_Month = "0"
        Me.textPassword.Date_Year = "0"
        Me.textPassword.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.textPassword.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.textPassword.ExecuteCommand = ""
        Me.textPassword.ExecuteDescription = ""
        Me.textPassword.fieldDecimal = CType(0, Byte)
        Me.textPassword.FieldFormat = ""
        Me.textPassword.FieldRemoveBlank = False
        Me.textPassword.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.textPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.textPassword.FormattedText = ""
        Me.textPassword.FreeText01 = Nothing
        Me.textPassword.FreeText02 = Nothing
        Me.textPassword.FreeText03 = Nothing
        Me.textPassword.FreeText04 = Nothing
        Me.textPassword.FreeText05 = Nothing
        Me.textPassword.FunctionKey03_Description = Nothing
        Me.textPassword.FunctionKey04_Description = Nothing
        Me.textPassword.FunctionKey05_Description = Nothing
        Me.textPassword.FunctionKey06_Description = Nothing
        Me.textPassword.FunctionKey07_Description = Nothing
        Me.textPassword.FunctionKey08_Description = Nothing
        Me.textPassword.FunctionKey09_Description = Nothing
        Me.textPassword.FunctionKey10_Description = Nothing
        Me.textPassword.FunctionKey11_Description = Nothing
        Me.textPassword.FunctionKey12_Description = Nothing
        Me.textPassword.HasChanged = False
        Me.textPassword.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.textPassword.HideButton = False
        Me.textPassword.Label_FormattazioneAutomatica = True
        Me.textPassword.Label_Oggetto = Nothing
        Me.textPassword.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.textPassword.Label_Text = ""
        Me.textPassword.Location = New System.Drawing.Point(198, 0)
        Me.textPassword.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.textPassword.MaxLength = 16
        Me.textPassword.MaxValue = ""
        Me.textPassword.MinValue = ""
        Me.textPassword.MultiLine = False
        Me.textPassword.Name = "textPassword"
        Me.textPassword.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.textPassword.PasswordChar = "*"
        Me.textPassword.ReadOnlyMode = False
        Me.textPassword.RequiredField = True
        Me.textPassword.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.textPassword.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.textPassword.ResultFont = Nothing
        Me.textPassword.SaveContent = False
        Me.textPassword.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.textPassword.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.textPassword.Selection_ForeColor = System.Drawing.Color.Black
        Me.textPassword.ShowButton = False
        Me.textPassword.ShowCalendarButton = False
        Me.textPassword.ShowSpinButton = False
        Me.textPassword.Size = New System.Drawing.Size(209, 22)
        Me.textPassword.SQLFilter = False
        Me.textPassword.TabIndex = 12
        Me.textPassword.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.textPassword.Time_Hours = 0
        Me.textPassword.Time_Minute = 0
        Me.textPassword.Time_Seconds = 0
        Me.textPassword.Tooltip = Nothing
        Me.textPassword.Value = ""
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.textNomeUtente)
        Me.Panel12.Controls.Add(Me.textUsername)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(5, 5)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(757, 21)
        Me.Panel12.TabIndex = 1
        '
        'textNomeUtente
        '
        Me.textNomeUtente.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.textNomeUtente.AutoSelection = True
        Me.textNomeUtente.BackColor = System.Drawing.Color.White
        Me.textNomeUtente.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.textNomeUtente.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.textNomeUtente.BorderColor_Error = System.Drawing.Color.Red
        Me.textNomeUtente.ButtonCaption = ""
        Me.textNomeUtente.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.textNomeUtente.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.textNomeUtente.ButtonPicture = Nothing
        Me.textNomeUtente.Check_Value = False
        Me.textNomeUtente.CheckBox = False
        Me.textNomeUtente.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.textNomeUtente.ClasseDati = Nothing
        Me.textNomeUtente.ClasseDati_Automatismi = False
        Me.textNomeUtente.ClasseDati_ErroreCampo = False
        Me.textNomeUtente.classeDati_RisultatoCampo = "Codice"
        Me.textNomeUtente.classeDati_RisultatoLabel = "Descrizione"
        Me.textNomeUtente.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.textNomeUtente.Date_Day = 0
        Me.textNomeUtente.Date_Month = "0"
        Me.textNomeUtente.Date_Year = "0"
        Me.textNomeUtente.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.textNomeUtente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.textNomeUtente.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.textNomeUtente.ExecuteCommand = ""
        Me.textNomeUtente.ExecuteDescription = ""
        Me.textNomeUtente.fieldDecimal = CType(0, Byte)
        Me.textNomeUtente.FieldFormat = ""
        Me.textNomeUtente.FieldRemoveBlank = False
        Me.textNomeUtente.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.textNomeUtente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.textNomeUtente.FormattedText = ""
        Me.textNomeUtente.FreeText01 = Nothing
        Me.textNomeUtente.FreeText02 = Nothing
        Me.textNomeUtente.FreeText03 = Nothing
        Me.textNomeUtente.FreeText04 = Nothing
        Me.textNomeUtente.FreeText05 = Nothing
        Me.textNomeUtente.FunctionKey03_Description = Nothing
        Me.textNomeUtente.FunctionKey04_Description = Nothing
        Me.textNomeUtente.FunctionKey05_Description = Nothing
        Me.textNomeUtente.FunctionKey06_Description = Nothing
        Me.textNomeUtente.FunctionKey07_Description = Nothing
        Me.textNomeUtente.FunctionKey08_Description = Nothing
        Me.textNomeUtente.FunctionKey09_Description = Nothing
        Me.textNomeUtente.FunctionKey10_Description = Nothing
        Me.textNomeUtente.FunctionKey11_Description = Nothing
        Me.textNomeUtente.FunctionKey12_Description = Nothing
        Me.textNomeUtente.HasChanged = False
        Me.textNomeUtente.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.textNomeUtente.HideButton = False
        Me.textNomeUtente.Label_FormattazioneAutomatica = True
        Me.textNomeUtente.Label_Oggetto = Nothing
        Me.textNomeUtente.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.textNomeUtente.Label_Text = ""
        Me.textNomeUtente.Location = New System.Drawing.Point(198, 0)
        Me.textNomeUtente.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.textNomeUtente.MaxLength = 100
        Me.textNomeUtente.MaxValue = ""
        Me.textNomeUtente.MinValue = ""
        Me.textNomeUtente.MultiLine = False
        Me.textNomeUtente.Name = "textNomeUtente"
        Me.textNomeUtente.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.textNomeUtente.PasswordChar = ""
        Me.textNomeUtente.ReadOnlyMode = False
        Me.textNomeUtente.RequiredField = True
        Me.textNomeUtente.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.textNomeUtente.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.textNomeUtente.ResultFont = Nothing
        Me.textNomeUtente.SaveContent = False
        Me.textNomeUtente.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.textNomeUtente.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.textNomeUtente.Selection_ForeColor = System.Drawing.Color.Black
        Me.textNomeUtente.ShowButton = False
        Me.textNomeUtente.ShowCalendarButton = False
        Me.textNomeUtente.ShowSpinButton = False
        Me.textNomeUtente.Size = New System.Drawing.Size(559, 22)
        Me.textNomeUtente.SQLFilter = False
        Me.textNomeUtente.TabIndex = 11
        Me.textNomeUtente.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.textNomeUtente.Time_Hours = 0
        Me.textNomeUtente.Time_Minute = 0
        Me.textNomeUtente.Time_Seconds = 0
        Me.textNomeUtente.Tooltip = Nothing
        Me.textNomeUtente.Value = ""
        '
        'textUsername
        '
        Me.textUsername.BackColor = System.Drawing.Color.Transparent
        Me.textUsername.Dock = System.Windows.Forms.DockStyle.Left
        Me.textUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.textUsername.Location = New System.Drawing.Point(0, 0)
        Me.textUsername.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.textUsername.Name = "textUsername"
        Me.textUsername.Size = New System.Drawing.Size(198, 21)
        Me.textUsername.TabIndex = 23
        Me.textUsername.Text = "Nome utente"
        Me.textUsername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelNumSeriali
        '
        Me.panelNumSeriali.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelNumSeriali.Controls.Add(Me.Griglia)
        Me.panelNumSeriali.Controls.Add(Me.Panel16)
        Me.panelNumSeriali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelNumSeriali.Location = New System.Drawing.Point(0, 444)
        Me.panelNumSeriali.Name = "panelNumSeriali"
        Me.panelNumSeriali.Padding = New System.Windows.Forms.Padding(5)
        Me.panelNumSeriali.Size = New System.Drawing.Size(769, 198)
        Me.panelNumSeriali.TabIndex = 50
        '
        'Griglia
        '
        Me.Griglia.AccessibleDescription = "Griglia, Sheet1, Row 0, Column 0, "
        Me.Griglia.ActiveCol = 1
        Me.Griglia.ActiveRow = 1
        Me.Griglia.AllowEditOverflow = True
        Me.Griglia.BlockMode = False
        Me.Griglia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Griglia.Cell_BackColor = System.Drawing.Color.Empty
        Me.Griglia.Cell_ForeColor = System.Drawing.Color.Empty
        Me.Griglia.Cell_Highlight = True
        Me.Griglia.Cell_HighlightDisableOnLostfocus = False
        Me.Griglia.Cell_Type = CType(13, GARVAREN.milaBex.CellTypeConstants)
        Me.Griglia.Col = 1
        Me.Griglia.Col2 = 1
        Me.Griglia.Column_AutoSaveWidth = True
        Me.Griglia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Griglia.EditModeReplace = True
        Me.Griglia.Enabled = False
        Me.Griglia.FontName = "Microsoft Sans Serif"
        Me.Griglia.Formula = ""
        Me.Griglia.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.Griglia.HorizontalScrollBar.Name = ""
        Me.Griglia.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.Griglia.HorizontalScrollBar.TabIndex = 28
        Me.Griglia.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.Griglia.Location = New System.Drawing.Point(5, 30)
        Me.Griglia.Margin = New System.Windows.Forms.Padding(4)
        Me.Griglia.MaxCols = 4
        Me.Griglia.MaxRows = 10
        Me.Griglia.Name = "Griglia"
        NamedStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.Locked = False
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = EnhancedRowHeaderRenderer13
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.Locked = False
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = EnhancedColumnHeaderRenderer7
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.Locked = False
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = EnhancedRowHeaderRenderer14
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
        Me.Griglia.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5})
        Me.Griglia.Redraw = True
        Me.Griglia.Row = 1
        Me.Griglia.Row_AutoSaveHeight = False
        Me.Griglia.Row2 = 1
        Me.Griglia.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.Griglia_Sheet1})
        Me.Griglia.Size = New System.Drawing.Size(757, 161)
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
        EnhancedInterfaceRenderer1.TabShape = FarPoint.Win.Spread.EnhancedInterfaceRenderer.SheetTabShape.Rounded
        EnhancedInterfaceRenderer1.TabStripBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(221, Byte), Integer))
        EnhancedInterfaceRenderer1.TabStripButtonFlatStyle = System.Windows.Forms.FlatStyle.Flat
        EnhancedInterfaceRenderer1.TabStripButtonStyle = FarPoint.Win.Spread.EnhancedInterfaceRenderer.ButtonStyles.Flat
        SpreadSkin1.InterfaceRenderer = EnhancedInterfaceRenderer1
        SpreadSkin1.Name = "IdeaAzienda2015"
        SpreadSkin1.RowHeaderDefaultStyle = NamedStyle3
        SpreadSkin1.ScrollBarRenderer = DefaultScrollBarRenderer2
        SpreadSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer()
        Me.Griglia.Skin = SpreadSkin1
        Me.Griglia.TabIndex = 27
        Me.Griglia.TextTip = Nothing
        Me.Griglia.TextTipDelay = 1000
        Me.Griglia.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Floating
        Me.Griglia.TypeCheckText = ""
        Me.Griglia.TypeComboBoxCurSel = -1
        Me.Griglia.TypeComboBoxList = "0"
        Me.Griglia.TypeCurrencyDecPlaces = 0
        Me.Griglia.TypeFloatDecimalPlaces = 0
        Me.Griglia.TypeHAlign = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.Griglia.TypeMaxEditLen = 0
        Me.Griglia.TypeNumberDecimal = 0
        Me.Griglia.TypeNumberDecPlaces = 0
        Me.Griglia.TypeNumberSeparator = "0"
        Me.Griglia.TypeNumberSeparatorShow = False
        Me.Griglia.TypeVAlign = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.Griglia.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.Griglia.VerticalScrollBar.Name = ""
        Me.Griglia.VerticalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.Griglia.VerticalScrollBar.TabIndex = 29
        Me.Griglia.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.Griglia.Zoom = 100
        '
        'Griglia_Sheet1
        '
        Me.Griglia_Sheet1.Reset()
        Me.Griglia_Sheet1.SheetName = "Sheet1"
        Me.Griglia_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.Griglia_Sheet1.ColumnCount = 4
        Me.Griglia_Sheet1.RowCount = 10
        Me.Griglia_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.Griglia_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.Griglia_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.Griglia_Sheet1.ColumnFooter.DefaultStyle.Parent = "Style1"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Numero di Serie"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Versione HW"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Data Acquisto"
        Me.Griglia_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Scadenza Garanzia"
        Me.Griglia_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.Griglia_Sheet1.ColumnHeader.DefaultStyle.Parent = "Style8"
        Me.Griglia_Sheet1.ColumnHeader.Rows.Get(0).Height = 26.0!
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 9999999999.0R
        NumberCellType1.MinimumValue = 0R
        Me.Griglia_Sheet1.Columns.Get(0).CellType = NumberCellType1
        Me.Griglia_Sheet1.Columns.Get(0).Label = "Numero di Serie"
        Me.Griglia_Sheet1.Columns.Get(0).Width = 151.0!
        Me.Griglia_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Griglia_Sheet1.Columns.Get(1).CellType = TextCellType1
        Me.Griglia_Sheet1.Columns.Get(1).Label = "Versione HW"
        Me.Griglia_Sheet1.Columns.Get(1).Locked = True
        Me.Griglia_Sheet1.Columns.Get(1).Width = 125.0!
        DateTimeCellType1.Calendar = CType(resources.GetObject("DateTimeCellType1.Calendar"), System.Globalization.Calendar)
        DateTimeCellType1.CalendarSurroundingDaysColor = System.Drawing.SystemColors.GrayText
        DateTimeCellType1.DateDefault = New Date(2018, 11, 26, 12, 50, 54, 0)
        DateTimeCellType1.MaximumTime = System.TimeSpan.Parse("23:59:59.9999999")
        DateTimeCellType1.TimeDefault = New Date(2018, 11, 26, 12, 50, 54, 0)
        Me.Griglia_Sheet1.Columns.Get(2).CellType = DateTimeCellType1
        Me.Griglia_Sheet1.Columns.Get(2).Label = "Data Acquisto"
        Me.Griglia_Sheet1.Columns.Get(2).Width = 112.0!
        Me.Griglia_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Griglia_Sheet1.Columns.Get(3).CellType = TextCellType2
        Me.Griglia_Sheet1.Columns.Get(3).Label = "Scadenza Garanzia"
        Me.Griglia_Sheet1.Columns.Get(3).Locked = True
        Me.Griglia_Sheet1.Columns.Get(3).Width = 112.0!
        Me.Griglia_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.Griglia_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.Griglia_Sheet1.RowHeader.DefaultStyle.Parent = "Style4"
        Me.Griglia_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Panel16.Controls.Add(Me.btnRefreshDispositivi)
        Me.Panel16.Controls.Add(Me.LabelNumSeriali)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel16.Location = New System.Drawing.Point(5, 5)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(757, 25)
        Me.Panel16.TabIndex = 29
        '
        'btnRefreshDispositivi
        '
        Me.btnRefreshDispositivi.BackColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.btnRefreshDispositivi.BackgroundImage = My.Resources.Resources.Sync_Center
        Me.btnRefreshDispositivi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRefreshDispositivi.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefreshDispositivi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefreshDispositivi.Location = New System.Drawing.Point(731, 0)
        Me.btnRefreshDispositivi.Name = "btnRefreshDispositivi"
        Me.btnRefreshDispositivi.Size = New System.Drawing.Size(26, 25)
        Me.btnRefreshDispositivi.TabIndex = 28
        Me.btnRefreshDispositivi.UseVisualStyleBackColor = False
        '
        'LabelNumSeriali
        '
        Me.LabelNumSeriali.BackColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.LabelNumSeriali.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelNumSeriali.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelNumSeriali.ForeColor = System.Drawing.Color.White
        Me.LabelNumSeriali.Location = New System.Drawing.Point(0, 0)
        Me.LabelNumSeriali.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelNumSeriali.Name = "LabelNumSeriali"
        Me.LabelNumSeriali.Size = New System.Drawing.Size(757, 25)
        Me.LabelNumSeriali.TabIndex = 27
        Me.LabelNumSeriali.Text = "Numeri di serie registrati"
        Me.LabelNumSeriali.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelNuovoDispositivo
        '
        Me.panelNuovoDispositivo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelNuovoDispositivo.Controls.Add(Me.PanelAttivaProdotto)
        Me.panelNuovoDispositivo.Controls.Add(Me.panelNomeRivenditore)
        Me.panelNuovoDispositivo.Controls.Add(Me.PanelAcquistoTipo)
        Me.panelNuovoDispositivo.Controls.Add(Me.PanelDocAcquisto)
        Me.panelNuovoDispositivo.Controls.Add(Me.Panel6)
        Me.panelNuovoDispositivo.Controls.Add(Me.PanelNumSerie)
        Me.panelNuovoDispositivo.Controls.Add(Me.Label8)
        Me.panelNuovoDispositivo.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelNuovoDispositivo.Location = New System.Drawing.Point(0, 231)
        Me.panelNuovoDispositivo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 8)
        Me.panelNuovoDispositivo.Name = "panelNuovoDispositivo"
        Me.panelNuovoDispositivo.Padding = New System.Windows.Forms.Padding(5)
        Me.panelNuovoDispositivo.Size = New System.Drawing.Size(769, 213)
        Me.panelNuovoDispositivo.TabIndex = 52
        '
        'PanelAttivaProdotto
        '
        Me.PanelAttivaProdotto.Controls.Add(Me.Label1)
        Me.PanelAttivaProdotto.Controls.Add(Me.btnAttiva)
        Me.PanelAttivaProdotto.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelAttivaProdotto.Location = New System.Drawing.Point(5, 165)
        Me.PanelAttivaProdotto.Name = "PanelAttivaProdotto"
        Me.PanelAttivaProdotto.Size = New System.Drawing.Size(757, 41)
        Me.PanelAttivaProdotto.TabIndex = 26
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label1.Size = New System.Drawing.Size(565, 41)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Compilare i dati richiesti e premere il pulsante [Attiva Prodotto]"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelNomeRivenditore
        '
        Me.panelNomeRivenditore.Controls.Add(Me.Acquisto_Rivenditore)
        Me.panelNomeRivenditore.Controls.Add(Me.Label9)
        Me.panelNomeRivenditore.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelNomeRivenditore.Location = New System.Drawing.Point(5, 114)
        Me.panelNomeRivenditore.Name = "panelNomeRivenditore"
        Me.panelNomeRivenditore.Size = New System.Drawing.Size(757, 21)
        Me.panelNomeRivenditore.TabIndex = 25
        Me.panelNomeRivenditore.Visible = False
        '
        'Acquisto_Rivenditore
        '
        Me.Acquisto_Rivenditore.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Acquisto_Rivenditore.AutoSelection = True
        Me.Acquisto_Rivenditore.BackColor = System.Drawing.Color.White
        Me.Acquisto_Rivenditore.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Acquisto_Rivenditore.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Acquisto_Rivenditore.BorderColor_Error = System.Drawing.Color.Red
        Me.Acquisto_Rivenditore.ButtonCaption = ""
        Me.Acquisto_Rivenditore.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Rivenditore.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Rivenditore.ButtonPicture = Nothing
        Me.Acquisto_Rivenditore.Check_Value = False
        Me.Acquisto_Rivenditore.CheckBox = False
        Me.Acquisto_Rivenditore.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Rivenditore.ClasseDati = Nothing
        Me.Acquisto_Rivenditore.ClasseDati_Automatismi = False
        Me.Acquisto_Rivenditore.ClasseDati_ErroreCampo = False
        Me.Acquisto_Rivenditore.classeDati_RisultatoCampo = "Codice"
        Me.Acquisto_Rivenditore.classeDati_RisultatoLabel = "Descrizione"
        Me.Acquisto_Rivenditore.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Acquisto_Rivenditore.Date_Day = 0
        Me.Acquisto_Rivenditore.Date_Month = "0"
        Me.Acquisto_Rivenditore.Date_Year = "0"
        Me.Acquisto_Rivenditore.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Acquisto_Rivenditore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Acquisto_Rivenditore.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Rivenditore.ExecuteCommand = ""
        Me.Acquisto_Rivenditore.ExecuteDescription = ""
        Me.Acquisto_Rivenditore.fieldDecimal = CType(0, Byte)
        Me.Acquisto_Rivenditore.FieldFormat = ""
        Me.Acquisto_Rivenditore.FieldRemoveBlank = False
        Me.Acquisto_Rivenditore.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Acquisto_Rivenditore.FormattedText = ""
        Me.Acquisto_Rivenditore.FreeText01 = Nothing
        Me.Acquisto_Rivenditore.FreeText02 = Nothing
        Me.Acquisto_Rivenditore.FreeText03 = Nothing
        Me.Acquisto_Rivenditore.FreeText04 = Nothing
        Me.Acquisto_Rivenditore.FreeText05 = Nothing
        Me.Acquisto_Rivenditore.FunctionKey03_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey04_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey05_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey06_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey07_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey08_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey09_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey10_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey11_Description = Nothing
        Me.Acquisto_Rivenditore.FunctionKey12_Description = Nothing
        Me.Acquisto_Rivenditore.HasChanged = False
        Me.Acquisto_Rivenditore.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Acquisto_Rivenditore.HideButton = False
        Me.Acquisto_Rivenditore.Label_FormattazioneAutomatica = True
        Me.Acquisto_Rivenditore.Label_Oggetto = Nothing
        Me.Acquisto_Rivenditore.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Acquisto_Rivenditore.Label_Text = ""
        Me.Acquisto_Rivenditore.Location = New System.Drawing.Point(198, 0)
        Me.Acquisto_Rivenditore.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Acquisto_Rivenditore.MaxLength = 100
        Me.Acquisto_Rivenditore.MaxValue = ""
        Me.Acquisto_Rivenditore.MinValue = ""
        Me.Acquisto_Rivenditore.MultiLine = False
        Me.Acquisto_Rivenditore.Name = "Acquisto_Rivenditore"
        Me.Acquisto_Rivenditore.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Acquisto_Rivenditore.PasswordChar = ""
        Me.Acquisto_Rivenditore.ReadOnlyMode = False
        Me.Acquisto_Rivenditore.RequiredField = True
        Me.Acquisto_Rivenditore.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Acquisto_Rivenditore.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Acquisto_Rivenditore.ResultFont = Nothing
        Me.Acquisto_Rivenditore.SaveContent = False
        Me.Acquisto_Rivenditore.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Acquisto_Rivenditore.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Acquisto_Rivenditore.Selection_ForeColor = System.Drawing.Color.Black
        Me.Acquisto_Rivenditore.ShowButton = False
        Me.Acquisto_Rivenditore.ShowCalendarButton = False
        Me.Acquisto_Rivenditore.ShowSpinButton = False
        Me.Acquisto_Rivenditore.Size = New System.Drawing.Size(559, 21)
        Me.Acquisto_Rivenditore.SQLFilter = False
        Me.Acquisto_Rivenditore.TabIndex = 25
        Me.Acquisto_Rivenditore.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Acquisto_Rivenditore.Time_Hours = 0
        Me.Acquisto_Rivenditore.Time_Minute = 0
        Me.Acquisto_Rivenditore.Time_Seconds = 0
        Me.Acquisto_Rivenditore.Tooltip = Nothing
        Me.Acquisto_Rivenditore.Value = ""
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(198, 21)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Nome del rivenditore"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelAcquistoTipo
        '
        Me.PanelAcquistoTipo.Controls.Add(Me.Acquisto_Tipo)
        Me.PanelAcquistoTipo.Controls.Add(Me.Label4)
        Me.PanelAcquistoTipo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAcquistoTipo.Location = New System.Drawing.Point(5, 93)
        Me.PanelAcquistoTipo.Name = "PanelAcquistoTipo"
        Me.PanelAcquistoTipo.Size = New System.Drawing.Size(757, 21)
        Me.PanelAcquistoTipo.TabIndex = 24
        '
        'Acquisto_Tipo
        '
        Me.Acquisto_Tipo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Acquisto_Tipo.Location = New System.Drawing.Point(198, 0)
        Me.Acquisto_Tipo.Margin = New System.Windows.Forms.Padding(4)
        Me.Acquisto_Tipo.Name = "Acquisto_Tipo"
        Me.Acquisto_Tipo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Acquisto_Tipo.Properties.Items.AddRange(New Object() {"--- Seleziona ---", "Fornitore Esempio s.r.l.", "Rivenditore", "Amazon", "eBay"})
        Me.Acquisto_Tipo.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Acquisto_Tipo.Size = New System.Drawing.Size(559, 20)
        Me.Acquisto_Tipo.TabIndex = 24
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(198, 21)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Acquistato presso"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelDocAcquisto
        '
        Me.PanelDocAcquisto.Controls.Add(Me.Acquisto_Documento)
        Me.PanelDocAcquisto.Controls.Add(Me.Label3)
        Me.PanelDocAcquisto.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDocAcquisto.Location = New System.Drawing.Point(5, 72)
        Me.PanelDocAcquisto.Name = "PanelDocAcquisto"
        Me.PanelDocAcquisto.Size = New System.Drawing.Size(757, 21)
        Me.PanelDocAcquisto.TabIndex = 23
        '
        'Acquisto_Documento
        '
        Me.Acquisto_Documento.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Acquisto_Documento.AutoSelection = True
        Me.Acquisto_Documento.BackColor = System.Drawing.Color.White
        Me.Acquisto_Documento.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Acquisto_Documento.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Acquisto_Documento.BorderColor_Error = System.Drawing.Color.Red
        Me.Acquisto_Documento.ButtonCaption = ""
        Me.Acquisto_Documento.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Documento.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Documento.ButtonPicture = Nothing
        Me.Acquisto_Documento.Check_Value = False
        Me.Acquisto_Documento.CheckBox = False
        Me.Acquisto_Documento.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Documento.ClasseDati = Nothing
        Me.Acquisto_Documento.ClasseDati_Automatismi = False
        Me.Acquisto_Documento.ClasseDati_ErroreCampo = False
        Me.Acquisto_Documento.classeDati_RisultatoCampo = "Codice"
        Me.Acquisto_Documento.classeDati_RisultatoLabel = "Descrizione"
        Me.Acquisto_Documento.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Acquisto_Documento.Date_Day = 0
        Me.Acquisto_Documento.Date_Month = "0"
        Me.Acquisto_Documento.Date_Year = "0"
        Me.Acquisto_Documento.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Acquisto_Documento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Acquisto_Documento.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Documento.ExecuteCommand = ""
        Me.Acquisto_Documento.ExecuteDescription = ""
        Me.Acquisto_Documento.fieldDecimal = CType(0, Byte)
        Me.Acquisto_Documento.FieldFormat = ""
        Me.Acquisto_Documento.FieldRemoveBlank = False
        Me.Acquisto_Documento.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.Acquisto_Documento.FormattedText = ""
        Me.Acquisto_Documento.FreeText01 = Nothing
        Me.Acquisto_Documento.FreeText02 = Nothing
        Me.Acquisto_Documento.FreeText03 = Nothing
        Me.Acquisto_Documento.FreeText04 = Nothing
        Me.Acquisto_Documento.FreeText05 = Nothing
        Me.Acquisto_Documento.FunctionKey03_Description = Nothing
        Me.Acquisto_Documento.FunctionKey04_Description = Nothing
        Me.Acquisto_Documento.FunctionKey05_Description = Nothing
        Me.Acquisto_Documento.FunctionKey06_Description = Nothing
        Me.Acquisto_Documento.FunctionKey07_Description = Nothing
        Me.Acquisto_Documento.FunctionKey08_Description = Nothing
        Me.Acquisto_Documento.FunctionKey09_Description = Nothing
        Me.Acquisto_Documento.FunctionKey10_Description = Nothing
        Me.Acquisto_Documento.FunctionKey11_Description = Nothing
        Me.Acquisto_Documento.FunctionKey12_Description = Nothing
        Me.Acquisto_Documento.HasChanged = False
        Me.Acquisto_Documento.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Acquisto_Documento.HideButton = False
        Me.Acquisto_Documento.Label_FormattazioneAutomatica = True
        Me.Acquisto_Documento.Label_Oggetto = Nothing
        Me.Acquisto_Documento.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Acquisto_Documento.Label_Text = ""
        Me.Acquisto_Documento.Location = New System.Drawing.Point(198, 0)
        Me.Acquisto_Documento.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Acquisto_Documento.MaxLength = 100
        Me.Acquisto_Documento.MaxValue = ""
        Me.Acquisto_Documento.MinValue = ""
        Me.Acquisto_Documento.MultiLine = False
        Me.Acquisto_Documento.Name = "Acquisto_Documento"
        Me.Acquisto_Documento.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Acquisto_Documento.PasswordChar = ""
        Me.Acquisto_Documento.ReadOnlyMode = False
        Me.Acquisto_Documento.RequiredField = True
        Me.Acquisto_Documento.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Acquisto_Documento.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Acquisto_Documento.ResultFont = Nothing
        Me.Acquisto_Documento.SaveContent = False
        Me.Acquisto_Documento.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Acquisto_Documento.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Acquisto_Documento.Selection_ForeColor = System.Drawing.Color.Black
        Me.Acquisto_Documento.ShowButton = False
        Me.Acquisto_Documento.ShowCalendarButton = False
        Me.Acquisto_Documento.ShowSpinButton = False
        Me.Acquisto_Documento.Size = New System.Drawing.Size(559, 21)
        Me.Acquisto_Documento.SQLFilter = False
        Me.Acquisto_Documento.TabIndex = 23
        Me.Acquisto_Documento.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Acquisto_Documento.Time_Hours = 0
        Me.Acquisto_Documento.Time_Minute = 0
        Me.Acquisto_Documento.Time_Seconds = 0
        Me.Acquisto_Documento.Tooltip = Nothing
        Me.Acquisto_Documento.Value = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(198, 21)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Dati documento di acquisto"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.IpsTextBOX4)
        Me.Panel6.Controls.Add(Me.Label13)
        Me.Panel6.Controls.Add(Me.Acquisto_Data)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(5, 51)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(757, 21)
        Me.Panel6.TabIndex = 22
        '
        'IpsTextBOX4
        '
        Me.IpsTextBOX4.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.IpsTextBOX4.AutoSelection = True
        Me.IpsTextBOX4.BackColor = System.Drawing.Color.White
        Me.IpsTextBOX4.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.IpsTextBOX4.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.IpsTextBOX4.BorderColor_Error = System.Drawing.Color.Red
        Me.IpsTextBOX4.ButtonCaption = ""
        Me.IpsTextBOX4.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.IpsTextBOX4.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.IpsTextBOX4.ButtonPicture = Nothing
        Me.IpsTextBOX4.Check_Value = False
        Me.IpsTextBOX4.CheckBox = False
        Me.IpsTextBOX4.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.IpsTextBOX4.ClasseDati = Nothing
        Me.IpsTextBOX4.ClasseDati_Automatismi = False
        Me.IpsTextBOX4.ClasseDati_ErroreCampo = False
        Me.IpsTextBOX4.classeDati_RisultatoCampo = "Codice"
        Me.IpsTextBOX4.classeDati_RisultatoLabel = "Descrizione"
        Me.IpsTextBOX4.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.IpsTextBOX4.Date_Day = 0
        Me.IpsTextBOX4.Date_Month = "0"
        Me.IpsTextBOX4.Date_Year = "0"
        Me.IpsTextBOX4.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.IpsTextBOX4.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.IpsTextBOX4.ExecuteCommand = ""
        Me.IpsTextBOX4.ExecuteDescription = ""
        Me.IpsTextBOX4.fieldDecimal = CType(0, Byte)
        Me.IpsTextBOX4.FieldFormat = ""
        Me.IpsTextBOX4.FieldRemoveBlank = False
        Me.IpsTextBOX4.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.IpsTextBOX4.FormattedText = ""
        Me.IpsTextBOX4.FreeText01 = Nothing
        Me.IpsTextBOX4.FreeText02 = Nothing
        Me.IpsTextBOX4.FreeText03 = Nothing
        Me.IpsTextBOX4.FreeText04 = Nothing
        Me.IpsTextBOX4.FreeText05 = Nothing
        Me.IpsTextBOX4.FunctionKey03_Description = Nothing
        Me.IpsTextBOX4.FunctionKey04_Description = Nothing
        Me.IpsTextBOX4.FunctionKey05_Description = Nothing
        Me.IpsTextBOX4.FunctionKey06_Description = Nothing
        Me.IpsTextBOX4.FunctionKey07_Description = Nothing
        Me.IpsTextBOX4.FunctionKey08_Description = Nothing
        Me.IpsTextBOX4.FunctionKey09_Description = Nothing
        Me.IpsTextBOX4.FunctionKey10_Description = Nothing
        Me.IpsTextBOX4.FunctionKey11_Description = Nothing
        Me.IpsTextBOX4.FunctionKey12_Description = Nothing
        Me.IpsTextBOX4.HasChanged = False
        Me.IpsTextBOX4.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.IpsTextBOX4.HideButton = False
        Me.IpsTextBOX4.Label_FormattazioneAutomatica = True
        Me.IpsTextBOX4.Label_Oggetto = Nothing
        Me.IpsTextBOX4.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.IpsTextBOX4.Label_Text = ""
        Me.IpsTextBOX4.Location = New System.Drawing.Point(198, -27)
        Me.IpsTextBOX4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.IpsTextBOX4.MaxLength = 16
        Me.IpsTextBOX4.MaxValue = ""
        Me.IpsTextBOX4.MinValue = ""
        Me.IpsTextBOX4.MultiLine = False
        Me.IpsTextBOX4.Name = "IpsTextBOX4"
        Me.IpsTextBOX4.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.IpsTextBOX4.PasswordChar = ""
        Me.IpsTextBOX4.ReadOnlyMode = False
        Me.IpsTextBOX4.RequiredField = True
        Me.IpsTextBOX4.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.IpsTextBOX4.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.IpsTextBOX4.ResultFont = Nothing
        Me.IpsTextBOX4.SaveContent = False
        Me.IpsTextBOX4.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.IpsTextBOX4.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.IpsTextBOX4.Selection_ForeColor = System.Drawing.Color.Black
        Me.IpsTextBOX4.ShowButton = False
        Me.IpsTextBOX4.ShowCalendarButton = False
        Me.IpsTextBOX4.ShowSpinButton = False
        Me.IpsTextBOX4.Size = New System.Drawing.Size(209, 22)
        Me.IpsTextBOX4.SQLFilter = False
        Me.IpsTextBOX4.TabIndex = 24
        Me.IpsTextBOX4.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.IpsTextBOX4.Time_Hours = 0
        Me.IpsTextBOX4.Time_Minute = 0
        Me.IpsTextBOX4.Time_Seconds = 0
        Me.IpsTextBOX4.Tooltip = Nothing
        Me.IpsTextBOX4.Value = ""
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(198, 21)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Data di acquisto"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Acquisto_Data
        '
        Me.Acquisto_Data.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.Acquisto_Data.AutoSelection = True
        Me.Acquisto_Data.BackColor = System.Drawing.Color.White
        Me.Acquisto_Data.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Acquisto_Data.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.Acquisto_Data.BorderColor_Error = System.Drawing.Color.Red
        Me.Acquisto_Data.ButtonCaption = ""
        Me.Acquisto_Data.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Data.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Data.ButtonPicture = Nothing
        Me.Acquisto_Data.Check_Value = False
        Me.Acquisto_Data.CheckBox = False
        Me.Acquisto_Data.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Data.ClasseDati = Nothing
        Me.Acquisto_Data.ClasseDati_Automatismi = False
        Me.Acquisto_Data.ClasseDati_ErroreCampo = False
        Me.Acquisto_Data.classeDati_RisultatoCampo = "Codice"
        Me.Acquisto_Data.classeDati_RisultatoLabel = "Descrizione"
        Me.Acquisto_Data.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.Acquisto_Data.Date_Day = 1
        Me.Acquisto_Data.Date_Month = "1"
        Me.Acquisto_Data.Date_Year = "1900"
        Me.Acquisto_Data.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.Acquisto_Data.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.Acquisto_Data.ExecuteCommand = ""
        Me.Acquisto_Data.ExecuteDescription = ""
        Me.Acquisto_Data.fieldDecimal = CType(0, Byte)
        Me.Acquisto_Data.FieldFormat = "dd/MM/yyyy"
        Me.Acquisto_Data.FieldRemoveBlank = False
        Me.Acquisto_Data.FieldType = CType(3, GARVAREN.opz_TipoCampo)
        Me.Acquisto_Data.FormattedText = "01/01/1900"
        Me.Acquisto_Data.FreeText01 = Nothing
        Me.Acquisto_Data.FreeText02 = Nothing
        Me.Acquisto_Data.FreeText03 = Nothing
        Me.Acquisto_Data.FreeText04 = Nothing
        Me.Acquisto_Data.FreeText05 = Nothing
        Me.Acquisto_Data.FunctionKey03_Description = Nothing
        Me.Acquisto_Data.FunctionKey04_Description = Nothing
        Me.Acquisto_Data.FunctionKey05_Description = Nothing
        Me.Acquisto_Data.FunctionKey06_Description = Nothing
        Me.Acquisto_Data.FunctionKey07_Description = Nothing
        Me.Acquisto_Data.FunctionKey08_Description = Nothing
        Me.Acquisto_Data.FunctionKey09_Description = Nothing
        Me.Acquisto_Data.FunctionKey10_Description = Nothing
        Me.Acquisto_Data.FunctionKey11_Description = Nothing
        Me.Acquisto_Data.FunctionKey12_Description = Nothing
        Me.Acquisto_Data.HasChanged = False
        Me.Acquisto_Data.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.Acquisto_Data.HideButton = False
        Me.Acquisto_Data.Label_FormattazioneAutomatica = True
        Me.Acquisto_Data.Label_Oggetto = Nothing
        Me.Acquisto_Data.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.Acquisto_Data.Label_Text = ""
        Me.Acquisto_Data.Location = New System.Drawing.Point(198, 0)
        Me.Acquisto_Data.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Acquisto_Data.MaxLength = 10
        Me.Acquisto_Data.MaxValue = "31/12/2079"
        Me.Acquisto_Data.MinValue = "01/01/1900"
        Me.Acquisto_Data.MultiLine = False
        Me.Acquisto_Data.Name = "Acquisto_Data"
        Me.Acquisto_Data.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Acquisto_Data.PasswordChar = ""
        Me.Acquisto_Data.ReadOnlyMode = False
        Me.Acquisto_Data.RequiredField = True
        Me.Acquisto_Data.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.Acquisto_Data.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.Acquisto_Data.ResultFont = Nothing
        Me.Acquisto_Data.SaveContent = False
        Me.Acquisto_Data.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.Acquisto_Data.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.Acquisto_Data.Selection_ForeColor = System.Drawing.Color.Black
        Me.Acquisto_Data.ShowButton = False
        Me.Acquisto_Data.ShowCalendarButton = True
        Me.Acquisto_Data.ShowSpinButton = False
        Me.Acquisto_Data.Size = New System.Drawing.Size(209, 22)
        Me.Acquisto_Data.SQLFilter = False
        Me.Acquisto_Data.TabIndex = 22
        Me.Acquisto_Data.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.Acquisto_Data.Time_Hours = 0
        Me.Acquisto_Data.Time_Minute = 0
        Me.Acquisto_Data.Time_Seconds = 0
        Me.Acquisto_Data.Tooltip = Nothing
        Me.Acquisto_Data.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'PanelNumSerie
        '
        Me.PanelNumSerie.Controls.Add(Me.deviceMatricola)
        Me.PanelNumSerie.Controls.Add(Me.Label7)
        Me.PanelNumSerie.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNumSerie.Location = New System.Drawing.Point(5, 30)
        Me.PanelNumSerie.Name = "PanelNumSerie"
        Me.PanelNumSerie.Size = New System.Drawing.Size(757, 21)
        Me.PanelNumSerie.TabIndex = 21
        '
        'deviceMatricola
        '
        Me.deviceMatricola.Alignment = CType(0, GARVAREN.opz_Alignment)
        Me.deviceMatricola.AutoSelection = True
        Me.deviceMatricola.BackColor = System.Drawing.Color.White
        Me.deviceMatricola.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.deviceMatricola.BorderColor_Active = System.Drawing.Color.DeepSkyBlue
        Me.deviceMatricola.BorderColor_Error = System.Drawing.Color.Red
        Me.deviceMatricola.ButtonCaption = ""
        Me.deviceMatricola.ButtonKeyCode = CType(115, GARVAREN.opz_TastiFunzione)
        Me.deviceMatricola.ButtonManager = CType(118, GARVAREN.opz_TastiFunzione)
        Me.deviceMatricola.ButtonPicture = Nothing
        Me.deviceMatricola.Check_Value = False
        Me.deviceMatricola.CheckBox = False
        Me.deviceMatricola.CheckKeyCode = CType(123, GARVAREN.opz_TastiFunzione)
        Me.deviceMatricola.ClasseDati = Nothing
        Me.deviceMatricola.ClasseDati_Automatismi = False
        Me.deviceMatricola.ClasseDati_ErroreCampo = False
        Me.deviceMatricola.classeDati_RisultatoCampo = "Codice"
        Me.deviceMatricola.classeDati_RisultatoLabel = "Descrizione"
        Me.deviceMatricola.ColorScheme = CType(0, GARVAREN.opz_ColorScheme)
        Me.deviceMatricola.Date_Day = 0
        Me.deviceMatricola.Date_Month = "0"
        Me.deviceMatricola.Date_Year = "0"
        Me.deviceMatricola.DefaultValue = CType(0, GARVAREN.opz_DefaultValue)
        Me.deviceMatricola.ExecuteButton = CType(122, GARVAREN.opz_TastiFunzione)
        Me.deviceMatricola.ExecuteCommand = ""
        Me.deviceMatricola.ExecuteDescription = ""
        Me.deviceMatricola.fieldDecimal = CType(0, Byte)
        Me.deviceMatricola.FieldFormat = ""
        Me.deviceMatricola.FieldRemoveBlank = False
        Me.deviceMatricola.FieldType = CType(0, GARVAREN.opz_TipoCampo)
        Me.deviceMatricola.FormattedText = ""
        Me.deviceMatricola.FreeText01 = Nothing
        Me.deviceMatricola.FreeText02 = Nothing
        Me.deviceMatricola.FreeText03 = Nothing
        Me.deviceMatricola.FreeText04 = Nothing
        Me.deviceMatricola.FreeText05 = Nothing
        Me.deviceMatricola.FunctionKey03_Description = Nothing
        Me.deviceMatricola.FunctionKey04_Description = Nothing
        Me.deviceMatricola.FunctionKey05_Description = Nothing
        Me.deviceMatricola.FunctionKey06_Description = Nothing
        Me.deviceMatricola.FunctionKey07_Description = Nothing
        Me.deviceMatricola.FunctionKey08_Description = Nothing
        Me.deviceMatricola.FunctionKey09_Description = Nothing
        Me.deviceMatricola.FunctionKey10_Description = Nothing
        Me.deviceMatricola.FunctionKey11_Description = Nothing
        Me.deviceMatricola.FunctionKey12_Description = Nothing
        Me.deviceMatricola.HasChanged = False
        Me.deviceMatricola.HasChanged_Control = CType(0, GARVAREN.opz_ChangedValue)
        Me.deviceMatricola.HideButton = False
        Me.deviceMatricola.Label_FormattazioneAutomatica = True
        Me.deviceMatricola.Label_Oggetto = Nothing
        Me.deviceMatricola.Label_StileFormattazione = CType(2, GARVAREN.opz_StileFormattazione)
        Me.deviceMatricola.Label_Text = ""
        Me.deviceMatricola.Location = New System.Drawing.Point(198, 0)
        Me.deviceMatricola.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.deviceMatricola.MaxLength = 16
        Me.deviceMatricola.MaxValue = ""
        Me.deviceMatricola.MinValue = ""
        Me.deviceMatricola.MultiLine = False
        Me.deviceMatricola.Name = "deviceMatricola"
        Me.deviceMatricola.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.deviceMatricola.PasswordChar = ""
        Me.deviceMatricola.ReadOnlyMode = False
        Me.deviceMatricola.RequiredField = True
        Me.deviceMatricola.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.deviceMatricola.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.deviceMatricola.ResultFont = Nothing
        Me.deviceMatricola.SaveContent = False
        Me.deviceMatricola.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.deviceMatricola.Selection_BackColor = System.Drawing.Color.LightCyan
        Me.deviceMatricola.Selection_ForeColor = System.Drawing.Color.Black
        Me.deviceMatricola.ShowButton = False
        Me.deviceMatricola.ShowCalendarButton = False
        Me.deviceMatricola.ShowSpinButton = False
        Me.deviceMatricola.Size = New System.Drawing.Size(209, 22)
        Me.deviceMatricola.SQLFilter = False
        Me.deviceMatricola.TabIndex = 21
        Me.deviceMatricola.TextAlign = CType(0, GARVAREN.opz_Alignment)
        Me.deviceMatricola.Time_Hours = 0
        Me.deviceMatricola.Time_Minute = 0
        Me.deviceMatricola.Time_Seconds = 0
        Me.deviceMatricola.Tooltip = Nothing
        Me.deviceMatricola.Value = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(198, 21)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Numero di serie"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(5, 5)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(757, 25)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "Aggiungi nuovo dispositivo"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelAccesso
        '
        Me.panelAccesso.Controls.Add(Me.panelNumSeriali)
        Me.panelAccesso.Controls.Add(Me.panelNuovoDispositivo)
        Me.panelAccesso.Controls.Add(Me.LogInForm)
        Me.panelAccesso.Location = New System.Drawing.Point(264, 16)
        Me.panelAccesso.Name = "panelAccesso"
        Me.panelAccesso.Size = New System.Drawing.Size(769, 642)
        Me.panelAccesso.TabIndex = 53
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(3, 606)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label2.Size = New System.Drawing.Size(259, 49)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "* Per motivi di sicurezza la password sarà valida per 30 giorni dall'ultimo acces" &
    "so online"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(3, 303)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Label19.Size = New System.Drawing.Size(259, 49)
        Me.Label19.TabIndex = 54
        Me.Label19.Text = "Questa registrazione richiede un collegamento ad internet per poter funzionare cor" &
    "rettamente"
        '
        'Registrazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1045, 744)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.panelAccesso)
        Me.Controls.Add(Me.HyperLinkEdit2)
        Me.Controls.Add(Me.HyperLinkEdit1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Registrazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registrazione prodotto"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.HyperLinkEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HyperLinkEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogInForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LogInForm.ResumeLayout(False)
        Me.TabRegister.ResumeLayout(False)
        Me.panelCreaPassword.ResumeLayout(False)
        CType(Me.chkPrivacy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSUP_OpzioniPwd.ResumeLayout(False)
        CType(Me.chkSUP_MostraPwd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSUP_SalvaPwd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.PanelEmail.ResumeLayout(False)
        CType(Me.chkCreaAccount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCA.ResumeLayout(False)
        Me.PanelPIVA.ResumeLayout(False)
        Me.PanelRagSoc.ResumeLayout(False)
        Me.TabSignIn.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        CType(Me.checkAddDevice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel13.ResumeLayout(False)
        CType(Me.chkLIN_MostraPwd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLIN_SalvaPwd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.panelNumSeriali.ResumeLayout(False)
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Griglia_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel16.ResumeLayout(False)
        Me.panelNuovoDispositivo.ResumeLayout(False)
        Me.PanelAttivaProdotto.ResumeLayout(False)
        Me.panelNomeRivenditore.ResumeLayout(False)
        Me.PanelAcquistoTipo.ResumeLayout(False)
        CType(Me.Acquisto_Tipo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDocAcquisto.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.PanelNumSerie.ResumeLayout(False)
        Me.panelAccesso.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
