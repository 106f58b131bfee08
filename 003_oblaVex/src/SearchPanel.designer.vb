<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchPanel
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.flag_gotoFoundValue = New System.Windows.Forms.CheckBox()
        Me.flag_CaseSensitive = New System.Windows.Forms.CheckBox()
        Me.GarvarenTextBOX1 = New GARVAREN.draleZo()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.btnCercaP = New System.Windows.Forms.Button()
        Me.cmbColonne = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.cmbColonne.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.CancelButton)
        Me.Panel1.Controls.Add(Me.flag_gotoFoundValue)
        Me.Panel1.Controls.Add(Me.flag_CaseSensitive)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 158)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(498, 50)
        Me.Panel1.TabIndex = 7
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.BackColor = System.Drawing.Color.White
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.CancelButton.FlatAppearance.BorderSize = 0
        Me.CancelButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CancelButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton.Location = New System.Drawing.Point(394, 10)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton.Size = New System.Drawing.Size(77, 29)
        Me.CancelButton.TabIndex = 6
        Me.CancelButton.Text = "Chiudi"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'flag_gotoFoundValue
        '
        Me.flag_gotoFoundValue.AutoSize = True
        Me.flag_gotoFoundValue.Location = New System.Drawing.Point(2, 24)
        Me.flag_gotoFoundValue.Margin = New System.Windows.Forms.Padding(2)
        Me.flag_gotoFoundValue.Name = "flag_gotoFoundValue"
        Me.flag_gotoFoundValue.Size = New System.Drawing.Size(106, 17)
        Me.flag_gotoFoundValue.TabIndex = 10
        Me.flag_gotoFoundValue.Text = "Mostra Posizione"
        Me.flag_gotoFoundValue.UseVisualStyleBackColor = True
        '
        'flag_CaseSensitive
        '
        Me.flag_CaseSensitive.AutoSize = True
        Me.flag_CaseSensitive.Location = New System.Drawing.Point(2, 5)
        Me.flag_CaseSensitive.Margin = New System.Windows.Forms.Padding(2)
        Me.flag_CaseSensitive.Name = "flag_CaseSensitive"
        Me.flag_CaseSensitive.Size = New System.Drawing.Size(127, 17)
        Me.flag_CaseSensitive.TabIndex = 9
        Me.flag_CaseSensitive.Text = "Maiuscole/Minuscole"
        Me.flag_CaseSensitive.UseVisualStyleBackColor = True
        '
        'GarvarenTextBOX1
        '
        Me.GarvarenTextBOX1.Alignment = GARVAREN.opz_Alignment.a_Left
        Me.GarvarenTextBOX1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GarvarenTextBOX1.AutoSelection = True
        Me.GarvarenTextBOX1.BackColor = System.Drawing.Color.White
        Me.GarvarenTextBOX1.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.GarvarenTextBOX1.BorderColor_Active = System.Drawing.Color.Blue
        Me.GarvarenTextBOX1.BorderColor_Error = System.Drawing.Color.Red
        Me.GarvarenTextBOX1.ButtonCaption = ""
        Me.GarvarenTextBOX1.ButtonKeyCode = GARVAREN.opz_TastiFunzione.tf_F04
        Me.GarvarenTextBOX1.ButtonPicture = Nothing
        Me.GarvarenTextBOX1.Check_Value = False
        Me.GarvarenTextBOX1.CheckBox = False
        Me.GarvarenTextBOX1.CheckKeyCode = GARVAREN.opz_TastiFunzione.tf_F12
        Me.GarvarenTextBOX1.ClasseDati = Nothing
        Me.GarvarenTextBOX1.ClasseDati_Automatismi = False
        Me.GarvarenTextBOX1.classeDati_RisultatoCampo = "Codice"
        Me.GarvarenTextBOX1.classeDati_RisultatoLabel = "Descrizione"
        Me.GarvarenTextBOX1.ColorScheme = GARVAREN.opz_ColorScheme.cs_UseRegistrySettings
        Me.GarvarenTextBOX1.Date_Day = 0
        Me.GarvarenTextBOX1.Date_Month = "0"
        Me.GarvarenTextBOX1.Date_Year = "0"
        Me.GarvarenTextBOX1.DefaultValue = GARVAREN.opz_DefaultValue.dv_None
        Me.GarvarenTextBOX1.ExecuteButton = GARVAREN.opz_TastiFunzione.tf_F11
        Me.GarvarenTextBOX1.ExecuteCommand = ""
        Me.GarvarenTextBOX1.ExecuteDescription = ""
        Me.GarvarenTextBOX1.FieldFormat = ""
        Me.GarvarenTextBOX1.FieldType = GARVAREN.opz_TipoCampo.t_Text
        Me.GarvarenTextBOX1.FormattedText = ""
        Me.GarvarenTextBOX1.FreeText01 = Nothing
        Me.GarvarenTextBOX1.FreeText02 = Nothing
        Me.GarvarenTextBOX1.FreeText03 = Nothing
        Me.GarvarenTextBOX1.FreeText04 = Nothing
        Me.GarvarenTextBOX1.FreeText05 = Nothing
        Me.GarvarenTextBOX1.HasChanged = True
        Me.GarvarenTextBOX1.HasChanged_Control = GARVAREN.opz_ChangedValue.cv_Change
        Me.GarvarenTextBOX1.HideButton = False
        Me.GarvarenTextBOX1.Label_FormattazioneAutomatica = True
        Me.GarvarenTextBOX1.Label_Oggetto = Nothing
        Me.GarvarenTextBOX1.Label_StileFormattazione = GARVAREN.opz_StileFormattazione.ofStyle_Flat
        Me.GarvarenTextBOX1.Label_Text = ""
        Me.GarvarenTextBOX1.Location = New System.Drawing.Point(114, 44)
        Me.GarvarenTextBOX1.Margin = New System.Windows.Forms.Padding(0)
        Me.GarvarenTextBOX1.MaxLength = 0
        Me.GarvarenTextBOX1.MaxValue = ""
        Me.GarvarenTextBOX1.MinValue = ""
        Me.GarvarenTextBOX1.MultiLine = False
        Me.GarvarenTextBOX1.Name = "GarvarenTextBOX1"
        Me.GarvarenTextBOX1.Padding = New System.Windows.Forms.Padding(1)
        Me.GarvarenTextBOX1.PasswordChar = ""
        Me.GarvarenTextBOX1.ReadOnlyMode = False
        Me.GarvarenTextBOX1.RequiredField = False
        Me.GarvarenTextBOX1.RequiredField_ColorKO = System.Drawing.Color.Red
        Me.GarvarenTextBOX1.RequiredField_ColorOK = System.Drawing.Color.LimeGreen
        Me.GarvarenTextBOX1.ResultFont = Nothing
        Me.GarvarenTextBOX1.SaveContent = False
        Me.GarvarenTextBOX1.Scrollbars = System.Windows.Forms.ScrollBars.None
        Me.GarvarenTextBOX1.Selection_BackColor = System.Drawing.SystemColors.Info
        Me.GarvarenTextBOX1.Selection_ForeColor = System.Drawing.SystemColors.ControlText
        Me.GarvarenTextBOX1.ShowButton = False
        Me.GarvarenTextBOX1.ShowCalendarButton = False
        Me.GarvarenTextBOX1.ShowSpinButton = False
        Me.GarvarenTextBOX1.Size = New System.Drawing.Size(357, 21)
        Me.GarvarenTextBOX1.SQLFilter = False
        Me.GarvarenTextBOX1.TabIndex = 8
        Me.GarvarenTextBOX1.TextAlign = GARVAREN.opz_Alignment.a_Left
        Me.GarvarenTextBOX1.Time_Hours = 0
        Me.GarvarenTextBOX1.Time_Minute = 0
        Me.GarvarenTextBOX1.Time_Seconds = 0
        Me.GarvarenTextBOX1.Value = ""
        '
        'btnCerca
        '
        Me.btnCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerca.BackColor = System.Drawing.Color.White
        Me.btnCerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCerca.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnCerca.FlatAppearance.BorderSize = 0
        Me.btnCerca.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCerca.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCerca.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCerca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCerca.Location = New System.Drawing.Point(394, 79)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCerca.Size = New System.Drawing.Size(77, 29)
        Me.btnCerca.TabIndex = 9
        Me.btnCerca.Text = "Cerca"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'btnCercaP
        '
        Me.btnCercaP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCercaP.BackColor = System.Drawing.Color.White
        Me.btnCercaP.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCercaP.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnCercaP.FlatAppearance.BorderSize = 0
        Me.btnCercaP.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCercaP.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnCercaP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCercaP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCercaP.Location = New System.Drawing.Point(311, 79)
        Me.btnCercaP.Name = "btnCercaP"
        Me.btnCercaP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCercaP.Size = New System.Drawing.Size(77, 29)
        Me.btnCercaP.TabIndex = 11
        Me.btnCercaP.Text = "Prec"
        Me.btnCercaP.UseVisualStyleBackColor = True
        '
        'cmbColonne
        '
        Me.cmbColonne.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbColonne.Location = New System.Drawing.Point(114, 12)
        Me.cmbColonne.Name = "cmbColonne"
        Me.cmbColonne.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbColonne.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbColonne.Size = New System.Drawing.Size(357, 20)
        Me.cmbColonne.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Colonna"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 23)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Valore"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SearchPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(498, 208)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbColonne)
        Me.Controls.Add(Me.btnCercaP)
        Me.Controls.Add(Me.btnCerca)
        Me.Controls.Add(Me.GarvarenTextBOX1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "SearchPanel"
        Me.Text = "SearchPanel"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.cmbColonne.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents GarvarenTextBOX1 As GARVAREN.draleZo
    Friend WithEvents flag_CaseSensitive As CheckBox
    Public WithEvents btnCerca As Button
    Friend WithEvents flag_gotoFoundValue As CheckBox
    Public WithEvents btnCercaP As Button
    Friend WithEvents cmbColonne As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
