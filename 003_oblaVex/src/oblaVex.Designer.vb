<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class oblaVex
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(oblaVex))
        Me.Toolbar = New System.Windows.Forms.ToolStrip()
        Me.btn_CUT = New System.Windows.Forms.ToolStripButton()
        Me.btn_Copy = New System.Windows.Forms.ToolStripButton()
        Me.btn_Paste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_InsertRow = New System.Windows.Forms.ToolStripButton()
        Me.btn_DeleteRow = New System.Windows.Forms.ToolStripButton()
        Me.btn_CleanRow = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Search = New System.Windows.Forms.ToolStripButton()
        Me.btn_First = New System.Windows.Forms.ToolStripButton()
        Me.btn_Previous = New System.Windows.Forms.ToolStripButton()
        Me.btn_Next = New System.Windows.Forms.ToolStripButton()
        Me.btn_Last = New System.Windows.Forms.ToolStripButton()
        Me.btn_Refresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Free01 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free02 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free03 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free04 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free05 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free06 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free07 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free08 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free09 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free10 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free11 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free12 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free13 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free14 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free15 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free16 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free17 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free18 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free19 = New System.Windows.Forms.ToolStripButton()
        Me.btn_Free20 = New System.Windows.Forms.ToolStripButton()
        Me.zoomUp = New System.Windows.Forms.ToolStripButton()
        Me.zoomDn = New System.Windows.Forms.ToolStripButton()
        Me.ImageLR = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageHR = New System.Windows.Forms.ImageList(Me.components)
        Me.Toolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'Toolbar
        '
        Me.Toolbar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_CUT, Me.btn_Copy, Me.btn_Paste, Me.ToolStripSeparator1, Me.btn_InsertRow, Me.btn_DeleteRow, Me.btn_CleanRow, Me.ToolStripSeparator2, Me.btn_Search, Me.btn_First, Me.btn_Previous, Me.btn_Next, Me.btn_Last, Me.btn_Refresh, Me.ToolStripSeparator3, Me.btn_Free01, Me.btn_Free02, Me.btn_Free03, Me.btn_Free04, Me.btn_Free05, Me.btn_Free06, Me.btn_Free07, Me.btn_Free08, Me.btn_Free09, Me.btn_Free10, Me.btn_Free11, Me.btn_Free12, Me.btn_Free13, Me.btn_Free14, Me.btn_Free15, Me.btn_Free16, Me.btn_Free17, Me.btn_Free18, Me.btn_Free19, Me.btn_Free20, Me.zoomUp, Me.zoomDn})
        Me.Toolbar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.Toolbar.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.Size = New System.Drawing.Size(32, 957)
        Me.Toolbar.TabIndex = 0
        Me.Toolbar.Text = "ToolStrip1"
        '
        'btn_CUT
        '
        Me.btn_CUT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_CUT.Image = CType(resources.GetObject("btn_CUT.Image"), System.Drawing.Image)
        Me.btn_CUT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_CUT.Name = "btn_CUT"
        Me.btn_CUT.Size = New System.Drawing.Size(30, 24)
        Me.btn_CUT.Text = "Taglia"
        '
        'btn_Copy
        '
        Me.btn_Copy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Copy.Image = CType(resources.GetObject("btn_Copy.Image"), System.Drawing.Image)
        Me.btn_Copy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Copy.Name = "btn_Copy"
        Me.btn_Copy.Size = New System.Drawing.Size(30, 28)
        Me.btn_Copy.Text = "Copia"
        '
        'btn_Paste
        '
        Me.btn_Paste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Paste.Image = CType(resources.GetObject("btn_Paste.Image"), System.Drawing.Image)
        Me.btn_Paste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Paste.Name = "btn_Paste"
        Me.btn_Paste.Size = New System.Drawing.Size(30, 28)
        Me.btn_Paste.Text = "Incolla"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(30, 6)
        '
        'btn_InsertRow
        '
        Me.btn_InsertRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_InsertRow.Image = CType(resources.GetObject("btn_InsertRow.Image"), System.Drawing.Image)
        Me.btn_InsertRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_InsertRow.Name = "btn_InsertRow"
        Me.btn_InsertRow.Size = New System.Drawing.Size(30, 24)
        Me.btn_InsertRow.Text = "Inserisci riga"
        '
        'btn_DeleteRow
        '
        Me.btn_DeleteRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_DeleteRow.Image = CType(resources.GetObject("btn_DeleteRow.Image"), System.Drawing.Image)
        Me.btn_DeleteRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_DeleteRow.Name = "btn_DeleteRow"
        Me.btn_DeleteRow.Size = New System.Drawing.Size(30, 24)
        Me.btn_DeleteRow.Text = "Cancella Riga"
        '
        'btn_CleanRow
        '
        Me.btn_CleanRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_CleanRow.Image = CType(resources.GetObject("btn_CleanRow.Image"), System.Drawing.Image)
        Me.btn_CleanRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_CleanRow.Name = "btn_CleanRow"
        Me.btn_CleanRow.Size = New System.Drawing.Size(30, 24)
        Me.btn_CleanRow.Text = "Svuota contenuto riga"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(30, 6)
        '
        'btn_Search
        '
        Me.btn_Search.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Search.Image = CType(resources.GetObject("btn_Search.Image"), System.Drawing.Image)
        Me.btn_Search.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Search.Name = "btn_Search"
        Me.btn_Search.Size = New System.Drawing.Size(30, 28)
        Me.btn_Search.Text = "ToolStripButton1"
        '
        'btn_First
        '
        Me.btn_First.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_First.Image = CType(resources.GetObject("btn_First.Image"), System.Drawing.Image)
        Me.btn_First.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_First.Name = "btn_First"
        Me.btn_First.Size = New System.Drawing.Size(30, 28)
        Me.btn_First.Text = "Prima riga"
        '
        'btn_Previous
        '
        Me.btn_Previous.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Previous.Image = CType(resources.GetObject("btn_Previous.Image"), System.Drawing.Image)
        Me.btn_Previous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Previous.Name = "btn_Previous"
        Me.btn_Previous.Size = New System.Drawing.Size(30, 28)
        Me.btn_Previous.Text = "Riga Precedente"
        '
        'btn_Next
        '
        Me.btn_Next.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Next.Image = CType(resources.GetObject("btn_Next.Image"), System.Drawing.Image)
        Me.btn_Next.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Next.Name = "btn_Next"
        Me.btn_Next.Size = New System.Drawing.Size(30, 28)
        Me.btn_Next.Text = "Riga successiva"
        '
        'btn_Last
        '
        Me.btn_Last.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Last.Image = CType(resources.GetObject("btn_Last.Image"), System.Drawing.Image)
        Me.btn_Last.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Last.Name = "btn_Last"
        Me.btn_Last.Size = New System.Drawing.Size(30, 28)
        Me.btn_Last.Text = "Ultima riga"
        '
        'btn_Refresh
        '
        Me.btn_Refresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Refresh.Image = CType(resources.GetObject("btn_Refresh.Image"), System.Drawing.Image)
        Me.btn_Refresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Refresh.Name = "btn_Refresh"
        Me.btn_Refresh.Size = New System.Drawing.Size(30, 28)
        Me.btn_Refresh.Text = "Refresh"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(30, 6)
        '
        'btn_Free01
        '
        Me.btn_Free01.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free01.Image = CType(resources.GetObject("btn_Free01.Image"), System.Drawing.Image)
        Me.btn_Free01.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free01.Name = "btn_Free01"
        Me.btn_Free01.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free01.Text = "ToolStripButton1"
        Me.btn_Free01.Visible = False
        '
        'btn_Free02
        '
        Me.btn_Free02.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free02.Image = CType(resources.GetObject("btn_Free02.Image"), System.Drawing.Image)
        Me.btn_Free02.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free02.Name = "btn_Free02"
        Me.btn_Free02.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free02.Text = "ToolStripButton1"
        Me.btn_Free02.Visible = False
        '
        'btn_Free03
        '
        Me.btn_Free03.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free03.Image = CType(resources.GetObject("btn_Free03.Image"), System.Drawing.Image)
        Me.btn_Free03.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free03.Name = "btn_Free03"
        Me.btn_Free03.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free03.Text = "ToolStripButton1"
        Me.btn_Free03.Visible = False
        '
        'btn_Free04
        '
        Me.btn_Free04.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free04.Image = CType(resources.GetObject("btn_Free04.Image"), System.Drawing.Image)
        Me.btn_Free04.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free04.Name = "btn_Free04"
        Me.btn_Free04.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free04.Text = "ToolStripButton1"
        Me.btn_Free04.Visible = False
        '
        'btn_Free05
        '
        Me.btn_Free05.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free05.Image = CType(resources.GetObject("btn_Free05.Image"), System.Drawing.Image)
        Me.btn_Free05.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free05.Name = "btn_Free05"
        Me.btn_Free05.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free05.Text = "ToolStripButton1"
        Me.btn_Free05.Visible = False
        '
        'btn_Free06
        '
        Me.btn_Free06.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free06.Image = CType(resources.GetObject("btn_Free06.Image"), System.Drawing.Image)
        Me.btn_Free06.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free06.Name = "btn_Free06"
        Me.btn_Free06.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free06.Text = "ToolStripButton1"
        Me.btn_Free06.Visible = False
        '
        'btn_Free07
        '
        Me.btn_Free07.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free07.Image = CType(resources.GetObject("btn_Free07.Image"), System.Drawing.Image)
        Me.btn_Free07.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free07.Name = "btn_Free07"
        Me.btn_Free07.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free07.Text = "ToolStripButton1"
        Me.btn_Free07.Visible = False
        '
        'btn_Free08
        '
        Me.btn_Free08.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free08.Image = CType(resources.GetObject("btn_Free08.Image"), System.Drawing.Image)
        Me.btn_Free08.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free08.Name = "btn_Free08"
        Me.btn_Free08.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free08.Text = "ToolStripButton1"
        Me.btn_Free08.Visible = False
        '
        'btn_Free09
        '
        Me.btn_Free09.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free09.Image = CType(resources.GetObject("btn_Free09.Image"), System.Drawing.Image)
        Me.btn_Free09.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free09.Name = "btn_Free09"
        Me.btn_Free09.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free09.Text = "ToolStripButton1"
        Me.btn_Free09.Visible = False
        '
        'btn_Free10
        '
        Me.btn_Free10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free10.Image = CType(resources.GetObject("btn_Free10.Image"), System.Drawing.Image)
        Me.btn_Free10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free10.Name = "btn_Free10"
        Me.btn_Free10.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free10.Text = "ToolStripButton1"
        Me.btn_Free10.Visible = False
        '
        'btn_Free11
        '
        Me.btn_Free11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free11.Image = CType(resources.GetObject("btn_Free11.Image"), System.Drawing.Image)
        Me.btn_Free11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free11.Name = "btn_Free11"
        Me.btn_Free11.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free11.Text = "ToolStripButton1"
        Me.btn_Free11.Visible = False
        '
        'btn_Free12
        '
        Me.btn_Free12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free12.Image = CType(resources.GetObject("btn_Free12.Image"), System.Drawing.Image)
        Me.btn_Free12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free12.Name = "btn_Free12"
        Me.btn_Free12.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free12.Text = "ToolStripButton1"
        Me.btn_Free12.Visible = False
        '
        'btn_Free13
        '
        Me.btn_Free13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free13.Image = CType(resources.GetObject("btn_Free13.Image"), System.Drawing.Image)
        Me.btn_Free13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free13.Name = "btn_Free13"
        Me.btn_Free13.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free13.Text = "ToolStripButton1"
        Me.btn_Free13.Visible = False
        '
        'btn_Free14
        '
        Me.btn_Free14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free14.Image = CType(resources.GetObject("btn_Free14.Image"), System.Drawing.Image)
        Me.btn_Free14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free14.Name = "btn_Free14"
        Me.btn_Free14.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free14.Text = "ToolStripButton1"
        Me.btn_Free14.Visible = False
        '
        'btn_Free15
        '
        Me.btn_Free15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free15.Image = CType(resources.GetObject("btn_Free15.Image"), System.Drawing.Image)
        Me.btn_Free15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free15.Name = "btn_Free15"
        Me.btn_Free15.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free15.Text = "ToolStripButton1"
        Me.btn_Free15.Visible = False
        '
        'btn_Free16
        '
        Me.btn_Free16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free16.Image = CType(resources.GetObject("btn_Free16.Image"), System.Drawing.Image)
        Me.btn_Free16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free16.Name = "btn_Free16"
        Me.btn_Free16.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free16.Text = "ToolStripButton1"
        Me.btn_Free16.Visible = False
        '
        'btn_Free17
        '
        Me.btn_Free17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free17.Image = CType(resources.GetObject("btn_Free17.Image"), System.Drawing.Image)
        Me.btn_Free17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free17.Name = "btn_Free17"
        Me.btn_Free17.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free17.Text = "ToolStripButton1"
        Me.btn_Free17.Visible = False
        '
        'btn_Free18
        '
        Me.btn_Free18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free18.Image = CType(resources.GetObject("btn_Free18.Image"), System.Drawing.Image)
        Me.btn_Free18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free18.Name = "btn_Free18"
        Me.btn_Free18.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free18.Text = "ToolStripButton1"
        Me.btn_Free18.Visible = False
        '
        'btn_Free19
        '
        Me.btn_Free19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free19.Image = CType(resources.GetObject("btn_Free19.Image"), System.Drawing.Image)
        Me.btn_Free19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free19.Name = "btn_Free19"
        Me.btn_Free19.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free19.Text = "ToolStripButton1"
        Me.btn_Free19.Visible = False
        '
        'btn_Free20
        '
        Me.btn_Free20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn_Free20.Image = CType(resources.GetObject("btn_Free20.Image"), System.Drawing.Image)
        Me.btn_Free20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Free20.Name = "btn_Free20"
        Me.btn_Free20.Size = New System.Drawing.Size(30, 28)
        Me.btn_Free20.Text = "ToolStripButton1"
        Me.btn_Free20.Visible = False
        '
        'zoomUp
        '
        Me.zoomUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.zoomUp.Image = CType(resources.GetObject("zoomUp.Image"), System.Drawing.Image)
        Me.zoomUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.zoomUp.Name = "zoomUp"
        Me.zoomUp.Size = New System.Drawing.Size(30, 24)
        Me.zoomUp.Text = "Zoom +"
        '
        'zoomDn
        '
        Me.zoomDn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.zoomDn.Image = CType(resources.GetObject("zoomDn.Image"), System.Drawing.Image)
        Me.zoomDn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.zoomDn.Name = "zoomDn"
        Me.zoomDn.Size = New System.Drawing.Size(30, 24)
        Me.zoomDn.Text = "Zoom -"
        '
        'ImageLR
        '
        Me.ImageLR.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageLR.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageLR.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageHR
        '
        Me.ImageHR.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageHR.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageHR.TransparentColor = System.Drawing.Color.Transparent
        '
        'oblaVex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.Controls.Add(Me.Toolbar)
        Me.Name = "oblaVex"
        Me.Size = New System.Drawing.Size(32, 957)
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Toolbar As ToolStrip
    Friend WithEvents btn_CUT As ToolStripButton
    Friend WithEvents btn_Copy As ToolStripButton
    Friend WithEvents btn_Paste As ToolStripButton
    Friend WithEvents btn_InsertRow As ToolStripButton
    Friend WithEvents btn_DeleteRow As ToolStripButton
    Friend WithEvents btn_CleanRow As ToolStripButton
    Friend WithEvents btn_First As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btn_Previous As ToolStripButton
    Friend WithEvents btn_Next As ToolStripButton
    Friend WithEvents btn_Last As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents btn_Free01 As ToolStripButton
    Friend WithEvents btn_Free02 As ToolStripButton
    Friend WithEvents btn_Free03 As ToolStripButton
    Friend WithEvents btn_Free04 As ToolStripButton
    Friend WithEvents btn_Free05 As ToolStripButton
    Friend WithEvents btn_Free06 As ToolStripButton
    Friend WithEvents btn_Free07 As ToolStripButton
    Friend WithEvents btn_Free08 As ToolStripButton
    Friend WithEvents btn_Free09 As ToolStripButton
    Friend WithEvents btn_Free10 As ToolStripButton
    Friend WithEvents btn_Free11 As ToolStripButton
    Friend WithEvents btn_Free12 As ToolStripButton
    Friend WithEvents btn_Free13 As ToolStripButton
    Friend WithEvents btn_Free14 As ToolStripButton
    Friend WithEvents btn_Free15 As ToolStripButton
    Friend WithEvents btn_Free16 As ToolStripButton
    Friend WithEvents btn_Free17 As ToolStripButton
    Friend WithEvents btn_Free18 As ToolStripButton
    Friend WithEvents btn_Free19 As ToolStripButton
    Friend WithEvents btn_Free20 As ToolStripButton
    Friend WithEvents btn_Search As ToolStripButton
    Friend WithEvents btn_Refresh As ToolStripButton
    Friend WithEvents zoomUp As ToolStripButton
    Friend WithEvents zoomDn As ToolStripButton
    Friend WithEvents ImageLR As ImageList
    Friend WithEvents ImageHR As ImageList
End Class
