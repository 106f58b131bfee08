' Holds the designer-visible properties of the draleZo user control. Most of them wrap a private
' backing field, and some also push the value straight into the child controls txtTesto and
' checkField. Several properties read state shared across the class: alignment reads _FieldType,
' the selection colors read _Label_StileFormattazione, and BackColor reads the _changingColor
' flag. Because these readings happen when a value is assigned, the field type and formatting
' style must be set before Auto alignment or custom selection colors are assigned. Date_Day reads
' the current value and writes through Value after passing the new date to _ControllaValore.
Option Explicit On
Option Strict Off

Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices.Marshal
Imports GARVAREN.Opzioni
Imports System.Data.SqlClient

Partial Public Class draleZo
    Inherits UserControl

#Region "Events"
    ''' <summary>
    ''' Every handler attached to this event must match the AfterEseguiListaEventHandler delegate
    ''' signature.
    ''' </summary>
    Public Event AfterEseguiLista As AfterEseguiListaEventHandler
#End Region

#Region "Proprieta'"

    ''' <summary>
    ''' The text is kept only in _Tooltip, and the setter writes to no control. Assigning Nothing is
    ''' ignored, so it leaves the previous text in place rather than clearing it.
    ''' </summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Area di memorizzazione libera - Testo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property Tooltip() As String
        Get
            Return _Tooltip
        End Get
        Set(ByVal vNewTooltip As String)
            If Not IsNothing(vNewTooltip) Then
                _Tooltip = vNewTooltip
            End If
        End Set
    End Property

    ''' <summary>
    ''' The five FreeText properties are storage slots with no effect on how the control looks. Like
    ''' Tooltip, each setter ignores Nothing, so clearing one needs a non-Nothing value.
    ''' </summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Area di memorizzazione libera - Testo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FreeText01() As String
        Get
            Return _freeText01
        End Get
        Set(ByVal vNewTesto As String)
            If Not IsNothing(vNewTesto) Then
                _freeText01 = vNewTesto
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Area di memorizzazione libera - Testo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FreeText02() As String
        Get
            Return _freeText02
        End Get
        Set(ByVal vNewTesto As String)
            If Not IsNothing(vNewTesto) Then
                _freeText02 = vNewTesto
            End If
        End Set
    End Property
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Area di memorizzazione libera - Testo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FreeText03() As String
        Get
            Return _freeText03
        End Get
        Set(ByVal vNewTesto As String)
            If Not IsNothing(vNewTesto) Then
                _freeText03 = vNewTesto
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Area di memorizzazione libera - Testo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FreeText04() As String
        Get
            Return _freeText04
        End Get
        Set(ByVal vNewTesto As String)
            If Not IsNothing(vNewTesto) Then
                _freeText04 = vNewTesto
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Area di memorizzazione libera - Testo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FreeText05() As String
        Get
            Return _freeText05
        End Get
        Set(ByVal vNewTesto As String)
            If Not IsNothing(vNewTesto) Then
                _freeText05 = vNewTesto
            End If
        End Set
    End Property

    ''' <summary>
    ''' The descriptions for keys F03 to F12 all follow one pattern: each text is kept in its own
    ''' field and Nothing is ignored. None of these setters redraws or binds anything.
    ''' </summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F03]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey03_Description() As String
        Get
            Return _FunctionKey03_Description
        End Get
        Set(ByVal vNewFunctionKey03_Description As String)
            If Not IsNothing(vNewFunctionKey03_Description) Then
                _FunctionKey03_Description = vNewFunctionKey03_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F04]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey04_Description() As String
        Get
            Return _FunctionKey04_Description
        End Get
        Set(ByVal vNewFunctionKey04_Description As String)
            If Not IsNothing(vNewFunctionKey04_Description) Then
                _FunctionKey04_Description = vNewFunctionKey04_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F05]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey05_Description() As String
        Get
            Return _FunctionKey05_Description
        End Get
        Set(ByVal vNewFunctionKey05_Description As String)
            If Not IsNothing(vNewFunctionKey05_Description) Then
                _FunctionKey05_Description = vNewFunctionKey05_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F06]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey06_Description() As String
        Get
            Return _FunctionKey06_Description
        End Get
        Set(ByVal vNewFunctionKey06_Description As String)
            If Not IsNothing(vNewFunctionKey06_Description) Then
                _FunctionKey06_Description = vNewFunctionKey06_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F07]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey07_Description() As String
        Get
            Return _FunctionKey07_Description
        End Get
        Set(ByVal vNewFunctionKey07_Description As String)
            If Not IsNothing(vNewFunctionKey07_Description) Then
                _FunctionKey07_Description = vNewFunctionKey07_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F08]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey08_Description() As String
        Get
            Return _FunctionKey08_Description
        End Get
        Set(ByVal vNewFunctionKey08_Description As String)
            If Not IsNothing(vNewFunctionKey08_Description) Then
                _FunctionKey08_Description = vNewFunctionKey08_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F09]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey09_Description() As String
        Get
            Return _FunctionKey09_Description
        End Get
        Set(ByVal vNewFunctionKey09_Description As String)
            If Not IsNothing(vNewFunctionKey09_Description) Then
                _FunctionKey09_Description = vNewFunctionKey09_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F10]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey10_Description() As String
        Get
            Return _FunctionKey10_Description
        End Get
        Set(ByVal vNewFunctionKey10_Description As String)
            If Not IsNothing(vNewFunctionKey10_Description) Then
                _FunctionKey10_Description = vNewFunctionKey10_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F11]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey11_Description() As String
        Get
            Return _FunctionKey11_Description
        End Get
        Set(ByVal vNewFunctionKey11_Description As String)
            If Not IsNothing(vNewFunctionKey11_Description) Then
                _FunctionKey11_Description = vNewFunctionKey11_Description
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione tasto funzione [F12]"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property FunctionKey12_Description() As String
        Get
            Return _FunctionKey12_Description
        End Get
        Set(ByVal vNewFunctionKey12_Description As String)
            If Not IsNothing(vNewFunctionKey12_Description) Then
                _FunctionKey12_Description = vNewFunctionKey12_Description
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every assignment writes through to checkField.Visible. The getter returns the stored flag,
    ''' not the child's current visibility, so the two stay in step only while nothing else changes
    ''' checkField.Visible directly.
    ''' </summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Attiva/Disattiva il checkbox all'interno del campo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property CheckBox() As Boolean
        Get
            Return _CheckBox
        End Get
        Set(ByVal vNewCheckBox As Boolean)
            _CheckBox = vNewCheckBox
            Me.checkField.Visible = _CheckBox
        End Set
    End Property

    ''' <summary>
    ''' Unlike CheckBox, this getter re-reads checkField.Checked on every call and overwrites
    ''' _Check_Value. A click by the user is therefore seen even though no handler updates the
    ''' field, which makes checkField the real source of the value.
    ''' </summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Seleziona/Deseleziona il checkbox"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property Check_Value() As Boolean
        Get
            _Check_Value = Me.checkField.Checked
            Return _Check_Value
        End Get
        Set(ByVal vNewCheck_Value As Boolean)
            ' The field and the child are updated together. Doing this while the checkbox is
            ' hidden still changes its Checked state.
            _Check_Value = vNewCheck_Value
            Me.checkField.Checked = _Check_Value
        End Set
    End Property

    ''' <summary>
    ''' Stores any opz_TastiFunzione value without validation; this property only records the key.
    ''' </summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Tasto Funzione per cambiare il valore del checkbox - Default F12"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property ExecuteButton() As opz_TastiFunzione
        Get
            Return _ExecuteButton
        End Get
        Set(ByVal vNewExecuteButton As opz_TastiFunzione)
            _ExecuteButton = vNewExecuteButton
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Descrizione del comando assegnato"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property ExecuteDescription() As String
        Get
            Return _ExecuteDescription
        End Get
        Set(ByVal vNewExecuteDescription As String)
            ' This setter has no Nothing guard, unlike the text properties above, so assigning
            ' Nothing does replace the stored description.
            _ExecuteDescription = vNewExecuteDescription
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("comando da eseguire"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property ExecuteCommand() As String
        Get
            Return _ExecuteCommand
        End Get
        Set(ByVal vNewExecuteCommand As String)
            ' No Nothing guard here either: the command text is stored exactly as given, Nothing
            ' included.
            _ExecuteCommand = vNewExecuteCommand
        End Set
    End Property

    ''' <summary>
    ''' Kept as-is with no validation, like ExecuteButton.
    ''' </summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Tasto Funzione per esecuzione comandi esterni - Default F11"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property CheckKeyCode() As opz_TastiFunzione
        Get
            Return _checkKeyCode
        End Get
        Set(ByVal vNewCheckKeyCode As opz_TastiFunzione)
            _checkKeyCode = vNewCheckKeyCode
        End Set
    End Property

    ''' <summary>
    ''' The setter fills both _TextAlign and _Alignment, so TextAlign and Alignment always report
    ''' the same value. The mapping onto txtTesto.TextAlign is repeated word for word in Alignment,
    ''' so both copies must change together.
    ''' </summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Allineamento orizzontale del testo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property TextAlign() As opz_Alignment
        Get
            Return _TextAlign
        End Get
        Set(ByVal Value As opz_Alignment)
            _TextAlign = Value
            _Alignment = _TextAlign
            Select Case _TextAlign
                Case opz_Alignment.a_Left
                    txtTesto.TextAlign = HorizontalAlignment.Left
                Case opz_Alignment.a_Center
                    txtTesto.TextAlign = HorizontalAlignment.Center
                Case opz_Alignment.a_Right
                    txtTesto.TextAlign = HorizontalAlignment.Right
                ' Auto derives the alignment from _FieldType at the moment of assignment: t_Float
                ' and t_Integer go right, while date, time and text go left. For example, with
                ' _FieldType = t_Integer, setting a_Auto right-aligns txtTesto, and changing
                ' _FieldType afterwards does not re-run this Select. A field type outside these
                ' five cases leaves txtTesto.TextAlign as it was.
                Case opz_Alignment.a_Auto
                    Select Case _FieldType
                        Case opz_TipoCampo.t_Date
                            txtTesto.TextAlign = HorizontalAlignment.Left
                        Case opz_TipoCampo.t_Float
                            txtTesto.TextAlign = HorizontalAlignment.Right
                        Case opz_TipoCampo.t_Integer
                            txtTesto.TextAlign = HorizontalAlignment.Right
                        Case opz_TipoCampo.t_Text
                            txtTesto.TextAlign = HorizontalAlignment.Left
                        Case opz_TipoCampo.t_Time
                            txtTesto.TextAlign = HorizontalAlignment.Left
                    End Select
                ' Any other opz_Alignment value falls back to left alignment.
                Case Else
                    txtTesto.TextAlign = HorizontalAlignment.Left
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Its setter is identical to TextAlign's. The getter returns _Alignment, which equals
    ''' _TextAlign after either setter runs.
    ''' </summary>
    <Browsable(True), _
        EditorBrowsable(EditorBrowsableState.Always), _
        Category("Control"), _
        Description("Allineamento orizzontale del testo"), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        Public Property Alignment() As opz_Alignment
        Get
            Return _Alignment
        End Get
        Set(ByVal Value As opz_Alignment)
            _TextAlign = Value
            _Alignment = _TextAlign
            Select Case _TextAlign
                Case opz_Alignment.a_Left
                    txtTesto.TextAlign = HorizontalAlignment.Left
                Case opz_Alignment.a_Center
                    txtTesto.TextAlign = HorizontalAlignment.Center
                Case opz_Alignment.a_Right
                    txtTesto.TextAlign = HorizontalAlignment.Right
                Case opz_Alignment.a_Auto
                    Select Case _FieldType
                        Case opz_TipoCampo.t_Date
                            txtTesto.TextAlign = HorizontalAlignment.Left
                        Case opz_TipoCampo.t_Float
                            txtTesto.TextAlign = HorizontalAlignment.Right
                        Case opz_TipoCampo.t_Integer
                            txtTesto.TextAlign = HorizontalAlignment.Right
                        Case opz_TipoCampo.t_Text
                            txtTesto.TextAlign = HorizontalAlignment.Left
                        Case opz_TipoCampo.t_Time
                            txtTesto.TextAlign = HorizontalAlignment.Left
                    End Select
                Case Else
                    txtTesto.TextAlign = HorizontalAlignment.Left
            End Select
        End Set
    End Property
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Colore del bordo"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property BorderColor() As Color
        Get
            ' A stored color whose Name is "0", as Color.Empty reports, is swapped for
            ' SystemColors.ControlDark and cached. An unset border therefore reads as the system
            ' dark control color, and the first read changes the field.
            If _BorderColor.Name = "0" Then
                _BorderColor = SystemColors.ControlDark()
            End If
            Return _BorderColor
        End Get
        Set(ByVal vNewBorderColor As Color)
            ' Color is a structure, so IsNothing returns False for every Color and any value
            ' reaches the field, Color.Empty included. The getter then turns Color.Empty back into
            ' ControlDark.
            If Not IsNothing(vNewBorderColor) Then
                _BorderColor = vNewBorderColor
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Colore del bordo per valori errati"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
  Public Property BorderColor_Error() As Color
        Get
            ' Unlike BorderColor, no default is supplied here, so a color that was never set comes
            ' back as Color.Empty.
            Return _BorderColor_Error
        End Get
        Set(ByVal vNewBorderColor_Error As Color)
            If Not IsNothing(vNewBorderColor_Error) Then
                _BorderColor_Error = vNewBorderColor_Error
            End If
        End Set
    End Property
    <Browsable(True), _
        EditorBrowsable(EditorBrowsableState.Always), _
        Category("Control"), _
        Description("Colore del bordo quando il controllo ha il focus"), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
     Public Property BorderColor_Active() As Color
        Get
            ' Same storage pattern as BorderColor_Error, also without a default.
            Return _BorderColor_Active
        End Get
        Set(ByVal vNewBorderColor_Active As Color)
            If Not IsNothing(vNewBorderColor_Active) Then
                _BorderColor_Active = vNewBorderColor_Active
            End If
        End Set
    End Property
    ''' <summary>
    ''' The value is kept only in _BorderStyle. This property hides the inherited
    ''' UserControl.BorderStyle, and its setter does not change the base control's border.
    ''' </summary>
    <Browsable(True), _
        EditorBrowsable(EditorBrowsableState.Always), _
        Category("Control"), _
        Description("Stile del bordo"), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property BorderStyle() As BorderStyle
        Get
            Return _BorderStyle
        End Get
        Set(ByVal vNewBorderStyle As BorderStyle)
            If Not IsNothing(vNewBorderStyle) Then
                _BorderStyle = vNewBorderStyle
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Colore di sfondo dell'oggetto"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overloads Property BackColor() As Color
        Get
            Return _BackColor
        End Get
        Set(ByVal vNewBackColor As Color)
            ' _changingColor separates the remembered color from the displayed one. While it is
            ' True, MyBase.BackColor changes but _BackColor keeps the earlier value, and the
            ' getter returns _BackColor, not the color on screen. For example, set Red with the
            ' flag False, then Yellow with it True: the control paints Yellow, yet BackColor still
            ' reads Red.
            If Not _changingColor Then
                _BackColor = vNewBackColor
            End If
            MyBase.BackColor = vNewBackColor
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Scelta dello schema colori da utilizzare"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property ColorScheme() As opz_ColorScheme
        Get
            Return _colorScheme
        End Get
        Set(ByVal vNewColorScheme As opz_ColorScheme)
            ' The scheme is only stored; this setter does not reapply any colors.
            If Not IsNothing(vNewColorScheme) Then
                _colorScheme = vNewColorScheme
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Carattere da visualizzare per nascondere il contenuto"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property PasswordChar() As String
        Get
            Return _PasswordChar
        End Get
        Set(ByVal vNewPasswordChar As String)
            ' Nothing is turned into "" before the text reaches txtTesto.PasswordChar. That target
            ' is a Char, and Option Strict Off lets the String convert implicitly by taking its
            ' first character, so longer strings are accepted but only their first character masks
            ' the input.
            If Not IsNothing(vNewPasswordChar) Then
                _PasswordChar = vNewPasswordChar
            Else
                _PasswordChar = ""
            End If
            Me.txtTesto.PasswordChar = _PasswordChar
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Font da utilizzare per la visualizzazione del contenuto (solo quanto l'oggetto non ha il focus)"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property ResultFont() As Font
        Get
            Return _ResultFont
        End Get
        Set(ByVal vNewResultFont As Font)
            ' The font is only stored; this setter applies it to no control.
            If Not IsNothing(vNewResultFont) Then
                _ResultFont = vNewResultFont
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Colore di sfondo da utilizzare quando il controllo ha il focus"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property Selection_BackColor() As Color
        Get
            ' Comparing with Nothing tests against the default Color, Color.Empty, so an unset
            ' color is filled on first read. NoStyle uses SystemColors.Info, while Flat, OldStyle
            ' and Simple ask SelectionBackColor for the current style. The result is cached, so a
            ' later style change is not seen here, and a style outside these four leaves the color
            ' empty.
            If _selBackColor = Nothing Then
                Select Case _Label_StileFormattazione
                    Case opz_StileFormattazione.ofStyle_Flat
                        _selBackColor = SelectionBackColor(_Label_StileFormattazione)
                    Case opz_StileFormattazione.ofStyle_NoStyle
                        _selBackColor = System.Drawing.SystemColors.Info
                    Case opz_StileFormattazione.ofStyle_OldStyle
                        _selBackColor = SelectionBackColor(_Label_StileFormattazione)
                    Case opz_StileFormattazione.ofStyle_Simple
                        _selBackColor = SelectionBackColor(_Label_StileFormattazione)
                End Select
            End If
            Return _selBackColor
        End Get
        Set(ByVal vNewSelection_BackColor As Color)
            ' For Flat, OldStyle and Simple, the caller's color is discarded and replaced by
            ' SelectionBackColor for that style; only ofStyle_NoStyle keeps the value passed in.
            ' For example, with style Flat, assigning Red stores SelectionBackColor(Flat) instead
            ' of Red. The choice depends on the style at the moment of assignment.
            If Not IsNothing(vNewSelection_BackColor) Then
                Select Case _Label_StileFormattazione
                    Case opz_StileFormattazione.ofStyle_Flat
                        vNewSelection_BackColor = SelectionBackColor(_Label_StileFormattazione)
                    Case opz_StileFormattazione.ofStyle_NoStyle
                    Case opz_StileFormattazione.ofStyle_OldStyle
                        vNewSelection_BackColor = SelectionBackColor(_Label_StileFormattazione)
                    Case opz_StileFormattazione.ofStyle_Simple
                        vNewSelection_BackColor = SelectionBackColor(_Label_StileFormattazione)
                End Select
                _selBackColor = vNewSelection_BackColor
            End If
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Colore del testo da utilizzare quando il controllo ha il focus"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property Selection_ForeColor() As Color
        Get
            ' Uses the same lazy default as Selection_BackColor, with SystemColors.InfoText for
            ' NoStyle and SelectionForeColor for the other three styles, cached once filled.
            If _selForeColor = Nothing Then
                Select Case _Label_StileFormattazione
                    Case opz_StileFormattazione.ofStyle_Flat
                        _selForeColor = SelectionForeColor(_Label_StileFormattazione)
                    Case opz_StileFormattazione.ofStyle_NoStyle
                        _selForeColor = System.Drawing.SystemColors.InfoText
                    Case opz_StileFormattazione.ofStyle_OldStyle
                        _selForeColor = SelectionForeColor(_Label_StileFormattazione)
                    Case opz_StileFormattazione.ofStyle_Simple
                        _selForeColor = SelectionForeColor(_Label_StileFormattazione)
                End Select
            End If
            Return _selForeColor
        End Get
        Set(ByVal vNewSelection_ForeColor As Color)
            ' Uses the same override rule as Selection_BackColor's setter: a custom text color
            ' survives only while the style is ofStyle_NoStyle.
            If Not IsNothing(vNewSelection_ForeColor) Then
                Select Case _Label_StileFormattazione
                    Case opz_StileFormattazione.ofStyle_Flat
                        vNewSelection_ForeColor = SelectionForeColor(_Label_StileFormattazione)
                    Case opz_StileFormattazione.ofStyle_NoStyle
                    Case opz_StileFormattazione.ofStyle_OldStyle
                        vNewSelection_ForeColor = SelectionForeColor(_Label_StileFormattazione)
                    Case opz_StileFormattazione.ofStyle_Simple
                        vNewSelection_ForeColor = SelectionForeColor(_Label_StileFormattazione)
                End Select
                _selForeColor = vNewSelection_ForeColor
            End If
        End Set
    End Property
    ''' <summary>
    ''' Hides the inherited Font and carries no designer attributes.
    ''' </summary>
    Public Overloads Property Font() As Font
        Get
            Return _Font
        End Get
        Set(ByVal vNewFont As Font)
            ' Nothing is not stored in _Font, yet it is still handed to MyBase.Font. After
            ' assigning Nothing, this getter keeps returning the previous font, while a Windows
            ' Forms base control falls back to its ambient font.
            If Not IsNothing(vNewFont) Then
                _Font = vNewFont
            End If
            MyBase.Font = vNewFont
        End Set
    End Property

    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Category("Control"), _
    Description("Solo per FieldType = Data, Imposta il giorno del calendario"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property Date_Day() As Integer
        Get
            ' The day is read only when _value is recognised as a date. Otherwise, Return Nothing
            ' in an Integer property yields 0, so 0 means no valid date rather than a real day.
            If IsDate(_value) Then
                Return Microsoft.VisualBasic.DateAndTime.Day(_value)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal MyValue As Integer)
            ' DateSerial rolls overflow forward instead of rejecting it: day 32 in month 1 gives
            ' day 1 of month 2, and day 0 gives the last day of the previous month. And does not
            ' short-circuit, so DateSerial runs even for non-date fields, and a day count that
            ' pushes past the Date range raises an exception there. Only t_Date fields take the
            ' change.
            If _FieldType = opz_TipoCampo.t_Date And IsDate(DateSerial(Date_Year, Date_Month, MyValue)) Then
                ' The rolled date passes through _ControllaValore, and its ToString result is
                ' written through the Value property rather than straight into _value, so whatever
                ' Value's setter does runs as well.
                Value = _ControllaValore(DateSerial(Date_Year, Date_Month, MyValue)).ToString
            End If

        End Set
    End Property
#End Region
End Class
