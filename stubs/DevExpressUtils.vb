' Stand-in for DevExpress.Utils (a vendor control suite not to be had here): the tooltip
' controller that draleZo uses, on top of System.Windows.Forms.ToolTip.
Namespace DevExpress.Utils
    Public Enum ToolTipType
        [Default] = 0
        Standard = 1
        SuperTip = 2
    End Enum

    ''' <summary>
    ''' Tooltip per i controlli: il testo, il colore di sfondo e la punta (fumetto) vanno a un
    ''' System.Windows.Forms.ToolTip.
    ''' </summary>
    Partial Public Class ToolTipController
        Inherits System.ComponentModel.Component

        Private ReadOnly _ToolTip As New System.Windows.Forms.ToolTip()

        Public ReadOnly Property Appearance As New AspettoToolTip()

        Public Property ToolTipType As ToolTipType

        ''' <summary>Con la punta il tooltip e' mostrato come fumetto.</summary>
        Public Property ShowBeak As Boolean
            Get
                Return _ToolTip.IsBalloon
            End Get
            Set(value As Boolean)
                _ToolTip.IsBalloon = value
            End Set
        End Property

        Public Sub SetToolTip(ByVal Controllo As System.Windows.Forms.Control, ByVal Testo As String)
            If Not Appearance.BackColor.IsEmpty Then _ToolTip.BackColor = Appearance.BackColor
            _ToolTip.SetToolTip(Controllo, Testo)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _ToolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Aspetto del tooltip: il colore di sfondo.</summary>
        Partial Public Class AspettoToolTip
            Public Property BackColor As System.Drawing.Color
        End Class
    End Class
End Namespace
