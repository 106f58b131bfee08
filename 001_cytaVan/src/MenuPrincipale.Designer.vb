Partial Class MenuPrincipale
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents Ribbon_Progressbar As DevExpress.XtraBars.BarEditItem
    Friend WithEvents SB_User As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SB_Versione As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SB_Terminale As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SB_Azienda As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents mdiCerca As DevExpress.XtraBars.BarEditItem
    Friend WithEvents Presenze As GARVAREN.milaBex
    Friend WithEvents SheetView1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu2 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents RibbonMenu As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents btnRecPresenze_ImportaDispositivo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnRecPresenze_Esporta As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnPresenze_SaveTXT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPresenze_SaveXML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPresenze_SaveXLS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents checkNuovi As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnRecPresenze_ImportaFile As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnPresenze_OpenTXT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPresenze_OpenXML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPresenze_OpenXLS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUser_Importa As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem3 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnUser_OpenTXT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUser_OpenXML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUser_OpenXLS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem4 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnUser_SaveTXT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUser_SaveXML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUser_SaveXLS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUser_SendToDevice As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pagePresenze As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents Comandi As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents PageUtenti As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnPresenze_OpenTXT2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPresenze_SaveTXT2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents checkData As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents daData As DevExpress.XtraBars.BarEditItem
End Class
