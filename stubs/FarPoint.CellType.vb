' Stand-in for the FarPoint Spread grid (a vendor control not to be had here): the cell types.
' Each type formats a cell value into its shown text and reads typed text back into a value;
' the header renderers only hold what is set.
Namespace FarPoint.Win.Spread.CellType

    Public Enum CharacterSet
        AllCharacters = 0
        Ascii = 1
    End Enum

    Public Enum DateTimeFormat
        ShortDate = 0
        LongDate = 1
        TimeOnly = 2
        ShortDateWithTime = 3
        UserDefined = 4
    End Enum

    Public MustInherit Class BaseCellType
        Friend Overridable Function Formatta(ByVal valore As Object) As String
            Return If(valore Is Nothing, "", valore.ToString)
        End Function
        Friend Overridable Function Interpreta(ByVal testo As String) As Object
            Return testo
        End Function
    End Class

    Public Class GeneralCellType
        Inherits BaseCellType
    End Class

    Public Class TextCellType
        Inherits BaseCellType
        Public Property CharacterCasing As CharacterCasing
        Public Property CharacterSet As CharacterSet
        Public Property MaxLength As Integer = 255
        Public Property Multiline As Boolean

        Friend Overrides Function Interpreta(ByVal testo As String) As Object
            If testo Is Nothing Then Return Nothing
            If CharacterCasing = CharacterCasing.Upper Then testo = testo.ToUpper
            If CharacterCasing = CharacterCasing.Lower Then testo = testo.ToLower
            If MaxLength > 0 AndAlso testo.Length > MaxLength Then testo = testo.Substring(0, MaxLength)
            Return testo
        End Function
    End Class

    Public Class NumberCellType
        Inherits BaseCellType
        Public Property DecimalPlaces As Integer = 2
        Public Property MaximumValue As Double = 99999999999999.0R
        Public Property MinimumValue As Double = -99999999999999.0R

        Friend Overrides Function Formatta(ByVal valore As Object) As String
            If valore Is Nothing OrElse valore.ToString = "" Then Return ""
            Dim d As Double
            If Not Double.TryParse(valore.ToString, d) Then Return valore.ToString
            Return d.ToString("F" & DecimalPlaces)
        End Function

        Friend Overrides Function Interpreta(ByVal testo As String) As Object
            Dim d As Double
            If testo Is Nothing OrElse testo.Trim = "" Then Return Nothing
            If Not Double.TryParse(testo, d) Then Return Nothing
            Return Math.Min(Math.Max(d, MinimumValue), MaximumValue)
        End Function
    End Class

    Public Class DateTimeCellType
        Inherits BaseCellType
        Public Property Calendar As System.Globalization.Calendar
        Public Property CalendarSurroundingDaysColor As Color
        Public Property DateDefault As DateTime
        Public Property TimeDefault As DateTime
        Public Property MaximumTime As TimeSpan
        Public Property DateTimeFormat As DateTimeFormat
        Public Property UserDefinedFormat As String = ""

        Private Function Formato() As String
            Select Case DateTimeFormat
                Case DateTimeFormat.UserDefined : Return If(UserDefinedFormat = "", "d", UserDefinedFormat)
                Case DateTimeFormat.LongDate : Return "D"
                Case DateTimeFormat.TimeOnly : Return "T"
                Case DateTimeFormat.ShortDateWithTime : Return "g"
                Case Else : Return "d"
            End Select
        End Function

        Friend Overrides Function Formatta(ByVal valore As Object) As String
            If valore Is Nothing Then Return ""
            If TypeOf valore Is DateTime Then Return CDate(valore).ToString(Formato)
            Return valore.ToString
        End Function

        Friend Overrides Function Interpreta(ByVal testo As String) As Object
            If testo Is Nothing OrElse testo.Trim = "" Then Return Nothing
            Dim d As DateTime
            If DateTime.TryParseExact(testo, Formato, Nothing, Globalization.DateTimeStyles.None, d) OrElse DateTime.TryParse(testo, d) Then Return d
            Return testo
        End Function
    End Class

    Public Class ComboBoxCellType
        Inherits BaseCellType
        Public Property Items As String() = New String() {}
        Public Property Editable As Boolean
        ' True: the cell value is the index of the chosen item, False: the item text.
        Public Property ValoreComeIndice As Boolean

        Friend Overrides Function Formatta(ByVal valore As Object) As String
            If ValoreComeIndice AndAlso valore IsNot Nothing AndAlso TypeOf valore Is Integer Then
                Dim i = CInt(valore)
                If i >= 0 AndAlso i < Items.Length Then Return Items(i)
            End If
            Return MyBase.Formatta(valore)
        End Function

        Friend Overrides Function Interpreta(ByVal testo As String) As Object
            If ValoreComeIndice AndAlso Array.IndexOf(Items, testo) >= 0 Then Return Array.IndexOf(Items, testo)
            Return testo
        End Function
    End Class

    Public Class ButtonCellType
        Inherits BaseCellType
        Public Property Text As String = ""
        Friend Overrides Function Formatta(ByVal valore As Object) As String
            If valore Is Nothing OrElse valore.ToString = "" Then Return Text
            Return valore.ToString
        End Function
    End Class

    ' Header and corner renderers: they only hold what is set.
    Public Class EnhancedRowHeaderRenderer
        Public Property ActiveBackgroundColor As Color
        Public Property BackColor As Color
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property Name As String
        Public Property NormalBackgroundColor As Color
        Public Property NormalGridLineColor As Color
        Public Property RightToLeft As RightToLeft
        Public Property SelectedActiveBackgroundColor As Color
        Public Property SelectedBackgroundColor As Color
        Public Property SelectedGridLineColor As Color
        Public Property TextRotationAngle As Double
        Public Property UseVisualStyleBackColor As Boolean
    End Class

    Public Class EnhancedColumnHeaderRenderer
        Inherits EnhancedRowHeaderRenderer
        Public Property LightColor As Color
    End Class

    Public Class EnhancedCornerRenderer
    End Class
End Namespace
