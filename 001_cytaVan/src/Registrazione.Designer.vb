<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registrazione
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

    Friend WithEvents lblVersione As Windows.Forms.Label
    Friend WithEvents PictureBox2 As Windows.Forms.PictureBox
    Friend WithEvents Azienda As GARVAREN.draleZo
    Friend WithEvents Cancel As Windows.Forms.Button
    Friend WithEvents OK As Windows.Forms.Button
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents btnAttiva As Windows.Forms.Button
    Friend WithEvents Azienda_PIVA As GARVAREN.draleZo
    Friend WithEvents Utente_Nome As GARVAREN.draleZo
    Friend WithEvents Azienda_Email As GARVAREN.draleZo
    Friend WithEvents HyperLinkEdit2 As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents HyperLinkEdit1 As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents btnGuidaInLinea As Windows.Forms.Button
    Friend WithEvents LogInForm As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents TabRegister As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabSignIn As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents PanelEmail As Windows.Forms.Panel
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents PanelCA As Windows.Forms.Panel
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents PanelPIVA As Windows.Forms.Panel
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents PanelRagSoc As Windows.Forms.Panel
    Friend WithEvents panelNumSeriali As Windows.Forms.Panel
    Friend WithEvents checkAddDevice As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Panel13 As Windows.Forms.Panel
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents textPassword As GARVAREN.draleZo
    Friend WithEvents Panel12 As Windows.Forms.Panel
    Friend WithEvents textNomeUtente As GARVAREN.draleZo
    Friend WithEvents textUsername As Windows.Forms.Label
    Friend WithEvents Griglia As GARVAREN.milaBex
    Friend WithEvents Griglia_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents panelNuovoDispositivo As Windows.Forms.Panel
    Friend WithEvents panelNomeRivenditore As Windows.Forms.Panel
    Friend WithEvents Acquisto_Rivenditore As GARVAREN.draleZo
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents PanelAcquistoTipo As Windows.Forms.Panel
    Friend WithEvents Acquisto_Tipo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents PanelDocAcquisto As Windows.Forms.Panel
    Friend WithEvents Acquisto_Documento As GARVAREN.draleZo
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Panel6 As Windows.Forms.Panel
    Friend WithEvents Label13 As Windows.Forms.Label
    Friend WithEvents Acquisto_Data As GARVAREN.draleZo
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents panelAccesso As Windows.Forms.Panel
    Friend WithEvents PanelAttivaProdotto As Windows.Forms.Panel
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents IpsTextBOX4 As GARVAREN.draleZo
    Friend WithEvents PanelNumSerie As Windows.Forms.Panel
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents deviceMatricola As GARVAREN.draleZo
    Friend WithEvents Panel15 As Windows.Forms.Panel
    Friend WithEvents btnAccedi As Windows.Forms.Button
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents Panel16 As Windows.Forms.Panel
    Friend WithEvents btnRefreshDispositivi As Windows.Forms.Button
    Friend WithEvents LabelNumSeriali As Windows.Forms.Label
    Friend WithEvents chkCreaAccount As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label17 As Windows.Forms.Label
    Friend WithEvents panelCreaPassword As Windows.Forms.Panel
    Friend WithEvents btnEsci As Windows.Forms.Button
    Friend WithEvents Utente_Cognome As GARVAREN.draleZo
    Friend WithEvents Label16 As Windows.Forms.Label
    Friend WithEvents panelSUP_OpzioniPwd As Windows.Forms.Panel
    Friend WithEvents chkSUP_MostraPwd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSUP_SalvaPwd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Panel4 As Windows.Forms.Panel
    Friend WithEvents Azienda_PasswordConferma As GARVAREN.draleZo
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents Azienda_Password As GARVAREN.draleZo
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents chkLIN_MostraPwd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLIN_SalvaPwd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label19 As Windows.Forms.Label
    Friend WithEvents chkPrivacy As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label18 As Windows.Forms.Label
    Friend WithEvents btnPasswordReset As Windows.Forms.Button
    Friend WithEvents lblCambioPwd As Windows.Forms.Label
    Dim cambioPwd_Richiesto As Boolean
    Dim cambioPwd_CountDown As Integer
End Class
