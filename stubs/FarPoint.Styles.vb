' Stand-in for the FarPoint Spread grid (a vendor control not to be had here): named styles, skins,
' renderers, scroll bars, alignments and policies. They only hold what is set; the look is plain.
Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Enum CellVerticalAlignment
        General = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum TextTipPolicy
        Off = 0
        Floating = 1
        Fixed = 2
    End Enum

    Public Class NamedStyle
        Public Sub New()
        End Sub
        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
        Public Property Name As String
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property Locked As Boolean
        Public Property NoteIndicatorColor As Color
        Public Property Renderer As Object
        Public Property CellType As CellType.BaseCellType
    End Class

    Public Class NamedStyleCollection
        Inherits List(Of NamedStyle)
    End Class

    Public Class SpreadSkin
        Public Property Name As String
        Public Property ColumnFooterDefaultStyle As NamedStyle
        Public Property ColumnHeaderDefaultStyle As NamedStyle
        Public Property CornerDefaultStyle As NamedStyle
        Public Property DefaultStyle As NamedStyle
        Public Property RowHeaderDefaultStyle As NamedStyle
        Public Property FocusRenderer As Object
        Public Property InterfaceRenderer As Object
        Public Property ScrollBarRenderer As Object
        Public Property SelectionRenderer As Object
    End Class

    Public Class EnhancedFocusIndicatorRenderer
    End Class

    Public Class DefaultSelectionRenderer
    End Class

    Public Class DefaultScrollBarRenderer
    End Class

    Public Class EnhancedInterfaceRenderer
        Public Enum SheetTabShape
            Rounded = 0
            Square = 1
        End Enum
        Public Enum ButtonStyles
            Flat = 0
            Normal = 1
        End Enum
        Public Property GrayAreaColor As Color
        Public Property ScrollBoxBackgroundColor As Color
        Public Property SheetTabLowerActiveColor As Color
        Public Property SheetTabLowerNormalColor As Color
        Public Property SheetTabUpperActiveColor As Color
        Public Property SheetTabUpperNormalColor As Color
        Public Property TabShape As SheetTabShape
        Public Property TabStripBackgroundColor As Color
        Public Property TabStripButtonFlatStyle As FlatStyle
        Public Property TabStripButtonStyle As ButtonStyles
    End Class

    Public Class FpScrollBarButtonCollection
        Private ReadOnly _pulsanti As String
        Public Sub New(ByVal buttons As String)
            _pulsanti = buttons
        End Sub
    End Class

    Public Class FpScrollBar
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String
        Public Property Renderer As Object
        Public Property TabIndex As Integer
    End Class
End Namespace
