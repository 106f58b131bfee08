' Declares, as one part of a partial DevExpress ribbon form, its private state, a public event and
' its ribbon, panel, button and slider controls, none of which are created or assigned here.
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraPrinting.States
Imports DevExpress.XtraEditors.DXErrorProvider
Imports FarPoint.Win.Spread.CellType
Imports System.IO.MemoryStream
Imports System.Drawing.Printing
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MenuPrincipale
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Dispositivo As base.ipsDevice
    ''' <summary>
    ''' Declared without bounds, so this array and the next stay Nothing until assigned, and reading
    ''' Length or an element before then throws NullReferenceException.
    ''' </summary>
    Private arrComandi() As String
    Private arrUbicazioni() As String

    ''' <summary>
    ''' Listeners attach with AddHandler or Handles and are called in order when the form uses
    ''' RaiseEvent, which does nothing if no one has attached.
    ''' </summary>
    Public Event _ListaTracciatiChanghe As _ListaTracciatiChangheEventHandler

    ''' <summary>
    ''' Holds non-visual components so they can be disposed as a group with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets procedures bind to this and the following controls through Handles clauses,
    ''' and assigning a new instance moves those bindings to it automatically.
    ''' </summary>
    Friend WithEvents Griglia_Toolbar As oblaVex.oblaVex
    Friend WithEvents btnUser_EsportaCloud As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grpCloud_Timbrate As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnCloud_Servizio As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grpCloud_Presenze As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnRecPresenze_EsportaCloud As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPresenze_SavePersonalizzato As DevExpress.XtraBars.BarSubItem
    Friend WithEvents Scaduti As GARVAREN.milaBex
    Friend WithEvents SheetView4 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnGaranzia_Estendi As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents panelGaranzia As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnGaranzia_Nascondi As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblGaranzia_Titolo As System.Windows.Forms.Label
    Friend WithEvents btnGaranzia_Chiudi As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents panelPromo As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnPromo_Nascondi As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnPromo_Chiudi As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnNotifiche As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents promoSlider As DevExpress.XtraEditors.Controls.ImageSlider
    Friend WithEvents btnUser_EsportaCloudTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents DebugStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarWorkspaceMenuItem1 As DevExpress.XtraBars.BarWorkspaceMenuItem
    Friend WithEvents WorkspaceManager1 As DevExpress.Utils.WorkspaceManager
    Friend WithEvents BarMdiChildrenListItem1 As DevExpress.XtraBars.BarMdiChildrenListItem
    Friend WithEvents BarButtonGroup1 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup2 As DevExpress.XtraBars.BarButtonGroup
    ''' <summary>
    ''' A BarCheckItem keeps a Checked state that flips on each click, so code can read the current
    ''' choice at any time without tracking clicks itself.
    ''' </summary>
    Friend WithEvents checkRicalcolaTotali As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnUser_Register As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnRecPresenze_Registra As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LocalStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents LocalDebugStatus As DevExpress.XtraBars.BarStaticItem

End Class
