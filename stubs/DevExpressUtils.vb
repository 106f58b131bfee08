' Stand-in for DevExpress.Utils (a vendor control suite not to be had here): the tooltip
' controller that draleZo uses, on top of System.Windows.Forms.ToolTip.
Namespace DevExpress.Utils
    Public Enum ToolTipType
        [Default] = 0
        Standard = 1
        SuperTip = 2
    End Enum
End Namespace
