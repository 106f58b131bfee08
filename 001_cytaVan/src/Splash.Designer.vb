<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Splash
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        Me.PB = New DevExpress.XtraEditors.ProgressBarControl()
        Me.SuspendLayout()
        '
        'lblTitolo
        '
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitolo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(400, 120)
        Me.lblTitolo.TabIndex = 0
        Me.lblTitolo.Text = "cytaVan"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCaricamento
        '
        Me.lblCaricamento.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblCaricamento.Location = New System.Drawing.Point(0, 120)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(400, 20)
        Me.lblCaricamento.TabIndex = 1
        Me.lblCaricamento.Text = "Caricamento in corso..."
        Me.lblCaricamento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PB
        '
        Me.PB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PB.Location = New System.Drawing.Point(0, 140)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(400, 20)
        Me.PB.TabIndex = 2
        '
        'Splash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 160)
        Me.Controls.Add(Me.lblTitolo)
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.PB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "cytaVan"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents lblCaricamento As System.Windows.Forms.Label
    Friend WithEvents PB As DevExpress.XtraEditors.ProgressBarControl
End Class
